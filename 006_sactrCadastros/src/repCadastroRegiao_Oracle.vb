''' <summary>
''' Stands in for an Oracle region repository: both public constructors throw
''' NotImplementedException naming Oracle, so only the protected parameterless constructor can
''' create an instance, and it sets nothing up.
''' </summary>
Friend Class repCadastroRegiao_Oracle

#Region " Construtores e destrutores "

    Protected Sub New()

    End Sub

    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String, _
                   ByVal p_intIdConexao As Integer)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

#End Region

End Class
