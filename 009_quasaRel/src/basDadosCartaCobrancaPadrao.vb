' Holds one row of three text values and converts it to and from an XML document whose root is
' <Dado>, with NumNF, Vencimento and Valor children. The XDocument constructor reads the children
' by name, and fnToXml writes them back in the same form. Clone copies the row by passing
' fnToXml's output to that constructor. Values stay plain strings and are never parsed.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Xml.Linq

Public Class basDadosCartaCobrancaPadrao

    Private strNumNF As String
    Private strVencimento As String
    Private strValor As String

    'Constructor 1: Todos parametro(s) - via classe normal
    Public Sub New()
        Try
			strNumNF = "" 
			strVencimento = "" 
			strValor = "" 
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

            ' These axes match only under a <Dado> root. A missing child leaves the field Nothing,
            ' and after a fnToXml round trip that field becomes an empty string.
            strNumNF = p_xmlEntrada.<Dado>.<NumNF>.Value
            strVencimento = p_xmlEntrada.<Dado>.<Vencimento>.Value
            strValor = p_xmlEntrada.<Dado>.<Valor>.Value

        Catch e As Exception
            Throw e
        End Try

    End Sub

    'Sub para gerar o xml com todos parametro(s)
    Public Function fnToXml() As XDocument

        Try

            Dim objXml As new XDocument(New XElement("Dado",""))

			objXml.Elements("Dado").First.Add(New XElement("NumNF", strNumNF))
			objXml.Elements("Dado").First.Add(New XElement("Vencimento", strVencimento))
			objXml.Elements("Dado").First.Add(New XElement("Valor", strValor))

            Return objXml

        Catch e As Exception
            Throw e
        End Try

    End Function

    'Sub para fornecer um clone de uma instância completa dela mesma
    Public Function Clone() As basDadosCartaCobrancaPadrao

        Try

            ' The copy goes through XML, so it is independent of this instance.
            Return New basDadosCartaCobrancaPadrao(fnToXml)

        Catch e As Exception
            Throw e
        End Try

    End Function


    'Declaração das Properties
	Public Property NumNF As String
		Get
			Return strNumNF
		End Get
		Set(value As String)
			strNumNF = value
		End Set
	End Property

	Public Property Vencimento As String
		Get
			Return strVencimento
		End Get
		Set(value As String)
			strVencimento = value
		End Set
	End Property

	Public Property Valor As String
		Get
			Return strValor
		End Get
		Set(value As String)
			strValor = value
		End Set
	End Property

End Class
