' Holds nineteen string fields as a flat record and converts it to and from an XML document whose
' root is Cabecalho, with one child element per field. The XML constructor fills every field
' through sbMontaPorXml, and fnToXml writes them back in a fixed order. Clone joins the two, so a
' copy is made by serialising and re-reading rather than field by field. The element names in
' sbMontaPorXml and fnToXml must match pair by pair: a name changed on one side only makes that
' field come back as Nothing after a Clone. Each property passes straight through to its private
' field with no validation.
Imports System.Xml
Imports System.Xml.Linq
Imports System.Math
Imports Impressao
Imports sa_glo_ComponentesServer
Imports sa_utl_ComponentesServer

''' <summary>
''' Every value, including SubsQtdDias, is stored as a string, so no parsing or formatting happens
''' in this class and whatever text the XML holds passes through unchanged.
''' </summary>
Public Class basCabecalhoCartaCobranca

#Region "Construtores"

    ''' <summary>
    ''' Starts every field as an empty string rather than Nothing. A default instance therefore
    ''' serialises to nineteen empty child elements, and every getter returns "" until a value is
    ''' set.
    ''' </summary>
    Public Sub New()

        ' The Try/Catch only rethrows the caught exception, and every method here uses the same
        ' pattern, so callers receive the original exception type.
        Try

            strEmailCliente = ""
            strSubsCidade = ""
            strSubsCliente = ""
            strSubsCNPJ = ""
            strSubsMatriz = ""
            strSubsUF = ""
            strSubsPais = ""
            strSubsEndereco = ""
            strSubsNumero = ""
            strSubsBairro = ""
            strSubsCEP = ""
            strSubsSiglaUF = ""
            strSubsFone = ""
            strSubsFoneEmpresa = ""
            strSubsFax = ""
            strSubsQtdDias = ""
            strSubsRazaoSocial = ""
            strSubsEmail = ""
            strCaminhoLogo = ""

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one leaves any field whose element is absent as
    ''' Nothing instead of "". A Nothing argument makes sbMontaPorXml throw a
    ''' NullReferenceException, which is rethrown here.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Macros"

    ''' <summary>
    ''' Uses the VB XML child axis. p_xmlEntrada.&lt;Cabecalho&gt; matches the document's root only
    ''' when that root is named Cabecalho, and .Value returns the text of the first matching child,
    ''' or Nothing when there is none. For example, a document rooted at &lt;Dado&gt; yields all
    ''' nineteen fields as Nothing with no error, and a repeated child such as two &lt;SubsFone&gt;
    ''' elements keeps only the first.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            strEmailCliente = p_xmlEntrada.<Cabecalho>.<EmailCliente>.Value
            strSubsCidade = p_xmlEntrada.<Cabecalho>.<SubsCidade>.Value
            strSubsCliente = p_xmlEntrada.<Cabecalho>.<SubsCliente>.Value
            strSubsCNPJ = p_xmlEntrada.<Cabecalho>.<SubsCNPJ>.Value
            strSubsMatriz = p_xmlEntrada.<Cabecalho>.<SubsMatriz>.Value
            strSubsUF = p_xmlEntrada.<Cabecalho>.<SubsUF>.Value
            strSubsPais = p_xmlEntrada.<Cabecalho>.<SubsPais>.Value
            strSubsEndereco = p_xmlEntrada.<Cabecalho>.<SubsEndereco>.Value
            strSubsNumero = p_xmlEntrada.<Cabecalho>.<SubsNumero>.Value
            strSubsBairro = p_xmlEntrada.<Cabecalho>.<SubsBairro>.Value
            strSubsCEP = p_xmlEntrada.<Cabecalho>.<SubsCEP>.Value
            strSubsSiglaUF = p_xmlEntrada.<Cabecalho>.<SubsSiglaUF>.Value
            strSubsFone = p_xmlEntrada.<Cabecalho>.<SubsFone>.Value
            strSubsFoneEmpresa = p_xmlEntrada.<Cabecalho>.<SubsFoneEmpresa>.Value
            strSubsFax = p_xmlEntrada.<Cabecalho>.<SubsFax>.Value
            strSubsQtdDias = p_xmlEntrada.<Cabecalho>.<SubsQtdDias>.Value
            strSubsRazaoSocial = p_xmlEntrada.<Cabecalho>.<SubsRazaoSocial>.Value
            strSubsEmail = p_xmlEntrada.<Cabecalho>.<SubsEmail>.Value
            strCaminhoLogo = p_xmlEntrada.<Cabecalho>.<CaminhoLogo>.Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Starts from an XML literal with an empty Cabecalho root and appends one child per field, in
    ''' the same order that sbMontaPorXml reads them. Values enter through embedded expressions, so
    ''' characters such as &lt; or &amp; are escaped on output, and a field that is Nothing produces
    ''' an empty element.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim objRetorno As XDocument = _
            <?xml version="1.0" encoding="utf-8" ?>
            <Cabecalho>
            </Cabecalho>

            ' (0) picks the single Cabecalho root that the literal above creates.
            objRetorno.<Cabecalho>(0).Add(<EmailCliente><%= strEmailCliente %></EmailCliente>)
            objRetorno.<Cabecalho>(0).Add(<SubsCidade><%= strSubsCidade %></SubsCidade>)
            objRetorno.<Cabecalho>(0).Add(<SubsCliente><%= strSubsCliente %></SubsCliente>)
            objRetorno.<Cabecalho>(0).Add(<SubsCNPJ><%= strSubsCNPJ %></SubsCNPJ>)
            objRetorno.<Cabecalho>(0).Add(<SubsMatriz><%= strSubsMatriz %></SubsMatriz>)
            objRetorno.<Cabecalho>(0).Add(<SubsUF><%= strSubsUF %></SubsUF>)
            objRetorno.<Cabecalho>(0).Add(<SubsPais><%= strSubsPais %></SubsPais>)
            objRetorno.<Cabecalho>(0).Add(<SubsEndereco><%= strSubsEndereco %></SubsEndereco>)
            objRetorno.<Cabecalho>(0).Add(<SubsNumero><%= strSubsNumero %></SubsNumero>)
            objRetorno.<Cabecalho>(0).Add(<SubsBairro><%= strSubsBairro %></SubsBairro>)
            objRetorno.<Cabecalho>(0).Add(<SubsCEP><%= strSubsCEP %></SubsCEP>)
            objRetorno.<Cabecalho>(0).Add(<SubsSiglaUF><%= strSubsSiglaUF %></SubsSiglaUF>)
            objRetorno.<Cabecalho>(0).Add(<SubsFone><%= strSubsFone %></SubsFone>)
            objRetorno.<Cabecalho>(0).Add(<SubsFoneEmpresa><%= strSubsFoneEmpresa %></SubsFoneEmpresa>)
            objRetorno.<Cabecalho>(0).Add(<SubsFax><%= strSubsFax %></SubsFax>)
            objRetorno.<Cabecalho>(0).Add(<SubsQtdDias><%= strSubsQtdDias %></SubsQtdDias>)
            objRetorno.<Cabecalho>(0).Add(<SubsRazaoSocial><%= strSubsRazaoSocial %></SubsRazaoSocial>)
            objRetorno.<Cabecalho>(0).Add(<SubsEmail><%= strSubsEmail %></SubsEmail>)
            objRetorno.<Cabecalho>(0).Add(<CaminhoLogo><%= strCaminhoLogo %></CaminhoLogo>)

            Return objRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Serialises with fnToXml and rebuilds through the XML constructor, so the result is a
    ''' separate object. Worked case: a field that is Nothing is written as an empty element and
    ''' read back as "", so the clone returns "" where the original returned Nothing, while every
    ''' other value comes back equal.
    ''' </summary>
    Public Function Clone() As basCabecalhoCartaCobranca

        Try
            Return New basCabecalhoCartaCobranca(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' These backing fields have no initializer. They are "" after the parameterless constructor
    ''' but may be Nothing after the XML one, so callers should not assume they are non-Nothing.
    ''' </summary>
    Private strEmailCliente As String
    Public Property EmailCliente() As String
        Get
            Return strEmailCliente
        End Get
        Set(ByVal value As String)
            strEmailCliente = value
        End Set
    End Property

    Private strSubsCidade As String
    Public Property SubsCidade() As String
        Get
            Return strSubsCidade
        End Get
        Set(ByVal value As String)
            strSubsCidade = value
        End Set
    End Property

    Private strSubsCliente As String
    Public Property SubsCliente() As String
        Get
            Return strSubsCliente
        End Get
        Set(ByVal value As String)
            strSubsCliente = value
        End Set
    End Property

    Private strSubsCNPJ As String
    Public Property SubsCNPJ() As String
        Get
            Return strSubsCNPJ
        End Get
        Set(ByVal value As String)
            strSubsCNPJ = value
        End Set
    End Property

    Private strSubsMatriz As String
    Public Property SubsMatriz() As String
        Get
            Return strSubsMatriz
        End Get
        Set(ByVal value As String)
            strSubsMatriz = value
        End Set
    End Property

    Private strSubsUF As String
    Public Property SubsUF() As String
        Get
            Return strSubsUF
        End Get
        Set(ByVal value As String)
            strSubsUF = value
        End Set
    End Property

    Private strSubsPais As String
    Public Property SubsPais() As String
        Get
            Return strSubsPais
        End Get
        Set(ByVal value As String)
            strSubsPais = value
        End Set
    End Property

    Private strSubsEndereco As String
    Public Property SubsEndereco() As String
        Get
            Return strSubsEndereco
        End Get
        Set(ByVal value As String)
            strSubsEndereco = value
        End Set
    End Property

    Private strSubsNumero As String
    Public Property SubsNumero() As String
        Get
            Return strSubsNumero
        End Get
        Set(ByVal value As String)
            strSubsNumero = value
        End Set
    End Property

    Private strSubsBairro As String
    Public Property SubsBairro() As String
        Get
            Return strSubsBairro
        End Get
        Set(ByVal value As String)
            strSubsBairro = value
        End Set
    End Property

    Private strSubsCEP As String
    Public Property SubsCEP() As String
        Get
            Return strSubsCEP
        End Get
        Set(ByVal value As String)
            strSubsCEP = value
        End Set
    End Property

    Private strSubsSiglaUF As String
    Public Property SubsSiglaUF() As String
        Get
            Return strSubsSiglaUF
        End Get
        Set(ByVal value As String)
            strSubsSiglaUF = value
        End Set
    End Property

    Private strSubsFone As String
    Public Property SubsFone() As String
        Get
            Return strSubsFone
        End Get
        Set(ByVal value As String)
            strSubsFone = value
        End Set
    End Property

    Private strSubsFoneEmpresa As String
    Public Property SubsFoneEmpresa() As String
        Get
            Return strSubsFoneEmpresa
        End Get
        Set(ByVal value As String)
            strSubsFoneEmpresa = value
        End Set
    End Property

    Private strSubsFax As String
    Public Property SubsFax() As String
        Get
            Return strSubsFax
        End Get
        Set(ByVal value As String)
            strSubsFax = value
        End Set
    End Property

    Private strSubsQtdDias As String
    ''' <summary>
    ''' The value is kept as text with no numeric conversion, so a non-numeric value is accepted,
    ''' stored and serialised as given.
    ''' </summary>
    Public Property SubsQtdDias() As String
        Get
            Return strSubsQtdDias
        End Get
        Set(ByVal value As String)
            strSubsQtdDias = value
        End Set
    End Property

    Private strSubsRazaoSocial As String
    Public Property SubsRazaoSocial() As String
        Get
            Return strSubsRazaoSocial
        End Get
        Set(ByVal value As String)
            strSubsRazaoSocial = value
        End Set
    End Property

    Private strSubsEmail As String
    Public Property SubsEmail() As String
        Get
            Return strSubsEmail
        End Get
        Set(ByVal value As String)
            strSubsEmail = value
        End Set
    End Property

    Private strCaminhoLogo As String
    Public Property CaminhoLogo() As String
        Get
            Return strCaminhoLogo
        End Get
        Set(ByVal value As String)
            strCaminhoLogo = value
        End Set
    End Property

#End Region

End Class
