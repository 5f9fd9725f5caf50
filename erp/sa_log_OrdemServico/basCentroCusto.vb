''' <summary>
''' Centro de custo da empresa (TBCCUSTO); TIPO 3 é o centro analítico, o único que se lança em itens.
''' </summary>
Public Class basCentroCusto
    Public Property Ccusto As Integer
    Public Property Descricao As String = ""
End Class
