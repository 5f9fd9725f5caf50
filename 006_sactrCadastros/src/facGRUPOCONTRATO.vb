Imports BancoDados
''' <summary>
''' Fábrica dos manipuladores da tabela "ADATBCTR_GRUPO_CONTRATO": cada sobrecarga completa com a configuração o que o
''' chamador não passou e termina na de seis argumentos (mesmo modelo de facsatbcad_cl_rel).
''' </summary>
Friend Class facGRUPOCONTRATO
    ''' <summary>
    ''' Holds the Dados instance only for the duration of one build. ThreadStatic gives each thread
    ''' its own slot, so two threads building at once do not overwrite each other's instance.
    ''' </summary>
    <ThreadStatic> Shared objDados As Dados
    Private Sub New()
    End Sub
    ''' <summary>
    ''' The terminal overload that every other one reaches. It chooses among the SqlServer, MySql
    ''' and Oracle repositories by database type, and between their two constructors by connection
    ''' id. For any other type it returns Nothing.
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String,
                                     ByVal p_intIdConexao As Integer,
                                     ByVal p_enmTipoBanco As Dados.enmTipoBanco) As IGRUPOCONTRATO
        Try
            ' Starts as Nothing, so an unmatched database type falls through to a Nothing result
            ' instead of an error.
            fnConstruir = Nothing
            ' A nonzero id is handed to the repository. For example, id 3 with Oracle gives
            ' repGRUPOCONTRATO_Oracle built with five arguments, while id 0 with Oracle gives the
            ' four-argument constructor.
            If p_intIdConexao <> 0 Then
                If p_enmTipoBanco = Dados.enmTipoBanco.SqlServer Then
                    fnConstruir = New repGRUPOCONTRATO_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.MySql Then
                    fnConstruir = New repGRUPOCONTRATO_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.Oracle Then
                    fnConstruir = New repGRUPOCONTRATO_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                End If
            Else
                If p_enmTipoBanco = Dados.enmTipoBanco.SqlServer Then
                    fnConstruir = New repGRUPOCONTRATO_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.MySql Then
                    fnConstruir = New repGRUPOCONTRATO_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.Oracle Then
                    fnConstruir = New repGRUPOCONTRATO_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                End If
            End If
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fixes the connection id at 0, which selects the constructors that take no id.
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String,
                                     ByVal p_enmTipoBanco As Dados.enmTipoBanco) As IGRUPOCONTRATO
        Try
            Return fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, 0, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String) As IGRUPOCONTRATO
        Try
            ' Created just to read the configured database type, and released on the line after
            ' the build.
            objDados = New Dados
            ' Routed through the five-argument overload, so the connection id is 0.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String,
                                     ByVal p_intIdConexao As Integer) As IGRUPOCONTRATO
        Try
            objDados = New Dados
            ' The caller's id is preserved; Dados supplies only the database type.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_intIdConexao As Integer) As IGRUPOCONTRATO
        Try
            objDados = New Dados
            ' The caller supplies server, database and id; Dados fills in user, password and type.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String) As IGRUPOCONTRATO
        Try
            objDados = New Dados
            ' Credentials and type come from Dados; the id becomes 0 via the five-argument
            ' overload.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_intIdConexao As Integer) As IGRUPOCONTRATO
        Try
            objDados = New Dados
            ' Only the id is the caller's; server, database, credentials and type all come from
            ' Dados.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir(ByVal p_enmTipoBanco As Dados.enmTipoBanco) As IGRUPOCONTRATO
        Try
            objDados = New Dados
            ' The caller's type overrides the configured one, while the rest comes from Dados; the
            ' id is passed as 0 directly.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, p_enmTipoBanco)
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir() As IGRUPOCONTRATO
        Try
            objDados = New Dados
            ' Fully driven by Dados with id 0, which is equivalent to the type overload given
            ' objDados.TipoBanco.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
