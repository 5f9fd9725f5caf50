''' <summary>
''' Represents a debit note as one header object plus a list of record objects. It converts to and
''' from XML in which &lt;NotaDebito&gt; holds the header element and a &lt;Dados&gt; element with
''' one &lt;Dado&gt; per record. Each piece is passed in its own document to the header or record
''' class, and Clone is a round trip through fnToXml.
''' </summary>
Public Class basNotaDebito

#Region "Atributos"

    Private objCabecalho As basCabecalhoNotaDebito
    Private objDados As List(Of basDadosNotaDebito)

#End Region

#Region "Construtores"

    Public Sub New()
        Try
            objCabecalho = New basCabecalhoNotaDebito
            objDados = New List(Of basDadosNotaDebito)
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
            ' Passing an element that already belongs to p_xmlEntrada into a new XDocument copies
            ' it, so the header class works on its own document.
            objCabecalho = New basCabecalhoNotaDebito(New XDocument(p_xmlEntrada.<NotaDebito>.<Cabecalho>))
            objDados = New List(Of basDadosNotaDebito)

            objCabecalho = New basCabecalhoNotaDebito(New XDocument(p_xmlEntrada.<NotaDebito>.<Cabecalho>))
            ' Records are read in document order. With no <Dado> elements the loop does not run
            ' and Dados stays empty.
            For intIndice As Integer = 0 To p_xmlEntrada.<NotaDebito>.<Dados>.<Dado>.Count - 1
                objDados.Add(New basDadosNotaDebito(New XDocument(p_xmlEntrada.<NotaDebito>.<Dados>.<Dado>.ElementAtOrDefault(intIndice))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Públicos"

    Public Function fnToXml() As XDocument
        Try
            Dim xmlRetorno As New XDocument(<NotaDebito></NotaDebito>)

            ' Elements of the returned document yields its root, which is appended as a child.
            ' Clone keeps the header only if that root is named Cabecalho.
            xmlRetorno.<NotaDebito>.First.Add(objCabecalho.fnToXml.Elements)
            xmlRetorno.<NotaDebito>.First.Add(<Dados></Dados>)
            For intIndice As Integer = 0 To objDados.Count - 1
                ' Each record's root must likewise be a Dado element to survive Clone.
                xmlRetorno.<NotaDebito>.<Dados>.First.Add(objDados(intIndice).fnToXml.Elements)
            Next

            Return xmlRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basNotaDebito
        Try
            Return New basNotaDebito(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Propriedades"

    Public Property Cabecalho() As basCabecalhoNotaDebito
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoNotaDebito)
            objCabecalho = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the live list, so callers change this note directly. fnToXml expects both
    ''' properties to be non-Nothing.
    ''' </summary>
    Public Property Dados() As List(Of basDadosNotaDebito)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosNotaDebito))
            objDados = value
        End Set
    End Property

#End Region

End Class
