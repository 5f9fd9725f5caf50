''' <summary>
''' Um banco (código e nome) com que a empresa tem conta em SATBCAD_BANCO.
''' </summary>
Public Class basbanco
    Public Property Codbco As String
    Public Property Nombco As String
End Class
