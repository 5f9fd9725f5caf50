''' <summary>
''' Transportadora da empresa (TBTRANSP), como a captura a devolve.
''' </summary>
Public Class basTransportadora
    Public Property Codtransp As Integer
    Public Property Razsocial As String = ""
End Class
