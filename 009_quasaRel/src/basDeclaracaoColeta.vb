' Groups one header with a list of item objects and converts them to and from a DeclaracaoColeta
' XML document that holds the header element and an Itens element of Item children. sbMontaPorXml
' splits the input into one small document per part and passes each to that part's own XML
' constructor. fnToXml asks each part for its document and adds its root elements back in. Clone
' chains the two, so every part is rebuilt from text.
Imports System.Xml.Linq
Imports System.Linq

Public Class basDeclaracaoColeta
    Private objCabecalho As basCabecalhoDeclaracaoColeta
    ''' <summary>
    ''' This list is returned directly through Dados, so items a caller adds to it are included in
    ''' the next fnToXml.
    ''' </summary>
    Private objDados As List(Of basDadosDeclaracaoColeta)

    Public Sub New()
        Try
            Cabecalho = New basCabecalhoDeclaracaoColeta
            Dados = New List(Of basDadosDeclaracaoColeta)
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

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' The header document is built from the Cabecalho elements under DeclaracaoColeta;
            ' when there are none, the header constructor receives an empty document.
            Cabecalho = New basCabecalhoDeclaracaoColeta(New XDocument(p_xmlEntrada.Elements("DeclaracaoColeta").Elements("Cabecalho")))
            Dados = New List(Of basDadosDeclaracaoColeta)
            Cabecalho = New basCabecalhoDeclaracaoColeta(New XDocument(p_xmlEntrada.Elements("DeclaracaoColeta").Elements("Cabecalho")))

            ' The upper bound is counted once before the loop. Each Item element becomes the root
            ' of its own document, which is passed to an item constructor, and the items keep
            ' their document order.
            For intIndice As Integer = 0 To p_xmlEntrada.Elements("DeclaracaoColeta").Elements("Itens").Elements("Item").Count - 1
                Dados.Add(New basDadosDeclaracaoColeta(New XDocument((p_xmlEntrada.Elements("DeclaracaoColeta").Elements("Itens").Elements("Item")(intIndice)))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Cabecalho and Dados must not be Nothing here. The root elements of the header and of each
    ''' item are added as they are, so a later read only finds them if they are named Cabecalho and
    ''' Item.
    ''' </summary>
    Function fnToXml() As XDocument
        Try
            'Cria um documento de XML.
            Dim docSaida As New XDocument(<DeclaracaoColeta></DeclaracaoColeta>)

            'Preencher os dados do Cabecalho.
            docSaida.Elements("DeclaracaoColeta").First.Add(Cabecalho.fnToXml.Elements())

            'Preenche os dados.
            docSaida.Elements("DeclaracaoColeta").First.Add(<Itens></Itens>)
            For intIndice As Integer = 0 To Dados.Count - 1
                docSaida.Elements("DeclaracaoColeta").Elements("Itens").First.Add(Dados(intIndice).fnToXml.Elements)
            Next

            'Retorna com o docSaida.
            fnToXml = docSaida
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basDeclaracaoColeta
        Try
            Clone = New basDeclaracaoColeta(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Property Cabecalho() As basCabecalhoDeclaracaoColeta
        Get
            Cabecalho = Me.objCabecalho
        End Get
        Set(ByVal Valor As basCabecalhoDeclaracaoColeta)
            Me.objCabecalho = Valor
        End Set
    End Property

    Public Property Dados() As List(Of basDadosDeclaracaoColeta)
        Get
            Dados = Me.objDados
        End Get
        Set(ByVal Valor As List(Of basDadosDeclaracaoColeta))
            Me.objDados = Valor
        End Set
    End Property
End Class
