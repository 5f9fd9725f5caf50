' SqlServer keeps one shared list of live SQL Server links, guarded by SyncLock on that list,
' where each entry is tied to a server, a database, a connection id and the managed thread that
' created it. fnAbreConexao hands back the entry for the calling thread or builds a new one, and
' the constructor opens the SqlConnection at once. Each command overload funnels into one of two
' non-query workers or the single DataSet worker. Those workers make sure the link is open, build
' a SqlCommand with the parameters, run it, turn zero rows into Inexistente and retry some
' failures a fixed number of times. A transaction held on the instance persists across calls until
' sbFazCommit or sbFazRollback ends it. sbFechaBanco and sbLimpaSubConexoes drop entries from the
' list, and the other shared functions read the list to report or pick connection ids.
Imports System.Data.SqlClient

''' <summary>
''' The SQL Server provider behind Dados (TipoBanco 0): the same caching, retry and "no rows" rules as mySql, on System.Data.SqlClient.
''' </summary>

Public Class SqlServer
    Implements Iconexao

    ''' <summary>
    ''' Written as the Connect Timeout of the connection string built in fnAbreBanco.
    ''' </summary>
    Private Const CNS_TIMEOUTCONEXAO As Integer = 31536000 '365 dias em segundos
    ''' <summary>
    ''' Fallback command timeout. The default-timeout overloads use it when ConexaoDireta is set or
    ''' IN_BancoTimeOut is not numeric, and the Boolean non-query worker uses it when the configured
    ''' value is not numeric.
    ''' </summary>
    Private Const CNS_TIMEOUTCOMANDO As Integer = 31536000 '365 dias em segundos
    ''' <summary>
    ''' This is held per instance. Every fnAbreConexao call sets it on the instance it returns, so
    ''' the last caller of that instance decides whether the default-timeout overloads use the
    ''' configured timeout.
    ''' </summary>
    Private blnConexaoDireta As Boolean = False
    ''' <summary>
    ''' The counter rises before each execution and the error is rethrown once it passes 3. A
    ''' command that keeps failing with a retryable code therefore runs 4 times, with 3 pauses
    ''' between the runs.
    ''' </summary>
    Private Const CNS_TENTATIVAS As Integer = 3
    ''' <summary>
    ''' Milliseconds, handed to Thread.Sleep between attempts.
    ''' </summary>
    Private Const CNS_TEMPOTENTATIVAS As Integer = 1000
    ''' <summary>
    ''' Shared by every instance and used as the lock object by fnAbreConexao, sbFechaBanco and all
    ''' shared helpers. The instance command methods do not take this lock; each instance is meant
    ''' for the thread recorded in intIdThread.
    ''' </summary>
    Private Shared objConexao As New List(Of SqlServer)
    ''' <summary>
    ''' Copied once in the constructor and reused on every reconnect. Server, database and IdConexao
    ''' are also the lookup keys in fnAbreConexao, and sbFechaBanco additionally matches Usuario.
    ''' </summary>
    Private Servidor, Banco, Usuario, Senha As String
    Private IdConexao As Integer
    ''' <summary>
    ''' Captured at construction. fnAbreConexao only reuses an entry whose thread matches the
    ''' caller's, so two threads asking for the same id get separate instances, each with its own
    ''' SqlConnection and transaction.
    ''' </summary>
    Private intIdThread As Integer
    ''' <summary>
    ''' True from BeginTransaction until Commit or Rollback. While it is set, later calls reuse
    ''' objSqlTransacao instead of starting another one, and a general exception is rethrown instead
    ''' of being retried with a forced reconnect.
    ''' </summary>
    Private bBeginTransaction As Boolean
    Private objSqlConexao As SqlConnection
    ''' <summary>
    ''' Holds only the latest non-query command; each attempt disposes the previous one before
    ''' replacing it.
    ''' </summary>
    Private objSqlComando As SqlCommand
    ''' <summary>
    ''' Replaced on each DataSet attempt and disposed, together with its SelectCommand, in
    ''' fnExecutaComando's Finally.
    ''' </summary>
    Private objSqlDataAdapter As SqlDataAdapter
    Private objSqlTransacao As SqlTransaction

    ''' <summary>
    ''' Private, so instances come only from fnAbreConexao. Because the connection opens here, a
    ''' failed open throws before List.Add runs, and no half-built entry ever reaches the shared
    ''' list. p_iConexao is only read, although it is declared ByRef.
    ''' </summary>
    Private Sub New(ByVal p_sServidor As String, _
                         ByVal p_sBanco As String, _
                         ByVal p_sUsuario As String, _
                         ByVal p_sSenha As String, _
                         ByRef p_iConexao As Integer)
        Try
            'Grava os Dados da Conexao
            Servidor = p_sServidor
            Banco = p_sBanco
            Usuario = p_sUsuario
            Senha = p_sSenha
            bBeginTransaction = False
            IdConexao = p_iConexao
            intIdThread = System.Threading.Thread.CurrentThread.ManagedThreadId
            'Abre o Banco
            fnAbreBanco()
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex)
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs under the list lock. When the list is empty, a new instance is built and added.
    ''' Otherwise Nothing entries are purged first, and the list is searched for the same server,
    ''' database, IdConexao and current thread; a new instance is created only when that search
    ''' finds nothing. For example, thread 7 and thread 9 asking for id 3 end up with two entries
    ''' that both carry id 3.
    ''' </summary>
    Public Shared Function fnAbreConexao(ByVal p_ObjBancoDados As BancoDados.Dados, ByVal p_blnGravaLog As Boolean) As SqlServer
        Try
            SyncLock objConexao
                Dim _conn As SqlServer = Nothing
                'Verifica se Ja existe uma Conexao valida
                If objConexao.Count = 0 Then
                    'so cria uma nova lista se nao achar nenhuma conn
                    objConexao.Add(New SqlServer(p_ObjBancoDados.Servidor, p_ObjBancoDados.Banco, p_ObjBancoDados.Usuario, p_ObjBancoDados.Senha, p_ObjBancoDados.IdConexao))
                    _conn = objConexao.Last
                Else
                    'Verifica se não tente encontrar conexao nas thread que morreram
                    sbLimparConexoes()
                    ' Usuario is not part of the match, so a cached entry for the same server,
                    ' database, id and thread is reused even if the caller's credentials differ.
                    _conn = objConexao.Find(Function(conn) conn.Servidor = p_ObjBancoDados.Servidor _
                                                And conn.Banco = p_ObjBancoDados.Banco _
                                                And conn.IdConexao = p_ObjBancoDados.IdConexao _
                                                And conn.Idthread = System.Threading.Thread.CurrentThread.ManagedThreadId)
                    If _conn Is Nothing Then
                        objConexao.Add(New SqlServer(p_ObjBancoDados.Servidor, p_ObjBancoDados.Banco, p_ObjBancoDados.Usuario, p_ObjBancoDados.Senha, p_ObjBancoDados.IdConexao))
                        _conn = objConexao.Last
                    End If
                End If
                _conn.blnConexaoDireta = p_ObjBancoDados.ConexaoDireta
                Return _conn
            End SyncLock
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex)
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds a fresh SqlConnection from the stored settings and opens it, so callers either get an
    ''' Open connection or an ExcecaoBancoDados. A transaction pending on the old connection is lost
    ''' when it is disposed.
    ''' </summary>
    Private Sub fnAbreBanco() Implements Iconexao.fnAbreBanco
        Try
            Dim sConexao As String
            ' A previous connection is closed only if it is still Open, then it is disposed. Errors
            ' from Close and Dispose are ignored so that reopening goes ahead even when the old link
            ' is dead.
            If objSqlConexao IsNot Nothing Then
                If objSqlConexao.State = ConnectionState.Open Then
                    Try
                        objSqlConexao.Close()
                    Catch ex As Exception
                        'aqui e somente uma tentativa, portanto a exeção deve acontecer, haja visto que o banco provavelmente morreu              
                    End Try
                End If
                Try
                    objSqlConexao.Dispose()
                Catch ex As Exception

                End Try
                objSqlConexao = Nothing
            End If
            ' SQL Server takes "host,port" (or a named instance) as the Data Source itself; "host:port" becomes "host,port".
            Dim _fonte As String = Servidor
            ' For example, "db01:1433" becomes "db01,1433", while "db01,1433" and "db01\inst" pass
            ' through unchanged. A value containing both a comma and a colon is left as it is.
            If Not Servidor.Contains(",") AndAlso Servidor.Contains(":") Then _fonte = Servidor.Replace(":", ",")
            ' Uses SQL Server authentication with the stored user and password; the values are
            ' placed into the string as they are.
            sConexao = "Data Source = " & _fonte & "; " & _
                       "Initial Catalog = " & Banco & "; " & _
                       "User Id = " & Usuario & "; " & _
                       "Password = " & Senha & "; " & _
                       "Connect Timeout = " & CNS_TIMEOUTCONEXAO

            objSqlConexao = New SqlConnection(sConexao)
            objSqlConexao.Open()
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na Abertura do Banco de Dados." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' This overload has no transaction flag and routes to the Integer-timeout worker. That worker
    ''' always starts a transaction when none is open, so the work stays uncommitted until
    ''' sbFazCommit is called.
    ''' </summary>
    Public Sub sbExecutaComando(ByVal p_sSql As String, _
                                ByVal p_objParametros As List(Of clsParametrosDados)) Implements Iconexao.sbExecutaComando
        Try
            ' For example, with IN_BancoTimeOut "60" and ConexaoDireta False, the command gets 60
            ' seconds. With ConexaoDireta True, or a value such as "abc", it gets
            ' CNS_TIMEOUTCOMANDO.
            If blnConexaoDireta = False AndAlso IsNumeric(Configuracao.Config.IN_BancoTimeOut) Then
                sbExecutaComando(p_sSql, CInt(Configuracao.Config.IN_BancoTimeOut), p_objParametros)
            Else
                sbExecutaComando(p_sSql, CNS_TIMEOUTCOMANDO, p_objParametros)
            End If

        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            ' Rethrown rather than wrapped again, so callers still see the Codigo, for instance
            ' Inexistente.
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Non-query worker in which the transaction is optional. The timeout comes from
    ''' IN_BancoTimeOut whenever that value is numeric, whatever blnConexaoDireta says. The loop
    ''' leaves only through Exit Do on success or through a throw.
    ''' </summary>
    Public Sub sbExecutaComando(ByVal p_sSql As String, _
                                ByVal p_bUtilizaTransacao As Boolean, _
                                ByVal p_objParametros As List(Of clsParametrosDados)) Implements Iconexao.sbExecutaComando
        Try
            Dim iRecordCount As Integer
            Dim iNumeroTentativas As Integer = 0
            Dim blnForcaReconexao As Boolean = False
            Dim objErroBancoDados As ExcecaoBancoDados
            ' Each pass makes sure there is a live connection. It reopens if there is none, if
            ' a reconnect was forced, if the state is Closed or Broken, or if it is not open.
            Do
                If objSqlConexao Is Nothing OrElse blnForcaReconexao Then
                    fnAbreBanco()
                    blnForcaReconexao = False
                End If
                ' After fnAbreBanco the state is normally Open. A Closed or Broken link is rebuilt
                ' from scratch rather than reopened, because a Broken SqlConnection has to be
                ' closed before it can be used again.
                If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                    fnAbreBanco()
                End If

                ' Any remaining non-Open state gets a plain Open on the same object.
                If objSqlConexao.State <> ConnectionState.Open Then
                    objSqlConexao.Open()
                End If


                ' Started once and then kept: later calls with True reuse the pending transaction
                ' until sbFazCommit or sbFazRollback clears the flag.
                If p_bUtilizaTransacao Then
                    If bBeginTransaction = False Then
                        objSqlTransacao = objSqlConexao.BeginTransaction()
                        bBeginTransaction = True
                    End If
                End If

                ' Disposes the command from the previous attempt or call before the field is
                ' replaced.
                If objSqlComando IsNot Nothing Then objSqlComando.Dispose()
                objSqlComando = New SqlCommand(p_sSql, objSqlConexao)
                objSqlComando.Transaction = objSqlTransacao

                If IsNumeric(Configuracao.Config.IN_BancoTimeOut) Then
                    objSqlComando.CommandTimeout = CInt(Configuracao.Config.IN_BancoTimeOut)
                Else
                    objSqlComando.CommandTimeout = CNS_TIMEOUTCOMANDO
                End If
                'Verifica se possui parametros a serem acrescentados
                If p_objParametros.Count > 0 Then
                    For Each i As clsParametrosDados In p_objParametros
                        'somente um tratamento para xDocument
                        If i.Valor.GetType IsNot GetType(Xml.Linq.XDocument) Then
                            objSqlComando.Parameters.AddWithValue(i.Chave, i.Valor)
                        Else
                            objSqlComando.Parameters.AddWithValue(i.Chave, i.Valor.ToString)
                        End If
                    Next
                End If
                Try
                    iNumeroTentativas += 1
                    ' ExecuteNonQuery returns the number of affected rows. A result of 0 becomes
                    ' Inexistente, while the -1 that SQL Server reports for statements with no row
                    ' count passes as success.
                    iRecordCount = objSqlComando.ExecuteNonQuery
                    If iRecordCount = 0 Then
                        Throw New ExcecaoBancoDados(ExcecaoBancoDados.enmCodigoExecao.Inexistente, "Não foi encontrado dados")
                    End If
                    Exit Do
                Catch ex As ExcecaoBancoDados
                    ' Only the Erro and ConexaoFechada codes are retried, and they are retried
                    ' without forcing a reconnect; the next pass still rebuilds the link if its
                    ' state is Closed or Broken. Inexistente from a zero-row result is rethrown on
                    ' the first attempt.
                    If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If iNumeroTentativas > CNS_TENTATIVAS Then
                            Throw ex
                        Else
                            Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        End If
                    Else
                        Throw ex
                    End If
                Catch ex As SqlException
                    ' A provider error is converted to ExcecaoBancoDados first, so it follows the
                    ' same code-based retry rule as the block above.
                    objErroBancoDados = New ExcecaoBancoDados(ex)
                    If objErroBancoDados.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or objErroBancoDados.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If iNumeroTentativas > CNS_TENTATIVAS Then
                            Throw objErroBancoDados
                        Else
                            Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        End If
                    Else
                        Throw objErroBancoDados
                    End If
                Catch ex As Exception
                    ' Other failures are retried with a forced rebuild through fnAbreBanco. This
                    ' is skipped inside a transaction, because the rebuild disposes the connection
                    ' that owns the pending transaction.
                    If iNumeroTentativas > CNS_TENTATIVAS OrElse bBeginTransaction Then
                        Throw ex
                    Else
                        Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        blnForcaReconexao = True
                    End If
                End Try
            Loop

        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same loop as the Boolean worker, except that it always begins a transaction and takes the
    ''' timeout from its argument.
    ''' </summary>
    Public Sub sbExecutaComando(ByVal p_sSql As String, _
                                ByVal p_iTimeOut As Integer, _
                                ByVal p_objParametros As List(Of clsParametrosDados)) Implements Iconexao.sbExecutaComando
        Try
            Dim iRecordCount As Integer
            Dim iNumeroTentativas As Integer = 0
            Dim blnForcaReconexao As Boolean = False
            Dim objErroBancoDados As ExcecaoBancoDados
            Do
                If objSqlConexao Is Nothing OrElse blnForcaReconexao Then
                    fnAbreBanco()
                    blnForcaReconexao = False
                End If
                If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                    fnAbreBanco()
                End If

                If objSqlConexao.State <> ConnectionState.Open Then
                    objSqlConexao.Open()
                End If

                ''Forcar existencia da transacao
                If bBeginTransaction = False Then
                    objSqlTransacao = objSqlConexao.BeginTransaction()
                    bBeginTransaction = True
                End If

                If objSqlComando IsNot Nothing Then objSqlComando.Dispose()
                objSqlComando = New SqlCommand(p_sSql, objSqlConexao)
                objSqlComando.Transaction = objSqlTransacao
                ' In seconds; SqlCommand treats 0 as no limit.
                objSqlComando.CommandTimeout = p_iTimeOut

                'Verifica se possui parametros a serem acrescentados
                If p_objParametros.Count > 0 Then
                    For Each i As clsParametrosDados In p_objParametros
                        'somente um tratamento para xDocument
                        If i.Valor.GetType IsNot GetType(Xml.Linq.XDocument) Then
                            objSqlComando.Parameters.AddWithValue(i.Chave, i.Valor)
                        Else
                            objSqlComando.Parameters.AddWithValue(i.Chave, i.Valor.ToString)
                        End If
                    Next
                End If
                Try
                    iNumeroTentativas += 1
                    iRecordCount = objSqlComando.ExecuteNonQuery
                    If iRecordCount = 0 Then
                        Throw New ExcecaoBancoDados(ExcecaoBancoDados.enmCodigoExecao.Inexistente, "Não foi encontrado dados")
                    End If
                    Exit Do
                Catch ex As ExcecaoBancoDados
                    If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If iNumeroTentativas > CNS_TENTATIVAS Then
                            Throw ex
                        Else
                            Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        End If
                    Else
                        Throw ex
                    End If
                Catch ex As SqlException
                    objErroBancoDados = New ExcecaoBancoDados(ex)
                    If objErroBancoDados.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or objErroBancoDados.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If iNumeroTentativas > CNS_TENTATIVAS Then
                            Throw objErroBancoDados
                        Else
                            Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        End If
                    Else
                        Throw objErroBancoDados
                    End If
                Catch ex As Exception
                    ' Since this worker has always begun a transaction before reaching here,
                    ' bBeginTransaction is True, and a general exception is rethrown at once. Only
                    ' the Erro and ConexaoFechada codes get the sleep-and-retry path.
                    If iNumeroTentativas > CNS_TENTATIVAS OrElse bBeginTransaction Then
                        Throw ex
                    Else
                        Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        blnForcaReconexao = True
                    End If
                End Try
            Loop

        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    'sobrescrever Executa comando
    Public Sub sbExecutaComando(ByVal p_sSql As String) Implements BancoDados.Iconexao.sbExecutaComando
        Try
            sbExecutaComando(p_sSql, New List(Of clsParametrosDados))
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Passes an empty list to the Boolean worker, so a transaction is started only when
    ''' p_bUtilizaTransacao is True.
    ''' </summary>
    Public Sub sbExecutaComando(ByVal p_sSql As String, ByVal p_bUtilizaTransacao As Boolean) Implements BancoDados.Iconexao.sbExecutaComando
        Try
            sbExecutaComando(p_sSql, p_bUtilizaTransacao, New List(Of clsParametrosDados))
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Passes an empty list to the Integer-timeout worker, which begins a transaction if none is
    ''' open.
    ''' </summary>
    Public Sub sbExecutaComando(ByVal p_sSql As String, ByVal p_iTimeOut As Integer) Implements BancoDados.Iconexao.sbExecutaComando
        Try
            sbExecutaComando(p_sSql, p_iTimeOut, New List(Of clsParametrosDados))
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Worker behind every DataSet overload. It uses the same reconnect and retry rules as the
    ''' non-query workers, but it succeeds only when the first result table has at least one row.
    ''' </summary>
    Public Function fnExecutaComando(ByVal p_sSql As String,
                                     ByVal p_iTimeOut As Integer,
                                     ByVal p_objParametros As List(Of clsParametrosDados),
                                     ByVal p_bUtilizaTransacao As Boolean) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try
            ' A local variable, not the field, so the non-query workers' command is left alone;
            ' each pass's command is released through the adapter that wraps it.
            Dim objSqlComando As SqlCommand
            ' The same DataSet is cleared and filled on every attempt.
            Dim objDataSet As New DataSet
            Dim iNumeroTentativas As Integer = 0
            Dim blnForcaReconexao As Boolean = False
            Dim objErroBancoDados As ExcecaoBancoDados

            'Criar o DataSet
            Do
                If objSqlConexao Is Nothing OrElse blnForcaReconexao Then
                    fnAbreBanco()
                    blnForcaReconexao = False
                End If
                If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                    fnAbreBanco()
                End If

                If objSqlConexao.State <> ConnectionState.Open Then
                    objSqlConexao.Open()
                End If

                objSqlComando = New SqlCommand(p_sSql, objSqlConexao)
                objSqlComando.CommandTimeout = p_iTimeOut


                If p_bUtilizaTransacao Then
                    If bBeginTransaction = False Then
                        objSqlTransacao = objSqlConexao.BeginTransaction()
                        bBeginTransaction = True
                    End If
                End If
                'Verifica se possui parametros a serem acrescentados
                If p_objParametros.Count > 0 Then
                    For Each i As clsParametrosDados In p_objParametros
                        'somente um tratamento para xDocument
                        If i.Valor.GetType IsNot GetType(xml.linq.xDocument) Then
                            objSqlComando.Parameters.AddWithValue(i.Chave, i.Valor)
                        Else
                            objSqlComando.Parameters.AddWithValue(i.Chave, i.Valor.ToString)
                        End If
                    Next
                End If

                Try
                    iNumeroTentativas += 1
                    ' On a retry, this disposes the adapter from the failed attempt along with the
                    ' command that attempt used.
                    If objSqlDataAdapter IsNot Nothing Then
                        objSqlDataAdapter.SelectCommand.Dispose()
                        objSqlDataAdapter.Dispose()
                    End If
                    objSqlDataAdapter = New SqlDataAdapter(objSqlComando)
                    ' Clears the rows from a failed attempt so they don't mix with the new fill.
                    objDataSet.Clear()
                    objSqlDataAdapter.Fill(objDataSet)
                    ' Only the first table is checked. A batch whose first result set is empty
                    ' raises Inexistente even if a later table has rows, and a statement with no
                    ' result set at all gives Tables.Count 0, which also raises it.
                    If objDataSet.Tables.Count = 0 OrElse (objDataSet.Tables.Count > 0 _
                                                           AndAlso objDataSet.Tables(0).Rows.Count <= 0) Then
                        Throw New ExcecaoBancoDados(ExcecaoBancoDados.enmCodigoExecao.Inexistente, "Não foi encontrado dados")
                    End If
                    Exit Do
                Catch ex As ExcecaoBancoDados
                    If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If iNumeroTentativas > CNS_TENTATIVAS Then
                            Throw ex
                        Else
                            Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        End If
                    Else
                        Throw ex
                    End If
                Catch ex As SqlException
                    objErroBancoDados = New ExcecaoBancoDados(ex)
                    If objErroBancoDados.Codigo = ExcecaoBancoDados.enmCodigoExecao.Erro Or objErroBancoDados.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConexaoFechada Then
                        If iNumeroTentativas > CNS_TENTATIVAS Then
                            Throw objErroBancoDados
                        Else
                            Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        End If
                    Else
                        Throw objErroBancoDados
                    End If
                Catch ex As Exception
                    ' Same rule as the non-query workers: reconnect and retry only when no
                    ' transaction is pending, and give up once the attempt count passes 3.
                    If iNumeroTentativas > CNS_TENTATIVAS OrElse bBeginTransaction Then
                        Throw ex
                    Else
                        Threading.Thread.Sleep(CNS_TEMPOTENTATIVAS)
                        blnForcaReconexao = True
                    End If
                End Try
            Loop
            ' Reached only through Exit Do, so the returned DataSet always has a first table with
            ' at least one row.
            Return objDataSet
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema na execução do comando." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        Finally
            ' Runs on success and on failure. Setting the field to Nothing keeps the next call's
            ' cleanup from disposing the same adapter twice.
            If objSqlDataAdapter IsNot Nothing Then
                objSqlDataAdapter.SelectCommand.Dispose()
                objSqlDataAdapter.Dispose()
                objSqlDataAdapter = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Picks the timeout the same way as the default non-query overload, then delegates with the
    ''' caller's transaction flag.
    ''' </summary>
    Public Function fnExecutaComando(ByVal p_sSql As String,
                                      ByVal p_objParametros As List(Of clsParametrosDados),
                                     ByVal p_bUtilizaTransacao As Boolean) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try

            If blnConexaoDireta = False AndAlso IsNumeric(Configuracao.Config.IN_BancoTimeOut) Then
                Return fnExecutaComando(p_sSql, CInt(Configuracao.Config.IN_BancoTimeOut), p_objParametros, p_bUtilizaTransacao)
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
    ''' Empty parameter list, default timeout.
    ''' </summary>
    Public Function fnExecutaComando(ByVal p_sSql As String, ByVal p_bUtilizaTransacao As Boolean) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, New List(Of clsParametrosDados), p_bUtilizaTransacao)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function
    Public Function fnExecutaComando(ByVal p_sSql As String, ByVal p_iTimeOut As Integer, ByVal p_bUtilizaTransacao As Boolean) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_iTimeOut, New List(Of clsParametrosDados), p_bUtilizaTransacao)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function
    ''' <summary>
    ''' No transaction is requested, and the default timeout applies.
    ''' </summary>
    Public Function fnExecutaComando(ByVal p_sSql As String) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function
    ''' <summary>
    ''' Explicit timeout, no parameters, no transaction requested.
    ''' </summary>
    Public Function fnExecutaComando(ByVal p_sSql As String, ByVal p_iTimeOut As Integer) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_iTimeOut, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    ''' <summary>
    ''' Default timeout, no transaction requested.
    ''' </summary>
    Public Function fnExecutaComando(ByVal p_sSql As String, ByVal p_objParametros As List(Of clsParametrosDados)) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_objParametros, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function
    ''' <summary>
    ''' Explicit timeout, no transaction requested.
    ''' </summary>
    Public Function fnExecutaComando(ByVal p_sSql As String, _
                                      ByVal p_iTimeOut As Integer, _
                                      ByVal p_objParametros As List(Of clsParametrosDados)) As DataSet Implements BancoDados.Iconexao.fnExecutaComando
        Try
            Return fnExecutaComando(p_sSql, p_iTimeOut, p_objParametros, False)
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Function

    ''' <summary>
    ''' Opens or rebuilds the link if needed, then begins a transaction only when none is pending; a
    ''' second call keeps the first transaction.
    ''' </summary>
    Public Sub sbFazBegin() Implements BancoDados.Iconexao.sbFazBegin
        Try
            If objSqlConexao Is Nothing Then
                fnAbreBanco()
            End If
            If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                fnAbreBanco()
            End If

            If objSqlConexao.State <> ConnectionState.Open Then
                objSqlConexao.Open()
            End If

            If bBeginTransaction = False Then
                objSqlTransacao = objSqlConexao.BeginTransaction()
                bBeginTransaction = True
            End If
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex)
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Commits and clears the flag only when a transaction is pending. Otherwise the only effect is
    ''' that the connection may be opened.
    ''' </summary>
    Public Sub sbFazCommit() Implements BancoDados.Iconexao.sbFazCommit
        Try

            If objSqlConexao Is Nothing Then
                fnAbreBanco()
            End If
            If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                fnAbreBanco()
            End If

            If objSqlConexao.State <> ConnectionState.Open Then
                objSqlConexao.Open()
            End If

            If bBeginTransaction Then
                objSqlTransacao.Commit()
                bBeginTransaction = False
            End If
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex)
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors sbFazCommit: rolls back and clears the flag only when a transaction is pending.
    ''' </summary>
    Public Sub sbFazRollback() Implements BancoDados.Iconexao.sbFazRollback
        Try
            If objSqlConexao Is Nothing Then
                fnAbreBanco()
            End If
            If objSqlConexao.State = ConnectionState.Closed Or objSqlConexao.State = ConnectionState.Broken Then
                fnAbreBanco()
            End If

            If objSqlConexao.State <> ConnectionState.Open Then
                objSqlConexao.Open()
            End If

            If bBeginTransaction Then
                objSqlTransacao.Rollback()
                bBeginTransaction = False
            End If
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex)
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Entries are removed that match server, database, user, IdConexao and creating thread.
    ''' Only this instance's SqlConnection is closed here.
    ''' </summary>
    Public Sub sbFechaBanco() Implements BancoDados.Iconexao.sbFechaBanco
        Try
            SyncLock objConexao
                'limpar todas as threads que nao existem mais
                sbLimparConexoes()
                'Fechando a conexao com os dados atributos e tambem com a propria thread
                objConexao.RemoveAll(Function(Conn) Conn.Servidor = Servidor _
                                     And Conn.Banco = Banco _
                                     And Conn.Usuario = Usuario _
                                     And Conn.IdConexao = IdConexao _
                                     And Conn.intIdThread = intIdThread)
            End SyncLock
            'fechando a conexao
            If objSqlConexao IsNot Nothing Then
                ' The connection is closed, not disposed. Leaving the field at Nothing makes any
                ' later command on this instance rebuild the link through fnAbreBanco.
                objSqlConexao.Close()
                objSqlConexao = Nothing
            End If
        Catch ex As SqlException
            Throw New ExcecaoBancoDados(ex, "Problema ao Fechar o Banco de Dados." & vbCr & "Erro : " & ex.Message & ex.Message.ToString)
        Catch ex As Exception
            Throw New ExcecaoBancoDados(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the highest IdConexao in the list, or 0 when the list is empty or an error occurs.
    ''' For ids 3, 1, 5 it returns 5. The sort reorders the shared list in place, which is why it
    ''' happens under the lock.
    ''' </summary>
    Public Shared Function fnUltimaConexao() As Integer
        Try
            SyncLock objConexao
                Dim intConn As Integer
                'Verifica se Ja existe uma Conexao valida
                sbLimparConexoes()
                If objConexao.Count > 0 Then
                    objConexao.Sort(Function(con1 As SqlServer, con2 As SqlServer)
                                        Try
                                            Return con1.IdConexao.CompareTo(con2.IdConexao)
                                        Catch ex As Exception
                                            Throw ex
                                        End Try
                                    End Function)
                    intConn = objConexao.Last.IdConexao
                Else
                    intConn = 0
                End If
                Return intConn
            End SyncLock
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the first gap in the sorted ids, counting from 1, otherwise the highest id
    ''' plus 1. For ids 1, 2, 4 it returns 3, for 1, 2, 3 it returns 4, and for an empty list it
    ''' returns 1. Errors also return 1.
    ''' </summary>
    Public Shared Function fnPrimeiroIdLivre() As Integer
        Try
            SyncLock objConexao
                Dim intConn As Integer
                'Verifica se Ja existe uma Conexao valida
                sbLimparConexoes()
                If objConexao.Count > 0 Then
                    objConexao.Sort(Function(con1 As SqlServer, con2 As SqlServer)
                                        Try
                                            Return con1.IdConexao.CompareTo(con2.IdConexao)
                                        Catch ex As Exception
                                            Throw ex
                                        End Try
                                    End Function)
                    Dim intEsperado As Integer = 1
                    For Conn As Integer = 0 To objConexao.Count - 1
                        ' The sorted ids are walked while tracking the next expected value, and
                        ' Math.Max keeps duplicates harmless. For ids 1, 1, 2, 4 the expected
                        ' value goes 2, 2, 3, then 4 is greater than 3, so the result is 3. For
                        ' ids 2, 3 the first id is already greater than 1, so the result is 1.
                        If objConexao(Conn).IdConexao > intEsperado Then Exit For
                        intEsperado = Math.Max(intEsperado, objConexao(Conn).IdConexao + 1)
                    Next
                    ' Without a gap this ends one past the highest id.
                    intConn = intEsperado
                Else
                    intConn = 1
                End If
                Return intConn
            End SyncLock
        Catch ex As Exception
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' True when any entry carries this id, whatever its thread; errors return False.
    ''' </summary>
    Public Shared Function fnVerificaConexao(ByVal p_intIdConexao As Integer) As Boolean
        Try
            SyncLock objConexao
                Dim _Existe As Boolean = False
                'Verifica se Ja existe uma Conexao valida
                sbLimparConexoes()
                If objConexao.Count > 0 Then
                    Dim cn As List(Of SqlServer) = objConexao.FindAll(Function(con1 As SqlServer) con1.IdConexao = p_intIdConexao)
                    If cn.Count > 0 Then _Existe = True
                End If
                Return _Existe
            End SyncLock
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the first entry with this id, which may belong to another thread. It returns Nothing
    ''' when there is no match or an error occurs.
    ''' </summary>
    Public Shared Function fnRetornaConexao(ByVal p_intIdConexao As Integer) As SqlServer
        Try
            SyncLock objConexao
                'Verifica se Ja existe uma Conexao valida
                sbLimparConexoes()
                Dim conn As SqlServer = Nothing
                If objConexao.Count > 0 Then
                    conn = objConexao.Find(Function(con1 As SqlServer) con1.IdConexao = p_intIdConexao)
                End If
                Return conn
            End SyncLock
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Removes only Nothing entries; instances whose threads have ended stay in the list. This
    ''' method takes no lock itself, and every shown caller calls it while holding the list lock.
    ''' </summary>
    Private Shared Sub sbLimparConexoes()
        Try
            objConexao.RemoveAll(Function(Conn) Conn Is Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Matches on the decimal text of IdConexao. With "12", ids 12, 120 and 1234 match, while id 5
    ''' is skipped by the length test before Substring runs. With p_blnAutoFechar False, 12 itself
    ''' is kept and the longer ids are removed; with True, 12 is removed as well. Entries are only
    ''' dropped from the list, and their connections are not closed.
    ''' </summary>
    Public Shared Sub sbLimpaSubConexoes(ByVal p_strIdConexao As String, ByVal p_blnAutoFechar As Boolean)
        Try
            SyncLock objConexao
                If objConexao IsNot Nothing Then
                    If p_blnAutoFechar = False Then
                        objConexao.RemoveAll(Function(Conn) _
                                              Conn.IdConexao.ToString.Trim.Length >= p_strIdConexao.Trim.Length AndAlso _
                                              Conn.IdConexao.ToString.Trim.Substring(0, p_strIdConexao.Length).Trim() = p_strIdConexao.Trim() And _
                                              Conn.IdConexao.ToString.Trim() <> p_strIdConexao.Trim())
                    Else
                        'Fecha todas as subholding sem excessao pois é um comando diferente
                        objConexao.RemoveAll(Function(Conn) _
                                              Conn.IdConexao.ToString.Trim.Length >= p_strIdConexao.Trim.Length AndAlso _
                                              Conn.IdConexao.ToString.Trim.Substring(0, p_strIdConexao.Length).Trim() = p_strIdConexao.Trim())
                    End If

                End If
            End SyncLock
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reports state only and never opens anything. A Nothing connection gives False, and Open,
    ''' Executing or Fetching give True.
    ''' </summary>
    Public Function fnIsOpen() As Boolean Implements BancoDados.Iconexao.fnIsOpen
        Try
            Dim _open As Boolean = False
            If objSqlConexao IsNot Nothing Then

                If objSqlConexao.State = ConnectionState.Open Or objSqlConexao.State = ConnectionState.Executing Or objSqlConexao.State = ConnectionState.Fetching Then
                    _open = True
                End If
            End If
            Return _open

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Read by fnAbreConexao to pick the entry that belongs to the calling thread.
    ''' </summary>
    Public ReadOnly Property Idthread As Integer Implements BancoDados.Iconexao.Idthread
        Get
            Return intIdThread
        End Get
    End Property
End Class
