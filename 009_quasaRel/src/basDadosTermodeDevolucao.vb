' Holds the four text columns of one entry and carries them to and from an XML document rooted at
' <Dado>, with one child element per column. fnToXml writes that shape, and the XDocument
' constructor reads it back through sbMontaPorXml. Clone chains the two to copy an entry. The
' default constructor starts all four columns as empty strings.
Imports System.Xml.Linq
Imports System.Linq

Public Class basDadosTermodeDevolucao

    Private strcolunaQuantidade As String
    Private strcolunaDescricao As String
    Private strcolunaFator As String
    Private strcolunaUnidade As String

#Region " Construtor "

    Public Sub New()
        Try
            strcolunaQuantidade = ""
            strcolunaDescricao = ""
            strcolunaFator = ""
            strcolunaUnidade = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Expects a document rooted at &lt;Dado&gt;, the shape fnToXml produces.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Propriedades de String "

    Public Property colunaQuantidade() As String
        Get
            Return strcolunaQuantidade
        End Get
        Set(ByVal value As String)
            strcolunaQuantidade = value
        End Set
    End Property

    Public Property colunaDescricao() As String
        Get
            Return strcolunaDescricao
        End Get
        Set(ByVal value As String)
            strcolunaDescricao = value
        End Set
    End Property

    Public Property colunaFator() As String
        Get
            Return strcolunaFator
        End Get
        Set(ByVal value As String)
            strcolunaFator = value
        End Set
    End Property


    Public Property colunaUnidade() As String
        Get
            Return strcolunaUnidade
        End Get
        Set(ByVal value As String)
            strcolunaUnidade = value
        End Set
    End Property

#End Region

#Region " Propriedade dos Objetos "
#End Region

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

            With p_xmlEntrada
                ' VB's Value over a sequence takes the first match, or Nothing when there is none,
                ' so a missing child leaves its field Nothing rather than "". From
                ' <Dado><colunaFator>2</colunaFator></Dado>, only colunaFator gets "2". A root not
                ' named Dado leaves all four fields Nothing.
                strcolunaQuantidade = .Elements("Dado").Elements("colunaQuantidade").Value
                strcolunaDescricao = .Elements("Dado").Elements("colunaDescricao").Value
                strcolunaFator = .Elements("Dado").Elements("colunaFator").Value
                strcolunaUnidade = .Elements("Dado").Elements("colunaUnidade").Value
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try

            ' Starts with one empty <Dado> root, and the four columns are added under it in a
            ' fixed order.
            Dim docRetorno As New XDocument(New Object() { _
                    New XElement("Dado", "") _
                })

            ' A Nothing field is written as an empty element, which reads back as "".
            docRetorno.Elements("Dado").First.Add(New XElement("colunaQuantidade", strcolunaQuantidade))
            docRetorno.Elements("Dado").First.Add(New XElement("colunaDescricao", strcolunaDescricao))
            docRetorno.Elements("Dado").First.Add(New XElement("colunaFator", strcolunaFator))
            docRetorno.Elements("Dado").First.Add(New XElement("colunaUnidade", strcolunaUnidade))

            Return docRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies through XML, so a field that was Nothing comes back as "".
    ''' </summary>
    Public Function Clone() As basDadosTermodeDevolucao
        Try
            Return New basDadosTermodeDevolucao(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
