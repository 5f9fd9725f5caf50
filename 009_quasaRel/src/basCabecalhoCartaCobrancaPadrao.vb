' Holds the header of a standard collection letter as 28 string fields and moves them in and out
' of a flat XML document whose root element is Cabecalho. Either constructor fills the fields: the
' parameterless one with empty strings, and the XML one through sbMontaPorXml, which reads one
' child element per field. fnToXml writes the same fields back as child elements, and Clone chains
' the two. Any field added here must be read in sbMontaPorXml and written in fnToXml, or Clone
' will drop it. The properties give plain read/write access with no checks or formatting.
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.Globais

Public Class basCabecalhoCartaCobrancaPadrao
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Variaveis
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private strEmpresa As String
    ''' <summary>
    ''' Every field is kept as text, amounts, deadline and date included; nothing here parses or
    ''' checks them, so whatever formatting the caller supplies is carried unchanged into the XML.
    ''' </summary>
    Private strValorTotal As String
    Private strValorPorExtenso As String
    Private strFax As String
    Private strPrazoPorExtenso As String
    Private strPrazo As String
    Private strFone1 As String
    Private strFone2 As String
    Private strEmail As String
    Private strDestEndereco As String
    Private strDestNumero As String
    Private strDestComplemento As String
    Private strDestBairro As String
    Private strDestCEP As String
    Private strDestCidade As String
    Private strDestUF As String
    Private strDestRazaoSocial As String
    Private strEmitEndereco As String
    Private strEmitNumero As String
    Private strEmitComplemento As String
    Private strEmitBairro As String
    Private strEmitCidade As String
    Private strEmitUF As String
    Private strEmitCEP As String
    ''' <summary>
    ''' strCaminhoLogotipo, strLocal and strData are not touched by the parameterless constructor,
    ''' so on that path they stay Nothing until a property setter assigns them.
    ''' </summary>
    Private strCaminhoLogotipo As String
    Private strLocal As String
    Private strData As String
    Private strCPFCNPJ As String
    ''' <summary>
    ''' Starts every field as an empty string except the logo path, place and date, which remain
    ''' Nothing; fnToXml still writes those three, as empty elements.
    ''' </summary>
    Sub New()
        Try
            strEmpresa = ""
            strValorTotal = ""
            strValorPorExtenso = ""
            strFax = ""
            strPrazoPorExtenso = ""
            strPrazo = ""
            strFone1 = ""
            strFone2 = ""
            strEmail = ""
            strDestEndereco = ""
            strDestNumero = ""
            strDestComplemento = ""
            strDestBairro = ""
            strDestCEP = ""
            strDestCidade = ""
            strDestUF = ""
            strDestRazaoSocial = ""
            strEmitEndereco = ""
            strEmitNumero = ""
            strEmitComplemento = ""
            strEmitBairro = ""
            strEmitCidade = ""
            strEmitUF = ""
            strEmitCEP = ""
            strCPFCNPJ = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds the object from a document whose root element is Cabecalho; any failure while reading
    ''' is rethrown to the caller.
    ''' </summary>
    Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Each field takes the Value of the first matching child of the Cabecalho root. When that
    ''' element is missing, Value returns Nothing and the field becomes Nothing, because only Local
    ''' and Data have fallbacks. If the root element is not named Cabecalho, every lookup finds
    ''' nothing.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            strEmpresa = p_xmlEntrada.<Cabecalho>.<Empresa>.Value
            strValorTotal = p_xmlEntrada.<Cabecalho>.<ValorTotal>.Value
            strValorPorExtenso = p_xmlEntrada.<Cabecalho>.<ValorPorExtenso>.Value
            strFax = p_xmlEntrada.<Cabecalho>.<Fax>.Value
            strPrazoPorExtenso = p_xmlEntrada.<Cabecalho>.<PrazoPorExtenso>.Value
            strPrazo = p_xmlEntrada.<Cabecalho>.<Prazo>.Value
            strFone1 = p_xmlEntrada.<Cabecalho>.<Fone1>.Value
            strFone2 = p_xmlEntrada.<Cabecalho>.<Fone2>.Value
            strEmail = p_xmlEntrada.<Cabecalho>.<Email>.Value
            strDestEndereco = p_xmlEntrada.<Cabecalho>.<DestEndereco>.Value
            strDestNumero = p_xmlEntrada.<Cabecalho>.<DestNumero>.Value
            strDestComplemento = p_xmlEntrada.<Cabecalho>.<DestComplemento>.Value
            strDestBairro = p_xmlEntrada.<Cabecalho>.<DestBairro>.Value
            strDestCEP = p_xmlEntrada.<Cabecalho>.<DestCEP>.Value
            strDestCidade = p_xmlEntrada.<Cabecalho>.<DestCidade>.Value
            strDestUF = p_xmlEntrada.<Cabecalho>.<DestUF>.Value
            strDestRazaoSocial = p_xmlEntrada.<Cabecalho>.<DestRazaoSocial>.Value
            strEmitEndereco = p_xmlEntrada.<Cabecalho>.<EmitEndereco>.Value
            strEmitNumero = p_xmlEntrada.<Cabecalho>.<EmitNumero>.Value
            strEmitComplemento = p_xmlEntrada.<Cabecalho>.<EmitComplemento>.Value
            strEmitBairro = p_xmlEntrada.<Cabecalho>.<EmitBairro>.Value
            strEmitCidade = p_xmlEntrada.<Cabecalho>.<EmitCidade>.Value
            strEmitUF = p_xmlEntrada.<Cabecalho>.<EmitUF>.Value
            strEmitCEP = p_xmlEntrada.<Cabecalho>.<EmitCEP>.Value
            strCaminhoLogotipo = p_xmlEntrada.<Cabecalho>.<CaminhoLogotipo>.Value
            ' Local falls back to the issuer city read just above, so this line must stay after
            ' the EmitCidade assignment. The fallback applies only when the Local element is
            ' absent; an empty Local element yields an empty string, which is kept. Example: no
            ' Local element and EmitCidade "X" gives Local "X".
            If Not p_xmlEntrada.<Cabecalho>.<Local>.Value Is Nothing Then strLocal = p_xmlEntrada.<Cabecalho>.<Local>.Value Else strLocal = strEmitCidade
            ' Data falls back to the current moment, converted by fnConverterData from the
            ' imported global functions. As a result, two loads of the same document without a
            ' Data element can produce different dates.
            If Not p_xmlEntrada.<Cabecalho>.<Data>.Value Is Nothing Then strData = p_xmlEntrada.<Cabecalho>.<Data>.Value Else strData = fnConverterData(Now)
            ' CPFCNPJ is stored as free text; no digit count or check-digit validation happens
            ' anywhere in this class.
            strCPFCNPJ = p_xmlEntrada.<Cabecalho>.<CPFCNPJ>.Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Serializes the fields in a fixed order, one child element per field, under a single
    ''' Cabecalho root. The order mirrors the reads in sbMontaPorXml, but the reader finds elements
    ''' by name, so a round trip does not depend on the order.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try

            ' The root is created empty and filled below. Each Add looks the root up again through
            ' Elements("Cabecalho").First, which works because the root is the document's only
            ' top-level element.
            Dim xmlSaida As XDocument = New XDocument(
                <Cabecalho>
                    <%= "" %>
                </Cabecalho>)

            ' Embedded expressions turn each String field into the element's text. LINQ to XML
            ' escapes characters such as & or < on write, and Value restores them on read.
            xmlSaida.Elements("Cabecalho").First.Add(<Empresa><%= strEmpresa %></Empresa>)
            xmlSaida.Elements("Cabecalho").First.Add(<ValorTotal><%= strValorTotal %></ValorTotal>)
            xmlSaida.Elements("Cabecalho").First.Add(<ValorPorExtenso><%= strValorPorExtenso %></ValorPorExtenso>)
            xmlSaida.Elements("Cabecalho").First.Add(<Fax><%= strFax %></Fax>)
            xmlSaida.Elements("Cabecalho").First.Add(<PrazoPorExtenso><%= strPrazoPorExtenso %></PrazoPorExtenso>)
            xmlSaida.Elements("Cabecalho").First.Add(<Prazo><%= strPrazo %></Prazo>)
            xmlSaida.Elements("Cabecalho").First.Add(<Fone1><%= strFone1 %></Fone1>)
            xmlSaida.Elements("Cabecalho").First.Add(<Fone2><%= strFone2 %></Fone2>)
            xmlSaida.Elements("Cabecalho").First.Add(<Email><%= strEmail %></Email>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestEndereco><%= strDestEndereco %></DestEndereco>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestNumero><%= strDestNumero %></DestNumero>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestComplemento><%= strDestComplemento %></DestComplemento>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestBairro><%= strDestBairro %></DestBairro>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestCEP><%= strDestCEP %></DestCEP>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestCidade><%= strDestCidade %></DestCidade>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestUF><%= strDestUF %></DestUF>)
            xmlSaida.Elements("Cabecalho").First.Add(<DestRazaoSocial><%= strDestRazaoSocial %></DestRazaoSocial>)
            xmlSaida.Elements("Cabecalho").First.Add(<EmitEndereco><%= strEmitEndereco %></EmitEndereco>)
            xmlSaida.Elements("Cabecalho").First.Add(<EmitNumero><%= strEmitNumero %></EmitNumero>)
            xmlSaida.Elements("Cabecalho").First.Add(<EmitComplemento><%= strEmitComplemento %></EmitComplemento>)
            xmlSaida.Elements("Cabecalho").First.Add(<EmitBairro><%= strEmitBairro %></EmitBairro>)
            xmlSaida.Elements("Cabecalho").First.Add(<EmitCidade><%= strEmitCidade %></EmitCidade>)
            xmlSaida.Elements("Cabecalho").First.Add(<EmitUF><%= strEmitUF %></EmitUF>)
            xmlSaida.Elements("Cabecalho").First.Add(<EmitCEP><%= strEmitCEP %></EmitCEP>)
            xmlSaida.Elements("Cabecalho").First.Add(<CaminhoLogotipo><%= strCaminhoLogotipo %></CaminhoLogotipo>)
            xmlSaida.Elements("Cabecalho").First.Add(<Local><%= strLocal %></Local>)
            ' A field holding Nothing becomes an empty element here, and sbMontaPorXml reads that
            ' back as an empty string. After a round trip, a Nothing Local or Data therefore turns
            ' into "", and their fallbacks do not fire. Example: a default-constructed object,
            ' once cloned, has Data = "" rather than the current date.
            xmlSaida.Elements("Cabecalho").First.Add(<Data><%= strData %></Data>)
            xmlSaida.Elements("Cabecalho").First.Add(<CPFCNPJ><%= strCPFCNPJ %></CPFCNPJ>)

            Return xmlSaida
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Produces an independent copy by serializing to XML and parsing it back. The copy carries
    ''' only what fnToXml writes and sbMontaPorXml reads, and any Nothing field comes back as an
    ''' empty string.
    ''' </summary>
    Public Function Clone() As basCabecalhoCartaCobrancaPadrao
        Try
            Return New basCabecalhoCartaCobrancaPadrao(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Propriedades
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Property Empresa() As String
        Get
            Return strEmpresa
        End Get
        Set(value As String)
            ' This setter and the ones below store the value exactly as given, Nothing included;
            ' no trimming, validation or fallback is applied.
            strEmpresa = value
        End Set
    End Property

    Public Property ValorTotal() As String
        Get
            Return strValorTotal
        End Get
        Set(value As String)
            strValorTotal = value
        End Set
    End Property

    Public Property ValorPorExtenso() As String
        Get
            Return strValorPorExtenso
        End Get
        Set(value As String)
            strValorPorExtenso = value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return strFax
        End Get
        Set(value As String)
            strFax = value
        End Set
    End Property

    Public Property PrazoPorExtenso() As String
        Get
            Return strPrazoPorExtenso
        End Get
        Set(value As String)
            strPrazoPorExtenso = value
        End Set
    End Property

    Public Property Prazo() As String
        Get
            Return strPrazo
        End Get
        Set(value As String)
            strPrazo = value
        End Set
    End Property

    Public Property Fone1() As String
        Get
            Return strFone1
        End Get
        Set(value As String)
            strFone1 = value
        End Set
    End Property

    Public Property Fone2() As String
        Get
            Return strFone2
        End Get
        Set(value As String)
            strFone2 = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return strEmail
        End Get
        Set(value As String)
            strEmail = value
        End Set
    End Property

    Public Property DestEndereco() As String
        Get
            Return strDestEndereco
        End Get
        Set(value As String)
            strDestEndereco = value
        End Set
    End Property

    Public Property DestNumero() As String
        Get
            Return strDestNumero
        End Get
        Set(value As String)
            strDestNumero = value
        End Set
    End Property

    Public Property DestComplemento() As String
        Get
            Return strDestComplemento
        End Get
        Set(value As String)
            strDestComplemento = value
        End Set
    End Property

    Public Property DestBairro() As String
        Get
            Return strDestBairro
        End Get
        Set(value As String)
            strDestBairro = value
        End Set
    End Property

    Public Property DestCEP() As String
        Get
            Return strDestCEP
        End Get
        Set(value As String)
            strDestCEP = value
        End Set
    End Property

    Public Property DestCidade() As String
        Get
            Return strDestCidade
        End Get
        Set(value As String)
            strDestCidade = value
        End Set
    End Property

    Public Property DestUF() As String
        Get
            Return strDestUF
        End Get
        Set(value As String)
            strDestUF = value
        End Set
    End Property

    Public Property DestRazaoSocial() As String
        Get
            Return strDestRazaoSocial
        End Get
        Set(value As String)
            strDestRazaoSocial = value
        End Set
    End Property

    Public Property EmitEndereco() As String
        Get
            Return strEmitEndereco
        End Get
        Set(value As String)
            strEmitEndereco = value
        End Set
    End Property

    Public Property EmitNumero() As String
        Get
            Return strEmitNumero
        End Get
        Set(value As String)
            strEmitNumero = value
        End Set
    End Property

    Public Property EmitComplemento() As String
        Get
            Return strEmitComplemento
        End Get
        Set(value As String)
            strEmitComplemento = value
        End Set
    End Property

    Public Property EmitBairro() As String
        Get
            Return strEmitBairro
        End Get
        Set(value As String)
            strEmitBairro = value
        End Set
    End Property

    Public Property EmitCidade() As String
        Get
            Return strEmitCidade
        End Get
        Set(value As String)
            strEmitCidade = value
        End Set
    End Property

    Public Property EmitUF() As String
        Get
            Return strEmitUF
        End Get
        Set(value As String)
            strEmitUF = value
        End Set
    End Property

    Public Property EmitCEP() As String
        Get
            Return strEmitCEP
        End Get
        Set(value As String)
            strEmitCEP = value
        End Set
    End Property

    Public Property CaminhoLogotipo() As String
        Get
            Return strCaminhoLogotipo
        End Get
        Set(value As String)
            strCaminhoLogotipo = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Data or Local directly bypasses the fallbacks in sbMontaPorXml. For example,
    ''' setting Local to Nothing does not restore the issuer city; it stays Nothing until the next
    ''' load from XML.
    ''' </summary>
    Public Property Data() As String
        Get
            Return strData
        End Get
        Set(value As String)
            strData = value
        End Set
    End Property

    Public Property Local() As String
        Get
            Return strLocal
        End Get
        Set(value As String)
            strLocal = value
        End Set
    End Property

    Public Property CPFCNPJ() As String
        Get
            Return strCPFCNPJ
        End Get
        Set(value As String)
            strCPFCNPJ = value
        End Set
    End Property

End Class
