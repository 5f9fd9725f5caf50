Imports sa_glo_Componentes

''' <summary>
''' Tela de captura de materiais. Depois de fechada, quem chamou lê objCapturado (Nothing quando nada foi capturado).
''' </summary>
Public Class frmCapturaProduto

    Private negProd As negProduto
    Private Lista As List(Of basEquivalencia)
    Private objCaptura As basEquivalencia
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        InitializeComponent()
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub

    Public ReadOnly Property objCapturado As basEquivalencia
        Get
            Return objCaptura
        End Get
    End Property

    Private Sub frmCapturaProduto_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            negProd = New negProduto(intEmpresa, strUsuario)
            sbPesquisar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub frmCapturaProduto_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If negProd IsNot Nothing Then negProd.Dispose()
    End Sub

    Private Sub frmCapturaProduto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            ElseIf e.KeyCode = Keys.Enter AndAlso grdCaptura.Focused Then
                e.Handled = True
                sbCaptura()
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
        Try
            Lista = negProd.fnConsultaCaptura(intEmpresa, txtCodigo.Text, txtDescricao.Text)
            grdCaptura.Rows.Clear()
            For Each objMaterial As basEquivalencia In Lista
                grdCaptura.Rows.Add(objMaterial.Coditem, objMaterial.Dscitem, (objMaterial.Unditem & " " & objMaterial.Dscund).Trim)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Captura a linha selecionada e fecha; sem linha selecionada nada acontece.
    ''' </summary>
    Private Sub sbCaptura()
        Try
            If grdCaptura.CurrentRow Is Nothing Then Exit Sub
            Dim strCodigo As String = grdCaptura.CurrentRow.Cells(0).Value.ToString
            objCaptura = Lista.Find(Function(p) p.Coditem = strCodigo)
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
