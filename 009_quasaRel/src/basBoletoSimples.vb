' Holds a bank-slip batch as one header object and a list of detail objects, and converts it to
' and from an XML document. The document's root is BoletoSimples, with a Cabecalho child and a
' Dados child that holds one Dado per detail. The XML constructor parses through sbMontaPorXml and
' fnToXml writes the same shape back. Clone chains the two, so the copy gets a new header, list
' and detail objects.
Option Explicit On
Option Strict On

Imports System.Xml.Linq

Public Class basBoletoSimples

    Private objCabecalho As basCabecalhoBoletoSimples
    Private objDados As List(Of basDadosBoletoSimples)

    Public Sub New()

        Try

            ' Starts with a default header and zero details, so fnToXml can run at once and emits
            ' an empty Dados element.
            objCabecalho = New basCabecalhoBoletoSimples
            objDados = New List(Of basDadosBoletoSimples)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)

        Try
            objCabecalho = New basCabecalhoBoletoSimples(New XDocument(p_xmlEntrada.Elements("BoletoSimples").Elements("Cabecalho")))

            objDados = New List(Of basDadosBoletoSimples)

            objCabecalho = New basCabecalhoBoletoSimples(New XDocument(p_xmlEntrada.Elements("BoletoSimples").Elements("Cabecalho")))

            ' Each Dado under Dados is wrapped in its own XDocument so the detail constructor sees
            ' it as the root; with no Dado elements the count is 0, the loop runs from 0 to -1 and
            ' the list stays empty.
            For intLoop As Integer = 0 To CInt(p_xmlEntrada.Elements("BoletoSimples").Elements("Dados").Elements("Dado").Count) - 1
                objDados.Add(New basDadosBoletoSimples(New XDocument(p_xmlEntrada.Elements("BoletoSimples").Elements("Dados").Elements("Dado")(intLoop))))
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function fnToXml() As XDocument

        Try

            Dim xmlReturn As XDocument = New XDocument(<BoletoSimples></BoletoSimples>)
            ' Adds the header's root Cabecalho element, not its document, as a child of
            ' BoletoSimples, so Cabecalho comes before Dados.
            xmlReturn.Elements("BoletoSimples").First.Add(objCabecalho.fnToXml.Elements)
            xmlReturn.Elements("BoletoSimples").First.Add(New XElement("Dados", ""))
            For intLoop As Integer = 0 To objDados.Count - 1 Step 1
                ' Each detail's root element goes under the single Dados element, in list order.
                xmlReturn.Elements("BoletoSimples").Elements("Dados").First.Add(objDados(intLoop).fnToXml.Elements)
            Next
            Return xmlReturn

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function Clone() As basBoletoSimples

        Try
            ' Copies by writing to XML and parsing it back, so only data that fnToXml writes
            ' reaches the copy.
            Return New basBoletoSimples(Me.fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Propiedades"

    Public Property Cabecalho() As basCabecalhoBoletoSimples
        Get
            Return objCabecalho
        End Get
        Set(ByVal Value As basCabecalhoBoletoSimples)
            objCabecalho = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the live list, so a caller that adds items changes this object; the
    ''' setter swaps the reference itself.
    ''' </summary>
    Public Property Dados() As List(Of basDadosBoletoSimples)
        Get
            Return objDados
        End Get
        Set(ByVal Value As List(Of basDadosBoletoSimples))
            objDados = Value
        End Set
    End Property

#End Region

End Class
