''' <summary>
''' Stands in for an Oracle collection-day repository: both public constructors throw
''' NotImplementedException naming Oracle, so only the protected parameterless constructor can
''' create an instance, and it initializes nothing.
''' </summary>
Friend Class repDIACOLETA_Oracle

#Region " Construtores e destrutores "

    Protected Sub New()

    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

#End Region

End Class
