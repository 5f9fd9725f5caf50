' Holds a set of header text fields and one Boolean flag, and converts them to and from an XML
' document whose root element is <Cabecalho>, with one child element per field. The parameterless
' constructor sets every string to empty and the flag to False. The XDocument constructor fills
' the fields by element name through sbMontaPorXml. fnToXml writes the same element names back, so
' its output can be fed to the XDocument constructor again, which is how Clone makes an
' independent copy.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Xml.Linq

Public Class basCabecalhoCertificadoCTR

    ''' <summary>
    ''' Both constructors set each of these fields; the XML constructor leaves a string as Nothing
    ''' when its element is missing.
    ''' </summary>
    Private strCaminhoBackground As String
    Private strtxtNumero As String
    Private strlblEndereco1 As String
    Private strtxtEndereco2 As String
    Private strSubsDataIni As String
    Private strSubsDataFim As String
    Private strSubsEmpresa As String
    Private strSubsNumNf As String
    Private strSubsDataEmissao As String
    Private strSubsSite As String
    Private strSubsEmail As String
    Private strSubsTelefone As String
    Private blnTarja As Boolean

    'Constructor 1: Todos parametro(s) - via classe normal
    Public Sub New()
        Try
			strtxtNumero = "" 
			strlblEndereco1 = "" 
			strtxtEndereco2 = "" 
			strCaminhoBackground = "" 
			strSubsDataIni = "" 
			strSubsDataFim = "" 
			strSubsEmpresa = "" 
			strSubsNumNf = "" 
			strSubsDataEmissao = "" 
			strSubsSite = ""
			strSubsEmail = ""
			strSubsTelefone = ""
			blnTarja = false 
        Catch e As Exception
            Throw e
        End Try
    End Sub

    'Constructor 2: Todos parametro(s) - via xml
    Public Sub New ( p_xmlEntrada as XDocument)

        Try

            Call sbMontaPorXml( p_xmlEntrada )

        Catch e As Exception
            Throw e
        End Try

    End Sub

    'Sub para preencher todos parametro(s) - via xml
    Private Sub sbMontaPorXml( p_xmlEntrada as XDocument)

        Try

            ' The child axes match only when the document's root element is <Cabecalho>. .Value
            ' gives the text of the first match, or Nothing when there is none, so a missing
            ' element leaves the field Nothing rather than empty.
            strtxtNumero = p_xmlEntrada.<Cabecalho>.<txtNumero>.Value
            strlblEndereco1 = p_xmlEntrada.<Cabecalho>.<lblEndereco1>.Value
            strtxtEndereco2 = p_xmlEntrada.<Cabecalho>.<txtEndereco2>.Value
            strSubsDataIni = p_xmlEntrada.<Cabecalho>.<SubsDataIni>.Value
            strSubsDataFim = p_xmlEntrada.<Cabecalho>.<SubsDataFim>.Value
            strSubsEmpresa = p_xmlEntrada.<Cabecalho>.<SubsEmpresa>.Value
			strSubsNumNf = p_xmlEntrada.<Cabecalho>.<SubsNumNf>.Value
			strSubsDataEmissao = p_xmlEntrada.<Cabecalho>.<SubsDataEmissao>.Value
			strSubsSite = p_xmlEntrada.<Cabecalho>.<SubsSite>.Value
			strSubsEmail = p_xmlEntrada.<Cabecalho>.<SubsEmail>.Value
			strSubsTelefone = p_xmlEntrada.<Cabecalho>.<SubsTelefone>.Value
			strCaminhoBackground = p_xmlEntrada.<Cabecalho>.<CaminhoBackground>.Value
            ' Unlike the strings, this conversion can fail. Text such as "True" or "False", as
            ' fnToXml writes it, converts, and numeric text converts as zero or non-zero. Any
            ' other text makes CType throw, and the exception is rethrown to the caller.
            blnTarja = CType(p_xmlEntrada.<Cabecalho>.<Tarja>.Value,Boolean) 

        Catch e As Exception
            Throw e
        End Try

    End Sub

    'Sub para gerar o xml com todos parametro(s)
    Public Function fnToXml() As XDocument

        Try

            ' Each following line appends one child to this root. The emitted order starts with
            ' CaminhoBackground and Tarja, which differs from the read order; that is harmless
            ' because sbMontaPorXml finds each element by name.
            Dim objXml As new XDocument(New XElement("Cabecalho",""))

			objXml.Elements("Cabecalho").First.Add(New XElement("CaminhoBackground", strCaminhoBackground))
			objXml.Elements("Cabecalho").First.Add(New XElement("Tarja", blnTarja.ToString))
			' A field holding Nothing produces an empty element that reads back as "", so a round
			' trip turns Nothing into an empty string.
			objXml.Elements("Cabecalho").First.Add(New XElement("txtNumero", strtxtNumero))
			objXml.Elements("Cabecalho").First.Add(New XElement("lblEndereco1", strlblEndereco1))
			objXml.Elements("Cabecalho").First.Add(New XElement("txtEndereco2", strtxtEndereco2))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsDataIni", strSubsDataIni))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsDataFim", strSubsDataFim))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsEmpresa", strSubsEmpresa))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsNumNf", strSubsNumNf))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsDataEmissao", strSubsDataEmissao))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsSite", strSubsSite))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsEmail", strSubsEmail))
			objXml.Elements("Cabecalho").First.Add(New XElement("SubsTelefone", strSubsTelefone))

            Return objXml

        Catch e As Exception
            Throw e
        End Try

    End Function

    'Sub para fornecer um clone de uma instância completa dela mesma
    Public Function Clone() As basCabecalhoCertificadoCTR

        Try

            ' Clone copies by writing to XML and parsing it back, so the clone shares no state
            ' with this instance. A field that is not both written in fnToXml and read in
            ' sbMontaPorXml is lost in the copy.
            Return New basCabecalhoCertificadoCTR(fnToXml)

        Catch e As Exception
            Throw e
        End Try

    End Function


    'Declaração das Properties
    Public Property txtNumero As String
        Get
            ' This property, like every one below, passes straight through to its backing field
            ' with no validation, and Nothing is accepted.
            Return strtxtNumero
        End Get
        Set(value As String)
            strtxtNumero = value
        End Set
    End Property

    Public Property lblEndereco1 As String
        Get
            Return strlblEndereco1
        End Get
        Set(value As String)
            strlblEndereco1 = value
        End Set
    End Property

    Public Property txtEndereco2 As String
        Get
            Return strtxtEndereco2
        End Get
        Set(value As String)
            strtxtEndereco2 = value
        End Set
    End Property

    Public Property SubsDataIni As String
        Get
            Return strSubsDataIni
        End Get
        Set(value As String)
            strSubsDataIni = value
        End Set
    End Property

    Public Property SubsDataFim As String
        Get
            Return strSubsDataFim
        End Get
        Set(value As String)
            strSubsDataFim = value
        End Set
    End Property

    Public Property SubsEmpresa As String
        Get
            Return strSubsEmpresa
        End Get
        Set(value As String)
            strSubsEmpresa = value
        End Set
    End Property

	Public Property SubsNumNf As String
		Get
			Return strSubsNumNf
		End Get
		Set(value As String)
			strSubsNumNf = value
		End Set
	End Property

	Public Property SubsDataEmissao As String
		Get
			Return strSubsDataEmissao
		End Get
		Set(value As String)
			strSubsDataEmissao = value
		End Set
	End Property

	Public Property SubsSite As String
		Get
			Return strSubsSite
		End Get
		Set(value As String)
			strSubsSite = value
		End Set
	End Property

	Public Property SubsEmail As String
		Get
			Return strSubsEmail
		End Get
		Set(value As String)
			strSubsEmail = value
		End Set
	End Property

	Public Property SubsTelefone As String
		Get
			Return strSubsTelefone
		End Get
		Set(value As String)
			strSubsTelefone = value
		End Set
	End Property

	Public Property CaminhoBackground As String
		Get
			Return strCaminhoBackground
		End Get
		Set(value As String)
			strCaminhoBackground = value
		End Set
	End Property

	Public Property Tarja As Boolean
		Get
			Return blnTarja
		End Get
		Set(value As Boolean)
			blnTarja = value
		End Set
	End Property

End Class
