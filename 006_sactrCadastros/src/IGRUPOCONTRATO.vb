''' <summary>
''' Contract for a basGRUPOCONTRATO repository. It has list reads overall, by the integer p_Empresa,
''' or by a pair of integers, plus two untyped queries that return Object, fnHDR and writes.
''' sbExcluir takes two string keys, while fnConsulta01 takes integers.
''' </summary>
Friend Interface IGRUPOCONTRATO

    Function fnConsultaTodos() As List(Of basGRUPOCONTRATO)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basGRUPOCONTRATO)
    Function fnConsultaTodosPorEmpresa(p_Empresa As Integer) As List(Of basGRUPOCONTRATO)
    Function fnConsulta01(p_intIdgrupocontrato As Integer, p_intGrpempresa As Integer) As List(Of basGRUPOCONTRATO)

    Function fnconsultacomwhere(p_GRUPOCONTRATO As basGRUPOCONTRATO)
    Function fnconsulta(p_GRUPOCONTRATO As basGRUPOCONTRATO)
    Function fnHDR() As String

    Sub sbAlterar(p_GRUPOCONTRATO As basGRUPOCONTRATO)
    Sub sbInserir(p_GRUPOCONTRATO As basGRUPOCONTRATO)
    Sub sbExcluir(p_GRPEmpresa As String, p_idContrato As String)
    Sub Dispose()
End Interface
