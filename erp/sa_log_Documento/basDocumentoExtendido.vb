''' <summary>
''' Documento completo: o cabeçalho (TBDOC), os itens (TBDOCIT), os dados fiscais da nota (TBDOCNF) e os da NF-e
''' (TBDOCNE). Datas em texto yyyyMMdd, horas HHmmss.
''' </summary>
Public Class basDocumentoExtendido
    Public Property Empresa As Integer
    Public Property Seq As Integer
    Public Property Tpmov As Integer
    Public Property Tipofc As Integer
    Public Property Codfc As Integer
    Public Property Nomefc As String = ""
    Public Property Numnf As String = ""
    Public Property Serienf As String = ""
    Public Property Dtemdoc As String = ""
    Public Property Dtesdoc As String = ""
    Public Property Dtatdoc As String = ""
    Public Property Hratdoc As String = ""
    Public Property Valtotnota As Double
    Public Property Status As String = ""
    ''' <summary>Documento de origem; 0 quando não há.</summary>
    Public Property Seqrelacionado As Integer
    Public Property Obs As String = ""
    Public Property NotaFiscal As New basNotaFiscalDocumento
    Public Property XmlNFE As New basXmlNFE
    Public Property Itens As New List(Of basItemDocumento)
End Class

''' <summary>
''' Item do documento (TBDOCIT).
''' </summary>
Public Class basItemDocumento
    Public Property Empresa As Integer
    Public Property Seq As Integer
    Public Property Seqmat As Integer
    Public Property Coditem As String = ""
    Public Property Dscmat As String = ""
    Public Property Qtdmat As Double
    Public Property Valunit As Double
    Public Property Valtotal As Double
    Public Property Tpmov As Integer
    Public Property Numnf As String = ""
    Public Property Serienf As String = ""
    Public Property Dtemdoc As String = ""
    Public Property Dtatdoc As String = ""
    Public Property Hratdoc As String = ""
    Public Property Status As String = ""
End Class

''' <summary>
''' Impostos e retenções da nota do documento (TBDOCNF).
''' </summary>
Public Class basNotaFiscalDocumento
    Public Property Baseiss As Double
    Public Property Aliqiss As Double
    Public Property Valiss As Double
    Public Property Valretiss As Double
    Public Property Valretpis As Double
    Public Property Valretcofins As Double
    Public Property Valretinss As Double
    Public Property Valretir As Double
    Public Property Valretcsll As Double
End Class

''' <summary>
''' Situação da NF-e do documento (TBDOCNE): modelo, número, data/hora e status de transmissão (0 = pendente).
''' </summary>
Public Class basXmlNFE
    Public Property Modelo As String = ""
    Public Property Numnfe As String = ""
    Public Property Datanfe As String = ""
    Public Property Horanfe As String = ""
    Public Property Sttrnfe As Integer
End Class
