Imports BancoDados.Dados.enmTipoBanco
Imports sa_log_EmailNota.repSATBCFG_EMAIL_MySql
Imports sa_log_EmailNota.repSATBCFG_EMAIL_Oracle
Imports sa_log_EmailNota.repSATBCFG_EMAIL_SqlServer
Friend Class facSATBCFG_EMAIL

    ''' <summary>
    ''' Private, so the class can't be instantiated; every member is Shared and is called as
    ''' facSATBCFG_EMAIL.fnConstruir(...).
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Holds a BancoDados.Dados only while an overload reads its TipoBanco, Servidor, Banco,
    ''' Usuario or Senha. ThreadStatic gives each thread its own slot, so overloads running on
    ''' different threads don't replace each other's instance. After a successful call it is set
    ''' back to Nothing.
    ''' </summary>
    <ThreadStatic> Private Shared objDados As BancoDados.Dados

    ''' <summary>
    ''' Every other overload ends in this one. It picks the repository class from p_enmTipoBanco and
    ''' passes the connection data on unchanged. A p_intIdConexao of Nothing is 0 for an Integer, so
    ''' it selects the constructors without a connection id; an id of 0 therefore can't reach a
    ''' repository.
    ''' </summary>
    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String, p_strUsuario As String,
                                       p_strSenha As String, p_intIdConexao As Integer, p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As ISATBCFG_EMAIL

        Try
            ' Set first so that a p_enmTipoBanco other than SQLServer, MySql or Oracle matches no
            ' branch and yields Nothing instead of a repository.
            fnConstruir = Nothing
            If p_intIdConexao <> Nothing Then
                If p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.SQLServer Then
                    Return New repSATBCFG_EMAIL_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.MySql Then
                    Return New repSATBCFG_EMAIL_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.Oracle Then
                    Return New repSATBCFG_EMAIL_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                End If
            Else
                If p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.SQLServer Then
                    Return New repSATBCFG_EMAIL_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.MySql Then
                    Return New repSATBCFG_EMAIL_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = BancoDados.Dados.enmTipoBanco.Oracle Then
                    Return New repSATBCFG_EMAIL_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                End If
            End If
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String, p_strUsuario As String,
                                       p_strSenha As String, p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As ISATBCFG_EMAIL

        Try
            ' Nothing for the Integer id is 0, which the core overload sends to the constructors
            ' that take no connection id.
            Return fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Nothing, p_enmTipoBanco)
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String) As ISATBCFG_EMAIL

        Try
            ' The Dados instance is created only to read TipoBanco; server, database and
            ' credentials are used as the caller gave them.
            objDados = New BancoDados.Dados

            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, objDados.TipoBanco)
            objDados = Nothing
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String, p_strUsuario As String,
                                       p_strSenha As String, p_intIdConexao As Integer) As ISATBCFG_EMAIL

        Try
            ' Only the database type comes from the Dados instance; the id and credentials come
            ' from the caller, so an id of 0 still means no id.
            objDados = New BancoDados.Dados

            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String, p_intIdConexao As Integer) As ISATBCFG_EMAIL

        Try
            fnConstruir = Nothing
            ' User, password and database type come from the Dados instance, while server,
            ' database and id come from the caller.
            objDados = New BancoDados.Dados

            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_strServidor As String, p_strBanco As String) As ISATBCFG_EMAIL

        Try
            fnConstruir = Nothing
            ' Same as the previous overload but without an id, so the repository is built by its
            ' constructor that takes no connection id.
            objDados = New BancoDados.Dados

            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_intIdConexao As Integer) As ISATBCFG_EMAIL
        Try
            fnConstruir = Nothing
            ' Everything except the id comes from the Dados instance. For example, fnConstruir(5)
            ' with a Dados whose TipoBanco is SQLServer returns a repSATBCFG_EMAIL_SqlServer built
            ' with id 5.
            objDados = New BancoDados.Dados

            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir(p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As ISATBCFG_EMAIL

        Try
            fnConstruir = Nothing
            ' Server, database and credentials come from the Dados instance, but the database type
            ' passed in is used instead of its TipoBanco. The id is Nothing (0), so no connection
            ' id is used.
            objDados = New BancoDados.Dados

            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, Nothing, p_enmTipoBanco)
            objDados = Nothing
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw erro
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    Public Shared Function fnConstruir() As ISATBCFG_EMAIL

        Try
            fnConstruir = Nothing
            ' Every setting comes from the Dados instance, including the database type that
            ' decides which repository is built.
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
