''' <summary>
''' Vendedor da empresa (TBVEND), como a captura o devolve; Depto é o departamento do vendedor.
''' </summary>
Public Class basVendedor
    Public Property Codvend As Integer
    Public Property Nomevend As String = ""
    Public Property Depto As Integer
End Class
