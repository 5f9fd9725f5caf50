' Holds the header text of a certificate in nineteen string fields and converts it to and from an
' XML document whose root is Cabecalho, with one child element per field. The XML constructor
' reads each child by name through sbMontaPorXml. fnToXml writes the children back in a fixed
' order. Clone chains the two, so a copy is rebuilt from serialized text instead of sharing a
' reference. Reading and writing must use the same element names, so a field that is added or
' renamed must be changed in both methods and in a property.
Imports System.Xml.Linq
Imports System.Linq

Public Class basCabecalhoCertificadoGarbebexCompleto

    'local variable(s) to hold property value(s)
    Private strCliente As String 'local copy
    Private strEndereco As String 'local copy
    Private strCNPJ As String 'local copy
    Private strUnidade As String 'local copy
    Private strResiduos As String 'local copy
    Private strPeriodoInicial As String 'local copy
    Private strPeriodoFinal As String 'local copy
    Private strQuantidade As String 'local copy
    Private strNumeroNota1 As String 'local copy
    Private strDia As String 'local copy
    Private strMes As String 'local copy
    Private strAno As String 'local copy
    Private strDataRecebimento As String 'local copy
    Private strNumeroNota2 As String 'local copy
    ''' <summary>
    ''' Backs CaminhoLogo, which is serialized as the ImgLogo element; strCaminhoAss below maps to
    ''' ImgAss in the same way.
    ''' </summary>
    Private strCaminhoLogo As String 'local copy
    Private strCaminhoAss As String 'local copy
    ''' <summary>
    ''' Backs the ImagemFundo property, which is written and read as the ImgFundo element.
    ''' </summary>
    Private strCaminhoFundo As String 'local copy
    Private strIdCertificado As String 'local copy
    Private strTarja As String 'local copy

    ''' <summary>
    ''' Sets sixteen of the fields to empty strings. strCaminhoFundo, strIdCertificado and strTarja
    ''' are not assigned, so ImagemFundo, IdCertificado and Tarja start as Nothing.
    ''' </summary>
    Public Sub New()
        Try
            Me.CaminhoLogo = ""
            Me.CaminhoAss = ""
            strCliente = ""
            strEndereco = ""
            strCNPJ = ""
            strUnidade = ""
            strResiduos = ""
            strPeriodoInicial = ""
            strPeriodoFinal = ""
            strQuantidade = ""
            strNumeroNota1 = ""
            strDia = ""
            strMes = ""
            strAno = ""
            strDataRecebimento = ""
            strNumeroNota2 = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the object from a document shaped like the output of fnToXml; a field whose element
    ''' is absent is set to Nothing rather than raising an error.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            Call Me.sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The root element must be named Cabecalho, because Elements on an XDocument only looks at the
    ''' root; with any other root every field becomes Nothing. Value on each sequence gives the text
    ''' of the first matching child, so a duplicated element keeps only its first occurrence and a
    ''' missing one yields Nothing.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            Me.Cliente = p_xmlEntrada.Elements("Cabecalho").Elements("Cliente").Value
            Me.Endereco = p_xmlEntrada.Elements("Cabecalho").Elements("Endereco").Value
            Me.CNPJ = p_xmlEntrada.Elements("Cabecalho").Elements("CNPJ").Value
            Me.Unidade = p_xmlEntrada.Elements("Cabecalho").Elements("Unidade").Value
            Me.Residuos = p_xmlEntrada.Elements("Cabecalho").Elements("Residuos").Value
            Me.PeriodoInicial = p_xmlEntrada.Elements("Cabecalho").Elements("PeriodoInicial").Value
            Me.PeriodoFinal = p_xmlEntrada.Elements("Cabecalho").Elements("PeriodoFinal").Value
            Me.Quantidade = p_xmlEntrada.Elements("Cabecalho").Elements("Quantidade").Value
            Me.NumeroNota1 = p_xmlEntrada.Elements("Cabecalho").Elements("NumeroNota1").Value
            Me.Dia = p_xmlEntrada.Elements("Cabecalho").Elements("Dia").Value
            Me.Mes = p_xmlEntrada.Elements("Cabecalho").Elements("Mes").Value
            Me.Ano = p_xmlEntrada.Elements("Cabecalho").Elements("Ano").Value
            Me.DataRecebimento = p_xmlEntrada.Elements("Cabecalho").Elements("DataRecebimento").Value
            Me.NumeroNota2 = p_xmlEntrada.Elements("Cabecalho").Elements("NumeroNota2").Value
            ' The image element names differ from the property names: ImgLogo fills CaminhoLogo,
            ' ImgAss fills CaminhoAss and ImgFundo fills ImagemFundo.
            Me.CaminhoLogo = p_xmlEntrada.Elements("Cabecalho").Elements("ImgLogo").Value
            Me.CaminhoAss = p_xmlEntrada.Elements("Cabecalho").Elements("ImgAss").Value
            Me.ImagemFundo = p_xmlEntrada.Elements("Cabecalho").Elements("ImgFundo").Value
            Me.IdCertificado = p_xmlEntrada.Elements("Cabecalho").Elements("IdCertificado").Value
            Me.Tarja = p_xmlEntrada.Elements("Cabecalho").Elements("Tarja").Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field as a child of a new Cabecalho root, in the order below. The order only
    ''' affects the output text, because sbMontaPorXml looks children up by name. A field holding
    ''' Nothing is written as an empty element and reads back as an empty string: a Tarja of Nothing
    ''' becomes an empty Tarja element and then "".
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            'Cria um XML novo.
            Dim XmlSaida As New XDocument(<Cabecalho></Cabecalho>)

            'Preenchimento do cabeçalho
            XmlSaida.Elements("Cabecalho").First.Add(<Cliente><%= Me.Cliente %></Cliente>)
            XmlSaida.Elements("Cabecalho").First.Add(<Endereco><%= Me.Endereco %></Endereco>)
            XmlSaida.Elements("Cabecalho").First.Add(<CNPJ><%= Me.CNPJ %></CNPJ>)
            XmlSaida.Elements("Cabecalho").First.Add(<Unidade><%= Me.Unidade %></Unidade>)
            XmlSaida.Elements("Cabecalho").First.Add(<Residuos><%= Me.Residuos %></Residuos>)
            XmlSaida.Elements("Cabecalho").First.Add(<PeriodoInicial><%= Me.PeriodoInicial %></PeriodoInicial>)
            XmlSaida.Elements("Cabecalho").First.Add(<PeriodoFinal><%= Me.PeriodoFinal %></PeriodoFinal>)
            XmlSaida.Elements("Cabecalho").First.Add(<Quantidade><%= Me.Quantidade %></Quantidade>)
            XmlSaida.Elements("Cabecalho").First.Add(<NumeroNota1><%= Me.NumeroNota1 %></NumeroNota1>)
            XmlSaida.Elements("Cabecalho").First.Add(<Dia><%= Me.Dia %></Dia>)
            XmlSaida.Elements("Cabecalho").First.Add(<Mes><%= Me.Mes %></Mes>)
            XmlSaida.Elements("Cabecalho").First.Add(<Ano><%= Me.Ano %></Ano>)
            XmlSaida.Elements("Cabecalho").First.Add(<DataRecebimento><%= Me.DataRecebimento %></DataRecebimento>)
            XmlSaida.Elements("Cabecalho").First.Add(<NumeroNota2><%= Me.NumeroNota2 %></NumeroNota2>)
            ' These names must match the ones read in sbMontaPorXml, or a round trip through Clone
            ' loses the image paths.
            XmlSaida.Elements("Cabecalho").First.Add(<ImgLogo><%= Me.CaminhoLogo %></ImgLogo>)
            XmlSaida.Elements("Cabecalho").First.Add(<ImgAss><%= Me.CaminhoAss %></ImgAss>)
            XmlSaida.Elements("Cabecalho").First.Add(<ImgFundo><%= Me.ImagemFundo %></ImgFundo>)
            XmlSaida.Elements("Cabecalho").First.Add(<IdCertificado><%= Me.IdCertificado %></IdCertificado>)
            XmlSaida.Elements("Cabecalho").First.Add(<Tarja><%= Me.Tarja %></Tarja>)

            ' A new document is built on every call, so a caller can edit the result without
            ' touching this object.
            fnToXml = XmlSaida
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies by serializing to XML and parsing it back, so the clone shares no state with this
    ''' object, and fields that were Nothing come back as empty strings.
    ''' </summary>
    Public Function Clone() As basCabecalhoCertificadoGarbebexCompleto
        Try
            Clone = New basCabecalhoCertificadoGarbebexCompleto(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each property below passes straight through to its field with no validation, so any string,
    ''' including Nothing, is stored unchanged.
    ''' </summary>
    Public Property Cliente() As String
        Get
            Cliente = Me.strCliente
        End Get
        Set(ByVal num As String)
            strCliente = num
        End Set
    End Property

    Public Property Tarja() As String
        Get
            Tarja = Me.strTarja
        End Get
        Set(ByVal num As String)
            strTarja = num
        End Set
    End Property

    ''' <summary>
    ''' ImagemFundo is the only property whose name differs from its backing field, strCaminhoFundo.
    ''' </summary>
    Public Property ImagemFundo() As String
        Get
            ImagemFundo = Me.strCaminhoFundo
        End Get
        Set(ByVal num As String)
            strCaminhoFundo = num
        End Set
    End Property

    Public Property CaminhoAss() As String
        Get
            CaminhoAss = Me.strCaminhoAss
        End Get
        Set(ByVal num As String)
            strCaminhoAss = num
        End Set
    End Property

    Public Property CaminhoLogo() As String
        Get
            CaminhoLogo = Me.strCaminhoLogo
        End Get
        Set(ByVal num As String)
            strCaminhoLogo = num
        End Set
    End Property

    Public Property Endereco() As String
        Get
            Endereco = Me.strEndereco
        End Get
        Set(ByVal num As String)
            strEndereco = num
        End Set
    End Property

    Public Property CNPJ() As String
        Get
            CNPJ = Me.strCNPJ
        End Get
        Set(ByVal num As String)
            strCNPJ = num
        End Set
    End Property

    Public Property Unidade() As String
        Get
            Unidade = Me.strUnidade
        End Get
        Set(ByVal num As String)
            strUnidade = num
        End Set
    End Property

    Public Property Residuos() As String
        Get
            Residuos = Me.strResiduos
        End Get
        Set(ByVal num As String)
            strResiduos = num
        End Set
    End Property

    Public Property PeriodoInicial() As String
        Get
            PeriodoInicial = Me.strPeriodoInicial
        End Get
        Set(ByVal num As String)
            strPeriodoInicial = num
        End Set
    End Property

    Public Property PeriodoFinal() As String
        Get
            PeriodoFinal = Me.strPeriodoFinal
        End Get
        Set(ByVal num As String)
            strPeriodoFinal = num
        End Set
    End Property

    Public Property Quantidade() As String
        Get
            Quantidade = Me.strQuantidade
        End Get
        Set(ByVal num As String)
            strQuantidade = num
        End Set
    End Property

    Public Property NumeroNota1() As String
        Get
            NumeroNota1 = Me.strNumeroNota1
        End Get
        Set(ByVal num As String)
            strNumeroNota1 = num
        End Set
    End Property

    ''' <summary>
    ''' Dia, Mes and Ano are kept as text and never parsed, so a value such as 07 keeps its leading
    ''' zero through fnToXml and Clone.
    ''' </summary>
    Public Property Dia() As String
        Get
            Dia = Me.strDia
        End Get
        Set(ByVal num As String)
            strDia = num
        End Set
    End Property

    Public Property Mes() As String
        Get
            Mes = Me.strMes
        End Get
        Set(ByVal num As String)
            strMes = num
        End Set
    End Property

    Public Property Ano() As String
        Get
            Ano = Me.strAno
        End Get
        Set(ByVal num As String)
            strAno = num
        End Set
    End Property

    Public Property DataRecebimento() As String
        Get
            DataRecebimento = Me.strDataRecebimento
        End Get
        Set(ByVal num As String)
            strDataRecebimento = num
        End Set
    End Property

    Public Property NumeroNota2() As String
        Get
            NumeroNota2 = Me.strNumeroNota2
        End Get
        Set(ByVal num As String)
            strNumeroNota2 = num
        End Set
    End Property

    Public Property IdCertificado() As String
        Get
            IdCertificado = Me.strIdCertificado
        End Get
        Set(ByVal num As String)
            strIdCertificado = num
        End Set
    End Property

End Class
