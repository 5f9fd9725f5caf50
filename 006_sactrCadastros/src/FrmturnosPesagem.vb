' Maintains weighing shift records (code, description, start and end time) in a Windows form. A
' query fills a grid, double-clicking a row loads it into the edit fields, and buttons,
' context-menu items and Ctrl shortcuts all lead to shared routines for include, alter, delete and
' search. The code field cannot be typed into, and whether it is empty decides the path: empty
' means sbCadastrarTurnos inserts, filled means it updates the loaded record. Every write and
' search first passes a permission check on CTR_TURNOS_PESAGEM, stores its result in
' RetornoConsulta and redraws the grid through sbMontagrid; writes then clear the fields.
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais

Public Class frmTurnosPesagem

    ''' <summary>
    ''' negTurnos does the writes (delete, alter, persist, fnHDR) and Consultaturnos the reads; both
    ''' are built with the same company and user.
    ''' </summary>
    Dim negTurnos, Consultaturnos As negADATBCTR_TURNOS_PESAGEM
    ''' <summary>
    ''' Last query result; sbMontagrid draws only from this list, so each path assigns it before
    ''' redrawing the grid.
    ''' </summary>
    Dim RetornoConsulta As List(Of basADATBCTR_TURNOS_PESAGEM)

    Public Sub New(empresa As Integer, usuario As String)


        Try


            InitializeComponent()
            ' The usuario parameter reaches only these two business objects; the title bar and all
            ' later permission checks use Configuracao.Config instead.
            negTurnos = New negADATBCTR_TURNOS_PESAGEM(empresa, usuario)


            Consultaturnos = New negADATBCTR_TURNOS_PESAGEM(empresa, usuario)
            RetornoConsulta = New List(Of basADATBCTR_TURNOS_PESAGEM)

            ' The version shown is the file version of the running assembly, read from its
            ' location on disk.
            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    Private Sub btnsalvar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click

        Try

            Call sbAlterar()

        Catch ex As Exception

            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try

    End Sub

    Private Sub btnconsulta_Click(sender As Object, e As EventArgs) Handles btnconsulta.Click

        Try

            Call sbConsultarTurnos()

        Catch ex As Exception

            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try


    End Sub

    Private Sub Frmturnos_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            ' The three search modes are added after index 0 is selected, so they follow whatever
            ' item the combo already holds at that index.
            cboSelecionar.SelectedIndex = 0
            cboSelecionar.Items.Add("GERAL")
            cboSelecionar.Items.Add("CÓDIGO")
            cboSelecionar.Items.Add("DESCRIÇÃO")

            ' The code can only be filled by double-clicking a grid row, which keeps insert and
            ' update apart.
            txtCodigo.Enabled = False

        Catch ex As Exception
            Throw ex

        End Try

    End Sub


    Private Sub btnlimpar_Click(sender As Object, e As EventArgs) Handles btnlimpar.Click
        Try

            Call sbLimparCampos()

        Catch ex As Exception
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try

    End Sub

    Private Sub btnsair_Click(sender As Object, e As EventArgs) Handles btnsair.Click
        Try

            Me.Close()
        Catch ex As Exception

            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try


    End Sub

    Private Sub cboselecionar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSelecionar.SelectedIndexChanged

        Try


            ' Free-text search is turned off for the full listing and for the placeholder item;
            ' only CÓDIGO and DESCRIÇÃO use txtPesquisar.
            If cboSelecionar.SelectedItem = "GERAL" Or cboSelecionar.Text = ".........SELECIONE........." Then

                txtPesquisar.Enabled = False

            Else

                txtPesquisar.Enabled = True

            End If


        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        Try

            ' Form Left/Top are screen coordinates, so the menu opens 5 px inside the form's left
            ' edge and 2 px under the title control.
            ContextMenuStrip1.Show(Me.Left + 5, Me.Top + Titulo1.Height + 2)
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
            Call sbIncluir()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub frmTurnosPesagem_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Modifiers is compared for equality, so a shortcut fires only with Ctrl alone;
            ' Ctrl+Shift+S, for example, does nothing.
            If e.KeyCode = Keys.Escape Then
                Me.Close()

            ElseIf e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control Then
                ' Ctrl+S skips the sbIncluir/sbAlterar guards and saves directly, inserting or
                ' updating according to the code field.
                Call sbCadastrarTurnos()

            ElseIf e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control Then
                Call sbAlterar()

            ElseIf e.KeyCode = Keys.I AndAlso e.Modifiers = Keys.Control Then
                Call sbIncluir()
            ElseIf e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Control Then
                Call sbConsultarTurnos()
            ElseIf e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control Then
                ' Same effect as sbLimparCampos; clearing the code makes the next save an insert.
                txtCodigo.Text = ""
                txtDescricao.Text = ""
                txtHoraFinal.Text = ""
                txtHoraInicial.Text = ""
            ElseIf e.KeyCode = Keys.E AndAlso e.Modifiers = Keys.Control Then
                Call sbExcluir()
            End If

        Catch ex As Exception

            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try
    End Sub
    Private Sub dvgConsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dvgConsulta.CellDoubleClick
        Try
            If dvgConsulta.CurrentRow Is Nothing Then Exit Sub
            ' Cells 0–3 are code, description, start and end, in the order sbMontagrid adds them;
            ' start goes to cell 2 and end to cell 3.
            txtCodigo.Text = dvgConsulta.CurrentRow.Cells(0).Value.ToString
            txtDescricao.Text = dvgConsulta.CurrentRow.Cells(1).Value.ToString
            txtHoraFinal.Text = dvgConsulta.CurrentRow.Cells(3).Value.ToString
            txtHoraInicial.Text = dvgConsulta.CurrentRow.Cells(2).Value.ToString

        Catch ex As Exception
            Throw ex

        End Try

    End Sub
    Private Sub btnIncluir_Click(sender As Object, e As EventArgs) Handles btnIncluir.Click
        Try
            Call sbIncluir()
        Catch ex As Exception
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub
    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        Try
            Call sbExcluir()
        Catch ex As Exception
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub

    Public Sub sbExcluir()
        Try
            ' Without a loaded record nothing is deleted; if the user cancels or lacks permission,
            ' the routine ends silently.
            If txtCodigo.Text.Trim <> "" Then

                If MostraMsg.sbMsgOkCancel("Deseja excluir o item?", "AVISO", ImagemMsg.Alerta, 0) = MsgBoxResult.Ok Then

                    If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_TURNOS_PESAGEM", "EXCLUIR") = True Then

                        negTurnos.sbExcluir(CInt(txtCodigo.Text))

                        Dim bas As New basADATBCTR_TURNOS_PESAGEM

                        ' An empty filter object is the same call the GERAL search makes, so after
                        ' deleting, the grid shows the full list.
                        RetornoConsulta = Consultaturnos.fnConsultacomWhere(bas)

                        Call MostraMsg.sbMsgOk("Registro foi excluído com sucesso.", "AVISO")

                        Call sbMontagrid()
                        sbLimparCampos()
                    End If
                End If
            Else
                Call MostraMsg.sbMsgOk("Nenhum registro selecionado.", "AVISO", ImagemMsg.Alerta)

            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    Private Sub sbIncluir()
        Try

            ' A filled code means a record loaded from the grid, which must not be inserted again;
            ' clearing the fields allows a new insert.
            If txtCodigo.Text.Trim = "" Then

                'Verificar pelo Código
                Call sbCadastrarTurnos()

            Else

                Call MostraMsg.sbMsgOk("Item já está incluído no sistema.", "AVISO", ImagemMsg.Alerta)

            End If

        Catch ex As Exception

            Throw ex

        End Try
    End Sub
    Private Sub sbAlterar()

        Try

            ' Only a record loaded from the grid can be updated; with an empty code this routine
            ' never reaches the insert branch.
            If txtCodigo.Text.Trim <> "" Then
                Call sbCadastrarTurnos()

            Else

                Call MostraMsg.sbMsgOk("Selecione um turno para fazer a alteração.", "AVISO", ImagemMsg.Alerta)

            End If


        Catch ex As Exception

            Throw ex

        End Try
    End Sub

    Private Sub sbCadastrarTurnos()

        Dim sData, sHora As String
        ' Taken once before validation, so inclusion and update stamps in one save share the same
        ' instant (for example 140509 for 14:05:09).
        sData = DateTime.Now.ToString("yyyyMMdd")
        sHora = DateTime.Now.ToString("HHmmss")

        Try
            Dim bas As New basADATBCTR_TURNOS_PESAGEM


            ' Colons are removed before the empty check, so a time box holding only its
            ' separators, such as "  :  ", counts as empty.
            If txtDescricao.Text.Trim = "" Or txtHoraInicial.Text.Replace(":", "").Trim = "" Or txtHoraFinal.Text.Replace(":", "").Trim = "" Then
                Call MostraMsg.sbMsgOk("Preencha todos os campos!", "AVISO", ImagemMsg.Alerta)
                Exit Sub

            End If

            If txtCodigo.Text.Trim <> "" Then

                ' With permission denied no message is shown and the fields stay as they were.
                If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_TURNOS_PESAGEM", "ALTERAR") = True Then

                    'Executar um [UPDATE]

                    bas.Codigo = CInt(txtCodigo.Text)
                    bas.Descricao = txtDescricao.Text
                    bas.Hrini = sa_glo_FuncoesGlobais.Globais.fnConverterHora(CDate(txtHoraInicial.Text))
                    bas.Hrfin = sa_glo_FuncoesGlobais.Globais.fnConverterHora(CDate(txtHoraFinal.Text))
                    ' The inclusion stamp is kept from hidden cells 4 and 5 of the grid's current
                    ' row, so that row must still be the record being edited.
                    bas.Dtinc = sa_glo_FuncoesGlobais.Globais.fnConverterData(CDate(dvgConsulta.CurrentRow.Cells(4).Value.ToString))
                    bas.Hrinc = sa_glo_FuncoesGlobais.Globais.fnConverterHora(CDate(dvgConsulta.CurrentRow.Cells(5).Value.ToString))
                    bas.Dtatu = sData
                    bas.Hratu = sHora
                    bas.Usuario = Configuracao.Config.Usuario
                    negTurnos.sbAlterar(bas)

                    Call MostraMsg.sbMsgOk("Registro alterado com sucesso!", "AVISO")


                    ' The saved record is passed to fnConsulta and its result replaces the grid
                    ' content.
                    RetornoConsulta = Consultaturnos.fnConsulta(bas)

                    Call sbMontagrid()
                    Call sbLimparCampos()

                End If

            Else

                If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_TURNOS_PESAGEM", "INCLUIR") = True Then

                    'Executar um [INSERT] 

                    'Será inserido somente a descrição pois o código será pego do HDR.
                    bas.Descricao = txtDescricao.Text
                    ' The new code comes from fnHDR before the times are parsed, so fnHDR is
                    ' called even when the insert then stops on a bad time.
                    bas.Codigo = CInt(negTurnos.fnHDR)

                    Try

                        bas.Hrini = sa_glo_FuncoesGlobais.Globais.fnConverterHora(CDate(txtHoraInicial.Text))
                        bas.Hrfin = sa_glo_FuncoesGlobais.Globais.fnConverterHora(CDate(txtHoraFinal.Text))


                    Catch ex As Exception

                        ' Only the insert branch catches a bad time here; in the update branch
                        ' CDate failures reach the outer handler as an error message.
                        Call MostraMsg.sbMsgOk("Informe uma data válida.", "AVISO", ImagemMsg.Alerta)
                        Exit Sub


                    End Try


                    ' A new record gets identical inclusion and update stamps.
                    bas.Dtinc = sData
                    bas.Hrinc = sHora
                    bas.Dtatu = sData
                    bas.Hratu = sHora
                    bas.Usuario = Configuracao.Config.Usuario
                    negTurnos.sbPersistir(bas)


                    Call MostraMsg.sbMsgOk("Registro incluído com sucesso!", "AVISO")



                    RetornoConsulta = Consultaturnos.fnConsulta(bas)

                    Call sbMontagrid()

                    Call sbLimparCampos()

                End If

            End If

        Catch ex As Exception
            ' Errors stop here and are shown, so callers such as sbIncluir and sbAlterar never
            ' receive an exception from this routine.
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try


    End Sub


    Private Sub sbConsultarTurnos()

        Try


            If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_TURNOS_PESAGEM", "CONSULTAR") = True Then

                Dim bas As New basADATBCTR_TURNOS_PESAGEM

                ' FindStringExact returns the mode's index, so matching does not depend on where
                ' the items sit in the list.
                If cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("CÓDIGO") Then

                    '1.Buscar por Código
                    bas.Codigo = CInt(txtPesquisar.Text)
                    ' A non-numeric search text makes CInt throw, which the catch below reports as
                    ' an error.
                    RetornoConsulta = Consultaturnos.fnConsultacomWhere(bas)


                ElseIf cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("GERAL") Then

                    '1.Buscar por Geral
                    RetornoConsulta = Consultaturnos.fnConsultacomWhere(bas)

                ElseIf cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("DESCRIÇÃO") Then

                    '2.Buscar por Descrição
                    bas.Descricao = txtPesquisar.Text
                    RetornoConsulta = Consultaturnos.fnConsultacomWhere(bas)

                End If

                ' When no mode matches (placeholder or nothing selected), RetornoConsulta keeps
                ' the previous result and the grid is redrawn from it.
                Call sbMontagrid()

            End If

        Catch ex As Exception
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try

    End Sub
    Private Sub sbMontagrid()

        Try

            ' Rows are cleared first, so an empty result leaves the grid empty besides showing the
            ' notice; this also happens after deleting the last record.
            dvgConsulta.Rows.Clear()

            If RetornoConsulta.Count = 0 Then

                Call sa_glo_Componentes.MostraMsg.sbMsgOk("Não existem registros!", "AVISO")

            Else

                For Each x As basADATBCTR_TURNOS_PESAGEM In RetornoConsulta

                    ' Column order must match the designer: code, description, start, end, then
                    ' the hidden inclusion date and time. The two times shown are cut to their first
                    ' five characters (HH:mm); the hidden inclusion stamp is kept whole.
                    dvgConsulta.Rows.Add(x.Codigo, x.Descricao, Globais.fnFormatarHora(x.Hrini).Substring(0, 5), Globais.fnFormatarHora(x.Hrfin).Substring(0, 5), Globais.fnFormatarData(x.Dtinc), Globais.fnFormatarHora(x.Hrinc))

                Next

            End If


        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    Private Sub sbLimparCampos()

        Try

            ' Clearing the code as well makes the next save take the insert path.
            txtCodigo.Text = ""
            txtDescricao.Text = ""
            txtHoraFinal.Text = ""
            txtHoraInicial.Text = ""

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Context-menu copies of the Ctrl shortcuts; unlike Sair and Incluir above, these report
    ''' errors instead of rethrowing.
    ''' </summary>
    Private Sub LimparCtrlMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparCtrlMToolStripMenuItem.Click
        Try

            Call sbLimparCampos()

        Catch ex As Exception
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try

    End Sub

    Private Sub ExcluirCtrlEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcluirCtrlEToolStripMenuItem.Click
        Try
            Call sbExcluir()

        Catch ex As Exception
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try
    End Sub

    Private Sub AlterarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlterarToolStripMenuItem.Click
        Try
            Call sbAlterar()

        Catch ex As Exception
            Call sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)

        End Try
    End Sub
End Class
