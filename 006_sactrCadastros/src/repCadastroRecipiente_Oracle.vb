''' <summary>
''' Oracle repository in which both public constructors throw NotImplementedException, so an
''' instance can only come from a derived class using the protected constructor.
''' </summary>
Friend Class repCadastroRecipiente_Oracle

    Protected Sub New()

    End Sub

    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String, p_intIdConexao As Integer)

        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub

    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String)

        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub

End Class
