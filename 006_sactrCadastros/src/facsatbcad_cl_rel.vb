' Picks and builds the repository for table satbcad_cl_rel that matches a database type, and
' returns it through the Isatbcad_cl_rel interface. Every fnConstruir overload ends in the
' six-argument one, which picks the SQL Server, MySQL or Oracle class and the constructor with or
' without a connection id. The shorter overloads fill whatever the caller leaves out from a new
' Dados: server, database, user, password or database type. A connection id of 0 stands for "no
' id". The shared objDados field holds that Dados only while one call reads from it.
Imports BancoDados
Friend Class facsatbcad_cl_rel
    ''' <summary>
    ''' ThreadStatic gives each thread its own copy of this field. Two threads calling the factory
    ''' at once therefore cannot overwrite each other's Dados between its creation and the reads of
    ''' its properties.
    ''' </summary>
    <ThreadStatic> Shared objDados As Dados
    ''' <summary>
    ''' The constructor is private, so the class is never instantiated and is used only through its
    ''' Shared fnConstruir overloads.
    ''' </summary>
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String,
                                     ByVal p_intIdConexao As Integer,
                                     ByVal p_enmTipoBanco As Dados.enmTipoBanco) As Isatbcad_cl_rel
        Try
            ' Starts as Nothing, so a database type other than SqlServer, MySql or Oracle returns
            ' Nothing instead of raising an error.
            fnConstruir = Nothing
            ' A nonzero id selects the five-argument repository constructors that pass it on. For
            ' example, fnConstruir("srv", "db", "u", "p", 0, SqlServer) reaches the Else branch
            ' and calls the four-argument repsatbcad_cl_rel_SqlServer constructor.
            If p_intIdConexao <> 0 Then
                If p_enmTipoBanco = Dados.enmTipoBanco.SqlServer Then
                    fnConstruir = New repsatbcad_cl_rel_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.MySql Then
                    fnConstruir = New repsatbcad_cl_rel_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.Oracle Then
                    fnConstruir = New repsatbcad_cl_rel_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                End If
            Else
                If p_enmTipoBanco = Dados.enmTipoBanco.SqlServer Then
                    fnConstruir = New repsatbcad_cl_rel_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.MySql Then
                    fnConstruir = New repsatbcad_cl_rel_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.Oracle Then
                    fnConstruir = New repsatbcad_cl_rel_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                End If
            End If
        Catch ex As ExcecaoBancoDados
            ' Both handlers rethrow the caught exception, so an ExcecaoBancoDados and any other
            ' exception reach the caller with their original type.
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String,
                                     ByVal p_enmTipoBanco As Dados.enmTipoBanco) As Isatbcad_cl_rel
        Try
            ' Passing 0 as the id makes the main overload use the constructors without a
            ' connection id.
            Return fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, 0, p_enmTipoBanco)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String) As Isatbcad_cl_rel
        Try
            ' A default Dados is created only to read its TipoBanco. The field is cleared right
            ' after the value has been used.
            objDados = New Dados
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String,
                                     ByVal p_intIdConexao As Integer) As Isatbcad_cl_rel
        Try
            objDados = New Dados
            ' The caller's id and credentials are kept; only the database type comes from the
            ' default Dados.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_intIdConexao As Integer) As Isatbcad_cl_rel
        Try
            fnConstruir = Nothing
            objDados = New Dados
            ' Server and database come from the caller, while user, password and database type
            ' come from the default Dados.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String) As Isatbcad_cl_rel
        Try
            fnConstruir = Nothing
            objDados = New Dados
            ' This is the same as the three-argument overload but without an id. The five-argument
            ' overload supplies the 0.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_intIdConexao As Integer) As Isatbcad_cl_rel
        Try
            fnConstruir = Nothing
            objDados = New Dados
            ' Everything except the connection id comes from the default Dados.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_enmTipoBanco As Dados.enmTipoBanco) As Isatbcad_cl_rel
        Try
            fnConstruir = Nothing
            objDados = New Dados
            ' The caller forces the database type while the connection details come from the
            ' default Dados. The 0 means no connection id.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, p_enmTipoBanco)
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fabrica de manipuladores dabela "satbcad_cl_rel"
    ''' </summary>
    Public Shared Function fnConstruir() As Isatbcad_cl_rel
        Try
            fnConstruir = Nothing
            objDados = New Dados
            ' Every value comes from the default Dados. The five-argument overload adds the 0 id
            ' before the main overload dispatches.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
