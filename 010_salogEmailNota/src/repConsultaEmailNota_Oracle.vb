''' <summary>
''' Both public constructors throw NotImplementedException, so asking for the Oracle variant of this
''' repository fails as soon as it is constructed.
''' </summary>
Friend Class repConsultaEmailNota_Oracle

    ''' <summary>
    ''' This constructor is protected and has no body, so only a derived class can create an
    ''' instance without an exception.
    ''' </summary>
    Protected Sub New()

    End Sub

    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String, _
                   ByVal p_intIdConexao As Integer)

        ' No arguments are read before throwing.
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub

    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String)

        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub
End Class
