''' <summary>
''' Holds the twelve text values of one label record and converts them to and from an XML document
''' whose root is &lt;Dado&gt;, with one child element per value. An instance starts either empty,
''' through the parameterless constructor, or filled from such a document. fnToXml writes the same
''' twelve elements back in a fixed order. Clone relies on that pairing: it serializes the instance
''' and parses the result into a new one. A field added here must therefore be added to
''' sbMontaPorXml and fnToXml as well, or it is lost on cloning.
''' </summary>
Friend Class basDadosEtiquetaEldetiaZebra

#Region "Atributos"
    Private strInfoPrincipal As String
    Private strRazSocialP1 As String
    Private strRazSocialP2 As String
    Private strEnderecoP1 As String
    Private strEnderecoP2 As String
    Private strItemDescricaoP1 As String
    Private strItemDescricaoP2 As String
    Private strDataImpressao As String
    Private strNumCodBarra As String
    Private strRazSocialP3 As String
    Private strEnderecoP3 As String
    Private strCodigoDeBarras0 As String
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Sets every field to an empty string, so a fresh instance serializes to twelve empty elements
    ''' instead of carrying Nothing values.
    ''' </summary>
    Public Sub New()
        Try
            strInfoPrincipal = ""
            strRazSocialP1 = ""
            strRazSocialP2 = ""
            strEnderecoP1 = ""
            strEnderecoP2 = ""
            strItemDescricaoP1 = ""
            strItemDescricaoP2 = ""
            strDataImpressao = ""
            strNumCodBarra = ""
            strRazSocialP3 = ""
            strEnderecoP3 = ""
            strCodigoDeBarras0 = ""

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
    ''' Reads each field from the same-named child of the root &lt;Dado&gt; element. The Value
    ''' extension returns the text of the first matching element, and Nothing when no element
    ''' matches. A missing tag therefore gives Nothing rather than an empty string. A document whose
    ''' root is not &lt;Dado&gt; leaves all twelve fields Nothing without raising an error. Element
    ''' names are case-sensitive and must match those written by fnToXml.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            strInfoPrincipal = p_xmlEntrada.<Dado>.<InfoPrincipal>.Value
            strRazSocialP1 = p_xmlEntrada.<Dado>.<RazSocialP1>.Value
            strRazSocialP2 = p_xmlEntrada.<Dado>.<RazSocialP2>.Value
            strEnderecoP1 = p_xmlEntrada.<Dado>.<EnderecoP1>.Value
            strEnderecoP2 = p_xmlEntrada.<Dado>.<EnderecoP2>.Value
            strItemDescricaoP1 = p_xmlEntrada.<Dado>.<ItemDescricaoP1>.Value
            strItemDescricaoP2 = p_xmlEntrada.<Dado>.<ItemDescricaoP2>.Value
            strDataImpressao = p_xmlEntrada.<Dado>.<DataImpressao>.Value
            strNumCodBarra = p_xmlEntrada.<Dado>.<NumCodBarra>.Value
            strRazSocialP3 = p_xmlEntrada.<Dado>.<RazSocialP3>.Value
            strEnderecoP3 = p_xmlEntrada.<Dado>.<EnderecoP3>.Value
            strCodigoDeBarras0 = p_xmlEntrada.<Dado>.<CodigoDeBarras0>.Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Metodos Públicos"
    Public Function fnToXml() As XDocument
        Try
            ' Each Add appends after the previous child, so the element order in the output
            ' follows the order of these lines. A field holding Nothing becomes an empty element,
            ' which reads back as an empty string.
            Dim xmlRetorno As New XDocument(<Dado></Dado>)

            xmlRetorno.<Dado>.First.Add(<InfoPrincipal><%= strInfoPrincipal %></InfoPrincipal>)
            xmlRetorno.<Dado>.First.Add(<RazSocialP1><%= strRazSocialP1 %></RazSocialP1>)
            xmlRetorno.<Dado>.First.Add(<RazSocialP2><%= strRazSocialP2 %></RazSocialP2>)
            xmlRetorno.<Dado>.First.Add(<EnderecoP1><%= strEnderecoP1 %></EnderecoP1>)
            xmlRetorno.<Dado>.First.Add(<EnderecoP2><%= strEnderecoP2 %></EnderecoP2>)
            xmlRetorno.<Dado>.First.Add(<ItemDescricaoP1><%= strItemDescricaoP1 %></ItemDescricaoP1>)
            xmlRetorno.<Dado>.First.Add(<ItemDescricaoP2><%= strItemDescricaoP2 %></ItemDescricaoP2>)
            xmlRetorno.<Dado>.First.Add(<DataImpressao><%= strDataImpressao %></DataImpressao>)
            xmlRetorno.<Dado>.First.Add(<NumCodBarra><%= strNumCodBarra %></NumCodBarra>)
            xmlRetorno.<Dado>.First.Add(<RazSocialP3><%= strRazSocialP3 %></RazSocialP3>)
            xmlRetorno.<Dado>.First.Add(<EnderecoP3><%= strEnderecoP3 %></EnderecoP3>)
            xmlRetorno.<Dado>.First.Add(<CodigoDeBarras0><%= strCodigoDeBarras0 %></CodigoDeBarras0>)

            Return xmlRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies by round-tripping through fnToXml and the XML constructor, so the copy holds the same
    ''' text but normalizes Nothing to an empty string. For example, if RazSocialP3 is Nothing,
    ''' fnToXml writes an empty RazSocialP3 element and the clone reads it as "".
    ''' </summary>
    Public Function Clone() As basDadosEtiquetaEldetiaZebra
        Try
            Return New basDadosEtiquetaEldetiaZebra(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' The properties pass values straight through, with no validation or trimming. fnToXml writes
    ''' whatever text is set, and LINQ to XML escapes characters such as &amp; and &lt; in the
    ''' output.
    ''' </summary>
    Public Property InfoPrincipal() As String
        Get
            Return strInfoPrincipal
        End Get
        Set(ByVal value As String)
            strInfoPrincipal = value
        End Set
    End Property
    Public Property RazSocialP1() As String
        Get
            Return strRazSocialP1
        End Get
        Set(ByVal value As String)
            strRazSocialP1 = value
        End Set
    End Property
    Public Property RazSocialP2() As String
        Get
            Return strRazSocialP2
        End Get
        Set(ByVal value As String)
            strRazSocialP2 = value
        End Set
    End Property
    Public Property EnderecoP1() As String
        Get
            Return strEnderecoP1
        End Get
        Set(ByVal value As String)
            strEnderecoP1 = value
        End Set
    End Property
    Public Property EnderecoP2() As String
        Get
            Return strEnderecoP2
        End Get
        Set(ByVal value As String)
            strEnderecoP2 = value
        End Set
    End Property
    Public Property ItemDescricaoP1() As String
        Get
            Return strItemDescricaoP1
        End Get
        Set(ByVal value As String)
            strItemDescricaoP1 = value
        End Set
    End Property
    Public Property ItemDescricaoP2() As String
        Get
            Return strItemDescricaoP2
        End Get
        Set(ByVal value As String)
            strItemDescricaoP2 = value
        End Set
    End Property
    Public Property DataImpressao() As String
        Get
            Return strDataImpressao
        End Get
        Set(ByVal value As String)
            strDataImpressao = value
        End Set
    End Property
    Public Property NumCodBarra() As String
        Get
            Return strNumCodBarra
        End Get
        Set(ByVal value As String)
            strNumCodBarra = value
        End Set
    End Property
    Public Property RazSocialP3() As String
        Get
            Return strRazSocialP3
        End Get
        Set(ByVal value As String)
            strRazSocialP3 = value
        End Set
    End Property
    Public Property EnderecoP3() As String
        Get
            Return strEnderecoP3
        End Get
        Set(ByVal value As String)
            strEnderecoP3 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting a property does not change any document already returned by fnToXml; call fnToXml
    ''' again to get XML that reflects the change.
    ''' </summary>
    Public Property CodigoDeBarras0() As String
        Get
            Return strCodigoDeBarras0
        End Get
        Set(ByVal value As String)
            strCodigoDeBarras0 = value
        End Set
    End Property
#End Region

End Class
