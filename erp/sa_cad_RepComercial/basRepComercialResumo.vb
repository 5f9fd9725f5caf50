''' <summary>
''' Representante comercial da empresa (TBREPCOM), resumido como a captura o devolve.
''' </summary>
Public Class basRepComercialResumo
    Public Property Codrepcom As Integer
    Public Property Nomerepcom As String = ""
End Class
