''' <summary>
''' Consulta e captura de vendedores (TBVEND).
''' </summary>
Public Class negVendedor
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub

    Public Function fnConsulta(ByVal p_strNome As String) As List(Of basVendedor)
        Try
            Return New repVendedor().fnConsulta(intEmpresa, p_strNome)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a consulta de vendedores da empresa para captura (p_blnCaptura: a tela devolve o escolhido);
    ''' devolve o vendedor escolhido ou Nothing quando cancelada.
    ''' </summary>
    Public Shared Function fnChamaTelaConsulta(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_blnCaptura As Boolean) As basVendedor
        Try
            Dim objNeg As New negVendedor(p_intEmpresa, p_strUsuario)
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaVendedor", "Captura de Vendedores", p_strUsuario, {{"txtFiltro", ""}}, Function(f) objNeg.fnConsulta(f(0)))
                frm.ShowDialog()
                Return If(p_blnCaptura, CType(frm.objCapturado, basVendedor), Nothing)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
