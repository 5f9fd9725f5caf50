Imports BancoDados

''' <summary>
''' The remittance data store on a SqlServer connection, as facRemessa builds it.
''' </summary>
Friend Class repRemessa_SqlServer
    Implements IRemessa

    ''' <summary>
    ''' Set once by whichever constructor runs and always built with the SqlServer tag; being
    ''' Protected, it lets derived classes reach the same Dados object.
    ''' </summary>
    Protected objDados As Dados

    ''' <summary>
    ''' Passes p_intIdConexao through as the sixth argument of Dados, after the SqlServer tag.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer, p_intIdConexao)
    End Sub

    ''' <summary>
    ''' Builds the same SqlServer Dados with its five-argument constructor, so no connection id is
    ''' given.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer)
    End Sub

End Class
