' Holds one row of three text values and converts it to and from an XML document rooted at <Dado>,
' the element that basCertificadoCTR collects under <Dados>. The XDocument constructor reads each
' child by name, fnToXml writes the children back, and Clone copies the row through that round
' trip.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Xml.Linq

Public Class basDadosCertificadoCTR

    Private strResiduo As String
    Private strQuantidade As String
    ''' <summary>
    ''' Quantidade is kept as text, so this class checks no numeric format.
    ''' </summary>
    Private strCodigoDeBarras0 As String

    'Constructor 1: Todos parametro(s) - via classe normal
    Public Sub New()
        Try
			strResiduo = "" 
			strQuantidade = "" 
			strCodigoDeBarras0 = "" 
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

            ' The root must be <Dado>, which basCertificadoCTR ensures by wrapping each element in
            ' its own XDocument. A missing child leaves the field Nothing.
            strResiduo = p_xmlEntrada.<Dado>.<Residuo>.Value
            strQuantidade = p_xmlEntrada.<Dado>.<Quantidade>.Value
			strCodigoDeBarras0 = p_xmlEntrada.<Dado>.<CodigoDeBarras0>.Value

        Catch e As Exception
            Throw e
        End Try

    End Sub

    'Sub para gerar o xml com todos parametro(s)
    Public Function fnToXml() As XDocument

        Try

            ' Element order here does not matter to sbMontaPorXml, which finds children by name.
            Dim objXml As new XDocument(New XElement("Dado",""))

			objXml.Elements("Dado").First.Add(New XElement("Residuo", strResiduo))
			objXml.Elements("Dado").First.Add(New XElement("Quantidade", strQuantidade))
			objXml.Elements("Dado").First.Add(New XElement("CodigoDeBarras0", strCodigoDeBarras0))

            Return objXml

        Catch e As Exception
            Throw e
        End Try

    End Function

    'Sub para fornecer um clone de uma instância completa dela mesma
    Public Function Clone() As basDadosCertificadoCTR

        Try

            Return New basDadosCertificadoCTR(fnToXml)

        Catch e As Exception
            Throw e
        End Try

    End Function


    'Declaração das Properties
    Public Property Residuo As String
        Get
            Return strResiduo
        End Get
        Set(value As String)
            strResiduo = value
        End Set
    End Property

    Public Property Quantidade As String
        Get
            Return strQuantidade
        End Get
        Set(value As String)
            strQuantidade = value
        End Set
    End Property

    Public Property CodigoDeBarras0 As String
        Get
            Return strCodigoDeBarras0
        End Get
        Set(value As String)
            strCodigoDeBarras0 = value
        End Set
    End Property

End Class
