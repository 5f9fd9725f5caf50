''' <summary>
''' Placeholder for Oracle access to nota product lines: both public constructors throw
''' NotImplementedException right away, so only the protected constructor can create an instance.
''' </summary>
Friend Class repNfProdutos_Oracle

#Region "Construtores"

    Protected Sub New()

    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

#End Region

End Class
