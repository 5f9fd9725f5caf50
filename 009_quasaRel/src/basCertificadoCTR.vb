' Combines one header object and an ordered list of row objects into a single XML document shaped
' <CertificadoCTR><Cabecalho/><Dados><Dado/>…</Dados></CertificadoCTR>. Reading hands each piece
' to its own class wrapped in a separate XDocument, because those classes expect their element as
' the document root. Writing asks each piece for its document and splices the root elements back
' in, and Clone round-trips through that XML.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Xml.Linq

Public Class basCertificadoCTR

    'Declaração de todos objeto(s) como uma propriedade
    Private objCabecalho as basCabecalhoCertificadoCTR
    Private objDados as list(Of basDadosCertificadoCTR)

    'Constructor 1: Todos parametro(s) - via classe normal
    Public Sub New()
        Try
			objCabecalho = New basCabecalhoCertificadoCTR()
			objDados = New List(Of basDadosCertificadoCTR)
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

			' Wrapping the selected Cabecalho element in a new XDocument makes it the root, which
			' is what the header class's axes expect.
			objCabecalho = New basCabecalhoCertificadoCTR(New XDocument(p_xmlEntrada.Elements("CertificadoCTR").Elements("Cabecalho")))
			objDados = new List(Of basDadosCertificadoCTR)

            objCabecalho = New basCabecalhoCertificadoCTR(New XDocument(p_xmlEntrada.Elements("CertificadoCTR").Elements("Cabecalho")))
		
			' Each Dado under Dados becomes one list item, in document order; with no Dado
			' elements the list stays empty. Count and ElementAtOrDefault rerun the query, so the
			' elements are rescanned for every index.
			For i as integer = 0 to p_xmlEntrada.Elements("CertificadoCTR").Elements("Dados").Elements("Dado").Count - 1
				objDados.Add(New basDadosCertificadoCTR(New XDocument(p_xmlEntrada.Elements("CertificadoCTR").Elements("Dados").Elements("Dado").ElementAtOrDefault(i))))
			Next

        Catch e As Exception
            Throw e
        End Try

    End Sub

    'Sub para gerar o xml com todos parametro(s)
    Public Function fnToXml() As XDocument

        Try

            Dim objXml As new XDocument(New XElement("CertificadoCTR",""))

			' Elements yields the header document's <Cabecalho> root, which is added here as a
			' child. Cabecalho must not be Nothing, and no list item may be Nothing, or these
			' calls throw.
			objXml.Elements("CertificadoCTR").First.Add(objCabecalho.fnToXml.Elements)
			' Dados is written even when the list is empty, so reading it back gives an empty list
			' rather than a failure.
			objXml.Elements("CertificadoCTR").First.Add(New XElement("Dados", ""))
			For i as integer = 0 to objDados.Count - 1
			objXml.Elements("CertificadoCTR").Elements("Dados").First.Add(objDados(i).fnToXml.Elements)
			Next

            Return objXml

        Catch e As Exception
            Throw e
        End Try

    End Function

    'Sub para fornecer um clone de uma instância completa dela mesma
    Public Function Clone() As basCertificadoCTR

        Try

            Return New basCertificadoCTR(fnToXml)

        Catch e As Exception
            Throw e
        End Try

    End Function


    'Declaração das Properties
	Public Property Cabecalho As basCabecalhoCertificadoCTR
		Get
			Return objCabecalho
		End Get
		Set(value As basCabecalhoCertificadoCTR)
			objCabecalho = value
		End Set
	End Property

	Public Property Dados As List(Of basDadosCertificadoCTR)
		Get
			' This returns the live list, so a caller's Add or Remove changes this object
			' directly.
			Return objDados
		End Get
		Set(value As List(Of basDadosCertificadoCTR))
			objDados = value
		End Set
	End Property

End Class
