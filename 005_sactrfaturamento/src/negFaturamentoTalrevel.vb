''' <summary>
''' Business facade for the billing screen: callers build it, query or update through it, and call
''' Dispose so the configuration lock key is handed back. Each constructor records the connection id
''' and takes the configuration lock through sbLock. Only then does it ask facFaturamentoTalrevel
''' for the repository overload matching its arguments. fnConsultaGrid and fnInsereFinanceiro only
''' forward to that repository. Dispose returns the lock key and disposes the repository. The two
''' sbChamar methods open modal forms and do not touch the repository or the lock.
''' </summary>
Public Class negFaturamentoTalrevel
    ''' <summary>
    ''' Repository chosen by the factory; it is Nothing when the database type has no
    ''' implementation, and Dispose resets it to Nothing.
    ''' </summary>
    Dim objRepositorio As IFaturamentoTalrevel
    ''' <summary>
    ''' Key returned by Configuracao.Config.fnAtivarLock when this instance took the lock; it stays
    ''' empty when a lock was already active, and Dispose passes it to sbDesativarLock.
    ''' </summary>
    Dim strLockConfig As String
    Dim intIdConexao As Integer


    ''' <summary>
    ''' Most explicit constructor: every connection value reaches the six-argument factory overload
    ''' unchanged. The constructors below differ only in which factory overload they call and
    ''' whether they store the given id or 0.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String, ByVal p_intIdConexao As Integer, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = p_intIdConexao
            ' Lock first, then repository; every constructor keeps this order.
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_intIdConexao, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String)
        Try
            intIdConexao = 0
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String, ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_strServidor, p_strBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String)
        Try
            intIdConexao = 0
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_strServidor, p_strBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Only the connection id is given; server, database, credentials and database type are read
    ''' from the default BancoDados.Dados settings inside the factory.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir(p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Every connection value comes from the defaults; the id is recorded as 0.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        Try
            intIdConexao = 0
            Me.sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facFaturamentoTalrevel.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Takes the configuration lock only when none is active. In that case it clears the stored
    ''' configuration for this company and user and keeps the key from fnAtivarLock. When a lock is
    ''' already active nothing is cleared.
    ''' </summary>
    Sub sbLock(p_intEmpresa As Integer, p_strUsuario As String)
        Try
            ' Reset first, so a call that finds the lock already active does not keep a key from
            ' an earlier call.
            strLockConfig = ""
            If Configuracao.Config.LockAtivo = False Then
                Configuracao.Config.sbLimparConfig(p_intEmpresa, p_strUsuario)
                strLockConfig = Configuracao.Config.fnAtivarLock
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Releases the lock this instance took and the repository, once. Later calls do nothing, and
    ''' errors while closing are ignored.
    ''' </summary>
    Public Sub Dispose()
        Try
            ' The lock release runs on every call with the stored key; only the repository part is
            ' guarded, by the Nothing check and the reset below.
            Configuracao.Config.sbDesativarLock(strLockConfig)
            If Not objRepositorio Is Nothing Then
                objRepositorio.Dispose()
                objRepositorio = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Pure pass-through; the filter rules and the empty-result case are handled in the repository.
    ''' Throws NullReferenceException when no repository was built for the database type.
    ''' </summary>
    Public Function fnConsultaGrid(p_intEmpresa As Integer, p_intSeq As Integer, p_intcodcliente As Integer, p_strDataIni As String, p_strDataFim As String, p_intIdContrato As Integer, p_intNumNf As Integer, p_intTPMovOrigem As Integer, p_intTPMovDestino As Integer) As List(Of basFaturamentoTalrevelGrid)
        Try
            Return objRepositorio.fnConsultaGrid(p_intEmpresa, p_intSeq, p_intcodcliente, p_strDataIni, p_strDataFim, p_intIdContrato, p_intNumNf, p_intTPMovOrigem, p_intTPMovDestino)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the repository's own result; the SQL Server repository turns any error into False
    ''' instead of throwing.
    ''' </summary>
    Public Function fnInsereFinanceiro(p_intEmpresa As Integer, p_intSeq As Integer) As Boolean
        Try
            Return objRepositorio.fnInsereFinanceiro(p_intEmpresa, p_intSeq)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shows the billing form modally; Using disposes it once the dialog closes.
    ''' </summary>
    Public Sub sbChamarTelaFaturamento(p_Empresa As Integer, p_Usuario As String)
        Try
            Using frm As New frmFaturamentoTalrevel(p_Empresa, p_Usuario)
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for the initial configuration form.
    ''' </summary>
    Public Sub sbChamarConfiguracaoInicial(p_Empresa As Integer, p_Usuario As String)
        Try
            Using frm As New frmConfigInicialFaturamentoTalrevel(p_Empresa, p_Usuario)
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
