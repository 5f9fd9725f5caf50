''' <summary>
''' Contract behind negsatbcad_cl_rel, which forwards every member listed here. Unlike the other
''' contracts shown, it has no delete, no sample-object queries and no fnHDR. It adds
''' sbAlterarStatusCalces, keyed by two integers. The two fnConsulta01 overloads differ only in the
''' type of their second argument.
''' </summary>
Friend Interface Isatbcad_cl_rel
    Function fnConsultaTodos() As List(Of bassatbcad_cl_rel)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of bassatbcad_cl_rel)
    Function fnConsultaEmpresa(p_intEmpresa As Integer) As List(Of bassatbcad_cl_rel)
    Function fnConsultaEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of bassatbcad_cl_rel)
    Function fnConsulta01(p_intEmpresa As Integer, p_intCodcli As Integer) As List(Of bassatbcad_cl_rel)
    Function fnConsulta01(p_intEmpresa As Integer, p_strStatuscalces As String) As List(Of bassatbcad_cl_rel)
    Sub sbAlterar(p_satbcad_cl_rel As bassatbcad_cl_rel)
    Sub sbInserir(p_satbcad_cl_rel As bassatbcad_cl_rel)
    Sub Dispose()
    Sub sbAlterarStatusCalces(p_intEmpresa As Integer, p_intCodCliente As Integer)
End Interface
