' Holds one report as a header plus a list of rows and converts it to and from an XML document
' shaped CacambasRetiradas > Cabecalho, Dados > Dado. Each of the three classes builds itself from
' an XDocument through sbMontaPorXml and writes itself back through fnToXml. The outer class hands
' the header and each row their own element and collects their output. Every value is kept as
' plain text with no parsing or validation. Clone in each class is a write-then-read round trip,
' so the layout fnToXml emits must stay in step with what sbMontaPorXml reads.
Imports System.Xml.Serialization
Imports System.Xml.Linq

Public Class basCacambasRetiradas
    Private objCabecalho As basCabecalhoCacambasRetiradas
    Private objDados As List(Of basDadosCacambasRetiradas)

    ''' <summary>
    ''' Starts with an empty header and an empty row list, so fnToXml can run on a new instance
    ''' without further setup.
    ''' </summary>
    Public Sub New()
        Try
            objCabecalho = New basCabecalhoCacambasRetiradas
            objDados = New List(Of basDadosCacambasRetiradas)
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

    ''' <summary>
    ''' Reads the header and every Dado row from under the CacambasRetiradas root. Element names are
    ''' matched exactly and without namespace, so a document with another root leaves every header
    ''' field Nothing and the row list empty.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' Each selected element already belongs to the input document, so wrapping it in a new
            ' XDocument adds a copy and leaves the input untouched. More than one Cabecalho
            ' element would make this throw, because a document takes only one root.
            objCabecalho = New basCabecalhoCacambasRetiradas(New XDocument(p_xmlEntrada.<CacambasRetiradas>.<Cabecalho>))
            objDados = New List(Of basDadosCacambasRetiradas)

            objCabecalho = New basCabecalhoCacambasRetiradas(New XDocument(p_xmlEntrada.<CacambasRetiradas>.<Cabecalho>))

            ' With no Dado elements the range is 0 To -1 and the body never runs, leaving Dados
            ' empty. Rows are added in document order, e.g. three Dado elements give indices 0, 1
            ' and 2.
            For NCont As Integer = 0 To (p_xmlEntrada.<CacambasRetiradas>.<Dados>.<Dado>.Count - 1)
                objDados.Add(New basDadosCacambasRetiradas(New XDocument(p_xmlEntrada.<CacambasRetiradas>.<Dados>.<Dado>(NCont))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the root, appends the header's Cabecalho element, then appends an empty Dados element
    ''' that each row's Dado element is added to. This matches the layout sbMontaPorXml reads.
    ''' Cabecalho and Dados must not be Nothing here, or the calls on them fail.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlRetorno As New XDocument(
                            <CacambasRetiradas></CacambasRetiradas>)

            ' Elements on the returned document yields just its root, so the Cabecalho element
            ' itself is inserted rather than its children.
            xmlRetorno.<CacambasRetiradas>.First.Add(objCabecalho.fnToXml.Elements)

            xmlRetorno.<CacambasRetiradas>.First.Add(<Dados></Dados>)

            For NCont As Integer = 0 To (objDados.Count - 1)
                xmlRetorno.<CacambasRetiradas>.<Dados>.First.Add(objDados.Item(NCont).fnToXml().Elements)
            Next

            Return xmlRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Makes a deep copy by serializing to XML and parsing it back, so the clone shares no header
    ''' or list with this instance. Any Nothing text field comes back as an empty string, because
    ''' the empty element written for it reads back as "".
    ''' </summary>
    Public Function Clone() As basCacambasRetiradas
        Try
            Dim objCacambasRetiradas As New basCacambasRetiradas(fnToXml)
            Return objCacambasRetiradas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Cabecalho() As basCabecalhoCacambasRetiradas
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoCacambasRetiradas)
            objCabecalho = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the live list, so adding or removing rows through it changes what
    ''' fnToXml writes.
    ''' </summary>
    Public Property Dados() As List(Of basDadosCacambasRetiradas)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosCacambasRetiradas))
            objDados = value
        End Set
    End Property
End Class

''' <summary>
''' Header with two text fields, read from and written to a single Cabecalho element.
''' </summary>
Public Class basCabecalhoCacambasRetiradas
    Private strtxPeriodo As String
    Private strtxEmpresa As String


    Public Sub New()
        Try
            strtxPeriodo = ""
            strtxEmpresa = ""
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

    ''' <summary>
    ''' Expects the document root to be Cabecalho. A missing txPeriodo or txEmpresa child leaves
    ''' that field Nothing instead of throwing, since Value on an empty selection is Nothing.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            strtxPeriodo = p_xmlEntrada.<Cabecalho>.<txPeriodo>.Value
            strtxEmpresa = p_xmlEntrada.<Cabecalho>.<txEmpresa>.Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' An embedded Nothing produces an empty element, so both children are written even when a
    ''' field was never set.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlCabecalho As New XDocument(
                           <Cabecalho>
                           </Cabecalho>)

            xmlCabecalho.<Cabecalho>.First.Add(<txPeriodo><%= strtxPeriodo %></txPeriodo>)
            xmlCabecalho.<Cabecalho>.First.Add(<txEmpresa><%= strtxEmpresa %></txEmpresa>)

            Return xmlCabecalho
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basCabecalhoCacambasRetiradas
        Try
            Dim objCabecalhoCacambasRetiradas As New basCabecalhoCacambasRetiradas(fnToXml)
            Return objCabecalhoCacambasRetiradas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property txPeriodo() As String
        Get
            Return strtxPeriodo
        End Get
        Set(ByVal value As String)
            strtxPeriodo = value
        End Set
    End Property

    Public Property txEmpresa() As String
        Get
            Return strtxEmpresa
        End Get
        Set(ByVal value As String)
            strtxEmpresa = value
        End Set
    End Property
End Class

''' <summary>
''' One row with five text fields kept as given; txDtRota is stored as text and is not parsed as a
''' date.
''' </summary>
Public Class basDadosCacambasRetiradas
    Private strtxCliente As String
    Private strtxNOs As String
    Private strtxPontoColeta As String
    Private strtxNrota As String
    Private strtxDtRota As String


    Public Sub New()
        Try
            strtxCliente = ""
            strtxNOs = ""
            strtxPontoColeta = ""
            strtxNrota = ""
            strtxDtRota = ""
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

    ''' <summary>
    ''' Expects the root to be Dado. Each absent child leaves its field Nothing, e.g. a Dado holding
    ''' only txCliente yields four Nothing fields.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            strtxCliente = p_xmlEntrada.<Dado>.<txCliente>.Value
            strtxNOs = p_xmlEntrada.<Dado>.<txNOs>.Value
            strtxPontoColeta = p_xmlEntrada.<Dado>.<txPontoColeta>.Value
            strtxNrota = p_xmlEntrada.<Dado>.<txNrota>.Value
            strtxDtRota = p_xmlEntrada.<Dado>.<txDtRota>.Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes all five children in a fixed order. sbMontaPorXml looks them up by name, so the order
    ''' matters only to other readers of the XML.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlDados As New XDocument(
                           <Dado>
                           </Dado>)

            xmlDados.<Dado>.First.Add(<txCliente><%= strtxCliente %></txCliente>)
            xmlDados.<Dado>.First.Add(<txNOs><%= strtxNOs %></txNOs>)
            xmlDados.<Dado>.First.Add(<txPontoColeta><%= strtxPontoColeta %></txPontoColeta>)
            xmlDados.<Dado>.First.Add(<txNrota><%= strtxNrota %></txNrota>)
            xmlDados.<Dado>.First.Add(<txDtRota><%= strtxDtRota %></txDtRota>)

            Return xmlDados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Round trip through fnToXml and the XML constructor, giving an independent copy of the row.
    ''' </summary>
    Public Function Clone() As basDadosCacambasRetiradas
        Try
            Dim objDadosCacambasRetiradas As New basDadosCacambasRetiradas(fnToXml)
            Return objDadosCacambasRetiradas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property txCliente() As String
        Get
            Return strtxCliente
        End Get
        Set(ByVal value As String)
            strtxCliente = value
        End Set
    End Property

    Public Property txNOs() As String
        Get
            Return strtxNOs
        End Get
        Set(ByVal value As String)
            strtxNOs = value
        End Set
    End Property

    Public Property txPontoColeta() As String
        Get
            Return strtxPontoColeta
        End Get
        Set(ByVal value As String)
            strtxPontoColeta = value
        End Set
    End Property

    Public Property txNrota() As String
        Get
            Return strtxNrota
        End Get
        Set(ByVal value As String)
            strtxNrota = value
        End Set
    End Property

    Public Property txDtRota() As String
        Get
            Return strtxDtRota
        End Get
        Set(ByVal value As String)
            strtxDtRota = value
        End Set
    End Property

End Class
