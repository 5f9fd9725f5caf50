''' <summary>
''' Um cliente da empresa (TBCLI), como a captura de clientes o devolve.
''' </summary>
Public Class basCliente
    Public Property Codcliente As String
    Public Property Razsocial As String
    Public Property Cgccpf As String
End Class
