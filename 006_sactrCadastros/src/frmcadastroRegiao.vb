' Maintains region records through a grid and two text boxes: a double-click on a grid row copies
' its code and description into the boxes, and buttons, menu items or Ctrl shortcuts then include,
' change, delete or search. The code box sets the mode: empty means a new record and filled means
' an existing one. Each write or query first passes fnChecaSeguranca for "CTR_LOCALIDADE" with the
' operation name. It then calls negcadRegiao, replaces objListConsulta with the list it returns
' and rebuilds the grid through sbMontagrid. A change looks its record up in objListConsulta, so
' the record must be in the last list loaded.
Imports sa_seg_Seguranca.negSeguranca
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais
Imports sa_ctr_Contrato
Imports Configuracao

Public Class frmcadastroRegiao
    Private negcadRegiao As negCadastroRegiao
    ''' <summary>
    ''' Records from the last query, in the same order as the grid rows; sbCadastrarRegiao searches
    ''' it by code when changing a record.
    ''' </summary>
    Private objListConsulta As List(Of basCadastroRegiao)

    ''' <summary>
    ''' The business object gets the company and user passed in, but the header shows the operator
    ''' from Config.Usuario and the file version of the running assembly.
    ''' </summary>
    Public Sub New(empresa As Integer, usuario As String)
        Try
            ' Este método é exigido pelo Windows Form Designer.
            InitializeComponent()

            negcadRegiao = New negCadastroRegiao(empresa, usuario)

            objListConsulta = New List(Of basCadastroRegiao)

            Titulo1.sbAlteraMensagem(1, "Versão: " + FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Config.Usuario)
            Titulo1.Empresa = Config.Empresa

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Button handlers show errors in a message box, while the menu, key and grid handlers rethrow
    ''' them to the caller.
    ''' </summary>
    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        Try

            sbLimparCampos()

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub


    Private Sub btnAlterar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click

        Try

            sbAlterar()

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

    Private Sub btnsair_Click(sender As Object, e As EventArgs) Handles btnsair.Click
        Try

            Me.Close()

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub btnconsultar_Click(sender As Object, e As EventArgs) Handles btnconsultar.Click
        Try

            sbConsultaRegiao()

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Modifiers must equal Keys.Control exactly, so Ctrl+Shift+S matches nothing. Ctrl+S calls
    ''' sbCadastrarRegiao directly and skips the mode checks in sbIncluir and sbAlterar: it includes
    ''' when the code is empty and changes the record otherwise.
    ''' </summary>
    Private Sub frmcadastroRegiao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try

            If e.KeyCode = Keys.Escape Then
                Me.Close()

            ElseIf e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control Then
                sbCadastrarRegiao()

            ElseIf e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control Then
                sbAlterar()

            ElseIf e.KeyCode = Keys.I AndAlso e.Modifiers = Keys.Control Then
                sbIncluir()

            ElseIf e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Control Then
                sbConsultaRegiao()

            ElseIf e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control Then
                ' Ctrl+M clears the same two boxes that sbLimparCampos clears.
                txtcodigo.Text = ""
                txtdescricao.Text = ""

            ElseIf e.KeyCode = Keys.E AndAlso e.Modifiers = Keys.Control Then
                sbExcluir()
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SairToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SairToolStripMenuItem.Click
        Try

            Me.Close()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub IncluirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncluirToolStripMenuItem.Click
        Try

            sbIncluir()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub AlterarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlterarToolStripMenuItem.Click
        Try

            sbAlterar()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LimparToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparToolStripMenuItem.Click
        Try

            txtdescricao.Text = ""
            txtcodigo.Text = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        Try

            ' The menu opens at screen coordinates 5 pixels right of the form's left edge and 2
            ' pixels below the header control.
            ContextMenuStrip1.Show(Me.Left + 5, Me.Top + Titulo1.Height + 2)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub dvgconsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvconsulta.CellDoubleClick

        Try
            ' Cell 0 holds the code and cell 1 the description, matching the first two values
            ' sbMontagrid adds to each row.
            If dgvconsulta.CurrentRow Is Nothing Then Exit Sub
            txtcodigo.Text = dgvconsulta.CurrentRow.Cells(0).Value.ToString()
            txtdescricao.Text = dgvconsulta.CurrentRow.Cells(1).Value.ToString()


        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    Private Sub frmcadastroRegiao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The user cannot type a code; it is set only from a grid double-click and cleared by the
        ' clear actions, which keeps the empty/filled mode rule reliable.
        txtcodigo.Enabled = False
    End Sub

    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        Try

            sbExcluir()

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Deletion needs a code, then an OK on the confirmation, then the EXCLUIR permission; a
    ''' refusal at either of the last two does nothing and shows nothing.
    ''' </summary>
    Private Sub sbExcluir()

        Try
            If (txtcodigo.Text.Trim <> "") Then

                If MostraMsg.sbMsgOkCancel("Deseja realmente excluir item?", "AVISO", ImagemMsg.Exclamação,
                  0) = MsgBoxResult.Ok Then

                    If fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_LOCALIDADE", "EXCLUIR") Then

                        ' The code text goes through unchanged, and the company is passed as a
                        ' string.
                        negcadRegiao.sbExcluir(Config.IN_EmpresaOrigem, Config.Empresa.ToString, txtcodigo.Text)

                        Dim objbascadRegiao As New basCadastroRegiao

                        objbascadRegiao.Grpempresa = Config.IN_EmpresaOrigem
                        objbascadRegiao.Empresa = Config.Empresa

                        ' After a delete the grid reloads the full list for the group company and
                        ' company, not the filtered search. An empty list shows "Não Existem
                        ' Registros!" before the success message.
                        objListConsulta = negcadRegiao.fnConsulta(objbascadRegiao)
                        sbMontagrid()
                        sbLimparCampos()

                        MostraMsg.sbMsgOk("Registro excluído com sucesso.", "AVISO")

                    End If

                End If
            Else
                MostraMsg.sbMsgOk("Nenhum registro selecionado.", "AVISO", ImagemMsg.Exclamação)
            End If

        Catch ex As Exception

            Throw ex
        End Try
    End Sub

    Private Sub sbLimparCampos()

        Try

            txtcodigo.Text = ""
            txtdescricao.Text = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbIncluir()
        Try
            ' A filled code means the record came from the grid, so inclusion is refused and the
            ' user has to clear the fields first.
            If txtcodigo.Text.Trim = "" Then

                sbCadastrarRegiao()

            Else
                MostraMsg.sbMsgOk("Região já está cadastrada no sistema.", "AVISO", ImagemMsg.Exclamação)

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbAlterar()
        Try
            If (txtcodigo.Text.Trim <> "") Then

                sbCadastrarRegiao()

            Else
                MostraMsg.sbMsgOk("Selecione uma região para fazer a alteração.", "AVISO", ImagemMsg.Exclamação)

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbCadastrarRegiao()
        ' Both stamps are taken once, so every field set in this call shares them; at 14:05:09 the
        ' time string is "140509", on a 24-hour clock.
        Dim strdtatu As String = Date.Now.ToString("yyyyMMdd")
        Dim strhratu As String = Date.Now.ToString("HHmmss")

        Try
            Dim objbasCadastroRegiao As New basCadastroRegiao

            ' With Config.Empresa at 0, both company fields become 0; otherwise Empresa takes
            ' Config.Empresa and Grpempresa takes Config.IN_EmpresaOrigem. Only the include branch
            ' keeps these values, because the change branch replaces the object.
            If Config.Empresa = 0 Then
                objbasCadastroRegiao.Empresa = 0
            Else
                objbasCadastroRegiao.Empresa = Config.Empresa
            End If

            If Config.Empresa = 0 Then
                objbasCadastroRegiao.Grpempresa = 0
            Else
                objbasCadastroRegiao.Grpempresa = Config.IN_EmpresaOrigem
            End If


            ' The description is not trimmed, so only an exactly empty box stops here, before any
            ' permission check.
            If txtdescricao.Text = "" Then
                MostraMsg.sbMsgOk("Preencha o campo!", "AVISO", ImagemMsg.Exclamação)
                Exit Sub
            End If

            If txtcodigo.Text <> "" Then


                If fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_LOCALIDADE", "ALTERAR") Then

                    ' CInt converts the code text, and Find returns the record from the last
                    ' loaded list with that code. Its inclusion stamps, user and company fields
                    ' are kept, and only the description and update stamps are overwritten.
                    objbasCadastroRegiao = objListConsulta.Find(Function(p) p.Codigo = CInt(txtcodigo.Text))

                    objbasCadastroRegiao.Descricao = txtdescricao.Text
                    objbasCadastroRegiao.Dtatu = strdtatu
                    objbasCadastroRegiao.Hratu = strhratu

                    negcadRegiao.sbAlterar(objbasCadastroRegiao)
                    MostraMsg.sbMsgOk("Registro alterado com sucesso!", "AVISO")
                    ' The edited record is passed back as the query argument for the reload.
                    objListConsulta = negcadRegiao.fnConsulta(objbasCadastroRegiao)
                    sbMontagrid()
                    sbLimparCampos()
                End If
            Else
                If txtdescricao.Text <> "" Then

                    If fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_LOCALIDADE", "INCLUIR") Then

                        ' The new code comes from negcadRegiao.fnHDR and not from the user; the
                        ' inclusion and update stamps are set equal.
                        objbasCadastroRegiao.Codigo = negcadRegiao.fnHDR
                        objbasCadastroRegiao.Descricao = txtdescricao.Text
                        objbasCadastroRegiao.Dtatu = strdtatu
                        objbasCadastroRegiao.Hratu = strhratu
                        objbasCadastroRegiao.Dtinc = strdtatu
                        objbasCadastroRegiao.Hrinc = strhratu
                        objbasCadastroRegiao.Usuario = Config.Usuario

                        negcadRegiao.sbPersistir(objbasCadastroRegiao)
                        MostraMsg.sbMsgOk("Registro incluído com sucesso!", "AVISO")
                        objListConsulta = negcadRegiao.fnConsulta(objbasCadastroRegiao)
                        sbMontagrid()
                        sbLimparCampos()

                    End If
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The search uses the group company, the company and the typed description through
    ''' fnConsultacomWhere; the code box plays no part.
    ''' </summary>
    Private Sub sbConsultaRegiao()

        Try

            If fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_LOCALIDADE", "CONSULTAR") Then

                Dim objbascadRegiao As New basCadastroRegiao

                objbascadRegiao.Grpempresa = Config.IN_EmpresaOrigem
                objbascadRegiao.Empresa = Config.Empresa
                objbascadRegiao.Descricao = txtdescricao.Text
                objListConsulta = negcadRegiao.fnConsultacomWhere(objbascadRegiao)
                sbMontagrid()

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Rows are cleared first, so each call replaces the grid rather than appending to it. An empty
    ''' list leaves the grid empty and shows a notice.
    ''' </summary>
    Private Sub sbMontagrid()
        Try

            dgvconsulta.Rows.Clear()

            If objListConsulta.Count = 0 Then

                MostraMsg.sbMsgOk("Não Existem Registros!", "AVISO")
            Else

                For Each objRegiao As basCadastroRegiao In objListConsulta
                    ' Columns are code, description, company, inclusion date and time, update date
                    ' and time, then user; the stored stamps are formatted by Globais for display.
                    dgvconsulta.Rows.Add(objRegiao.Codigo,
                                         objRegiao.Descricao,
                                         objRegiao.Empresa,
                                         Globais.fnFormatarData(objRegiao.Dtinc),
                                         Globais.fnFormatarHora(objRegiao.Hrinc),
                                         Globais.fnFormatarData(objRegiao.Dtatu),
                                         Globais.fnFormatarHora(objRegiao.Hratu),
                                         objRegiao.Usuario)
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The menu entry does the same as the clear button and shows errors in a message box instead
    ''' of rethrowing them.
    ''' </summary>
    Private Sub LimparCtrlMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparCtrlMToolStripMenuItem.Click
        Try

            sbLimparCampos()

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub
End Class
