''' <summary>
''' Picks and builds the database-specific billing repository behind IFaturamentoTalrevel. The
''' shorter overloads fill in the values they were not given and then forward, directly or through
''' the five-argument overload, to the six-argument fnConstruir, which alone chooses the class. A
''' missing connection id becomes 0. The remaining missing values come from a freshly created
''' BancoDados.Dados (server, database, user, password, database type). A connection id of 0 selects
''' the repository constructors that take no id. The thread-static objDados only holds those
''' defaults: the overloads that need them create it, read from it and set it back to Nothing after
''' the forwarded call returns.
''' </summary>
Friend Class facFaturamentoTalrevel

    ''' <summary>
    ''' ThreadStatic gives each thread its own copy, so overloads running at once on different
    ''' threads do not overwrite each other's holder of default settings.
    ''' </summary>
    <ThreadStatic> Private Shared objDados As BancoDados.Dados


    ''' <summary>
    ''' Private constructor: the class is reached only through its shared fnConstruir overloads.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Central factory. A nonzero p_intIdConexao is passed to the repository constructor, while 0
    ''' selects the constructor without an id. SqlServer and MySql produce their repository. Oracle
    ''' and Outro match cases with no body, and any other value matches no case, so the result stays
    ''' the Nothing assigned first. Example: (srv, db, usr, pwd, 7, MySql) yields
    ''' repFaturamentoTalrevel_MySql built with id 7.
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As IFaturamentoTalrevel
        Try
            fnConstruir = Nothing
            If p_intIdConexao <> 0 Then
                Select Case p_enmTipoBanco
                    Case BancoDados.Dados.enmTipoBanco.SqlServer
                        fnConstruir = New repFaturamentoTalrevel_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                    Case BancoDados.Dados.enmTipoBanco.MySql
                        fnConstruir = New repFaturamentoTalrevel_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                    Case BancoDados.Dados.enmTipoBanco.Oracle
                    Case BancoDados.Dados.enmTipoBanco.Outro
                End Select
            Else
                Select Case p_enmTipoBanco
                    Case BancoDados.Dados.enmTipoBanco.SqlServer
                        fnConstruir = New repFaturamentoTalrevel_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                    Case BancoDados.Dados.enmTipoBanco.MySql
                        fnConstruir = New repFaturamentoTalrevel_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                    Case BancoDados.Dados.enmTipoBanco.Oracle
                End Select
            End If
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As IFaturamentoTalrevel
        Try
            ' Passing 0 as the id routes to the repository constructors that take no connection
            ' id.
            Return fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, 0, p_enmTipoBanco)
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String) As IFaturamentoTalrevel
        Try

            objDados = New BancoDados.Dados
            ' Only the database type is read from the default settings; the caller's server,
            ' database and credentials are kept.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer) As IFaturamentoTalrevel
        Try

            objDados = New BancoDados.Dados
            ' Same as above but the caller's connection id is kept, so a nonzero id reaches the
            ' repository.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_intIdConexao As Integer) As IFaturamentoTalrevel
        Try
            fnConstruir = Nothing
            objDados = New BancoDados.Dados
            ' Server and database come from the caller; user, password and database type come from
            ' the default settings.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String, ByVal p_strBanco As String) As IFaturamentoTalrevel
        Try
            fnConstruir = Nothing
            objDados = New BancoDados.Dados
            ' Goes through the five-argument overload, so the connection id ends up as 0.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_intIdConexao As Integer) As IFaturamentoTalrevel
        Try
            fnConstruir = Nothing
            objDados = New BancoDados.Dados
            ' Everything except the connection id comes from the default settings. Example:
            ' fnConstruir(3) builds the repository for the configured database type with id 3.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco) As IFaturamentoTalrevel
        Try
            fnConstruir = Nothing
            objDados = New BancoDados.Dados
            ' The caller chooses the type, the connection values come from the defaults and the id
            ' is 0, so Oracle or Outro gives Nothing.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, p_enmTipoBanco)
            objDados = Nothing
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir() As IFaturamentoTalrevel
        Try
            fnConstruir = Nothing
            objDados = New BancoDados.Dados
            ' Every value comes from the default settings and the id is 0.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
