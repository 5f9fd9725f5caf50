''' <summary>
''' Os dados de uma NFS-e a imprimir: o cabeçalho (emitente, tomador, tributos e totais, tudo já formatado como texto)
''' e uma linha de Dados por serviço.
''' </summary>
Public Class basDanfeNFSECorporate
    ''' <summary>
    ''' Both are created with the object, so a new instance has an empty header and an empty service
    ''' list instead of Nothing.
    ''' </summary>
    Public Property Cabecalho As New basCabecalhoDanfeNFSECorporate
    Public Property Dados As New List(Of basDadosDanfeNFSECorporate)
End Class

''' <summary>
''' Every field is text printed as given and joined to its label by the report, so numbers, dates
''' and documents must arrive already formatted.
''' </summary>
Public Class basCabecalhoDanfeNFSECorporate
    Public Property strRazaoSocial As String
    Public Property strEndereco As String
    Public Property strMunicipio As String
    Public Property strUF As String
    Public Property strTelefone As String
    Public Property strEmailEmpresa As String
    Public Property strCPFCNPJEmitente As String
    Public Property strInscMunEmitente As String
    Public Property strNumero As String
    Public Property strDataEmissao As String
    ''' <summary>
    ''' Printed as "Código de verificação".
    ''' </summary>
    Public Property strProtocolo As String
    ''' <summary>
    ''' Printed as "Competência".
    ''' </summary>
    Public Property strMesNf As String
    Public Property strNumRPS As String
    Public Property strRazaoSocialDestinatario As String
    Public Property strCPFCNPJDestinatario As String
    Public Property strEnderecoDestinatario As String
    Public Property strMunicipioDestinatario As String
    Public Property strUFDestinatario As String
    Public Property strFoneFaxDestinatario As String
    Public Property strEmailDestinatario As String
    Public Property strCNAE As String
    ''' <summary>
    ''' Printed after strCNAE, joined to it by " - ".
    ''' </summary>
    Public Property strDescriminacaoDaAtividade As String
    Public Property strPisPasep As String
    Public Property strCofins As String
    Public Property strIR As String
    Public Property strCSLL As String
    Public Property strINSS As String
    Public Property strIssRet As String
    Public Property strBaseCalculo As String
    Public Property strAliquota As String
    Public Property strValorISS As String
    Public Property strValorTotalServicos As String
    Public Property strValorTotalNota As String
    ''' <summary>
    ''' Printed as "Situação", followed by strTributacao on the same line.
    ''' </summary>
    Public Property strStatus As String
    Public Property strTributacao As String
End Class

''' <summary>Um serviço da nota: descrição, quantidade, valores e situação tributária, como texto.</summary>
Public Class basDadosDanfeNFSECorporate
    ''' <summary>
    ''' Each instance fills one row across the report's five item columns, in this property order.
    ''' </summary>
    Public Property strDescricaoServico As String
    Public Property strQuantidadeServico As String
    Public Property strValorUnitarioServico As String
    Public Property strValorTotalServico As String
    Public Property strSTServico As String
End Class
