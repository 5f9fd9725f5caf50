''' <summary>
''' Contract for a basadatbctr_Tpcontrato repository. fnConsulta01 is overloaded on its second
''' argument, an integer code or a description string, each passed alongside the integer
''' p_intGrpempresa. Reads also come with an optional limit. The object-based queries return Object
''' for lack of an As clause, and sbExcluir takes only the integer code.
''' </summary>
Friend Interface Iadatbctr_Tpcontrato

    Function fnConsultaTodos() As List(Of basadatbctr_Tpcontrato)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basadatbctr_Tpcontrato)
    Function fnConsulta01(p_intGrpempresa As Integer, p_intCodigo As Integer) As List(Of basadatbctr_Tpcontrato)
    Function fnConsulta01(p_intGrpempresa As Integer, p_strDescricao As String) As List(Of basadatbctr_Tpcontrato)

    Sub sbAlterar(p_adatbctr_Tpcontrato As basadatbctr_Tpcontrato)
    Sub sbInserir(p_adatbctr_Tpcontrato As basadatbctr_Tpcontrato)
    Sub sbExcluir(p_Codigo As Integer)

    Function fnconsulta(p_adatbctr_Tpcontrato As basadatbctr_Tpcontrato)
    Function fnHDR() As String
    Function fnconsultacomwhere(p_adatbctr_Tpcontrato As basadatbctr_Tpcontrato)
    Sub Dispose()

End Interface
