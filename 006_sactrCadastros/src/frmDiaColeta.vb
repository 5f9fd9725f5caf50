Imports sa_glo_Componentes

''' <summary>
''' Manutenção dos dias de coleta (ADATBCTR_DIACOLETA), aberta por negDIACOLETA.sbChamarDiaColeta e
''' sbChamarTelaDiaColeta; segue frmTurnosPesagem, com a quantidade de coletas no lugar das horas.
''' </summary>
Public Class frmDiaColeta

    ''' <summary>
    ''' Two separate business objects over the same table: negDias does the writes and fnHDR, while
    ''' ConsultaDias serves the grid queries.
    ''' </summary>
    Dim negDias, ConsultaDias As negDIACOLETA
    ''' <summary>
    ''' The last list loaded into the grid. Alteration looks up the edited record here to keep its
    ''' original inclusion date and time, so this list must stay in step with the grid.
    ''' </summary>
    Dim RetornoConsulta As List(Of basDIACOLETA)

    ''' <summary>
    ''' Empresa and usuario go only to the two business objects; the title bar takes operator and
    ''' company from Configuracao.Config instead.
    ''' </summary>
    Public Sub New(empresa As Integer, usuario As String)
        Try
            InitializeComponent()
            negDias = New negDIACOLETA(empresa, usuario)
            ConsultaDias = New negDIACOLETA(empresa, usuario)
            RetornoConsulta = New List(Of basDIACOLETA)

            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmDiaColeta_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The code box cannot be typed in, so it is filled only by a grid double-click and emptied
        ' by sbLimparCampos. That is what separates inclusion from alteration.
        txtCodigo.Enabled = False
    End Sub

    Private Sub btnIncluir_Click(sender As Object, e As EventArgs) Handles btnIncluir.Click, IncluirToolStripMenuItem.Click
        Try
            ' An empty code means a new record. A filled code means a grid row is loaded, so
            ' inclusion is refused.
            If txtCodigo.Text.Trim = "" Then
                Call sbCadastrarDias()
            Else
                Call MostraMsg.sbMsgOk("Item já está incluído no sistema.", "AVISO", ImagemMsg.Alerta)
            End If
        Catch ex As Exception
            Call MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnAlterar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click, AlterarToolStripMenuItem.Click
        Try
            If txtCodigo.Text.Trim <> "" Then
                Call sbCadastrarDias()
            Else
                Call MostraMsg.sbMsgOk("Selecione um dia de coleta para fazer a alteração.", "AVISO", ImagemMsg.Alerta)
            End If
        Catch ex As Exception
            Call MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click, ExcluirCtrlEToolStripMenuItem.Click
        Try
            Call sbExcluir()
        Catch ex As Exception
            Call MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnconsulta_Click(sender As Object, e As EventArgs) Handles btnconsulta.Click
        Try
            Call sbConsultarDias()
        Catch ex As Exception
            Call MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnlimpar_Click(sender As Object, e As EventArgs) Handles btnlimpar.Click, LimparCtrlMToolStripMenuItem.Click
        Call sbLimparCampos()
    End Sub

    Private Sub btnsair_Click(sender As Object, e As EventArgs) Handles btnsair.Click, SairToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        ' Shows the menu just under the title control, 5 pixels in from the form's left edge, in
        ' screen coordinates taken from the form's position.
        ContextMenuStrip1.Show(Me.Left + 5, Me.Top + Titulo1.Height + 2)
    End Sub

    ''' <summary>
    ''' Escape closes the form. Ctrl+I, A, E and P reuse the button handlers, so they get the same
    ''' checks and error messages; Ctrl+M clears the fields.
    ''' </summary>
    Private Sub frmDiaColeta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.I AndAlso e.Modifiers = Keys.Control Then
            btnIncluir_Click(sender, e)
        ElseIf e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control Then
            btnAlterar_Click(sender, e)
        ElseIf e.KeyCode = Keys.E AndAlso e.Modifiers = Keys.Control Then
            btnExcluir_Click(sender, e)
        ElseIf e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Control Then
            btnconsulta_Click(sender, e)
        ElseIf e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control Then
            Call sbLimparCampos()
        End If
    End Sub

    Private Sub dvgConsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dvgConsulta.CellDoubleClick
        If dvgConsulta.CurrentRow Is Nothing Then Exit Sub
        ' Cells 0 to 2 are code, description and quantity, in the order sbMontagrid adds them;
        ' reordering the columns there breaks this mapping.
        txtCodigo.Text = dvgConsulta.CurrentRow.Cells(0).Value.ToString
        txtDescricao.Text = dvgConsulta.CurrentRow.Cells(1).Value.ToString
        txtQtdColetas.Text = dvgConsulta.CurrentRow.Cells(2).Value.ToString
    End Sub

    Private Sub sbExcluir()
        If txtCodigo.Text.Trim <> "" Then
            ' Confirmation comes first, then the EXCLUIR permission check. If either is declined,
            ' nothing happens and no message is shown.
            If MostraMsg.sbMsgOkCancel("Deseja excluir o item?", "AVISO", ImagemMsg.Alerta, 0) = MsgBoxResult.Ok Then
                If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_DIACOLETA", "EXCLUIR") = True Then
                    negDias.sbExcluir(txtCodigo.Text)
                    ' After deleting, the grid is reloaded with a blank filter object rather than
                    ' the last search.
                    RetornoConsulta = ConsultaDias.fnConsultaComWhere(New basDIACOLETA)
                    Call MostraMsg.sbMsgOk("Registro foi excluído com sucesso.", "AVISO")
                    Call sbMontagrid()
                    Call sbLimparCampos()
                End If
            End If
        Else
            Call MostraMsg.sbMsgOk("Nenhum registro selecionado.", "AVISO", ImagemMsg.Alerta)
        End If
    End Sub

    Private Sub sbCadastrarDias()
        ' Date and time are taken once, so the update stamp and, on inclusion, the inclusion stamp
        ' hold the same moment, as 8-digit year-month-day and 6-digit 24-hour strings.
        Dim sData As String = DateTime.Now.ToString("yyyyMMdd")
        Dim sHora As String = DateTime.Now.ToString("HHmmss")
        Dim bas As New basDIACOLETA

        ' An empty description or an empty or non-numeric quantity stops here before any
        ' permission check.
        If txtDescricao.Text.Trim = "" Or Not IsNumeric(txtQtdColetas.Text) Then
            Call MostraMsg.sbMsgOk("Preencha todos os campos!", "AVISO", ImagemMsg.Alerta)
            Exit Sub
        End If

        bas.Descricao = txtDescricao.Text
        bas.Qtd_coletas = CInt(txtQtdColetas.Text)
        bas.Dtatu = sData
        bas.Hratu = sHora
        bas.Usuario = Configuracao.Config.Usuario

        ' Código preenchido (duplo clique na grade) altera; vazio inclui com o código do HDR.
        If txtCodigo.Text.Trim <> "" Then
            ' Each branch checks its own permission, ALTERAR or INCLUIR. A refusal leaves the
            ' fields filled and shows nothing here.
            If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_DIACOLETA", "ALTERAR") = True Then
                bas.Codigo = CInt(txtCodigo.Text)
                ' A inclusão original vem do registro em edição, não da linha corrente da grade.
                Dim objEditado As basDIACOLETA = RetornoConsulta.Find(Function(d) d.Codigo = bas.Codigo)
                ' objEditado is Nothing when the code is missing from RetornoConsulta, so the code
                ' must belong to the list currently shown in the grid.
                bas.Dtinc = objEditado.Dtinc
                bas.Hrinc = objEditado.Hrinc
                negDias.sbAlterar(bas)
                Call MostraMsg.sbMsgOk("Registro alterado com sucesso!", "AVISO")
                ' The grid is rebuilt from fnConsulta on the saved record, which replaces the
                ' previous search result.
                RetornoConsulta = ConsultaDias.fnConsulta(bas)
                Call sbMontagrid()
                Call sbLimparCampos()
            End If
        Else
            If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_DIACOLETA", "INCLUIR") = True Then
                ' The new code comes from fnHDR as a string and must convert to Integer. Inclusion
                ' stamps are set only here; alteration keeps the old ones.
                bas.Codigo = CInt(negDias.fnHDR)
                bas.Dtinc = sData
                bas.Hrinc = sHora
                negDias.sbPersistir(bas)
                Call MostraMsg.sbMsgOk("Registro incluído com sucesso!", "AVISO")
                RetornoConsulta = ConsultaDias.fnConsulta(bas)
                Call sbMontagrid()
                Call sbLimparCampos()
            End If
        End If
    End Sub

    Private Sub sbConsultarDias()
        If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_DIACOLETA", "CONSULTAR") = True Then
            Dim bas As New basDIACOLETA
            ' Descrição vazia lista todos os dias; senão filtra pelo trecho digitado.
            bas.Descricao = txtPesquisar.Text
            RetornoConsulta = ConsultaDias.fnConsultaComWhere(bas)
            Call sbMontagrid()
        End If
    End Sub

    Private Sub sbMontagrid()
        ' Rows are cleared first, so an empty result leaves an empty grid along with the message.
        dvgConsulta.Rows.Clear()
        If RetornoConsulta.Count = 0 Then
            Call MostraMsg.sbMsgOk("Não existem registros!", "AVISO")
        Else
            For Each x As basDIACOLETA In RetornoConsulta
                dvgConsulta.Rows.Add(x.Codigo, x.Descricao, x.Qtd_coletas, x.Dtinc, x.Hrinc)
            Next
        End If
    End Sub

    Private Sub sbLimparCampos()
        ' Clearing the code returns the form to inclusion mode; the search box and the grid stay
        ' as they are.
        txtCodigo.Text = ""
        txtDescricao.Text = ""
        txtQtdColetas.Text = ""
    End Sub
End Class
