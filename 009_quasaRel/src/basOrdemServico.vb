''' <summary>
''' Groups one basCabecalhoOrdemServico header with a list of basDadosOrdemServico items and
''' converts the whole to and from an XML document rooted at OrdemServico. That document holds the
''' header's Cabecalho element and a Dados element with one child per item. Each part is read and
''' written by its own class, and this class only splits and joins their documents.
''' </summary>
Public Class basOrdemServico

    Private objCabecalho As basCabecalhoOrdemServico
    Private objDados As List(Of basDadosOrdemServico)

    Public Sub New()
        Try
            objCabecalho = New basCabecalhoOrdemServico
            objDados = New List(Of basDadosOrdemServico)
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
            ' Each part gets its own document; more than one Cabecalho under OrdemServico would
            ' make XDocument throw, since a document allows a single root.
            objCabecalho = New basCabecalhoOrdemServico(New XDocument(p_xmlEntrada.<OrdemServico>.<Cabecalho>))
            objDados = New List(Of basDadosOrdemServico)
            Me.objCabecalho = New basCabecalhoOrdemServico(New XDocument(p_xmlEntrada.<OrdemServico>.<Cabecalho>))
            ' Only Dado children of Dados are read, so items survive a round trip only if each
            ' item's fnToXml root is named Dado. With no items, 0 To -1 runs no iterations and the
            ' list stays empty.
            For iCont As Integer = 0 To p_xmlEntrada.<OrdemServico>.<Dados>.<Dado>.Count - 1
                Me.objDados.Add(New basDadosOrdemServico(New XDocument(p_xmlEntrada.<OrdemServico>.<Dados>.<Dado>(iCont))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Dim xmlDocumento As New XDocument(<OrdemServico></OrdemServico>)


            ' Elements() of the header's document yields its root, so the Cabecalho element
            ' itself, not just its children, lands under OrdemServico.
            xmlDocumento.<OrdemServico>.First.Add(objCabecalho.fnToXml.Elements())

            xmlDocumento.<OrdemServico>.First.Add(<Dados></Dados>)

            ' Items are appended in list order; Dados must not be Nothing here, because its Count
            ' is read.
            For iCont As Integer = 0 To Me.objDados.Count - 1
                xmlDocumento.<OrdemServico>.<Dados>.First.Add(Me.objDados(iCont).fnToXml.Elements)
            Next
            Return xmlDocumento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basOrdemServico
        Try
            Return New basOrdemServico(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Propriedades"

    Public Property Cabecalho As basCabecalhoOrdemServico
        Get
            Return objCabecalho
        End Get
        Set(value As basCabecalhoOrdemServico)
            objCabecalho = value
        End Set
    End Property

    Public Property Dados As List(Of basDadosOrdemServico)
        Get
            Return objDados
        End Get
        Set(value As List(Of basDadosOrdemServico))
            objDados = value
        End Set
    End Property

#End Region

End Class
