''' <summary>
''' Material (TBMAT) achado pelo seu código ou por um código equivalente (TBMATEQ.CODEQUIV).
''' </summary>
Public Class basProduto
    Public Property Coditem As String = ""
    Public Property Dscitem As String = ""
End Class

''' <summary>
''' Linha da captura de materiais: o material com a sua unidade principal (TBMATEQ tipo 1, TBUND).
''' </summary>
Public Class basEquivalencia
    Public Property Coditem As String = ""
    Public Property Dscitem As String = ""
    Public Property Unditem As String = ""
    Public Property Dscund As String = ""
End Class
