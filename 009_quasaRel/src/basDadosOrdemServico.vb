''' <summary>
''' Holds sixteen text fields for a service order, as two parallel sets where the second set's names
''' end in 2, and converts them to and from a flat XML document rooted at Dado. Build an instance
''' either empty or from XML. sbMontaPorXml and fnToXml use the same sixteen tag names, so the
''' output of fnToXml can be fed back into the XML constructor. Clone relies on that round trip to
''' produce an independent copy. The properties read and write the same fields that both conversions
''' use.
''' </summary>
Public Class basDadosOrdemServico


#Region "Atributos"

    ''' <summary>
    ''' Each field maps one-to-one to a property and to a child tag of Dado; the fields without 2
    ''' and those with 2 are handled identically and never affect each other.
    ''' </summary>
    Private strtxCliente As String
    Private strtxTelefone As String
    Private strtxContato As String
    Private strtxColeta As String
    Private strtxRoteiro As String
    Private strtxCpnj As String
    Private strtxOs As String
    Private strColocar As String
    Private strtxCliente2 As String
    Private strtxTelefone2 As String
    Private strtxContato2 As String
    Private strtxColeta2 As String
    Private strtxRoteiro2 As String
    Private strtxCpnj2 As String
    Private strtxOs2 As String
    Private strColocar2 As String

#End Region

#Region "Construtor"

    ''' <summary>
    ''' Every text field starts as an empty string, except colocar and colocar2, which start as "1";
    ''' that value is then what fnToXml writes if no setter changes it.
    ''' </summary>
    Public Sub New()

        Try

            strtxCliente = ""
            strtxTelefone = ""
            strtxContato = ""
            strtxColeta = ""
            strtxRoteiro = ""
            strtxCpnj = ""
            strtxOs = ""
            strColocar = "1"
            strtxCliente2 = ""
            strtxTelefone2 = ""
            strtxContato2 = ""
            strtxColeta2 = ""
            strtxRoteiro2 = ""
            strtxCpnj2 = ""
            strtxOs2 = ""
            strColocar2 = "1"

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' This path does not run the parameterless defaults, so every field, including colocar and
    ''' colocar2, takes only what sbMontaPorXml reads from the input.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)

        Try

            sbMontaPorXml(p_xmlEntrada)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Expects the document root itself to be named Dado, because Elements on an XDocument looks
    ''' only at the root. Each .Value here is the Visual Basic axis extension: it returns the text
    ''' of the first matching element, or Nothing when none exists. A missing tag, or a root with
    ''' another name, therefore leaves the field as Nothing rather than "" or "1". With duplicate
    ''' tags only the first counts. For example, &lt;Dado&gt;&lt;txOs&gt;7&lt;/txOs&gt;&lt;/Dado&gt;
    ''' gives txOs = "7" and Nothing for the other fifteen fields.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

        Try

            strtxCliente = p_xmlEntrada.Elements("Dado").Elements("txCliente").Value
            strtxTelefone = p_xmlEntrada.Elements("Dado").Elements("txTelefone").Value
            strtxContato = p_xmlEntrada.Elements("Dado").Elements("txContato").Value
            strtxColeta = p_xmlEntrada.Elements("Dado").Elements("txColeta").Value
            strtxRoteiro = p_xmlEntrada.Elements("Dado").Elements("txRoteiro").Value
            strtxCpnj = p_xmlEntrada.Elements("Dado").Elements("txCpnj").Value
            strtxOs = p_xmlEntrada.Elements("Dado").Elements("txOs").Value
            strColocar = p_xmlEntrada.Elements("Dado").Elements("colocar").Value
            strtxCliente2 = p_xmlEntrada.Elements("Dado").Elements("txCliente2").Value
            strtxTelefone2 = p_xmlEntrada.Elements("Dado").Elements("txTelefone2").Value
            strtxContato2 = p_xmlEntrada.Elements("Dado").Elements("txContato2").Value
            strtxColeta2 = p_xmlEntrada.Elements("Dado").Elements("txColeta2").Value
            strtxRoteiro2 = p_xmlEntrada.Elements("Dado").Elements("txRoteiro2").Value
            strtxCpnj2 = p_xmlEntrada.Elements("Dado").Elements("txCpnj2").Value
            strtxOs2 = p_xmlEntrada.Elements("Dado").Elements("txOs2").Value
            strColocar2 = p_xmlEntrada.Elements("Dado").Elements("colocar2").Value

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Function fnToXml() As XDocument

        Try

            ' The root is created with empty-string content, and the sixteen children are appended
            ' after it in a fixed order.
            Dim objXml As New XDocument(New XElement("Dado", ""))
            Dim xmlDado As XElement

            ' The document has a single root, so each re-lookup of Dado returns the same element
            ' and all children land under it.
            xmlDado = objXml.Elements("Dado").First
            ' A field holding Nothing becomes an empty element such as <txCliente />, and that
            ' element reads back as "". After a round trip, Nothing turns into "".
            xmlDado.Add(New XElement("txCliente", strtxCliente))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txTelefone", strtxTelefone))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txContato", strtxContato))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txColeta", strtxColeta))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txRoteiro", strtxRoteiro))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txCpnj", strtxCpnj))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txOs", strtxOs))
            xmlDado = objXml.Elements("Dado").First
            ' The colocar value is written as stored, so a default instance produces
            ' <colocar>1</colocar>.
            xmlDado.Add(New XElement("colocar", strColocar))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txCliente2", strtxCliente2))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txTelefone2", strtxTelefone2))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txContato2", strtxContato2))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txColeta2", strtxColeta2))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txRoteiro2", strtxRoteiro2))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txCpnj2", strtxCpnj2))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("txOs2", strtxOs2))
            xmlDado = objXml.Elements("Dado").First
            xmlDado.Add(New XElement("colocar2", strColocar2))

            Return objXml

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Copies by serializing to XML and parsing that XML into a new instance, so the copy shares no
    ''' state with the source, and any field that was Nothing comes back as "".
    ''' </summary>
    Public Function Clone() As basDadosOrdemServico

        Try

            Return New basDadosOrdemServico(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Like the other properties below, it has no validation: any string, including Nothing, is
    ''' stored and later serialized by fnToXml.
    ''' </summary>
    Public Property txCliente() As String
        Get
            Return strtxCliente
        End Get
        Set(ByVal value As String)
            strtxCliente = value
        End Set
    End Property

    Public Property txTelefone() As String
        Get
            Return strtxTelefone
        End Get
        Set(ByVal value As String)
            strtxTelefone = value
        End Set
    End Property

    Public Property txContato() As String
        Get
            Return strtxContato
        End Get
        Set(ByVal value As String)
            strtxContato = value
        End Set
    End Property

    Public Property txColeta() As String
        Get
            Return strtxColeta
        End Get
        Set(ByVal value As String)
            strtxColeta = value
        End Set
    End Property

    Public Property txRoteiro() As String
        Get
            Return strtxRoteiro
        End Get
        Set(ByVal value As String)
            strtxRoteiro = value
        End Set
    End Property

    Public Property txCpnj() As String
        Get
            Return strtxCpnj
        End Get
        Set(ByVal value As String)
            strtxCpnj = value
        End Set
    End Property

    Public Property txOs() As String
        Get
            Return strtxOs
        End Get
        Set(ByVal value As String)
            strtxOs = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other fields, it defaults to "1" in the parameterless constructor; the value is
    ''' kept as text and not checked.
    ''' </summary>
    Public Property colocar() As String
        Get
            Return strColocar
        End Get
        Set(ByVal value As String)
            strColocar = value
        End Set
    End Property

    Public Property txCliente2() As String
        Get
            Return strtxCliente2
        End Get
        Set(ByVal value As String)
            strtxCliente2 = value
        End Set
    End Property

    Public Property txTelefone2() As String
        Get
            Return strtxTelefone2
        End Get
        Set(ByVal value As String)
            strtxTelefone2 = value
        End Set
    End Property

    Public Property txContato2() As String
        Get
            Return strtxContato2
        End Get
        Set(ByVal value As String)
            strtxContato2 = value
        End Set
    End Property

    Public Property txColeta2() As String
        Get
            Return strtxColeta2
        End Get
        Set(ByVal value As String)
            strtxColeta2 = value
        End Set
    End Property

    Public Property txRoteiro2() As String
        Get
            Return strtxRoteiro2
        End Get
        Set(ByVal value As String)
            strtxRoteiro2 = value
        End Set
    End Property

    Public Property txCpnj2() As String
        Get
            Return strtxCpnj2
        End Get
        Set(ByVal value As String)
            strtxCpnj2 = value
        End Set
    End Property

    Public Property txOs2() As String
        Get
            Return strtxOs2
        End Get
        Set(ByVal value As String)
            strtxOs2 = value
        End Set
    End Property

    Public Property colocar2() As String
        Get
            Return strColocar2
        End Get
        Set(ByVal value As String)
            strColocar2 = value
        End Set
    End Property

#End Region

End Class
