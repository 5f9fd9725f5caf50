' Maintains contract types through a form with a code box, a description box and a results grid.
' Buttons, context-menu items and Ctrl shortcuts all lead to the same include, change, delete,
' query and clear methods. Each write or query first asks negSeguranca for permission on
' CTR_TPCONTRATO, then calls a negadatbctr_Tpcontrato object. Query results go into
' RetornoConsulta, which sbMontagrid turns into grid rows. Whether the code box is empty decides
' between inserting and changing, and the change path also reads the selected grid row, so a
' record must be picked by double-click first.
Imports sa_glo_Componentes
Imports Configuracao
Imports sa_seg_Seguranca
Imports sa_glo_FuncoesGlobais

Public Class frmCadastroTipoContrato
    ''' <summary>
    ''' Handles the writes (delete, change, insert, new code), while ConsultaCon handles the reads.
    ''' </summary>
    Dim cadContrato As negadatbctr_Tpcontrato
    Dim ConsultaCon As negadatbctr_Tpcontrato
    ''' <summary>
    ''' Last query result shared by the query and write methods and read by sbMontagrid; each caller
    ''' of sbMontagrid assigns it first.
    ''' </summary>
    Dim RetornoConsulta As List(Of basadatbctr_Tpcontrato)
    Dim chamar As negadatbctr_Tpcontrato

    ''' <summary>
    ''' Takes the company as text and converts it with CInt, so a non-numeric value throws before
    ''' the form is ready.
    ''' </summary>
    Public Sub New(ByVal empresa As String, ByVal usuario As String)
        Try
            InitializeComponent()
            cadContrato = New negadatbctr_Tpcontrato(CInt(empresa), usuario)
            ConsultaCon = New negadatbctr_Tpcontrato(CInt(empresa), usuario)
            chamar = New negadatbctr_Tpcontrato(CInt(empresa), usuario)
            ' Shows the file version of the executing assembly and the current operator in the
            ' title component.
            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same setup as the other constructor, but company and user come from Configuracao.Config.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()
            cadContrato = New negadatbctr_Tpcontrato(Configuracao.Config.Empresa, Configuracao.Config.Usuario)
            ConsultaCon = New negadatbctr_Tpcontrato(Configuracao.Config.Empresa, Configuracao.Config.Usuario)
            chamar = New negadatbctr_Tpcontrato(Configuracao.Config.Empresa, Configuracao.Config.Usuario)
            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "Event Handlers"
    ''' <summary>
    ''' Button handlers delegate to a shared method and show any exception through
    ''' MostraMsg.sbMsgErro with the current user.
    ''' </summary>
    Private Sub Botao1_Click(sender As Object, e As EventArgs) Handles btnIncluir.Click
        Try
            sbIncluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnsair_Click(sender As Object, e As EventArgs) Handles btnsair.Click
        Try
            Me.Close()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnconsultar_Click(sender As Object, e As EventArgs) Handles btnconsultar.Click
        Try
            sbConsultarContrato()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub frmcadastro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Keeps the code box read-only, so it is filled only by a grid double-click and
            ' emptied by clearing, which keeps the insert-or-change choice tied to a selected
            ' record.
            Me.txtCodigo.Enabled = False

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub frmCadastroTipoContrato_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If (e.KeyCode = Keys.Escape) Then
                Me.Close()
            ElseIf (e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control) Then
                sbCadastraContrato()
            ElseIf (e.KeyCode = Keys.I AndAlso e.Modifiers = Keys.Control) Then
                sbIncluir()
            ElseIf (e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control) Then
                sbAlterar()
            ElseIf (e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Control) Then
                sbConsultarContrato()
            ElseIf (e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control) Then
                ' Unlike sbLimparCampos, this clears only the two boxes and leaves the grid rows
                ' in place.
                txtCodigo.Text = ""
                txtDescricao.Text = ""
            ElseIf (e.KeyCode = Keys.E AndAlso e.Modifiers = Keys.Control) Then
                sbExcluir()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub dvgconsulta_CellDoubleClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles dvgconsulta.CellDoubleClick
        Try
            If dvgconsulta.CurrentRow Is Nothing Then Exit Sub
            ' Columns 0 and 1 hold code and description in the order sbMontagrid adds them.
            Me.txtCodigo.Text = dvgconsulta.CurrentRow.Cells(0).Value.ToString
            Me.txtDescricao.Text = dvgconsulta.CurrentRow.Cells(1).Value.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnlimpar_Click(sender As Object, e As EventArgs) Handles btnlimpar.Click
        Try
            sbLimparCampos()
        Catch ex As Exception

            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnAlterar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click
        Try
            sbAlterar()
        Catch ex As Exception

            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        Try
            sbExcluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub


    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        Try
            ' Opens the context menu just under the title bar, relative to the form's position;
            ' errors here are ignored.
            ContextMenuStrip1.Show(Me.Left + 5, Me.Top + Titulo1.Height + 2)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SairToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SairToolStripMenuItem1.Click
        Try
            Me.Close()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub IncluirCtrlMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncluirCtrlMToolStripMenuItem.Click
        Try
            sbIncluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this item runs the change path.
    ''' </summary>
    Private Sub IncluirCtrlMToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles IncluirCtrlMToolStripMenuItem1.Click
        Try
            sbAlterar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this item runs the delete path.
    ''' </summary>
    Private Sub IncluirCtrlMToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles IncluirCtrlMToolStripMenuItem2.Click
        Try
            sbExcluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this item clears the fields and grid.
    ''' </summary>
    Private Sub IncluirCtrlMToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles IncluirCtrlMToolStripMenuItem3.Click
        Try
            sbLimparCampos()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub


    Private Sub sbExcluir()
        Try
            ' Deleting needs a code loaded from the grid, a confirmed OK and EXCLUIR permission,
            ' in that order.
            If Me.txtCodigo.Text <> "" Then
                Dim res As MsgBoxResult = MostraMsg.sbMsgOkCancel("Deseja excluir o registro?", "AVISO", ImagemMsg.Aviso, 0)
                If res = MsgBoxResult.Ok Then
                    If negSeguranca.fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_TPCONTRATO", "EXCLUIR") Then
                        cadContrato.sbExcluir(CInt(Me.txtCodigo.Text))
                        ' An empty filter object makes fnconsulta reload the records for the grid
                        ' after the delete.
                        Dim consultaNula As New basadatbctr_Tpcontrato
                        ' Clearing comes before reloading so the grid is refilled from the fresh
                        ' RetornoConsulta; if nothing remains, the no-records notice appears
                        ' before the success message.
                        sbLimparCampos()
                        RetornoConsulta = ConsultaCon.fnconsulta(consultaNula)
                        sbMontagrid()
                        MostraMsg.sbMsgOk("Registro excluído com sucesso.", "AVISO")
                    End If
                End If
            Else
                MostraMsg.sbMsgOk("Nenhum registro selecionado", "AVISO", ImagemMsg.Aviso)
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

#End Region

#Region "Methods"

    Private Sub sbAlterar()
        Try
            ' A filled code means a loaded record, so sbCadastraContrato takes its change branch.
            If txtCodigo.Text.Trim <> "" Then
                Me.sbCadastraContrato()
            Else
                MostraMsg.sbMsgOk("Selecione um tipo de contrato para fazer a alteração.", "AVISO", ImagemMsg.Aviso)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbIncluir()
        Try
            ' An empty code makes sbCadastraContrato take its insert branch and generate a new
            ' code.
            If Me.txtCodigo.Text.Trim = "" Then
                Me.sbCadastraContrato()
            Else
                MostraMsg.sbMsgOk("Item já está incluído no sistema.", "AVISO", ImagemMsg.Aviso)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Private Sub sbCadastraContrato()
        ' Timestamps are stored as digit strings: 14:05:09 becomes 140509, and the date is eight
        ' digits, year first.
        Dim DataAtual As String = Date.Now.ToString("yyyyMMdd")
        Dim HoraAtual As String = Date.Now.ToString("HHmmss")
        Try

            Dim dados As New basadatbctr_Tpcontrato
            ' Grpempresa is 0 when no origin company is configured, otherwise its numeric value.
            If Config.IN_EmpresaOrigem = "" Then
                dados.Grpempresa = 0
            Else
                dados.Grpempresa = CInt(Config.IN_EmpresaOrigem)
            End If

            ' An empty description stops both the change and the insert.
            If Me.txtDescricao.Text = "" Then
                MostraMsg.sbMsgOk("Preencha o campo!", "AVISO")
                Exit Sub
            End If
            ' A filled code box selects the change; an empty one selects the insert.
            If Me.txtCodigo.Text <> "" Then

                If negSeguranca.fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_TPCONTRATO", "ALTERAR ") Then
                    dados.Codigo = CInt(Me.txtCodigo.Text)
                    dados.Descricao = Me.txtDescricao.Text
                    ' The original inclusion date and time are kept by reading grid columns 3 and
                    ' 4 (formatted by sbMontagrid) and converting them back; this needs a current
                    ' grid row, and the outer Catch reports the error when there is none.
                    dados.Dtinc = Globais.fnConverterData(CDate(dvgconsulta.CurrentRow.Cells(3).Value.ToString))
                    dados.Hrinc = Globais.fnConverterHora(CDate(dvgconsulta.CurrentRow.Cells(4).Value.ToString))
                    dados.Dtatu = DataAtual
                    dados.Hratu = HoraAtual
                    dados.Usuario = Config.Usuario

                    Me.cadContrato.sbAlterar(dados)

                    MostraMsg.sbMsgOk("Registro alterado  com sucesso!", Config.Usuario)
                    ' Re-queries with the saved record as filter; the grid is cleared with the
                    ' fields and then filled from this result.
                    RetornoConsulta = ConsultaCon.fnconsultacomwhere(dados)
                    sbLimparCampos()
                    sbMontagrid()
                End If
            Else
                If (Me.txtDescricao.Text <> "") Then


                    If negSeguranca.fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_TPCONTRATO", "INCLUIR ") Then
                        dados.Descricao = Me.txtDescricao.Text
                        ' The new code comes from cadContrato.fnHDR, converted with CInt, before
                        ' the record is persisted with the same timestamp for inclusion and
                        ' update.
                        dados.Codigo = CInt(Me.cadContrato.fnHDR())
                        dados.Usuario = Config.Usuario
                        dados.Dtinc = DataAtual
                        dados.Hrinc = HoraAtual
                        dados.Dtatu = DataAtual
                        dados.Hratu = HoraAtual
                        Me.cadContrato.sbPersistir(dados)
                        MostraMsg.sbMsgOk("Registro incluído com sucesso!", Config.Usuario)
                        ' Reloads using the inserted record as filter so the grid shows it after
                        ' the fields are cleared.
                        RetornoConsulta = ConsultaCon.fnconsultacomwhere(dados)
                        sbLimparCampos()
                        sbMontagrid()
                    End If
                End If


            End If


        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try

    End Sub

    Private Sub sbConsultarContrato()

        Try
            ' Without CONSULTAR permission the grid and RetornoConsulta stay unchanged.
            If negSeguranca.fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_TPCONTRATO", "CONSULTAR") Then
                dvgconsulta.Rows.Clear()

                Dim Consulta As New basadatbctr_Tpcontrato
                ' An empty description queries with a blank filter object; otherwise the
                ' description is set as the filter, and matching is left to fnconsulta.
                If txtDescricao.Text = "" Then
                    RetornoConsulta = ConsultaCon.fnconsulta(Consulta)


                Else
                    Consulta.Descricao = txtDescricao.Text
                    RetornoConsulta = ConsultaCon.fnconsulta(Consulta)
                End If

                sbMontagrid()
            End If
        Catch ex As Exception
            ' Errors go back to the handler that called this, which reports them.
            Throw ex

        End Try

    End Sub


    Private Sub sbMontagrid()
        Try
            ' Column order is code, description, Grpempresa, inclusion date, inclusion time,
            ' update date, update time, user; the double-click handler and the change path read
            ' columns 0, 1, 3 and 4 by index.
            dvgconsulta.Rows.Clear()
            ' An empty result shows a notice and leaves the grid empty.
            If RetornoConsulta.Count = 0 Then
                MostraMsg.sbMsgOk("Não Existem Registros!", "AVISO")
            Else
                For Each registro As basadatbctr_Tpcontrato In RetornoConsulta
                    dvgconsulta.Rows.Add(registro.Codigo, registro.Descricao, registro.Grpempresa, Globais.fnFormatarData(registro.Dtinc), Globais.fnFormatarHora(registro.Hrinc), Globais.fnFormatarData(registro.Dtatu), Globais.fnFormatarHora(registro.Hratu), registro.Usuario)
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub sbLimparCampos()
        Try

            Me.txtDescricao.Text = ""
            Me.txtCodigo.Text = ""
            ' Clearing the grid as well means a later change needs a new query and double-click to
            ' supply the grid row it reads.
            dvgconsulta.Rows.Clear()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
