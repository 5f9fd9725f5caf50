''' <summary>
''' Contract for basSATBCFG_EMAIL records, queried overall or per company with optional row limits,
''' or by company plus Idconfig; fnConsultaProxId returns an Object that the form converts with CInt
''' into a new Idconfig.
''' </summary>
Interface ISATBCFG_EMAIL

    Function fnConsultaTodos() As List(Of basSATBCFG_EMAIL)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basSATBCFG_EMAIL)
    Function fnConsultaEmpresa(p_intEmpresa As Integer) As List(Of basSATBCFG_EMAIL)
    Function fnConsultaEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of basSATBCFG_EMAIL)
    Function fnConsulta01(p_intEmpresa As Integer, p_intIdconfig As Integer) As List(Of basSATBCFG_EMAIL)

    Function fnConsultaProxId() As Object

    Sub sbAlterar(p_SATBCFG_EMAIL As basSATBCFG_EMAIL)
    Sub sbInserir(p_SATBCFG_EMAIL As basSATBCFG_EMAIL)
    Sub Dispose()
End Interface
