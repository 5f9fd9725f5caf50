''' <summary>
''' Natureza de operação (TBCFOP: código CFOP e descrição), como a captura a devolve.
''' </summary>
Public Class basCFOP
    Public Property Codigo As Integer
    Public Property Descricao As String = ""
End Class
