' Holds one product line of a note as five text fields and moves them to and from an XDocument
' whose root is NfProdutos. The abstract base owns the fields, the XML writer and the XML reader.
' basNfProdutos adds read/write properties, and conversion from the summary class or cloning
' always goes through fnToXml followed by the XML constructor. A shared list of field names is
' exposed for callers.
Imports System.Xml
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.Globais


''' <summary>
''' Base for both the editable and the read-only product-line classes. Derived classes reach the
''' data only through these protected fields.
''' </summary>
Public MustInherit Class absNfProdutos

#Region "Propriedades do Objeto"

    Protected strTributavel As String
    Protected strDiscriminacao As String
    Protected strQtdmat As String
    Protected strValunit As String
    Protected strValtotal As String

#End Region

#Region "Construtor / Destruidor"

    ''' <summary>
    ''' Starts every field as an empty string, so a new object returns "" rather than Nothing from
    ''' each property and from fnToXml.
    ''' </summary>
    Public Sub New()

        Try
            strTributavel = ""
            strDiscriminacao = ""
            strQtdmat = ""
            strValunit = ""
            strValtotal = ""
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

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Writes a new document with root NfProdutos and the five children in a fixed order. Each
    ''' child holds its field's text, so Qtdmat "2" and Valunit "10" become
    ''' &lt;Qtdmat&gt;2&lt;/Qtdmat&gt; and &lt;Valunit&gt;10&lt;/Valunit&gt;. The element names here
    ''' are the ones sbMontaPorXml looks for.
    ''' </summary>
    Public Function fnToXml() As XDocument

        Try
            Dim xml As New XDocument(New XElement("NfProdutos", ""))

            xml.Elements("NfProdutos").First.Add(New XElement("Tributavel", strTributavel))
            xml.Elements("NfProdutos").First.Add(New XElement("Discriminacao", strDiscriminacao))
            xml.Elements("NfProdutos").First.Add(New XElement("Qtdmat", strQtdmat))
            xml.Elements("NfProdutos").First.Add(New XElement("Valunit", strValunit))
            xml.Elements("NfProdutos").First.Add(New XElement("Valtotal", strValtotal))

            Return xml
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads each child under a root named NfProdutos using the VB axis Value property, which takes
    ''' the first match. A missing element gives Nothing rather than "", and a document with another
    ''' root name leaves every field Nothing.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

        Try
            strTributavel = p_xmlEntrada.Elements("NfProdutos").Elements("Tributavel").Value
            strDiscriminacao = p_xmlEntrada.Elements("NfProdutos").Elements("Discriminacao").Value
            strQtdmat = p_xmlEntrada.Elements("NfProdutos").Elements("Qtdmat").Value
            strValunit = p_xmlEntrada.Elements("NfProdutos").Elements("Valunit").Value
            strValtotal = p_xmlEntrada.Elements("NfProdutos").Elements("Valtotal").Value
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Propriedades Estáticas"

    ''' <summary>
    ''' The first two entries match the XML element names in case. The last three are written in
    ''' upper case, unlike the element names Qtdmat, Valunit and Valtotal.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = New List(Of String) _
            (New String() { _
        "Tributavel", _
        "Discriminacao", _
        "QTDMAT", _
        "VALUNIT", _
        "VALTOTAL" _
        } _
        )

    ''' <summary>
    ''' Returns the shared list object itself rather than a copy. Adding to or removing from it
    ''' changes what every caller and instance sees.
    ''' </summary>
    Public Shared ReadOnly Property Definicoes() As List(Of String)

        Get
            Return strDefinicoes
        End Get

    End Property

#End Region

End Class

''' <summary>
''' Editable product line. Every setter stores the value as given, with no trimming or length limit.
''' </summary>
Public Class basNfProdutos
    Inherits absNfProdutos

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)

        MyBase.New(p_xmlEntrada)

    End Sub

    ''' <summary>
    ''' Builds from the summary class by serialising it with fnToXml and reading that XML back, so
    ''' both classes use the same element names.
    ''' </summary>
    Public Sub New(ByVal p_objNfProdutosResumo As basNfProdutosResumo)

        MyBase.New(p_objNfProdutosResumo.fnToXml)

    End Sub

    ''' <summary>
    ''' Returns a new, independent object rebuilt from this one's XML. Later edits to either object
    ''' do not reach the other.
    ''' </summary>
    Public Function Clone() As basNfProdutos

        Try
            Return New basNfProdutos(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Property Tributavel As String
        Get
            Return strTributavel
        End Get
        Set(ByVal value As String)
            strTributavel = value
        End Set
    End Property


    Public Property Discriminacao As String
        Get
            Return strDiscriminacao
        End Get
        Set(ByVal value As String)
            strDiscriminacao = value
        End Set
    End Property


    Public Property Qtdmat As String
        Get
            Return strQtdmat
        End Get
        Set(ByVal value As String)
            strQtdmat = value
        End Set
    End Property


    Public Property Valunit As String
        Get
            Return strValunit
        End Get
        Set(ByVal value As String)
            strValunit = value
        End Set
    End Property


    Public Property Valtotal As String
        Get
            Return strValtotal
        End Get
        Set(ByVal value As String)
            strValtotal = value
        End Set
    End Property

End Class
