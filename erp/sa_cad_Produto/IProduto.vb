''' <summary>
''' Repository contract that facProduto builds for the database type and negProduto calls for
''' material queries and disposal.
''' </summary>
Friend Interface IProduto
    Sub Dispose()
    Function fnConsultaEquivalencia(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String) As List(Of basProduto)
    Function fnConsultaCaptura(ByVal p_intEmpresa As Integer, ByVal p_intGrpEmpresa As Integer, ByVal p_strCodigo As String, ByVal p_strDescricao As String) As List(Of basEquivalencia)
End Interface
