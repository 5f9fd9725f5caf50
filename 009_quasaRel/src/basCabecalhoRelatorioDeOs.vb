''' <summary>
''' Holds seven text fields of a report header and converts them to and from an XML document whose
''' root is &lt;Cabecalho&gt;, with one child element per field named after its property. The XML
''' constructor fills the fields by reading those child elements by name. fnToXml writes them back
''' under the same names, so the two are inverses of each other. Clone copies an instance by feeding
''' the output of one into the other. The parameterless constructor starts every field as an empty
''' string, and the properties read and write the fields with no checks.
''' </summary>
Public Class basCabecalhoRelatorioDeOs

    Private strtxNumeroContrato As String
    Private strtxCodigoCliente As String
    Private strtxCodPontoColeta As String
    Private strtxNumeroOs As String
    Private strtxDataInclusao As String
    Private strtxStatusUsados As String
    Private strtxEmpresa As String

    ''' <summary>
    ''' Empty strings rather than Nothing, so a fresh header serializes to seven empty elements and
    ''' reads back unchanged.
    ''' </summary>
    Sub New()
        Try
            strtxNumeroContrato = ""
            strtxCodigoCliente = ""
            strtxCodPontoColeta = ""
            strtxNumeroOs = ""
            strtxDataInclusao = ""
            strtxStatusUsados = ""
            strtxEmpresa = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Expects a document whose root element is &lt;Cabecalho&gt;; the axis queries below look only
    ''' at the document's top-level element, so a header nested deeper in a larger document is not
    ''' found.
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
            ' The .Value of an axis query is the text of the first matching element, or Nothing
            ' when none exists; a missing child therefore leaves its field Nothing rather than
            ' empty, and any duplicates after the first are ignored.
            strtxNumeroContrato = p_xmlEntrada.<Cabecalho>.<txNumeroContrato>.Value
            strtxCodigoCliente = p_xmlEntrada.<Cabecalho>.<txCodigoCliente>.Value
            strtxCodPontoColeta = p_xmlEntrada.<Cabecalho>.<txCodPontoColeta>.Value
            strtxNumeroOs = p_xmlEntrada.<Cabecalho>.<txNumeroOs>.Value
            strtxDataInclusao = p_xmlEntrada.<Cabecalho>.<txDataInclusao>.Value
            strtxStatusUsados = p_xmlEntrada.<Cabecalho>.<txStatusUsados>.Value
            strtxEmpresa = p_xmlEntrada.<Cabecalho>.<txEmpresa>.Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As System.Xml.Linq.XDocument
        Try
            Dim xmlEntrada = New System.Xml.Linq.XDocument(<Cabecalho>
                                                           </Cabecalho>)

            ' Children are appended in declaration order, but sbMontaPorXml looks them up by name,
            ' so reordering these calls does not affect reading back. A field holding Nothing
            ' embeds no content and produces an empty element.
            xmlEntrada.<Cabecalho>.First.Add(<txNumeroContrato>
                                                 <%= strtxNumeroContrato %>
                                             </txNumeroContrato>)

            xmlEntrada.<Cabecalho>.First.Add(<txCodigoCliente>
                                                 <%= strtxCodigoCliente %>
                                             </txCodigoCliente>)

            xmlEntrada.<Cabecalho>.First.Add(<txCodPontoColeta>
                                                 <%= strtxCodPontoColeta %>
                                             </txCodPontoColeta>)

            xmlEntrada.<Cabecalho>.First.Add(<txNumeroOs>
                                                 <%= strtxNumeroOs %>
                                             </txNumeroOs>)

            xmlEntrada.<Cabecalho>.First.Add(<txDataInclusao>
                                                 <%= strtxDataInclusao %>
                                             </txDataInclusao>)

            xmlEntrada.<Cabecalho>.First.Add(<txStatusUsados>
                                                 <%= strtxStatusUsados %>
                                             </txStatusUsados>)

            xmlEntrada.<Cabecalho>.First.Add(<txEmpresa>
                                                 <%= strtxEmpresa %>
                                             </txEmpresa>)


            Return xmlEntrada


        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Copies by serializing to XML and parsing it back, so the copy shares no object with this
    ''' instance; a field that was Nothing comes back as an empty string, because its element was
    ''' written empty.
    ''' </summary>
    Public Function Clone() As basCabecalhoRelatorioDeOs
        Try
            Return New basCabecalhoRelatorioDeOs(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property txNumeroContrato() As String
        Get
            Return strtxNumeroContrato
        End Get
        Set(ByVal value As String)
            strtxNumeroContrato = value
        End Set
    End Property

    Public Property txCodigoCliente() As String
        Get
            Return strtxCodigoCliente
        End Get
        Set(ByVal value As String)
            strtxCodigoCliente = value
        End Set
    End Property

    Public Property txCodPontoColeta() As String
        Get
            Return strtxCodPontoColeta
        End Get
        Set(ByVal value As String)
            strtxCodPontoColeta = value
        End Set
    End Property

    Public Property txNumeroOs() As String
        Get
            Return strtxNumeroOs
        End Get
        Set(ByVal value As String)
            strtxNumeroOs = value
        End Set
    End Property

    Public Property txDataInclusao() As String
        Get
            Return strtxDataInclusao
        End Get
        Set(ByVal value As String)
            strtxDataInclusao = value
        End Set
    End Property

    Public Property txStatusUsados() As String
        Get
            Return strtxStatusUsados
        End Get
        Set(ByVal value As String)
            strtxStatusUsados = value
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
