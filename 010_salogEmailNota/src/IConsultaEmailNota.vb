''' <summary>
''' Contract for reading and writing basConsultaEmailNota records: unfiltered or company-scoped
''' lists with a row limit and group string, and a filtered query whose criteria, including the
''' issue-date range, are mostly strings beside a Double value; updates also take a company number,
''' inserts do not.
''' </summary>
Interface IConsultaEmailNota
    Function fnConsultaTodos() As List(Of basConsultaEmailNota)
    Function fnConsultaTodos(p_intEmpresa As Integer, p_intLimite As Integer, strGrpEmpresa As String) As List(Of basConsultaEmailNota)
    Function fnConsulta01(intEmpresa As Integer, strGrpEmpresa As String, p_CodFc As String, p_strNumNota As String, p_strDocumento As String, p_strCodAgencia As String, p_strCodConta As String, p_strCodCliente As String, p_strCodBanco As String, p_strNumNfe As String,
                          p_DtEmDocIni As String, p_DtEmDocFim As String, p_Valor As Double, p_strEmailEnviado As String) As List(Of basConsultaEmailNota)
    Sub sbAlterar(p_ConsultaEmailNota As basConsultaEmailNota, p_Empresa As Integer)
    Sub sbInserir(p_ConsultaEmailNota As basConsultaEmailNota)
    Sub Dispose()
End Interface
