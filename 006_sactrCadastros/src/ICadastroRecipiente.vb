''' <summary>
''' Contract for a basCadastroRecipiente repository. fnConsulta01 is overloaded on a pair of strings
''' or a single integer. fnConsulta and fnConsultacomWhere take a sample object and, having no As
''' clause, return Object. fnConsultaDOCUME_ITM answers a Boolean for three string keys, and
''' fnConsultaExtendido returns a separate basCadastroRecipienteExtendido list. Deletion takes one
''' string code.
''' </summary>
Friend Interface ICadastroRecipiente
    Function fnConsultaTodos() As List(Of basCadastroRecipiente)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basCadastroRecipiente)
    Function fnConsulta01(p_strCodigo As String, p_strCodigo_barra As String) As List(Of basCadastroRecipiente)
    Function fnConsulta01(p_intSituacao As Integer) As List(Of basCadastroRecipiente)
    Function fnConsulta02(p_intEstado_conserv As Integer) As List(Of basCadastroRecipiente)
    Function fnConsulta(p_obj As basCadastroRecipiente)
    Function fnConsultaDOCUME_ITM(p_GRPEmpresa As String, p_Empresa As String, p_Codigo As String) As Boolean
    Function fnConsultaExtendido(Empresa As Integer, Codigo As String, Desc As String) As List(Of basCadastroRecipienteExtendido)
    Function fnConsultacomWhere(p_obj As basCadastroRecipiente)
    Sub sbAlterar(p_CadastroRecipiente As basCadastroRecipiente)
    Sub sbInserir(p_CadastroRecipiente As basCadastroRecipiente)
    Sub sbExcluir(p_Codigo As String)
    Sub Dispose()
End Interface
