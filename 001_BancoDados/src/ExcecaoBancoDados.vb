Imports MySql.Data.MySqlClient

''' <summary>
''' The one exception the data layer raises. Codigo tells what went wrong: Erro and ConexaoFechada are the
''' codes the providers retry; Inexistente (23) is "no rows", whatever name a caller tests it under.
''' </summary>
Public Class ExcecaoBancoDados
    Inherits Exception

    ''' <summary>
    ''' Every alias below equals 23, so a test against any one of them also matches the others, and
    ''' a new "no rows" name must be set to Inexistente to compare equal. ErroComando (3) is not
    ''' among the retried codes.
    ''' </summary>
    Public Enum enmCodigoExecao
        Erro = 1
        ConexaoFechada = 2
        ErroComando = 3
        Inexistente = 23
        ConsultaSemRetorno = Inexistente
        RegistroNaoEncontrado = Inexistente
        NaoHaRegistrosParaRetornar = Inexistente
        RegistroNaoLocalizado = Inexistente
        ConsultaVazia = Inexistente
        NenhumRegistroEncontrado = Inexistente
        ERRO_EXECUCAO_CONSULTA = Inexistente
        SemRegistro = Inexistente
        SemDados = Inexistente
        enmRegistroNaoEncontrado = Inexistente
        NenhumRegistro = Inexistente
        ExcecaoDadosNaoCadastrados = Inexistente
        NaoExisteRegistro = Inexistente
        foiLida = Inexistente
    End Enum

    ' Server error numbers that mean the link to the database is gone, not that the statement is wrong.
    Private Shared ReadOnly NumerosConexaoMySql As Integer() = {1040, 1042, 1043, 1047, 1053, 1077, 1152, 1153, 1158, 1159, 1160, 1161, 2002, 2003, 2006, 2013}
    ''' <summary>
    ''' These numbers are matched against SqlException.Number, together with the severity test in
    ''' fnClassifica.
    ''' </summary>
    Private Shared ReadOnly NumerosConexaoSqlServer As Integer() = {-2, 2, 53, 233, 10053, 10054, 10060, 40613}

    Private intCodigo As enmCodigoExecao
    Private strMensagem As String

    ''' <summary>
    ''' The message is read before the other constructor runs, so a Nothing exception fails here
    ''' with NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal p_objExcecao As Exception)
        Me.New(p_objExcecao, p_objExcecao.Message)
    End Sub

    Public Sub New(ByVal p_objExcecao As Exception, ByVal p_strMensagem As String)
        ' An empty or Nothing message falls back to the inner exception's text, which also becomes
        ' Mensagem.
        MyBase.New(If(String.IsNullOrEmpty(p_strMensagem), p_objExcecao.Message, p_strMensagem), p_objExcecao)
        strMensagem = Me.Message
        ' Rewrapping an ExcecaoBancoDados keeps its code, so nested catch blocks do not turn
        ' Inexistente into Erro.
        intCodigo = fnClassifica(p_objExcecao)
    End Sub

    ''' <summary>
    ''' Has no inner exception; used for codes the layer raises itself.
    ''' </summary>
    Public Sub New(ByVal p_intCodigo As enmCodigoExecao, ByVal p_strMensagem As String)
        MyBase.New(p_strMensagem)
        intCodigo = p_intCodigo
        strMensagem = p_strMensagem
    End Sub

    Public ReadOnly Property Codigo As enmCodigoExecao
        Get
            Return intCodigo
        End Get
    End Property

    Public ReadOnly Property Mensagem As String
        Get
            Return strMensagem
        End Get
    End Property

    ''' <summary>
    ''' The layer's own type is checked first, then each driver type. Anything else falls through to
    ''' Erro.
    ''' </summary>
    Private Shared Function fnClassifica(ByVal p_objExcecao As Exception) As enmCodigoExecao
        If TypeOf p_objExcecao Is ExcecaoBancoDados Then Return CType(p_objExcecao, ExcecaoBancoDados).Codigo
        If TypeOf p_objExcecao Is MySqlException Then
            Dim objMySql As MySqlException = CType(p_objExcecao, MySqlException)
            ' A number in the list, such as 2013, or an IO or socket inner exception gives
            ' ConexaoFechada. Any other number, such as 1064, gives ErroComando.
            If Array.IndexOf(NumerosConexaoMySql, objMySql.Number) >= 0 OrElse TypeOf objMySql.InnerException Is IO.IOException _
               OrElse TypeOf objMySql.InnerException Is Net.Sockets.SocketException Then Return enmCodigoExecao.ConexaoFechada
            Return enmCodigoExecao.ErroComando
        End If
        If TypeOf p_objExcecao Is SqlClient.SqlException Then
            Dim objSql As SqlClient.SqlException = CType(p_objExcecao, SqlClient.SqlException)
            ' Severity 20 or higher counts as a lost link even when the number is not listed. A
            ' severity 16 error with number 208 gives ErroComando.
            If objSql.Class >= 20 OrElse Array.IndexOf(NumerosConexaoSqlServer, objSql.Number) >= 0 Then Return enmCodigoExecao.ConexaoFechada
            Return enmCodigoExecao.ErroComando
        End If
        ' Every Oracle error is classed ConexaoFechada, so it is retried whatever its cause.
        If TypeOf p_objExcecao Is Global.Oracle.ManagedDataAccess.Client.OracleException Then Return enmCodigoExecao.ConexaoFechada
        Return enmCodigoExecao.Erro
    End Function

End Class
