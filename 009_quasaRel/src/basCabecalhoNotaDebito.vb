''' <summary>
''' Keeps thirteen text values in private fields, each exposed one to one through a property, and
''' moves them to and from an XML document whose root element is Cabecalho with one child per value.
''' The parameterless constructor starts every field as an empty string, while the XDocument
''' constructor fills the fields through sbMontaPorXml. fnToXml writes the children in a fixed
''' order, and Clone feeds its result back into the XDocument constructor. The element names in
''' sbMontaPorXml and fnToXml must therefore stay identical for a value to survive the round trip.
''' </summary>
Public Class basCabecalhoNotaDebito

    Private strtxRazaoSocial As String
    Private strtxEnderecoCliente1 As String
    Private strtxEnderecoCliente2 As String
    Private strtxEnderecoCliente3 As String
    Private strtxCnpjCliente As String
    Private strtxIncricaoMunicipal As String
    Private strtxTelefoneCliente As String
    Private strtxFinalidade As String
    ''' <summary>
    ''' Dates, the number and the total are kept as plain text; nothing in this class parses,
    ''' validates or formats them.
    ''' </summary>
    Private strtxDtEmissao As String
    Private strtxNumero As String
    Private strtxVencimento As String
    Private strtxSomaTotal As String
    Private strtxObra As String

    Public Sub New()
        Try
            ' Starting from empty strings means the properties read back as "" rather than Nothing
            ' before anything is assigned.
            strtxRazaoSocial = ""
            strtxEnderecoCliente1 = ""
            strtxEnderecoCliente2 = ""
            strtxEnderecoCliente3 = ""
            strtxCnpjCliente = ""
            strtxIncricaoMunicipal = ""
            strtxTelefoneCliente = ""
            strtxFinalidade = ""
            strtxDtEmissao = ""
            strtxNumero = ""
            strtxVencimento = ""
            strtxSomaTotal = ""
            strtxObra = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the header from a document shaped like fnToXml output; sbMontaPorXml is the only
    ''' thing that sets the fields here, so the empty-string defaults of the other constructor do
    ''' not apply.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads each field from the child of the Cabecalho root whose name matches the property name.
    ''' The VB Value axis property takes the first matching element, so later duplicates are
    ''' ignored. A missing child, or a root with another name, leaves the field Nothing instead of
    ''' an empty string. Element text is stored as is, with no trimming.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            strtxRazaoSocial = p_xmlEntrada.<Cabecalho>.<txRazaoSocial>.Value
            strtxEnderecoCliente1 = p_xmlEntrada.<Cabecalho>.<txEnderecoCliente1>.Value
            strtxEnderecoCliente2 = p_xmlEntrada.<Cabecalho>.<txEnderecoCliente2>.Value
            strtxEnderecoCliente3 = p_xmlEntrada.<Cabecalho>.<txEnderecoCliente3>.Value
            strtxCnpjCliente = p_xmlEntrada.<Cabecalho>.<txCnpjCliente>.Value
            strtxIncricaoMunicipal = p_xmlEntrada.<Cabecalho>.<txIncricaoMunicipal>.Value
            strtxTelefoneCliente = p_xmlEntrada.<Cabecalho>.<txTelefoneCliente>.Value
            strtxFinalidade = p_xmlEntrada.<Cabecalho>.<txFinalidade>.Value
            strtxDtEmissao = p_xmlEntrada.<Cabecalho>.<txDtEmissao>.Value
            strtxNumero = p_xmlEntrada.<Cabecalho>.<txNumero>.Value
            strtxVencimento = p_xmlEntrada.<Cabecalho>.<txVencimento>.Value
            strtxSomaTotal = p_xmlEntrada.<Cabecalho>.<txSomaTotal>.Value
            strtxObra = p_xmlEntrada.<Cabecalho>.<txObra>.Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Creates a document with a single Cabecalho root and appends one element per field in
    ''' declaration order, giving the shape sbMontaPorXml reads. A field holding Nothing becomes an
    ''' empty element because the embedded expression adds no text, so after a round trip it reads
    ''' back as an empty string.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlDocumento As New XDocument(<Cabecalho></Cabecalho>)


            ' Each Add looks the root up again through the Cabecalho axis; First cannot fail here
            ' because the root was created just above.
            xmlDocumento.<Cabecalho>.First.Add(<txRazaoSocial><%= strtxRazaoSocial %></txRazaoSocial>)

            xmlDocumento.<Cabecalho>.First.Add(<txEnderecoCliente1><%= strtxEnderecoCliente1 %></txEnderecoCliente1>)

            xmlDocumento.<Cabecalho>.First.Add(<txEnderecoCliente2><%= strtxEnderecoCliente2 %></txEnderecoCliente2>)

            xmlDocumento.<Cabecalho>.First.Add(<txEnderecoCliente3><%= strtxEnderecoCliente3 %></txEnderecoCliente3>)

            xmlDocumento.<Cabecalho>.First.Add(<txCnpjCliente><%= strtxCnpjCliente %></txCnpjCliente>)

            xmlDocumento.<Cabecalho>.First.Add(<txIncricaoMunicipal><%= strtxIncricaoMunicipal %></txIncricaoMunicipal>)

            xmlDocumento.<Cabecalho>.First.Add(<txTelefoneCliente><%= strtxTelefoneCliente %></txTelefoneCliente>)

            xmlDocumento.<Cabecalho>.First.Add(<txFinalidade><%= strtxFinalidade %></txFinalidade>)

            xmlDocumento.<Cabecalho>.First.Add(<txDtEmissao><%= strtxDtEmissao %></txDtEmissao>)

            xmlDocumento.<Cabecalho>.First.Add(<txNumero><%= strtxNumero %></txNumero>)

            xmlDocumento.<Cabecalho>.First.Add(<txVencimento><%= strtxVencimento %></txVencimento>)

            xmlDocumento.<Cabecalho>.First.Add(<txSomaTotal><%= strtxSomaTotal %></txSomaTotal>)

            xmlDocumento.<Cabecalho>.First.Add(<txObra><%= strtxObra %></txObra>)

            Return xmlDocumento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Produces an independent copy by serializing and rebuilding, so the copy shares no state with
    ''' this instance. Fields that were Nothing come back as empty strings; for example, txObra =
    ''' Nothing clones to txObra = "".
    ''' </summary>
    Public Function Clone() As basCabecalhoNotaDebito
        Try
            Return New basCabecalhoNotaDebito(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Propriedades"

    ''' <summary>
    ''' The properties pass values straight through to the fields with no checks, so whatever is set
    ''' here, Nothing included, is what fnToXml writes.
    ''' </summary>
    Public Property txRazaoSocial As String
        Get
            Return strtxRazaoSocial
        End Get
        Set(value As String)
            strtxRazaoSocial = value
        End Set
    End Property

    Public Property txEnderecoCliente1 As String
        Get
            Return strtxEnderecoCliente1
        End Get
        Set(value As String)
            strtxEnderecoCliente1 = value
        End Set
    End Property

    Public Property txEnderecoCliente2 As String
        Get
            Return strtxEnderecoCliente2
        End Get
        Set(value As String)
            strtxEnderecoCliente2 = value
        End Set
    End Property

    Public Property txEnderecoCliente3 As String
        Get
            Return strtxEnderecoCliente3
        End Get
        Set(value As String)
            strtxEnderecoCliente3 = value
        End Set
    End Property

    Public Property txCnpjCliente As String
        Get
            Return strtxCnpjCliente
        End Get
        Set(value As String)
            strtxCnpjCliente = value
        End Set
    End Property

    Public Property txIncricaoMunicipal As String
        Get
            Return strtxIncricaoMunicipal
        End Get
        Set(value As String)
            strtxIncricaoMunicipal = value
        End Set
    End Property

    Public Property txTelefoneCliente As String
        Get
            Return strtxTelefoneCliente
        End Get
        Set(value As String)
            strtxTelefoneCliente = value
        End Set
    End Property

    Public Property txFinalidade As String
        Get
            Return strtxFinalidade
        End Get
        Set(value As String)
            strtxFinalidade = value
        End Set
    End Property

    Public Property txDtEmissao As String
        Get
            Return strtxDtEmissao
        End Get
        Set(value As String)
            strtxDtEmissao = value
        End Set
    End Property

    Public Property txNumero As String
        Get
            Return strtxNumero
        End Get
        Set(value As String)
            strtxNumero = value
        End Set
    End Property

    Public Property txVencimento As String
        Get
            Return strtxVencimento
        End Get
        Set(value As String)
            strtxVencimento = value
        End Set
    End Property

    Public Property txSomaTotal As String
        Get
            Return strtxSomaTotal
        End Get
        Set(value As String)
            strtxSomaTotal = value
        End Set
    End Property

    Public Property txObra As String
        Get
            Return strtxObra
        End Get
        Set(value As String)
            strtxObra = value
        End Set
    End Property

#End Region

End Class
