''' <summary>
''' Contract for a basDIACOLETA repository, with list reads, Object-returning sample-object queries,
''' fnHDR and writes. sbExcluir takes the code as a String, though fnConsulta01 reads it as an
''' Integer.
''' </summary>
Friend Interface IDIACOLETA
    Function fnConsultaTodos() As List(Of basDIACOLETA)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basDIACOLETA)
    Function fnConsulta01(p_intCodigo As Integer) As List(Of basDIACOLETA)
    Function fnConsulta01(p_strDescricao As String) As List(Of basDIACOLETA)
    Function fnConsulta(p_DIACOLETA As basDIACOLETA)
    Function fnConsultacomWhere(p_DIACOLETA As basDIACOLETA)
    Function fnHDR() As String
    Sub sbAlterar(p_DIACOLETA As basDIACOLETA)
    Sub sbInserir(p_DIACOLETA As basDIACOLETA)
    Sub sbExcluir(p_Codigo As String)
    Sub Dispose()
End Interface
