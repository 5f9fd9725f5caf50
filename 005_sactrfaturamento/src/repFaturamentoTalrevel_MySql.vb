''' <summary>
''' MySQL version of the billing repository. The grid query is inherited from the SQL Server class
''' and sent unchanged.
''' </summary>
Friend Class repFaturamentoTalrevel_MySql
    Inherits repFaturamentoTalrevel_SqlServer

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        Try
            Me.objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            Me.objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
