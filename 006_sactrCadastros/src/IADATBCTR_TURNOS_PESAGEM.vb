''' <summary>
''' Contract for a basADATBCTR_TURNOS_PESAGEM repository. It has list reads with an optional integer
''' limit or a single integer code, two queries that take a sample object and return Object because
''' they have no As clause, fnHDR, and writes where deletion takes an integer code.
''' </summary>
Friend Interface IADATBCTR_TURNOS_PESAGEM

    Function fnConsultaTodos() As List(Of basADATBCTR_TURNOS_PESAGEM)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basADATBCTR_TURNOS_PESAGEM)
    Function fnConsulta01(p_intCodigo As Integer) As List(Of basADATBCTR_TURNOS_PESAGEM)
    Function fnconsultacomwhere(p_ADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM)
    Function fnconsulta(p_ADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM)
    Function fnHDR() As String

    Sub sbAlterar(p_ADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM)
    Sub sbInserir(p_ADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM)
    Sub sbExcluir(p_Codigo As Integer)
    Sub Dispose()
End Interface
