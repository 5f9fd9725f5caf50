''' <summary>
''' Builds the data-access object for invoice headers and picks the SQL Server, MySQL or Oracle
''' class by database type. The parameterless overload reads server, database, user, password and
''' type from a new BancoDados.Dados and passes them to the five-argument overload. That overload
''' passes Nothing as the connection id to the six-argument one. There, an id of 0 selects each
''' class's four-argument constructor, and any other id selects the five-argument one. A type other
''' than the three returns Nothing.
''' </summary>
Friend Class facNf

    Private Sub New()

    End Sub

    <ThreadStatic> Private Shared objDados As BancoDados.Dados

    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String, p_strUsuario As String,
                                       p_strSenha As String, p_intIdConexao As Integer, p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As INf

        Try
            ' The result starts as Nothing, so a database type that matches none of the branches
            ' below returns Nothing instead of an object.
            fnConstruir = Nothing
            ' Integer can't hold Nothing, so this compares against 0: id 5 is passed to the
            ' constructor, while id 0 builds the object without it.
            If p_intIdConexao <> Nothing Then
                If p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.SQLServer Then
                    Return New repNf_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.MySql Then
                    Return New repNf_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.Oracle Then
                    Return New repNf_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                End If
            Else
                If p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.SQLServer Then
                    Return New repNf_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.MySql Then
                    Return New repNf_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.Oracle Then
                    Return New repNf_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                End If
            End If
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String, p_strUsuario As String,
                                       p_strSenha As String, p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As INf

        Try
            Return fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Nothing, p_enmTipoBanco)
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir() As INf

        Try
            fnConstruir = Nothing
            ' objDados is per thread, so calls on different threads don't share this settings
            ' object; it is cleared once its values have been passed on.
            objDados = New BancoDados.Dados

            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function

End Class
