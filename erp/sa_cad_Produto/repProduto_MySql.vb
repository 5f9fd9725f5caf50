Imports BancoDados
''' <summary>
''' Versão MySQL: as consultas do SQL Server (com parâmetros) servem sem mudança.
''' </summary>
Friend Class repProduto_MySql
    Inherits repProduto_SqlServer

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            Me.objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
