' Maintains contract groups on a Windows Forms screen: the user fills or picks a code and
' description, and the form includes, updates, deletes and lists records through two
' negGRUPOCONTRATO instances built from the same empresa and usuario. Buttons, context-menu items
' and Ctrl shortcuts all route into a few private routines, which choose insert or update by
' whether txtCodigo is empty. Each successful write reloads RetornoConsulta from a query and then
' rebuilds dgvconsulta from it with sbMontagrid. The update path reads creation date and time back
' out of grid cells, so the grid must be filled and keep its column order before an edit is saved.
Imports BancoDados.TABELAS
Imports sa_ctr_Cadastros.negGRUPOCONTRATO
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais
Public Class frmGrpEmpresa
    ''' <summary>
    ''' Instance used for writes (sbAlterar, sbPersistir, fnHDR); ConsultaCon is a separate instance
    ''' used for deletes and queries.
    ''' </summary>
    Private cadContrato As negGRUPOCONTRATO
    Private ConsultaCon As negGRUPOCONTRATO
    ''' <summary>
    ''' Result of the latest query; sbMontagrid renders exactly this list, so it is reassigned
    ''' before every grid rebuild.
    ''' </summary>
    Private RetornoConsulta As List(Of basGRUPOCONTRATO)
    ''' <summary>
    ''' The empresa and usuario arguments go only to the business objects; the title bar takes
    ''' company and operator from Configuracao.Config instead. Construction errors are shown in a
    ''' message rather than thrown.
    ''' </summary>
    Sub New(empresa As Integer, usuario As String)
        Try
            InitializeComponent()
            cadContrato = New negGRUPOCONTRATO(empresa, usuario)
            ConsultaCon = New negGRUPOCONTRATO(empresa, usuario)
            Me.RetornoConsulta = New List(Of basGRUPOCONTRATO)
            Titulo1.sbAlteraMensagem(1, "Versão: " & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub btnAlterar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click
        Try
            sbAlterar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub Botao3_Click(sender As Object, e As EventArgs) Handles btnsair.Click
        Try
            Me.Close()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub btnpesquiar_Click(sender As Object, e As EventArgs) Handles btnpesquiar.Click
        Try
            sbConsultarContrato()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub btnsalvar_Click(sender As Object, e As EventArgs) Handles btnIncluir.Click
        Try
            sbIncluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the code (column 0) and description (column 1) of the current row into the edit
    ''' fields; a filled code makes later saves take the update branch. A cell with no value makes
    ''' ToString raise, which is reported through MostraMsg.
    ''' </summary>
    Private Sub dgvconsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvconsulta.CellDoubleClick
        Try
            txtCodigo.Text = Me.dgvconsulta.CurrentRow.Cells(0).Value.ToString()
            txtDescricao.Text = Me.dgvconsulta.CurrentRow.Cells(1).Value.ToString()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub Frmgrpempresa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The code field is never typed by the user: it is only filled from the grid or
            ' cleared, so selection alone decides insert versus update.
            txtCodigo.Enabled = False

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub SairEscToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SairEscToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub AlterarToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles AlterarToolStripMenuItem.Click
        sbAlterar()
    End Sub

    Private Sub IncluirToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles IncluirToolStripMenuItem.Click
        Try
            sbIncluir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub LimparToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparToolStripMenuItem.Click
        Try
            txtCodigo.Text = ""
            txtDescricao.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        Try
            ' Opens the context menu in screen coordinates just under the title control: 5 pixels
            ' right of the form's left edge and 2 pixels below the title's bottom.
            Me.ContextMenuStrip1.Show(Me.Left + 5, (Me.Top + Me.Titulo1.Height + 2))
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Modifiers must equal Control exactly, so Ctrl+Shift+S matches no branch. Ctrl+S goes
    ''' straight to sbCadastrarContrato, skipping the guards in sbIncluir and sbAlterar, and that
    ''' routine picks insert or update itself.
    ''' </summary>
    Private Sub frmGrpEmpresa_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Escape Then
                Me.Close()
            ElseIf e.KeyCode = System.Windows.Forms.Keys.S AndAlso e.Modifiers = System.Windows.Forms.Keys.Control Then
                sbCadastrarContrato()
            ElseIf e.KeyCode = System.Windows.Forms.Keys.A AndAlso e.Modifiers = System.Windows.Forms.Keys.Control Then
                sbAlterar()
            ElseIf e.KeyCode = System.Windows.Forms.Keys.I AndAlso e.Modifiers = System.Windows.Forms.Keys.Control Then
                sbIncluir()
            ElseIf e.KeyCode = System.Windows.Forms.Keys.P AndAlso e.Modifiers = System.Windows.Forms.Keys.Control Then
                sbConsultarContrato()
            ElseIf e.KeyCode = System.Windows.Forms.Keys.M AndAlso e.Modifiers = System.Windows.Forms.Keys.Control Then
                Me.txtCodigo.Text = ""
                Me.txtDescricao.Text = ""
            ElseIf e.KeyCode = System.Windows.Forms.Keys.E AndAlso e.Modifiers = System.Windows.Forms.Keys.Control Then
                sbExcluir()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        Try
            sbExcluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        Try
            sbLimpar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only when a code is filled and the user answers Ok; the company passed is
    ''' IN_EmpresaOrigem and the code is sent as text. Afterwards the full list is reloaded, the
    ''' grid rebuilt and the fields cleared.
    ''' </summary>
    Public Sub sbExcluir()
        Try
            If txtCodigo.Text <> "" Then
                If MostraMsg.sbMsgOkCancel("Deseja realmente excluir Grupo?", "AVISO", Global.sa_glo_Componentes.ImagemMsg.Exclamacao, 0) = MsgBoxResult.Ok Then
                    ConsultaCon.sbExcluir(Configuracao.Config.IN_EmpresaOrigem, txtCodigo.Text)
                    ' A new, empty record is passed as the argument, the same call
                    ' sbConsultarContrato uses when no description is typed.
                    Me.RetornoConsulta = Me.ConsultaCon.fnConsulta(New basGRUPOCONTRATO)
                    sbMontagrid()
                    sbLimpar()
                    MostraMsg.sbMsgOk("Registro excluído com sucesso.", "AVISO")
                End If
            Else
                MostraMsg.sbMsgOk("Nenhum registro selecionado", "AVISO", Global.sa_glo_Componentes.ImagemMsg.Exclamacao)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbLimpar()
        Try
            txtCodigo.Text = ""
            txtDescricao.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' A filled code means an existing record is selected, so inclusion is refused; with an empty
    ''' code sbCadastrarContrato takes its insert branch.
    ''' </summary>
    Private Sub sbIncluir()
        Try
            If txtCodigo.Text = "" Then
                sbCadastrarContrato()
            Else
                MostraMsg.sbMsgOk("Grupo de Contratos já encontra-se incluído no sistema.", "AVISO", Global.sa_glo_Componentes.ImagemMsg.Exclamacao)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of sbIncluir: an empty code is refused, a filled code makes sbCadastrarContrato take
    ''' its update branch.
    ''' </summary>
    Private Sub sbAlterar()
        Try
            If txtCodigo.Text <> "" Then
                sbCadastrarContrato()

            Else
                MostraMsg.sbMsgOk("Selecione um grupo para fazer a alteração.", "AVISO", Global.sa_glo_Componentes.ImagemMsg.Exclamacao)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Date and time are captured once as text before any work, e.g. 14:05:09 gives horasistema
    ''' "140509", so every field set in one save shares the same moment. An empty description ends
    ''' the routine before any write.
    ''' </summary>
    Private Sub sbCadastrarContrato()
        Dim datasistema As String = DateTime.Now.ToString("yyyyMMdd")
        Dim horasistema As String = DateTime.Now.ToString("HHmmss")
        Dim reg As basGRUPOCONTRATO
        Try
            reg = New basGRUPOCONTRATO()
            ' An empty origin-company setting maps to group company 0; any other text must convert
            ' with CInt or the exception propagates to the caller.
            If Configuracao.Config.IN_EmpresaOrigem = "" Then
                reg.Grpempresa = 0
            Else
                reg.Grpempresa = CInt(Configuracao.Config.IN_EmpresaOrigem)
            End If

            If txtDescricao.Text = "" Then
                MostraMsg.sbMsgOk("Preencha o campo!", "AVISO")
                Exit Sub
            End If

            If txtCodigo.Text <> "" Then
                reg.Descricao = txtDescricao.Text
                reg.Idgrupocontrato = CInt(txtCodigo.Text)
                ' Creation time and date are taken from the grid row whose code matches the one
                ' being edited (column 3 is the time, column 2 the date). Their text must parse
                ' with CDate.
                Dim linha As DataGridViewRow = Me.dgvconsulta.CurrentRow
                ' If no row's code matches, linha keeps CurrentRow; with an empty grid that is
                ' Nothing and the cell reads below raise.
                For Each r As DataGridViewRow In Me.dgvconsulta.Rows
                    If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(0).Value.ToString() = txtCodigo.Text Then
                        linha = r
                        Exit For
                    End If
                Next
                ' CDate parses the formatted text shown in the grid, and the Globais converters
                ' turn it back into the stored form before the record is sent.
                reg.Horainc = Globais.fnConverterHora(CDate(linha.Cells(3).Value.ToString))
                reg.Datainc = Globais.fnConverterData(CDate(linha.Cells(2).Value.ToString))
                reg.Dataatu = datasistema
                reg.Horaatu = horasistema
                reg.Usuarioatu = Configuracao.Config.Usuario
                ' On update both the creation and update user fields are set to the current
                ' operator.
                reg.Usuarioinc = Configuracao.Config.Usuario
                Me.cadContrato.sbAlterar(reg)
                MostraMsg.sbMsgOk("Registro alterado com sucesso!", "AVISO")
                ' The re-query receives the saved record itself as its argument, not an empty one.
                Me.RetornoConsulta = Me.ConsultaCon.fnConsulta(reg)
                sbMontagrid()
                sbLimpar()
            ElseIf txtDescricao.Text <> "" Then
                reg.Descricao = txtDescricao.Text
                reg.Horaatu = horasistema
                ' A new record's code is obtained from cadContrato.fnHDR and converted with CInt;
                ' creation and update stamps are both set to the captured moment.
                reg.Idgrupocontrato = CInt(Me.cadContrato.fnHDR())
                reg.Dataatu = datasistema
                reg.Horainc = horasistema
                reg.Datainc = datasistema
                reg.Usuarioatu = Configuracao.Config.Usuario
                reg.Usuarioinc = Configuracao.Config.Usuario
                Me.cadContrato.sbPersistir(reg)
                MostraMsg.sbMsgOk("Registro incluído com sucesso!", "AVISO")
                Me.RetornoConsulta = Me.ConsultaCon.fnConsulta(reg)
                sbMontagrid()
                sbLimpar()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' An empty description lists records through fnConsulta with an empty record; otherwise the
    ''' description is placed in the record and fnConsultacomWhere is used.
    ''' </summary>
    Private Sub sbConsultarContrato()
        Try
            dgvconsulta.Rows.Clear()
            Dim tabela = New basGRUPOCONTRATO

            If txtDescricao.Text = "" Then
                Me.RetornoConsulta = Me.ConsultaCon.fnConsulta(tabela)
            Else
                tabela.Descricao = Me.txtDescricao.Text
                Me.RetornoConsulta = Me.ConsultaCon.fnConsultacomWhere(tabela)
            End If

            sbMontagrid()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from RetornoConsulta only. An empty list leaves the grid empty and shows a
    ''' notice, so deleting the last record or a search with no match both end with that message.
    ''' </summary>
    Private Sub sbMontagrid()
        Try
            Me.dgvconsulta.Rows.Clear()

            If Me.RetornoConsulta.Count = 0 Then
                MostraMsg.sbMsgOk("Não Existem Registros!", "AVISO")
            Else
                For Each IdxRegistro As basGRUPOCONTRATO In RetornoConsulta
                    ' Cells are added in the order code, description, creation date, creation
                    ' time, update time, update date (the designer's column order). The update
                    ' path reads creation values back by position.
                    Me.dgvconsulta.Rows.Add(New Object() {IdxRegistro.Idgrupocontrato,
                                                      IdxRegistro.Descricao,
                                                      Globais.fnFormatarData(IdxRegistro.Datainc),
                                                      Globais.fnFormatarHora(IdxRegistro.Horainc),
                                                      Globais.fnFormatarHora(IdxRegistro.Horaatu),
                                                      Globais.fnFormatarData(IdxRegistro.Dataatu)})
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LimparCtrlMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparCtrlMToolStripMenuItem.Click
        Try
            sbExcluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

End Class
