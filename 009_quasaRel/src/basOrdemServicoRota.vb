''' <summary>
''' Groups one header and an ordered list of data items, and serializes them as OrdemServicoRota
''' with a Cabecalho child and a Dados child holding the items. The XML constructor rebuilds both
''' parts from that shape, and Clone copies an instance through fnToXml and that constructor.
''' </summary>
Public Class basOrdemServicoRota

    Private objCabecalho As basCabecalhoOrdemServicoRota
    Private objDados As List(Of basDadosOrdemServicoRota)

    Public Sub New()

        Try

            objCabecalho = New basCabecalhoOrdemServicoRota
            objDados = New List(Of basDadosOrdemServicoRota)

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

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

        Try

            ' The input root must be OrdemServicoRota. Wrapping the matches in a new XDocument
            ' copies them, because they already have a parent, and more than one Cabecalho would
            ' make an invalid document.
            objCabecalho = New basCabecalhoOrdemServicoRota(New XDocument(p_xmlEntrada.Elements("OrdemServicoRota").Elements("Cabecalho")))

            objDados = New List(Of basDadosOrdemServicoRota)

            objCabecalho = New basCabecalhoOrdemServicoRota(New XDocument(p_xmlEntrada.Elements("OrdemServicoRota").Elements("Cabecalho")))

            Dim i_Laco As Integer
            ' Gathers Dado elements from every Dados container under the root, in document order.
            ' Each one is copied into its own XDocument for an item.
            For i_Laco = 0 To p_xmlEntrada.Elements("OrdemServicoRota").Elements("Dados").Elements("Dado").Count - 1
                objDados.Add(New basDadosOrdemServicoRota(New XDocument(p_xmlEntrada.Elements("OrdemServicoRota").Elements("Dados").Elements("Dado").ElementAtOrDefault(i_Laco))))
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Function fnToXml() As XDocument

        Try

            Dim objXml As New XDocument(New XElement("OrdemServicoRota", ""))
            Dim xmlDado As XElement

            ' The header's root element is copied in as the first child, ahead of Dados.
            objXml.Elements("OrdemServicoRota").First.Add(objCabecalho.fnToXml.Elements())

            xmlDado = objXml.Elements("OrdemServicoRota").First
            xmlDado.Add(New XElement("Dados", ""))

            Dim i_Laco As Integer
            ' Items are appended in list order, so the order is kept on reload. fnToXml fails if
            ' Cabecalho or Dados has been set to Nothing.
            For i_Laco = 0 To objDados.Count - 1
                objXml.Elements("OrdemServicoRota").Elements("Dados").First.Add(objDados.Item(i_Laco).fnToXml.Elements())
            Next

            Return objXml

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function Clone() As basOrdemServicoRota

        Try

            Return New basOrdemServicoRota(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Property Cabecalho() As basCabecalhoOrdemServicoRota
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoOrdemServicoRota)
            objCabecalho = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so a caller's changes to it alter this object's next fnToXml output.
    ''' </summary>
    Public Property Dados() As List(Of basDadosOrdemServicoRota)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosOrdemServicoRota))
            objDados = value
        End Set
    End Property

End Class
