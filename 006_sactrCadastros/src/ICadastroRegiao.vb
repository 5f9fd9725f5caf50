''' <summary>
''' Contract for a basCadastroRegiao repository. fnConsultaTodos and fnConsultaEmpresa each come in
''' a plain form and a form with an integer limit. fnConsulta01 is overloaded on two integers or one
''' description string. The two sample-object queries return Object because they declare no type.
''' sbExcluir needs three string keys, while the reads take integers.
''' </summary>
Friend Interface ICadastroRegiao
    Function fnConsultaTodos() As List(Of basCadastroRegiao)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basCadastroRegiao)
    Function fnConsultaEmpresa(p_intEmpresa As Integer) As List(Of basCadastroRegiao)
    Function fnConsultaEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of basCadastroRegiao)
    Function fnConsulta01(p_intGrpempresa As Integer, p_intEmpresa As Integer) As List(Of basCadastroRegiao)
    Function fnConsulta01(p_strDescricao As String) As List(Of basCadastroRegiao)
    Function fnConsulta(p_obj As basCadastroRegiao)
    Function fnConsultaComWhere(p_obj As basCadastroRegiao)
    Function fnHdr() As String
    Sub sbAlterar(p_CadastroRegiao As basCadastroRegiao)
    Sub sbInserir(p_CadastroRegiao As basCadastroRegiao)
    Sub sbExcluir(p_GRPEmpresa As String, p_Empresa As String, p_Codigo As String)
    Sub Dispose()
End Interface
