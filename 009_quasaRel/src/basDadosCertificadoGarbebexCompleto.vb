' Wraps a single barcode string and converts it to and from an XML document with a Dado root
' holding one CodigoDeBarras0 child. Clone writes the object out with fnToXml and reads it back
' through the XML constructor, so the copy shares nothing with the original.
Imports System.Xml.Linq
Imports System.Linq

Public Class basDadosCertificadoGarbebexCompleto
    Private strCodigoDeBarras0 As String 'local copy

    Public Sub New()
        Try
            Me.CodigoDeBarras0 = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            Call Me.sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The root element must be named Dado. If the root or its CodigoDeBarras0 child is missing,
    ''' the property becomes Nothing instead of raising an error.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            Me.CodigoDeBarras0 = p_xmlEntrada.Elements("Dado").Elements("CodigoDeBarras0").Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            'Cria um XML novo.
            Dim XmlSaida As New XDocument(<Dado></Dado>)

            'Preenchimento dos Dados
            XmlSaida.Elements("Dado").First.Add(<CodigoDeBarras0><%= Me.CodigoDeBarras0 %></CodigoDeBarras0>)

            fnToXml = XmlSaida
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basDadosCertificadoGarbebexCompleto
        Try
            Clone = New basDadosCertificadoGarbebexCompleto(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Property CodigoDeBarras0() As String
        Get
            CodigoDeBarras0 = Me.strCodigoDeBarras0
        End Get
        Set(ByVal num As String)
            strCodigoDeBarras0 = num
        End Set
    End Property
End Class
