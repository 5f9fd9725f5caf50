''' <summary>
''' Placeholder for Oracle access to notas: both public constructors throw NotImplementedException
''' immediately, so instances can only come from the protected constructor.
''' </summary>
Friend Class repNf_Oracle

#Region "Construtores"

    Protected Sub New()
        MyBase.New()

    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

#End Region

End Class
