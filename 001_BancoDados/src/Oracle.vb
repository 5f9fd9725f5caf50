' Wraps an Oracle database connection from the ODP.NET managed driver and keeps a shared registry
' of open instances so that callers reuse one connection per server, database, connection id and
' thread. fnAbreConexao is the only way to get an instance: it finds or creates one under a lock
' on the shared list, and the private constructor opens the connection straight away. The many
' sbExecutaComando and fnExecutaComando overloads funnel into three core methods, which run a
' statement or fill a DataSet in a loop that reopens the connection and retries failures before
' giving up. Each instance holds at most one transaction, opened by sbFazBegin or by the
' transaction flag of some overloads and closed by sbFazCommit or sbFazRollback. sbFechaBanco
' drops the instance from the registry and closes its connection. Errors reach callers wrapped as
' ExcecaoBancoDados, and an empty result is raised as an Inexistente error rather than returned.
Imports sa_glo_Componentes
Imports Oracle.ManagedDataAccess.Client

Public Class Oracle
    Implements Iconexao

    ''' <summary>
    ''' This is held per instance. Each fnAbreConexao call sets it on the instance it returns, so the
    ''' latest caller of that instance decides whether the configured timeout applies in the
    ''' overloads that check it.
    ''' </summary>
    Private blnConexaoDireta As Boolean = False
    Const CNS_TIMEOUTCONEXAO As Integer = 3600
    ''' <summary>
    ''' The command timeout is in seconds, so this fallback is one hour; it applies whenever neither
    ''' an explicit timeout nor a numeric configured value is used.
    ''' </summary>
    Const CNS_TIMEOUTCOMANDO As Integer = 3600
    ''' <summary>
    ''' The attempt counter is raised before each attempt and compared with &lt;= CNS_TENTATIVAS, so
    ''' a retriable failure gets up to four attempts: counts 1, 2 and 3 sleep and loop, and count 4
    ''' throws.
    ''' </summary>
    Const CNS_TENTATIVAS As Integer = 3
    Const CNS_TEMPOTENTATIVAS As Integer = 1000    '1 SEGUNDO
    ''' <summary>
    ''' Private, like the other constructor, so instances come only from fnAbreConexao. It records
    ''' the connection keys and the creating thread and then opens the connection at once. This
    ''' overload leaves blnGerarLog at its False initial value, so an opening failure here is
    ''' wrapped but not logged.
    ''' </summary>
    Private Sub New(p_sServidor As String, p_sBanco As String, p_sUsuario As String, p_sSenha As String, ByRef p_iConexao As Integer)
        Try
            Servidor = p_sServidor
            Banco = p_sBanco
            Usuario = p_sUsuario
            Senha = p_sSenha
            bBeginTransaction = False
            IdConexao = p_iConexao
            ' intIdThread is set only in the constructors, and fnAbreConexao matches on it, so a
            ' cached instance is handed back only to the thread that created it.
            intIdThread = Threading.Thread.CurrentThread.ManagedThreadId
            fnAbreBanco()
        Catch de As OracleException
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
            Throw New ExcecaoBancoDados(de, "")
        Catch ex As Exception
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    Private Sub New(p_sServidor As String, p_sBanco As String, p_sUsuario As String, p_sSenha As String, ByRef p_iConexao As Integer, p_blnGerarLog As Boolean)
        Try
            Servidor = p_sServidor
            Banco = p_sBanco
            Usuario = p_sUsuario
            Senha = p_sSenha
            bBeginTransaction = False
            IdConexao = p_iConexao
            intIdThread = Threading.Thread.CurrentThread.ManagedThreadId
            ' This is set before fnAbreBanco so that a failure while opening is already logged
            ' according to the caller's flag.
            blnGerarLog = p_blnGerarLog
            fnAbreBanco()
        Catch de As OracleException
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
            Throw New ExcecaoBancoDados(de, "")
        Catch ex As Exception
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the cached instance for the current thread, server, database and IdConexao, or
    ''' builds and registers a new one. The user name is not part of this lookup. Example: two
    ''' threads asking with the same server, database and id get two separate instances; the same
    ''' thread asking twice gets the same instance back.
    ''' </summary>
    Public Shared Function fnAbreConexao(p_ObjBancoDados As Dados, p_blnGravaLog As Boolean) As Oracle
        Try
            SyncLock objConexao
                Dim conex As Oracle = Nothing
                If objConexao.Count = 0 Then
                    objConexao.Add(New Oracle(p_ObjBancoDados.Servidor, p_ObjBancoDados.Banco, p_ObjBancoDados.Usuario, p_ObjBancoDados.Senha, p_ObjBancoDados.IdConexao, p_blnGravaLog))
                    conex = objConexao.Last
                Else
                    ' Entries that are Nothing are purged before the search, so the Find lambda
                    ' never dereferences a null entry.
                    sbLimparConexoes()
                    conex = objConexao.Find(Function(conn) conn.Servidor = p_ObjBancoDados.Servidor And conn.Banco = p_ObjBancoDados.Banco And conn.IdConexao = p_ObjBancoDados.IdConexao And conn.intIdThread = Threading.Thread.CurrentThread.ManagedThreadId)
                    If conex Is Nothing Then
                        ' If the constructor throws, Add never receives an object, so a connection
                        ' that failed to open is never registered.
                        objConexao.Add(New Oracle(p_ObjBancoDados.Servidor, p_ObjBancoDados.Banco, p_ObjBancoDados.Usuario, p_ObjBancoDados.Senha, p_ObjBancoDados.IdConexao, p_blnGravaLog))
                        conex = objConexao.Last
                    End If
                End If
                ' Set on every call, even on reuse, which is why the flag reflects only the latest
                ' request for this instance.
                conex.blnConexaoDireta = p_ObjBancoDados.ConexaoDireta
                Return conex
            End SyncLock
        Catch de As OracleException
            ' Unlike the instance methods, this shared method logs regardless of blnGerarLog.
            sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
            Throw New ExcecaoBancoDados(de, "")
        Catch ex As Exception
            sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    ''' <summary>
    ''' Replaces the instance's connection with a fresh, open one. Every execute, begin, commit and
    ''' rollback path calls it whenever the connection is missing, Closed or Broken, and the retry
    ''' loops call it to force a reconnect.
    ''' </summary>
    Private Sub fnAbreBanco() Implements Iconexao.fnAbreBanco
        Dim strConexao As String = ""
        Try
            If objSqlConexao IsNot Nothing Then
                ' Only an Open connection is closed first. A Closed or Broken one is only
                ' disposed before the new object below replaces it.
                If objSqlConexao.State = ConnectionState.Open Then
                    Try
                        objSqlConexao.Close()
                    Catch ex As Exception

                    End Try
                End If
                Try
                    objSqlConexao.Dispose()
                Catch ex As Exception

                End Try
                objSqlConexao = Nothing
            End If

            ' The descriptor targets Servidor on port 1521 with a dedicated server process and a
            ' fixed service name. Banco takes no part in it; Banco only keys the shared registry.
            strConexao = "Data Source=(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=" & Servidor &
                ")(PORT=1521)))(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME=dadosp10)));User Id=" & Usuario & ";Password=" & Senha & ";"
            objSqlConexao = New OracleConnection(strConexao)

            objSqlConexao.Open()
        Catch de As OracleException
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
            Throw New ExcecaoBancoDados(de, "Problema na Abertura do Banco de Dados." & vbCr & "Erro : " & de.Message & de.Message.ToString)
        Catch ex As Exception
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Core non-query path when a transaction may be needed. Unlike the three-argument overload
    ''' that takes no timeout, it applies the configured timeout whenever that value is numeric,
    ''' without consulting blnConexaoDireta.
    ''' </summary>
    Public Sub sbExecutaComando(p_sSql As String, p_bUtilizaTransacao As Boolean, p_objParametros As List(Of clsParametrosDados)) Implements Iconexao.sbExecutaComando
        Try
            Dim intRegistros As Integer
            Dim intContadorTentativas As Integer = 0
            Dim blnConexaoFechada As Boolean = False

            ' The loop leaves only through Exit While after a successful attempt or through a
            ' throw from one of the catch blocks.
            While True
                If objSqlConexao Is Nothing OrElse blnConexaoFechada Then
                    fnAbreBanco()
                    blnConexaoFechada = False
                End If
                ' A connection left Connecting, Executing or Fetching is not reopened here; only
                ' Closed and Broken states trigger fnAbreBanco.
                If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                    fnAbreBanco()
                End If
                ' The transaction is started once and then reused by later calls while
                ' bBeginTransaction stays True. Every command joins objSqlTransacao, which is
                ' Nothing if no transaction was ever started.
                If p_bUtilizaTransacao = True Then
                    If bBeginTransaction = False Then
                        objSqlTransacao = objSqlConexao.BeginTransaction
                        bBeginTransaction = True
                    End If
                End If
                ' The command is kept in a field between calls and attempts, so the previous one
                ' is disposed before it is replaced.
                If objSqlComando IsNot Nothing Then objSqlComando.Dispose()
                objSqlComando = New OracleCommand(p_sSql, objSqlConexao)
                objSqlComando.Transaction = objSqlTransacao
                ' Parameters are added in list order. BindByName is left at its default, so
                ' ODP.NET binds them by position, not by Chave. A Nothing list or a Nothing Valor
                ' throws here, outside the inner Try, so it goes straight to the outer catch and
                ' is not retried.
                If p_objParametros.Count > 0 Then
                    For Each parametro As clsParametrosDados In p_objParametros
                        ' An XDocument value is bound as its XML text, and any other type is
                        ' passed as the object itself.
                        If parametro.Valor.GetType IsNot GetType(XDocument) Then
                            objSqlComando.Parameters.Add(parametro.Chave, parametro.Valor)
                        Else
                            objSqlComando.Parameters.Add(parametro.Chave, parametro.Valor.ToString())
                        End If

                    Next
                End If
                ' Example: a configured value of "120" gives a 120-second timeout, and a
                ' non-numeric value such as "abc" gives CNS_TIMEOUTCOMANDO.
                If IsNumeric(Configuracao.Config.IN_BancoTimeOut) = True Then
                    objSqlComando.CommandTimeout = CType(Configuracao.Config.IN_BancoTimeOut, Integer)
                Else
                    objSqlComando.CommandTimeout = CNS_TIMEOUTCOMANDO
                End If

                Try
                    intContadorTentativas += 1
                    intRegistros = objSqlComando.ExecuteNonQuery
                    ' Zero affected rows is raised as Inexistente, so an UPDATE or DELETE that
                    ' matches nothing reaches the caller as an error.
                    If intRegistros = 0 Then
                        Throw New ExcecaoBancoDados(ExcecaoBancoDados.enmCodigoExecao.Inexistente, "Não foi encontrado dados")
                    End If
                    Exit While
                Catch eb As ExcecaoBancoDados
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", eb)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & eb.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If

                    If eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If intContadorTentativas <= CNS_TENTATIVAS Then
                            System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        Else
                            Throw eb
                        End If
                    Else
                        Throw eb
                    End If
                Catch ex As OracleException
                    ' The Oracle error is wrapped only to read the Codigo classification that
                    ' ExcecaoBancoDados assigns to it. The same retry rule as above then applies.
                    Dim eb As New ExcecaoBancoDados(ex, "")
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    If eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If intContadorTentativas <= CNS_TENTATIVAS Then
                            System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        Else
                            Throw eb
                        End If
                    Else
                        Throw eb
                    End If
                Catch ex As Exception
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    ' Any other exception is retried as well, unless a transaction is pending,
                    ' and it forces a reconnect on the next attempt.
                    If intContadorTentativas <= CNS_TENTATIVAS AndAlso Not bBeginTransaction Then
                        System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        blnConexaoFechada = True
                    Else
                        Throw ex
                    End If
                End Try
            End While
        Catch ex As OracleException
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw ex
        Catch ex As Exception
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Core non-query path with an explicit timeout. It never starts a transaction, but it still
    ''' joins one that is already open through objSqlTransacao.
    ''' </summary>
    Public Sub sbExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_objParametros As List(Of clsParametrosDados)) Implements Iconexao.sbExecutaComando
        Try
            Dim intRegistros As Integer
            Dim intContadorTentativas As Integer = 0
            Dim blnConexaoFechada As Boolean = False

            While True
                If objSqlConexao Is Nothing OrElse blnConexaoFechada Then
                    fnAbreBanco()
                    blnConexaoFechada = False
                End If
                If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                    fnAbreBanco()
                End If

                If objSqlComando IsNot Nothing Then objSqlComando.Dispose()
                objSqlComando = New OracleCommand(p_sSql, objSqlConexao)
                objSqlComando.Transaction = objSqlTransacao
                ' p_iTimeOut is used as given in seconds.
                objSqlComando.CommandTimeout = p_iTimeOut
                If p_objParametros.Count > 0 Then
                    For Each parametro As clsParametrosDados In p_objParametros
                        If parametro.Valor.GetType IsNot GetType(XDocument) Then
                            objSqlComando.Parameters.Add(parametro.Chave, parametro.Valor)
                        Else
                            objSqlComando.Parameters.Add(parametro.Chave, parametro.Valor.ToString())
                        End If
                    Next
                End If
                Try
                    intContadorTentativas += 1
                    intRegistros = objSqlComando.ExecuteNonQuery
                    If intRegistros = 0 Then
                        Throw New ExcecaoBancoDados(ExcecaoBancoDados.enmCodigoExecao.Inexistente, "Não foi encontrado dados")
                    End If
                    Exit While
                Catch eb As ExcecaoBancoDados
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", eb)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & eb.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    If eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If intContadorTentativas <= CNS_TENTATIVAS Then
                            System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        Else
                            Throw eb
                        End If
                    Else
                        Throw eb
                    End If
                Catch ex As OracleException
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    Dim eb As New ExcecaoBancoDados(ex, "")
                    If eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If intContadorTentativas <= CNS_TENTATIVAS Then
                            System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        Else
                            Throw eb
                        End If
                    Else
                        Throw eb
                    End If
                Catch ex As Exception
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    If intContadorTentativas <= CNS_TENTATIVAS AndAlso Not bBeginTransaction Then
                        System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        blnConexaoFechada = True
                    Else
                        Throw ex
                    End If
                End Try
            End While
        Catch ex As OracleException
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw ex
        Catch ex As Exception
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the timeout: the configured value when the instance is not marked ConexaoDireta and
    ''' the value is numeric, otherwise CNS_TIMEOUTCOMANDO. It then delegates to the
    ''' explicit-timeout overload.
    ''' </summary>
    Public Sub sbExecutaComando(p_sSql As String, p_objParametros As List(Of clsParametrosDados)) Implements Iconexao.sbExecutaComando
        Try
            If blnConexaoDireta = False AndAlso IsNumeric(Configuracao.Config.IN_BancoTimeOut) = True Then
                sbExecutaComando(p_sSql, CType(Configuracao.Config.IN_BancoTimeOut, Integer), p_objParametros)
            Else
                sbExecutaComando(p_sSql, CNS_TIMEOUTCOMANDO, p_objParametros)
            End If
        Catch ex As OracleException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a statement without parameters through the overload above, so the same timeout choice
    ''' applies.
    ''' </summary>
    Public Sub sbExecutaComando(p_sSql As String) Implements Iconexao.sbExecutaComando
        Try
            sbExecutaComando(p_sSql, New List(Of clsParametrosDados))
        Catch ex As OracleException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Without parameters, this goes through the transactional core overload.
    ''' </summary>
    Public Sub sbExecutaComando(p_sSql As String, p_bUtilizaTransacao As Boolean) Implements Iconexao.sbExecutaComando
        Try
            sbExecutaComando(p_sSql, p_bUtilizaTransacao, New List(Of clsParametrosDados))
        Catch ex As OracleException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a statement without parameters using the caller's timeout in seconds.
    ''' </summary>
    Public Sub sbExecutaComando(p_sSql As String, p_iTimeOut As Integer) Implements Iconexao.sbExecutaComando
        Try
            sbExecutaComando(p_sSql, p_iTimeOut, New List(Of clsParametrosDados))
        Catch ex As OracleException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Core query path that every fnExecutaComando overload reaches. It fills a DataSet with the
    ''' same reconnect and retry rules as the non-query core, and it optionally opens the instance
    ''' transaction first.
    ''' </summary>
    Public Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_objParametros As List(Of clsParametrosDados), p_bUtilizaTransacao As Boolean) As DataSet Implements Iconexao.fnExecutaComando
        Dim objDataAdapter As OracleDataAdapter = Nothing
        ' The DataSet is created once, outside the loop, and each attempt clears and fills the same
        ' object.
        Dim objDataSet As New DataSet
        Dim intContadorTentativas As Integer
        Dim blnConexaoFechada As Boolean = False

        Try
            intContadorTentativas = 0

            While True
                If objSqlConexao Is Nothing OrElse blnConexaoFechada Then
                    fnAbreBanco()
                    blnConexaoFechada = False
                End If
                If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                    fnAbreBanco()
                End If
                ' A new adapter is built on each attempt, because a reconnect replaces
                ' objSqlConexao. The adapter from the failed attempt is disposed together with its
                ' command.
                If objDataAdapter IsNot Nothing Then
                    objDataAdapter.SelectCommand.Dispose()
                    objDataAdapter.Dispose()
                End If
                objDataAdapter = New OracleDataAdapter(p_sSql, objSqlConexao)
                objDataAdapter.SelectCommand.CommandTimeout = p_iTimeOut
                ' The transaction is begun after the adapter exists but before any Fill. A second
                ' call with the flag set reuses the transaction that is already open.
                If p_bUtilizaTransacao = True AndAlso bBeginTransaction = False Then
                    objSqlTransacao = objSqlConexao.BeginTransaction()
                    bBeginTransaction = True
                End If
                If p_objParametros.Count > 0 Then
                    For Each parametro As clsParametrosDados In p_objParametros
                        If parametro.Valor.GetType IsNot GetType(XDocument) Then
                            objDataAdapter.SelectCommand.Parameters.Add(parametro.Chave, parametro.Valor)
                        Else
                            objDataAdapter.SelectCommand.Parameters.Add(parametro.Chave, parametro.Valor.ToString())
                        End If
                    Next
                End If
                Try
                    intContadorTentativas += 1
                    ' Clear empties the rows left by a failed earlier attempt, so a retry does not
                    ' return duplicated rows.
                    objDataSet.Clear()
                    objDataAdapter.Fill(objDataSet)
                    ' AndAlso binds tighter than OrElse, so this reads as "no tables, or the first
                    ' table has no rows". Only the first table is checked. Example: if Fill yields
                    ' two tables and the first one is empty, Inexistente is raised even though the
                    ' second table has rows.
                    If objDataSet.Tables.Count = 0 OrElse objDataSet.Tables.Count > 0 AndAlso objDataSet.Tables(0).Rows.Count <= 0 Then
                        Throw New ExcecaoBancoDados(ExcecaoBancoDados.enmCodigoExecao.Inexistente, "Não foi encontrado dados")
                    End If
                    Exit While
                Catch eb As ExcecaoBancoDados
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", eb)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & eb.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    If eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If intContadorTentativas <= CNS_TENTATIVAS Then
                            System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        Else
                            Throw eb
                        End If
                    Else
                        Throw eb
                    End If
                Catch ex As OracleException
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    Dim eb As New ExcecaoBancoDados(ex, "")
                    If eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or eb.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If intContadorTentativas <= CNS_TENTATIVAS Then
                            System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        Else
                            Throw eb
                        End If
                    Else
                        Throw eb
                    End If
                Catch ex As Exception
                    If blnGerarLog Then
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                        sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
                    End If
                    If intContadorTentativas <= CNS_TENTATIVAS AndAlso Not bBeginTransaction Then
                        System.Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        blnConexaoFechada = True
                    Else
                        Throw ex
                    End If
                End Try
            End While
            Return objDataSet
        Catch ex As OracleException
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw ex
        Catch ex As Exception
            If blnGerarLog Then
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
                sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", "Erro : " & ex.Message, p_sSql, "BancoDados", "seExecutaComando", True, 0L)
            End If
            Throw New ExcecaoBancoDados(ex)
        Finally
            ' Runs on success and on failure alike. The returned DataSet does not depend on the
            ' adapter once it has been filled.
            If objDataAdapter IsNot Nothing Then
                objDataAdapter.SelectCommand.Dispose()
                objDataAdapter.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Applies the same timeout choice as the parameter-list sbExecutaComando overload: the
    ''' configured value unless ConexaoDireta is set or the value is not numeric.
    ''' </summary>
    Public Function fnExecutaComando(p_sSql As String, p_objParametros As List(Of clsParametrosDados), p_bUtilizaTransacao As Boolean) As DataSet Implements Iconexao.fnExecutaComando
        Try
            If blnConexaoDireta = False AndAlso IsNumeric(Configuracao.Config.IN_BancoTimeOut) = True Then
                Return fnExecutaComando(p_sSql, CType(Configuracao.Config.IN_BancoTimeOut, Integer), p_objParametros, p_bUtilizaTransacao)
            Else
                Return fnExecutaComando(p_sSql, CNS_TIMEOUTCOMANDO, p_objParametros, p_bUtilizaTransacao)
            End If
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    ''' <summary>
    ''' This overload always uses CNS_TIMEOUTCOMANDO and ignores the configured timeout, and so does
    ''' the single-argument overload that calls it.
    ''' </summary>
    Public Function fnExecutaComando(p_sSql As String, p_bUtilizaTransacao As Boolean) As DataSet Implements Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, CNS_TIMEOUTCOMANDO, New List(Of clsParametrosDados), p_bUtilizaTransacao)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    Public Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_bUtilizaTransacao As Boolean) As DataSet Implements Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_iTimeOut, New List(Of clsParametrosDados), p_bUtilizaTransacao)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    Public Function fnExecutaComando(p_sSql As String) As DataSet Implements Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    Public Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer) As DataSet Implements Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_iTimeOut, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    ''' <summary>
    ''' Goes through the overload that checks the configured timeout and ConexaoDireta, without a
    ''' transaction.
    ''' </summary>
    Public Function fnExecutaComando(p_sSql As String, p_objParametros As List(Of clsParametrosDados)) As DataSet Implements Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_objParametros, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    Public Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_objParametros As List(Of clsParametrosDados)) As DataSet Implements Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_iTimeOut, p_objParametros, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    ''' <summary>
    ''' Opens the instance transaction, reconnecting first if needed. Calling it while a transaction
    ''' is already open does nothing, so transactions never nest.
    ''' </summary>
    Public Sub sbFazBegin() Implements Iconexao.sbFazBegin
        Try
            If objSqlConexao Is Nothing Then fnAbreBanco()
            If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                fnAbreBanco()
            End If
            If bBeginTransaction = False Then
                objSqlTransacao = objSqlConexao.BeginTransaction
                bBeginTransaction = True
            End If
        Catch de As OracleException
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
            Throw New ExcecaoBancoDados(de, "")
        Catch ex As Exception
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when no transaction is open. An OracleException is logged and rethrown as
    ''' ExcecaoBancoDados. Other exceptions propagate unwrapped.
    ''' </summary>
    Public Sub sbFazCommit() Implements Iconexao.sbFazCommit
        Try
            ' The connection is checked and reopened before bBeginTransaction is read, the same
            ' order that sbFazRollback uses.
            If objSqlConexao Is Nothing Then fnAbreBanco()
            If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                fnAbreBanco()
            End If
            If bBeginTransaction = True Then
                objSqlTransacao.Commit()
                bBeginTransaction = False
            End If
        Catch de As OracleException
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
            Throw New ExcecaoBancoDados(de, "")
        End Try
    End Sub

    ''' <summary>
    ''' Like sbFazCommit, a no-op without an open transaction, but Oracle errors are logged, not
    ''' rethrown.
    ''' </summary>
    Public Sub sbFazRollback() Implements Iconexao.sbFazRollback
        Try
            If objSqlConexao Is Nothing Then fnAbreBanco()
            If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                fnAbreBanco()
            End If
            If bBeginTransaction = True Then
                objSqlTransacao.Rollback()
                bBeginTransaction = False
            End If
        Catch de As OracleException
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
        End Try
    End Sub

    ''' <summary>
    ''' Removes from the shared list every entry with the same server, database, user, IdConexao and
    ''' creating thread. Only this instance's own connection is closed.
    ''' </summary>
    Public Sub sbFechaBanco() Implements Iconexao.sbFechaBanco
        ' The registry entries are removed while the lock is held, but the connection is closed
        ' after the lock is released, so other threads are not kept waiting on the close.
        Try
            SyncLock objConexao
                sbLimparConexoes()
                objConexao.RemoveAll(Function(Conn As Oracle)
                                         Return Conn.Servidor = Servidor And Conn.Banco = Banco And Conn.Usuario = Usuario And Conn.IdConexao = IdConexao And Conn.intIdThread = intIdThread
                                     End Function)
            End SyncLock
            ' Once objSqlConexao is Nothing, a later call on this instance reopens it through
            ' fnAbreBanco, but the instance is no longer in the registry.
            If objSqlConexao IsNot Nothing Then
                objSqlConexao.Close()
                objSqlConexao = Nothing
            End If
        Catch de As OracleException
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", de)
            Throw New ExcecaoBancoDados(de, "Problema ao Fechar o Banco de Dados." & vbCr & "Erro : " & de.Message & de.Message.ToString)
        Catch ex As Exception
            If blnGerarLog Then sa_glo_Componentes.NegLog.sbGravaLog("BancoDados", ex)
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the highest IdConexao in the registry, or 0 when the registry is empty or on any
    ''' exception. Example: ids 3, 1 and 7 give 7. The sort reorders the shared list in place.
    ''' </summary>
    Public Shared Function fnUltimaConexao() As Integer
        Try
            SyncLock objConexao
                sbLimparConexoes()
                Dim iUltima As Integer = 0
                If objConexao.Count > 0 Then
                    objConexao.Sort(Function(con1 As Oracle, con2 As Oracle)
                                        Try
                                            Return con1.IdConexao.CompareTo(con2.IdConexao)
                                        Catch ex As Exception
                                            Throw ex
                                        End Try
                                    End Function)
                    iUltima = objConexao.Last.IdConexao
                Else
                    iUltima = 0
                End If
                Return iUltima
            End SyncLock
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the smallest positive id not held by any registered instance, or 1 when the registry
    ''' is empty or on any exception.
    ''' </summary>
    Public Shared Function fnPrimeiroIdLivre() As Integer
        Dim iLivre As Integer
        Try
            SyncLock objConexao
                sbLimparConexoes()
                If objConexao.Count > 0 Then
                    objConexao.Sort(Function(con1 As Oracle, con2 As Oracle)
                                        Try
                                            Return con1.IdConexao.CompareTo(con2.IdConexao)
                                        Catch ex As Exception
                                            Throw ex
                                        End Try
                                    End Function)

                    ' Example: sorted ids 1, 2, 2, 4. The expected value goes 1 to 2 to 3, stays 3
                    ' for the duplicate thanks to Math.Max, and then 4 > 3 exits with 3. With ids
                    ' 2, 3 the first id already exceeds 1, so the result is 1.
                    Dim iEsperado As Integer = 1
                    For i As Integer = 0 To objConexao.Count - 1
                        If objConexao(i).IdConexao > iEsperado Then Exit For
                        iEsperado = Math.Max(iEsperado, objConexao(i).IdConexao + 1)
                    Next
                    ' Without a gap this ends one past the highest id.
                    iLivre = iEsperado
                Else
                    iLivre = 1
                End If
            End SyncLock
        Catch ex As Exception
            iLivre = 1
        End Try
        Return iLivre
    End Function

    ''' <summary>
    ''' True when any registered instance has this id, whatever its thread, server or database.
    ''' Returns False on any exception.
    ''' </summary>
    Public Shared Function fnVerificaConexao(p_intIdConexao As Integer) As Boolean
        Try
            SyncLock objConexao
                sbLimparConexoes()
                fnVerificaConexao = False
                If objConexao.Count > 0 Then
                    Dim conex As List(Of Oracle) = objConexao.FindAll(Function(con1) con1.IdConexao = p_intIdConexao)
                    If conex.Count > 0 Then
                        fnVerificaConexao = True
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first registered instance with this id, ignoring thread, server and database.
    ''' Returns Nothing when none matches or on any exception.
    ''' </summary>
    Public Shared Function fnRetornaConexao(p_intIdConexao As Integer) As Oracle
        Try
            SyncLock objConexao
                sbLimparConexoes()
                Dim objRetorno As Oracle = Nothing
                If objConexao.Count > 0 Then
                    objRetorno = objConexao.Find(Function(con1) con1.IdConexao = p_intIdConexao)
                End If
                Return objRetorno
            End SyncLock
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Takes no lock itself. Each caller in this class calls it while holding the lock on
    ''' objConexao.
    ''' </summary>
    Private Shared Sub sbLimparConexoes()
        Try
            objConexao.RemoveAll(Function(Conn As Oracle)
                                     Return Conn Is Nothing
                                 End Function)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Drops registry entries whose IdConexao, read as text, starts with the given prefix. The
    ''' instances are removed, not closed. Example with prefix "12" and ids 12, 123, 5: without
    ''' auto-close, 123 is removed and 12 is kept; with auto-close, 12 and 123 are both removed; 5
    ''' is kept in both cases.
    ''' </summary>
    Public Shared Sub sbLimpaSubConexoes(p_strIdConexao As String, p_blnAutoFechar As Boolean)
        Try
            SyncLock objConexao
                If objConexao IsNot Nothing Then
                    If Not p_blnAutoFechar Then
                        objConexao.RemoveAll(Function(Conn As Oracle)
                                                 ' Ids shorter than the prefix are skipped before
                                                 ' Substring, so the cut never runs past the end of
                                                 ' the id text.
                                                 If Not Conn.IdConexao.ToString.Trim.Length < p_strIdConexao.Trim.Length Then
                                                     Return Conn.IdConexao.ToString.Trim.Substring(0, p_strIdConexao.Length).Trim = p_strIdConexao.Trim And Not Conn.IdConexao.ToString.Trim = p_strIdConexao.Trim
                                                 End If
                                                 Return False
                                             End Function)
                    Else
                        objConexao.RemoveAll(Function(Conn As Oracle)
                                                 If Not Conn.IdConexao.ToString.Trim.Length < p_strIdConexao.Trim.Length Then
                                                     Return Conn.IdConexao.ToString.Trim.Substring(0, p_strIdConexao.Length).Trim = p_strIdConexao.Trim
                                                 End If
                                                 Return False
                                             End Function)
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Executing and Fetching count as open. Connecting, Closed and Broken do not, nor does a
    ''' missing connection.
    ''' </summary>
    Public Function fnIsOpen() As Boolean Implements Iconexao.fnIsOpen
        Try
            fnIsOpen = False
            If objSqlConexao IsNot Nothing Then
                If objSqlConexao.State = ConnectionState.Open Or objSqlConexao.State = ConnectionState.Executing Or objSqlConexao.State = ConnectionState.Fetching Then fnIsOpen = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Exposes the id of the thread that created the instance, the same value fnAbreConexao uses to
    ''' match.
    ''' </summary>
    Public ReadOnly Property Idthread As Integer Implements Iconexao.Idthread
        Get
            Return intIdThread
        End Get
    End Property
    ''' <summary>
    ''' Controls logging in the instance methods and in the constructor that takes it.
    ''' </summary>
    Private blnGerarLog As Boolean = False
    Private Servidor As String
    Private Banco As String
    Private Usuario As String
    Private Senha As String
    ''' <summary>
    ''' The caller-assigned number used as a registry key, and the value that fnPrimeiroIdLivre,
    ''' fnVerificaConexao and sbLimpaSubConexoes work on.
    ''' </summary>
    Private IdConexao As Integer
    Private intIdThread As Integer
    ''' <summary>
    ''' True from the moment a transaction is begun until it is committed or rolled back. It also
    ''' stops the general-exception retry in the execute loops.
    ''' </summary>
    Private bBeginTransaction As Boolean
    Private objSqlConexao As OracleConnection
    ''' <summary>
    ''' Kept across calls so that the next execution can dispose it.
    ''' </summary>
    Private objSqlComando As OracleCommand
    ''' <summary>
    ''' The single transaction of this instance. Every command created by the non-query paths is
    ''' assigned to it.
    ''' </summary>
    Private objSqlTransacao As OracleTransaction
    ''' <summary>
    ''' Shared by all threads and instances. Every shared member that reads or changes it takes this list as its lock object.
    ''' </summary>
    Private Shared objConexao As New List(Of Oracle)
End Class
