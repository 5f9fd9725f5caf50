' Holds the header data and the line-item data for a declaration document, as plain strings. Each
' class can be built empty, built from an XDocument, written back to one with fnToXml, and copied
' with Clone. The root element is "Cabecalho" for the header and "Item" for a line item, with one
' child element per field. The element names that fnToXml writes are the same ones that
' sbMontaPorXml reads, and Clone depends on this round trip, so renaming an element in one place
' means renaming it in the other. No field is checked or validated on the way in or out.
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais

''' <summary>
''' Header block: client identity and address, contract number, periodicity, the place and date of
''' the declaration, the issuing company, and three file paths for the signature, watermark and logo
''' images. Every field is a string, including the dates.
''' </summary>
Public Class basCabecalhoDeclaracaoColeta
    Private strClienteNome As String
    Private strClienteEndereco As String
    Private strClienteNumero As String
    Private strClienteBairro As String
    Private strClienteCidade As String
    Private strClienteUF As String
    Private strClienteCEP As String
    Private strClienteCNPJ As String
    Private strClienteDesdeData As String
    Private strNumeroContrato As String
    Private strPeriodicidade As String
    Private strDeclaracaoCidade As String
    Private strDeclaracaoData As String
    Private strEmpresaCNPJ As String
    Private strEmpresaEnderecoCompleto As String
    Private strEmpresaRazaoSocial As String
    Private strCaminhoAssinatura As String
    Private strCaminhoMarcaDAgua As String
    Private strCaminhoLogo As String

    ''' <summary>
    ''' Gives every field an empty string, except ClienteDesdeData and DeclaracaoData. Those two get
    ''' the current moment, converted to text by Globais.fnConverterData, so a fresh header is
    ''' already dated today.
    ''' </summary>
    Public Sub New()

        Try
            strClienteNome = ""
            strClienteEndereco = ""
            strClienteNumero = ""
            strClienteBairro = ""
            strClienteCidade = ""
            strClienteUF = ""
            strClienteCEP = ""
            strClienteCNPJ = ""
            strClienteDesdeData = Globais.fnConverterData(Now)
            strNumeroContrato = ""
            strPeriodicidade = ""
            strDeclaracaoCidade = ""
            strDeclaracaoData = Globais.fnConverterData(Now)
            strEmpresaCNPJ = ""
            strEmpresaEnderecoCompleto = ""
            strEmpresaRazaoSocial = ""
            strCaminhoAssinatura = ""
            strCaminhoMarcaDAgua = ""
            strCaminhoLogo = ""
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Sets no defaults before loading, so every field comes only from the XML. A field whose
    ''' element is missing ends up with whatever sbMontaPorXml gives it in that case.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)

        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' The document's root element must be named "Cabecalho". With any other root name, the first
    ''' Elements call matches nothing, and no field gets a value from the XML.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

        Try
            ' Uses Visual Basic's Value over an element sequence, which returns the text of the
            ' first match, or Nothing when there is no match. A missing child such as ClienteCEP
            ' therefore leaves its field as Nothing, not "", for these first sixteen fields.
            strClienteNome = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteNome").Value
            strClienteEndereco = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteEndereco").Value
            strClienteNumero = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteNumero").Value
            strClienteBairro = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteBairro").Value
            strClienteCidade = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteCidade").Value
            strClienteUF = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteUF").Value
            strClienteCEP = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteCEP").Value
            strClienteCNPJ = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteCNPJ").Value
            strClienteDesdeData = p_xmlEntrada.Elements("Cabecalho").Elements("ClienteDesdeData").Value
            strNumeroContrato = p_xmlEntrada.Elements("Cabecalho").Elements("NumeroContrato").Value
            strPeriodicidade = p_xmlEntrada.Elements("Cabecalho").Elements("Periodicidade").Value
            strDeclaracaoCidade = p_xmlEntrada.Elements("Cabecalho").Elements("DeclaracaoCidade").Value
            strDeclaracaoData = p_xmlEntrada.Elements("Cabecalho").Elements("DeclaracaoData").Value
            strEmpresaCNPJ = p_xmlEntrada.Elements("Cabecalho").Elements("EmpresaCNPJ").Value
            strEmpresaEnderecoCompleto = p_xmlEntrada.Elements("Cabecalho").Elements("EmpresaEnderecoCompleto").Value
            strEmpresaRazaoSocial = p_xmlEntrada.Elements("Cabecalho").Elements("EmpresaRazaoSocial").Value

            ' Only the three image paths fall back to "" when their element is absent. A present
            ' but empty element, such as <CaminhoLogo/>, already yields "" through the first
            ' branch.
            If p_xmlEntrada.Elements("Cabecalho").Elements("CaminhoAssinatura").Value Is Nothing = False Then
                strCaminhoAssinatura = p_xmlEntrada.Elements("Cabecalho").Elements("CaminhoAssinatura").Value
            Else
                strCaminhoAssinatura = ""
            End If

            If p_xmlEntrada.Elements("Cabecalho").Elements("CaminhoMarcaDAgua").Value Is Nothing = False Then
                strCaminhoMarcaDAgua = p_xmlEntrada.Elements("Cabecalho").Elements("CaminhoMarcaDAgua").Value
            Else
                strCaminhoMarcaDAgua = ""
            End If

            If p_xmlEntrada.Elements("Cabecalho").Elements("CaminhoLogo").Value Is Nothing = False Then
                strCaminhoLogo = p_xmlEntrada.Elements("Cabecalho").Elements("CaminhoLogo").Value
            Else
                strCaminhoLogo = ""
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new document on each call. It adds one child element per field, in the same order
    ''' as the fields are declared. Each Add looks the root up again through
    ''' Elements("Cabecalho").First, the root that was created just above.
    ''' </summary>
    Public Function fnToXml() As XDocument

        Try
            Dim xmlEntrada As XDocument = New XDocument(New XElement("Cabecalho", ""))

            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteNome", strClienteNome))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteEndereco", strClienteEndereco))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteNumero", strClienteNumero))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteBairro", strClienteBairro))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteCidade", strClienteCidade))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteUF", strClienteUF))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteCEP", strClienteCEP))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteCNPJ", strClienteCNPJ))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("ClienteDesdeData", strClienteDesdeData))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("NumeroContrato", strNumeroContrato))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("Periodicidade", strPeriodicidade))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("DeclaracaoCidade", strDeclaracaoCidade))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("DeclaracaoData", strDeclaracaoData))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("EmpresaCNPJ", strEmpresaCNPJ))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("EmpresaEnderecoCompleto", strEmpresaEnderecoCompleto))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("EmpresaRazaoSocial", strEmpresaRazaoSocial))
            ' A field holding Nothing is written as an empty element. When that element is read
            ' back, its Value is "", so one round trip turns Nothing into "".
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("CaminhoAssinatura", strCaminhoAssinatura))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("CaminhoMarcaDAgua", strCaminhoMarcaDAgua))
            xmlEntrada.Elements("Cabecalho").First.Add(New XElement("CaminhoLogo", strCaminhoLogo))

            Return xmlEntrada
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Makes an independent copy by writing the header to XML and parsing it again with the XML
    ''' constructor. As a side effect, any field that was Nothing comes back as "" in the copy. For
    ''' example, if a header was loaded without a ClienteUF element, the original holds Nothing and
    ''' the clone holds "".
    ''' </summary>
    Public Function Clone() As basCabecalhoDeclaracaoColeta

        Try
            Return New basCabecalhoDeclaracaoColeta(fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' All properties below are direct pass-throughs to the fields, with no trimming or validation.
    ''' A value set to Nothing is stored as Nothing until fnToXml or Clone turns it into "".
    ''' </summary>
    Public Property ClienteNome() As String
        Get
            Return strClienteNome
        End Get
        Set(ByVal value As String)
            strClienteNome = value
        End Set
    End Property
    Public Property ClienteEndereco() As String
        Get
            Return strClienteEndereco
        End Get
        Set(ByVal value As String)
            strClienteEndereco = value
        End Set
    End Property
    Public Property ClienteNumero() As String
        Get
            Return strClienteNumero
        End Get
        Set(ByVal value As String)
            strClienteNumero = value
        End Set
    End Property
    Public Property ClienteBairro() As String
        Get
            Return strClienteBairro
        End Get
        Set(ByVal value As String)
            strClienteBairro = value
        End Set
    End Property
    Public Property ClienteCidade() As String
        Get
            Return strClienteCidade
        End Get
        Set(ByVal value As String)
            strClienteCidade = value
        End Set
    End Property
    Public Property ClienteUF() As String
        Get
            Return strClienteUF
        End Get
        Set(ByVal value As String)
            strClienteUF = value
        End Set
    End Property
    Public Property ClienteCEP() As String
        Get
            Return strClienteCEP
        End Get
        Set(ByVal value As String)
            strClienteCEP = value
        End Set
    End Property
    Public Property ClienteCNPJ() As String
        Get
            Return strClienteCNPJ
        End Get
        Set(ByVal value As String)
            strClienteCNPJ = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as text in whatever form the caller or fnConverterData supplies. The class never
    ''' parses or compares it as a date.
    ''' </summary>
    Public Property ClienteDesdeData() As String
        Get
            Return strClienteDesdeData
        End Get
        Set(ByVal value As String)
            strClienteDesdeData = value
        End Set
    End Property
    Public Property NumeroContrato() As String
        Get
            Return strNumeroContrato
        End Get
        Set(ByVal value As String)
            strNumeroContrato = value
        End Set
    End Property
    Public Property Periodicidade() As String
        Get
            Return strPeriodicidade
        End Get
        Set(ByVal value As String)
            strPeriodicidade = value
        End Set
    End Property
    Public Property DeclaracaoCidade() As String
        Get
            Return strDeclaracaoCidade
        End Get
        Set(ByVal value As String)
            strDeclaracaoCidade = value
        End Set
    End Property
    Public Property DeclaracaoData() As String
        Get
            Return strDeclaracaoData
        End Get
        Set(ByVal value As String)
            strDeclaracaoData = value
        End Set
    End Property
    Public Property EmpresaCNPJ() As String
        Get
            Return strEmpresaCNPJ
        End Get
        Set(ByVal value As String)
            strEmpresaCNPJ = value
        End Set
    End Property
    Public Property EmpresaEnderecoCompleto() As String
        Get
            Return strEmpresaEnderecoCompleto
        End Get
        Set(ByVal value As String)
            strEmpresaEnderecoCompleto = value
        End Set
    End Property
    Public Property EmpresaRazaoSocial() As String
        Get
            Return strEmpresaRazaoSocial
        End Get
        Set(ByVal value As String)
            strEmpresaRazaoSocial = value
        End Set
    End Property
    ''' <summary>
    ''' The three path properties are the only ones that sbMontaPorXml guarantees to be non-Nothing
    ''' after loading from XML.
    ''' </summary>
    Public Property CaminhoAssinatura() As String
        Get
            Return strCaminhoAssinatura
        End Get
        Set(ByVal value As String)
            strCaminhoAssinatura = value
        End Set
    End Property
    Public Property CaminhoMarcaDAgua() As String
        Get
            Return strCaminhoMarcaDAgua
        End Get
        Set(ByVal value As String)
            strCaminhoMarcaDAgua = value
        End Set
    End Property
    Public Property CaminhoLogo() As String
        Get
            Return strCaminhoLogo
        End Get
        Set(ByVal value As String)
            strCaminhoLogo = value
        End Set
    End Property

End Class


''' <summary>
''' A single declared item: a quantity kept as text and a description. The XML form is an "Item"
''' root with Quantidade and Descricao children.
''' </summary>
Public Class basDadosDeclaracaoColeta
    Private strQuantidade As String
    Private strDescricao As String

    ''' <summary>
    ''' A new item starts with both fields empty, which is enough for Itens to return " - ".
    ''' </summary>
    Public Sub New()

        Try
            strQuantidade = ""
            strDescricao = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)

        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' The root element must be named "Item". A missing root, or a missing Quantidade or Descricao
    ''' element, leaves the matching field as Nothing, because Value returns Nothing for an empty
    ''' sequence.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

        Try
            strQuantidade = p_xmlEntrada.Elements("Item").Elements("Quantidade").Value
            strDescricao = p_xmlEntrada.Elements("Item").Elements("Descricao").Value
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Writes both fields as children of a new "Item" root, in the order quantity then description.
    ''' A Nothing field becomes an empty element and reads back as "".
    ''' </summary>
    Public Function fnToXml() As XDocument

        Try
            Dim xmlEntrada As XDocument = New XDocument(New XElement("Item", ""))

            xmlEntrada.Elements("Item").First.Add(New XElement("Quantidade", strQuantidade))
            xmlEntrada.Elements("Item").First.Add(New XElement("Descricao", strDescricao))

            Return xmlEntrada
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Makes the copy through the same XML round trip as the header class, so Nothing fields come
    ''' back as "".
    ''' </summary>
    Public Function Clone() As basDadosDeclaracaoColeta

        Try
            Return New basDadosDeclaracaoColeta(fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Joins the trimmed quantity and the trimmed description with " - ". For example, Quantidade "
    ''' 3 " and Descricao "Caixas " give "3 - Caixas". Both values must be non-Nothing here: Trim is
    ''' called on each one, and an item loaded from XML that lacks either element holds Nothing in
    ''' that field.
    ''' </summary>
    Public ReadOnly Property Itens() As String
        Get
            Return strQuantidade.Trim + " - " + Descricao.Trim
        End Get
    End Property
    Public Property Descricao() As String
        Get
            Return strDescricao
        End Get
        Set(ByVal value As String)
            strDescricao = value
        End Set
    End Property
    Public Property Quantidade() As String
        Get
            Return strQuantidade
        End Get
        Set(ByVal value As String)
            strQuantidade = value
        End Set
    End Property

End Class
