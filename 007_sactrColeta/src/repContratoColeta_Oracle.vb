''' <summary>
''' Both public constructors throw NotImplementedException, so choosing Oracle fails as soon as the
''' repository is built. Only the protected parameterless constructor completes, and the class
''' declares nothing besides these constructors.
''' </summary>
Friend Class repContratoColeta_Oracle
    Protected Sub New()

    End Sub
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, ByVal p_strSenha As String, _
                   ByVal p_intIdConexao As Integer)

        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, ByVal p_strSenha As String)

        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub
End Class
