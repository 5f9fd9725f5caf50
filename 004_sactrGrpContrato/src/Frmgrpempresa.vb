' Form for listing, adding and editing contract group records. A search fills the grid through
' consultacon, and each row carries its record in its Tag. Double-clicking a row loads its code
' and description into the text boxes and keeps the record in registroSelecionado. SbCadastrar
' then updates that record when the code box has text, or inserts a new one with an id from fnHDR
' when it is empty. Buttons, menu items and Ctrl shortcuts all lead to SbCadastrar or SbConsultar,
' and MostraMsg reports any errors.
Imports sa_glo_FuncoesGlobais
Imports sa_glo_Componentes
Public Class Frmgrpempresa
    ''' <summary>
    ''' Both objects are built with the same company and user; cadcontrato handles writes and new
    ''' ids, and consultacon handles queries.
    ''' </summary>
    Dim cadcontrato As negGRUPOCONTRATO
    Dim consultacon As negGRUPOCONTRATO
    ''' <summary>
    ''' Holds the last query result, which Sbmontagrid reads, so it is reassigned before each grid
    ''' rebuild.
    ''' </summary>
    Dim retornoconsulta As List(Of basGRUPOCONTRATO)
    ''' <summary>
    ''' Set only by a grid double-click; the update path in SbCadastrar copies its inclusion date,
    ''' time and user.
    ''' </summary>
    Dim registroSelecionado As basGRUPOCONTRATO

    Sub New(empresa As Integer, usuario As String)

        ' This call is required by the designer.
        InitializeComponent()
        cadcontrato = New negGRUPOCONTRATO(empresa, usuario)
        consultacon = New negGRUPOCONTRATO(empresa, usuario)

        retornoconsulta = New List(Of basGRUPOCONTRATO)
        ' The header's first message shows the file version of the running assembly, and the
        ' second shows the operator.
        Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
        Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
        Titulo1.Empresa = Configuracao.Config.Empresa
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Botao3_Click(sender As Object, e As EventArgs) Handles btnsair.Click
        Close()
    End Sub


    Private Sub btnpesquiar_Click(sender As Object, e As EventArgs) Handles btnpesquiar.Click
        Try
            SbConsultar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try

    End Sub

    Private Sub btnsalvar_Click(sender As Object, e As EventArgs) Handles btnsalvar.Click
        Try
            SbCadastrar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub Frmgrpempresa_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub
    Private Sub SbCadastrar()
        ' Two separate reads of Now give an eight-digit date string and a six-digit time string,
        ' used for the inclusion or update stamps.
        Dim dataHJ = DateTime.Now.ToString("yyyyMMdd")
        Dim dataHHmmss = DateTime.Now.ToString("HHmmss")
        Try
            Dim obj As New basGRUPOCONTRATO
            ' An empty origin-company setting becomes group 0; otherwise CInt parses it, and
            ' non-numeric text throws up to the caller's error message.
            If Configuracao.Config.IN_EmpresaOrigem = "" Then
                obj.Grpempresa = 0
            Else
                obj.Grpempresa = CInt(Configuracao.Config.IN_EmpresaOrigem)
            End If

            ' An empty description warns and stops the save below.
            If txtDescricao.Text = "" Then
                MostraMsg.sbMsgOk("Preencha o campo!", "AVISO")
                Exit Sub
            End If

            ' The code box is disabled and filled only by double-click, so text here means an
            ' existing record is being edited.
            If txtCodigo.Text <> "" Then
                obj.Descricao = txtDescricao.Text()
                obj.Idgrupocontrato = txtCodigo.Text
                ' Inclusion time, date and user are kept from the record picked by double-click.
                obj.Horainc = registroSelecionado.Horainc
                obj.Datainc = registroSelecionado.Datainc
                obj.Dataatu = dataHJ
                obj.Horaatu = dataHHmmss
                obj.Usuarioatu = Configuracao.Config.Usuario
                obj.Usuarioinc = registroSelecionado.Usuarioinc
                cadcontrato.sbAlterar(obj)
                MostraMsg.sbMsgOk("Registro salvo!", "AVISO")
                ' The grid is cleared first because Sbmontagrid only appends rows, and reloading
                ' without clearing would duplicate them.
                dgvconsulta.Rows.Clear()


                retornoconsulta = consultacon.fnconsulta(obj)
                Sbmontagrid()
            ElseIf txtDescricao.Text <> "" Then
                obj.Descricao = txtDescricao.Text

                obj.Horaatu = dataHHmmss
                ' A new record gets its id from fnHDR before it is persisted, and both its
                ' inclusion and update stamps are set to now.
                obj.Idgrupocontrato = cadcontrato.fnHDR()
                obj.Dataatu = dataHJ
                obj.Horainc = dataHHmmss
                obj.Datainc = dataHJ
                obj.Usuarioatu = Configuracao.Config.Usuario
                obj.Usuarioinc = Configuracao.Config.Usuario
                cadcontrato.sbPersistir(obj)
                MostraMsg.sbMsgOk("Registro salvo!", "AVISO")
                dgvconsulta.Rows.Clear()
                retornoconsulta = consultacon.fnconsulta(obj)
                Sbmontagrid()
            End If

        Catch ex As Exception
            ' Errors go back to the click, menu or shortcut handler, which shows them.
            Throw ex
        End Try
    End Sub
    Private Sub SbConsultar()
        Try
            dgvconsulta.Rows.Clear()
            Dim obj As New basGRUPOCONTRATO
            ' A blank description lists through fnconsulta with an empty object, and any other
            ' text filters through fnconsultacomwhere.
            If txtDescricao.Text = "" Then
                retornoconsulta = consultacon.fnconsulta(obj)
            Else
                obj.Descricao = txtDescricao.Text
                retornoconsulta = consultacon.fnconsultacomwhere(obj)
            End If
            Sbmontagrid()
            ' Counted after the grid is built, so an empty result clears the grid and then shows
            ' the no-records notice.
            If dgvconsulta.Rows.Count = 0 Then
                MostraMsg.sbMsgOk("Não existem registros!", "AVISO")

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub Sbmontagrid()
        ' Column order is id, description, inclusion date, inclusion time, update time, update
        ' date; the Tag keeps the whole record for the double-click.
        For Each item As basGRUPOCONTRATO In retornoconsulta
            Dim linha As Integer = dgvconsulta.Rows.Add(item.Idgrupocontrato, item.Descricao, Globais.fnFormatarData(item.Datainc), Globais.fnFormatarHora(item.Horainc), Globais.fnFormatarHora(item.Horaatu), Globais.fnFormatarData(item.Dataatu))
            dgvconsulta.Rows(linha).Tag = item

        Next
    End Sub

    Private Sub Frmgrpempresa_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Users cannot type a code, so whether a save inserts or updates depends only on the
        ' double-click and clear actions.
        txtCodigo.Enabled = False
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef e As Message, ByVal keydata As Keys) As Boolean

        ' Every shortcut handled here returns True, so the key is not passed on after the action
        ' runs.
        Try
            Select Case keydata
                Case Keys.S + Keys.Control
                    Me.SbCadastrar()
                    Return True
                Case Keys.A + Keys.Control
                    Me.SbCadastrar()
                    Return True
                Case Keys.I + Keys.Control
                    Me.SbCadastrar()
                    Return True
                Case Keys.P + Keys.Control
                    Me.SbConsultar()
                    Return True
                Case Keys.M + Keys.Control
                    Me.txtCodigo.Text = ""
                    Me.txtDescricao.Text = ""
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            ' Errors are shown here and the key is still reported as handled.
            MostraMsg.sbMsgErro(ex, "")
            Return True
        End Try
    End Function

    Private Sub dgvconsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvconsulta.CellDoubleClick
        ' Cells 0 and 1 hold the id and description in the order Sbmontagrid added them.
        If dgvconsulta.CurrentRow Is Nothing Then Exit Sub
        registroSelecionado = DirectCast(dgvconsulta.CurrentRow.Tag, basGRUPOCONTRATO)
        txtCodigo.Text = dgvconsulta.CurrentRow.Cells(0).Value.ToString()
        txtDescricao.Text = dgvconsulta.CurrentRow.Cells(1).Value.ToString()
    End Sub

    Private Sub SairEscToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SairEscToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub AlterarToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles AlterarToolStripMenuItem.Click
        Try
            SbCadastrar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub IncluirToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles IncluirToolStripMenuItem.Click
        Try
            SbCadastrar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub LimparToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparToolStripMenuItem.Click
        Me.txtCodigo.Text = ""
        Me.txtDescricao.Text = ""
    End Sub

    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        ' The menu opens in screen coordinates just below the title control; for example, Left
        ' 100, Top 50 and a title height of 40 place it at (105, 92).
        ContextMenuStrip1.Show(Left + 5, Top + Titulo1.Height + 2)
    End Sub
End Class
