''' <summary>
''' Uma linha da grade de faturamento: o documento de origem (TBDOC) e a fatura do contrato (ADATBCTR_FATURA).
''' </summary>
Public Class basFaturamentoTalrevelGrid
    Public Property Documento As Integer
    Public Property CodigoCliente As Integer
    Public Property Cliente As String
    Public Property IDContrato As Integer
    Public Property DataFatura As String
    Public Property Fatura As String
    Public Property ValorTotal As Double
End Class
