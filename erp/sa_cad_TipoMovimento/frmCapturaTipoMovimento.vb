Imports sa_glo_Componentes

''' <summary>
''' Tela de captura de tipo de movimento. Depois de fechada, quem chamou lê objCapturado (Nothing quando nada foi
''' capturado).
''' </summary>
Public Class frmCapturaTipoMovimento

    Private negTipo As negTipoMovimento
    Private Lista As List(Of basTipoMovimentoExtendido)
    Private objCaptura As basTipoMovimento
    Private intEmpresa As Integer
    Private strUsuario As String
    Private blnEntradas As Boolean, blnSaidas As Boolean, blnServico As Boolean

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_blnEntradas As Boolean, ByVal p_blnSaidas As Boolean, ByVal p_blnServico As Boolean)
        InitializeComponent()
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
        blnEntradas = p_blnEntradas
        blnSaidas = p_blnSaidas
        blnServico = p_blnServico
    End Sub

    Public ReadOnly Property objCapturado As basTipoMovimento
        Get
            Return objCaptura
        End Get
    End Property

    Private Sub frmCapturaTipoMovimento_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            negTipo = New negTipoMovimento(intEmpresa, strUsuario)
            sbPesquisar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub frmCapturaTipoMovimento_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If negTipo IsNot Nothing Then negTipo.Dispose()
    End Sub

    Private Sub frmCapturaTipoMovimento_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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
            Lista = negTipo.fnConsulta(intEmpresa, txtCodigo.Text, txtDescricao.Text, blnEntradas, blnSaidas, blnServico)
            grdCaptura.Rows.Clear()
            For Each objTipo As basTipoMovimentoExtendido In Lista
                grdCaptura.Rows.Add(objTipo.Codigo, objTipo.Descricao, If(objTipo.Flges.Trim = "1", "Entrada", If(objTipo.Flges.Trim = "2", "Saída", "")))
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
            Dim intCodigo As Integer = CInt(grdCaptura.CurrentRow.Cells(0).Value)
            objCaptura = Lista.Find(Function(p) p.Codigo = intCodigo)
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
