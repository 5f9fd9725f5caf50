''' <summary>
''' Defines the contract for a database connection: opening and closing it, explicit transaction
''' control, and running SQL text either with no result or returning a DataSet. Callers pick an
''' overload by the options they need: a timeout, a list of clsParametrosDados, and a
''' transaction-use flag.
''' </summary>
Public Interface Iconexao
    Sub fnAbreBanco()
    Sub sbFechaBanco()

    Sub sbFazCommit()
    Sub sbFazBegin()
    Sub sbFazRollback()
    Sub sbExecutaComando(p_sSql As String)
    Sub sbExecutaComando(p_sSql As String, p_bUtilizaTransacao As Boolean)
    Sub sbExecutaComando(p_sSql As String, p_iTimeOut As Integer)
    ''' <summary>
    ''' The eight function overloads cover every combination of timeout, parameter list and
    ''' transaction flag, always in that order after the SQL text.
    ''' </summary>
    Function fnExecutaComando(p_sSql As String) As DataSet
    Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer) As DataSet
    Function fnExecutaComando(p_sSql As String, p_objParametros As List(Of clsParametrosDados)) As DataSet
    Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_objParametros As List(Of clsParametrosDados)) As DataSet
    Function fnExecutaComando(p_sSql As String, p_bUtilizaTransacao As Boolean) As DataSet
    Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_bUtilizaTransacao As Boolean) As DataSet
    Function fnExecutaComando(p_sSql As String, p_objParametros As List(Of clsParametrosDados), p_bUtilizaTransacao As Boolean) As DataSet
    Function fnExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_objParametros As List(Of clsParametrosDados), p_bUtilizaTransacao As Boolean) As DataSet


    Sub sbExecutaComando(p_sSql As String, p_objParametros As List(Of clsParametrosDados))
    ''' <summary>
    ''' Here the transaction flag comes before the parameter list, the opposite order to the
    ''' function overloads.
    ''' </summary>
    Sub sbExecutaComando(p_sSql As String, p_bUtilizaTransacao As Boolean, p_objParametros As List(Of clsParametrosDados))
    Sub sbExecutaComando(p_sSql As String, p_iTimeOut As Integer, p_objParametros As List(Of clsParametrosDados))

    Function fnIsOpen() As Boolean
    ReadOnly Property Idthread As Integer
End Interface
