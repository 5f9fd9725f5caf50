' Holds four text values and converts them to and from a document whose root is Dado, with NumNF,
' Emissao, Vencimento and Valor as children. The XML constructor reads the first occurrence of
' each child through sbMontaPorXml, and fnToXml writes all four back in the same order. Clone
' round-trips through both to produce a separate copy.
Imports System.Xml
Imports System.Xml.Linq
Imports System.Math
Imports Impressao
Imports sa_glo_ComponentesServer
Imports sa_utl_ComponentesServer

Public Class basDadosCartaCobranca

#Region "Construtores"

    ''' <summary>
    ''' Starts all four values as "", so a fresh instance serialises to four empty elements.
    ''' </summary>
    Public Sub New()
        Try

            strNumNF = ""
            strEmissao = ""
            strVencimento = ""
            strValor = ""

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

#Region "Macros"

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' A root other than Dado, or a missing child, leaves the value as Nothing without
            ' raising an error. fnToXml later writes Nothing as an empty element, which reads back
            ' as "".
            strNumNF = p_xmlEntrada.<Dado>.<NumNF>.Value
            strEmissao = p_xmlEntrada.<Dado>.<Emissao>.Value
            strVencimento = p_xmlEntrada.<Dado>.<Vencimento>.Value
            strValor = p_xmlEntrada.<Dado>.<Valor>.Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Dim objRetorno As XDocument = _
            <?xml version="1.0" encoding="utf-8" ?>
            <Dado>
            </Dado>

            objRetorno.<Dado>(0).Add(<NumNF><%= strNumNF %></NumNF>)
            objRetorno.<Dado>(0).Add(<Emissao><%= strEmissao %></Emissao>)
            objRetorno.<Dado>(0).Add(<Vencimento><%= strVencimento %></Vencimento>)
            objRetorno.<Dado>(0).Add(<Valor><%= strValor %></Valor>)

            Return objRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Because the copy goes through XML, a value that was Nothing in the original comes back as ""
    ''' in the clone.
    ''' </summary>
    Public Function Clone() As basDadosCartaCobranca

        Try
            Return New basDadosCartaCobranca(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Propriedades"

    Private strNumNF As String
    Public Property NumNF() As String
        Get
            Return strNumNF
        End Get
        Set(ByVal value As String)
            strNumNF = value
        End Set
    End Property

    Private strEmissao As String
    Public Property Emissao() As String
        Get
            Return strEmissao
        End Get
        Set(ByVal value As String)
            strEmissao = value
        End Set
    End Property

    Private strVencimento As String
    Public Property Vencimento() As String
        Get
            Return strVencimento
        End Get
        Set(ByVal value As String)
            strVencimento = value
        End Set
    End Property

    Private strValor As String
    ''' <summary>
    ''' Kept as text with no number or currency parsing, so its format is whatever the XML supplied.
    ''' </summary>
    Public Property Valor() As String
        Get
            Return strValor
        End Get
        Set(ByVal value As String)
            strValor = value
        End Set
    End Property


#End Region

End Class
