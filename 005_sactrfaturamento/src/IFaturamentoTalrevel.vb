''' <summary>
''' Contract shared by the database-specific billing repositories: Dispose, a filtered grid query
''' returning grid rows, and an update whose success comes back as a Boolean.
''' </summary>
Friend Interface IFaturamentoTalrevel
    Sub Dispose()
    Function fnConsultaGrid(ByVal p_intEmpresa As Integer, ByVal p_intSeq As Integer, ByVal p_intcodcliente As Integer, ByVal p_strDataIni As String, ByVal p_strDataFim As String, ByVal p_intIdContrato As Integer, ByVal p_intNumNf As Integer, ByVal p_intTPMovOrigem As Integer, ByVal p_intTPMovDestino As Integer) As List(Of basFaturamentoTalrevelGrid)

    Function fnInsereFinanceiro(ByVal p_intEmpresa As Integer, ByVal p_intSeq As Integer) As Boolean
End Interface
