''' <summary>
''' Tipo de movimento (tabela TBPNF): o que a tela de captura devolve.
''' </summary>
Public Class basTipoMovimento
    Public Property Empresa As Integer
    Public Property Codigo As Integer
    Public Property Descricao As String = ""
End Class

''' <summary>
''' Tipo de movimento com as marcas da TBPNF. Flges: "1" = entrada, "2" = saída. Flserv: "S" = movimento de serviço.
''' </summary>
Public Class basTipoMovimentoExtendido
    Inherits basTipoMovimento
    Public Property Flges As String = ""
    Public Property Flserv As String = ""
    Public Property Codcnae As String = ""
End Class
