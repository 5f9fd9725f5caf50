Imports sa_glo_Componentes

''' <summary>
''' Tela de captura (Representantes Comerciais): filtra pelo nome; Enter ou duplo clique na grade captura a linha, Esc sai.
''' Depois de fechada, quem chamou lê objCapturado (Nothing quando nada foi capturado).
''' </summary>
Public Class frmCapturaRepComercial
    Inherits Form

    Friend WithEvents txtFiltro As New TextBox With {.Name = "txtFiltro", .Location = New Point(12, 12), .Width = 430}
    Friend WithEvents btnPesquisar As New Button With {.Name = "btnPesquisar", .Text = "&Pesquisar", .Location = New Point(450, 10), .Width = 90}
    Friend WithEvents grdCaptura As New DataGridView With {.Name = "grdCaptura", .Location = New Point(12, 42), .Size = New Size(528, 300), .ReadOnly = True,
        .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Friend WithEvents btnCapturar As New Button With {.Name = "btnCapturar", .Text = "&Capturar", .Location = New Point(354, 350), .Width = 90}
    Friend WithEvents btnSair As New Button With {.Name = "btnSair", .Text = "&Sair", .Location = New Point(450, 350), .Width = 90}

    Private objNeg As negRepComercial
    Private strUsuario As String
    Private objCaptura As basRepComercialResumo

    Public Sub New(ByVal p_objNeg As negRepComercial, ByVal p_strUsuario As String)
        objNeg = p_objNeg
        strUsuario = p_strUsuario
        Me.Name = "frmCapturaRepComercial"
        Me.Text = "Captura de Representantes Comerciais"
        Me.ClientSize = New Size(552, 384)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.KeyPreview = True
        Me.Controls.AddRange(New Control() {txtFiltro, btnPesquisar, grdCaptura, btnCapturar, btnSair})
    End Sub

    Public ReadOnly Property objCapturado As basRepComercialResumo
        Get
            Return objCaptura
        End Get
    End Property

    Private Sub frmCapturaRepComercial_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            sbPesquisar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub frmCapturaRepComercial_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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
        grdCaptura.DataSource = objNeg.fnConsulta(txtFiltro.Text)
    End Sub

    ''' <summary>
    ''' Captura a linha atual da grade e fecha a tela; sem linha nada acontece.
    ''' </summary>
    Private Sub sbCaptura()
        If grdCaptura.CurrentRow Is Nothing Then Return
        objCaptura = CType(grdCaptura.CurrentRow.DataBoundItem, basRepComercialResumo)
        Me.Close()
    End Sub
End Class
