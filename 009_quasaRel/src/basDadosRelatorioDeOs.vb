''' <summary>
''' Holds six text fields describing one row of the report and converts them to and from an XML
''' document rooted at &lt;Dado&gt;, with one child element per field. sbMontaPorXml reads the
''' children by name, fnToXml writes them back, and Clone chains the two to produce an independent
''' copy. basRelatorioDeOs builds one instance per &lt;Dado&gt; element it finds and writes each
''' one's root back under its &lt;Dados&gt; element.
''' </summary>
Public Class basDadosRelatorioDeOs

    Private strtxCliente As String
    Private strtxNOs As String
    Private strtxPontoColeta As String
    Private strtxCidade As String
    Private strtxStatus As String
    Private strtxContrato As String

    ''' <summary>
    ''' Every field starts as an empty string, so a new row writes out complete, empty elements.
    ''' </summary>
    Sub New()
        Try
            strtxCliente = ""
            strtxNOs = ""
            strtxPontoColeta = ""
            strtxCidade = ""
            strtxStatus = ""
            strtxContrato = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The document passed in must have &lt;Dado&gt; as its root element; basRelatorioDeOs wraps
    ''' each &lt;Dado&gt; it finds in its own document before calling this.
    ''' </summary>
    Sub New(ByVal p_xmlEntrada As System.Xml.Linq.XDocument)
        Try
            Call sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As System.Xml.Linq.XDocument)
        Try
            ' Each lookup takes the first element with that name; when the element is missing,
            ' .Value yields Nothing and the field holds Nothing until it is set.
            strtxCliente = p_xmlEntrada.<Dado>.<txCliente>.Value
            strtxNOs = p_xmlEntrada.<Dado>.<txNOs>.Value
            strtxPontoColeta = p_xmlEntrada.<Dado>.<txPontoColeta>.Value
            strtxCidade = p_xmlEntrada.<Dado>.<txCidade>.Value
            strtxStatus = p_xmlEntrada.<Dado>.<txStatus>.Value
            strtxContrato = p_xmlEntrada.<Dado>.<txContrato>.Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As System.Xml.Linq.XDocument
        Try
            ' The root is built first and one child is appended per field; these element names
            ' must stay identical to those read in sbMontaPorXml, or Clone and any reload lose
            ' that field.
            Dim xmlEntrada = New System.Xml.Linq.XDocument(<Dado>
                                                           </Dado>)
            xmlEntrada.<Dado>.First.Add(<txCliente>
                                            <%= strtxCliente %>
                                        </txCliente>)

            xmlEntrada.<Dado>.First.Add(<txNOs>
                                            <%= strtxNOs %>
                                        </txNOs>)

            xmlEntrada.<Dado>.First.Add(<txPontoColeta>
                                            <%= strtxPontoColeta %>
                                        </txPontoColeta>)

            xmlEntrada.<Dado>.First.Add(<txCidade>
                                            <%= strtxCidade %>
                                        </txCidade>)

            xmlEntrada.<Dado>.First.Add(<txStatus>
                                            <%= strtxStatus %>
                                        </txStatus>)

            xmlEntrada.<Dado>.First.Add(<txContrato>
                                            <%= strtxContrato %>
                                        </txContrato>)

            Return xmlEntrada


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basDadosRelatorioDeOs
        Try
            ' For example, a row whose txCidade is Nothing serializes as an empty <txCidade>
            ' element, and the clone's txCidade is an empty string; all other values are copied as
            ' text.
            Return New basDadosRelatorioDeOs(fnToXml())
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

    Public Property txCidade() As String
        Get
            Return strtxCidade
        End Get
        Set(ByVal value As String)
            strtxCidade = value
        End Set
    End Property

    Public Property txStatus() As String
        Get
            Return strtxStatus
        End Get
        Set(ByVal value As String)
            strtxStatus = value
        End Set
    End Property

    Public Property txContrato() As String
        Get
            Return strtxContrato
        End Get
        Set(ByVal value As String)
            strtxContrato = value
        End Set
    End Property

End Class
