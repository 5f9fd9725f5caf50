Imports sa_glo_Componentes

''' <summary>
''' Tela de captura de clientes: filtra pela razão social; Enter ou duplo clique na grade captura o cliente, Esc sai.
''' Depois de fechada, quem chamou lê objCapturado (Nothing quando nada foi capturado).
''' </summary>
Public Class frmCapturaCliente
    Inherits Form

    Friend WithEvents txtRazSocial As New TextBox With {.Location = New Point(12, 12), .Width = 430}
    Friend WithEvents btnPesquisar As New Button With {.Text = "&Pesquisar", .Location = New Point(450, 10), .Width = 90}
    Friend WithEvents grdCaptura As New DataGridView With {.Location = New Point(12, 42), .Size = New Size(528, 300), .ReadOnly = True,
        .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Friend WithEvents btnCapturar As New Button With {.Text = "&Capturar", .Location = New Point(354, 350), .Width = 90}
    Friend WithEvents btnSair As New Button With {.Text = "&Sair", .Location = New Point(450, 350), .Width = 90}

    Private negCli As negCliente
    Private strUsuario As String
    Private objCaptura As basCliente

    Public Sub New(ByVal p_negCliente As negCliente, ByVal p_strUsuario As String)
        negCli = p_negCliente
        strUsuario = p_strUsuario
        Me.Text = "Captura de Clientes"
        Me.ClientSize = New Size(552, 384)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.KeyPreview = True
        Me.Controls.AddRange(New Control() {txtRazSocial, btnPesquisar, grdCaptura, btnCapturar, btnSair})
    End Sub

    Public ReadOnly Property objCapturado As basCliente
        Get
            Return objCaptura
        End Get
    End Property

    Private Sub frmCapturaCliente_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            sbPesquisar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub frmCapturaCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            ElseIf e.KeyCode = Keys.Enter Then
                e.Handled = True
                If grdCaptura.Focused Then sbCaptura() Else sbPesquisar()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub btnPesquisar_Click(sender As Object, e As EventArgs) Handles btnPesquisar.Click
        Try
            sbPesquisar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub btnCapturar_Click(sender As Object, e As EventArgs) Handles btnCapturar.Click
        Try
            sbCaptura()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub grdCaptura_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdCaptura.CellDoubleClick
        Try
            If e.RowIndex >= 0 Then sbCaptura()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub sbPesquisar()
        grdCaptura.DataSource = negCli.fnConsultaCaptura(txtRazSocial.Text)
    End Sub

    ''' <summary>
    ''' Captura o cliente da linha atual da grade e fecha a tela.
    ''' </summary>
    Public Sub sbCaptura()
        If grdCaptura.CurrentRow Is Nothing Then Return
        objCaptura = CType(grdCaptura.CurrentRow.DataBoundItem, basCliente)
        Me.Close()
    End Sub
End Class
