''' <summary>
''' Holds twelve header strings for a certificate and converts them to and from an XML document
''' whose root is Cabecalho, with one child element per field named after the matching property. The
''' parameterless constructor starts every field as an empty string, and the XDocument constructor
''' fills them through sbMontaPorXml. fnToXml writes them back out, and Clone chains the two by
''' serializing and reparsing. No field is validated or parsed, so the start and end parts stay
''' separate text values exactly as given.
''' </summary>
Public Class basCabecalhoCertificadoResiduos

    Private strtxtNumCertificado As String
    Private strtxtRazSocial As String
    Private strtxtDiaIni As String
    Private strtxtMesIni As String
    Private strtxtAnoIni As String
    Private strtxtDiaFim As String
    Private strtxtMesFim As String
    Private strtxtAnoFim As String
    Private strtxtNumNF As String
    Private strtxtData As String
    Private strtxtMes As String
    Private strtxtAno As String

  Public Sub New()

    Try
      strtxtNumCertificado = ""
      strtxtRazSocial = ""
      strtxtDiaIni = ""
      strtxtMesIni = ""
      strtxtAnoIni = ""
      strtxtDiaFim = ""
      strtxtMesFim = ""
      strtxtAnoFim = ""
      strtxtNumNF = ""
      strtxtData = ""
      strtxtMes = ""
      strtxtAno = ""

    Catch excecao As Exception
      Throw excecao
    End Try


  End Sub

    ''' <summary>
    ''' Expects a document whose root element is Cabecalho. With any other root, no child is found,
    ''' so every field ends up Nothing rather than an empty string.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)

    Try

      Call sbMontaPorXml(p_xmlEntrada)

    Catch excecao As Exception
      Throw excecao
    End Try


  End Sub

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

    Try

      ' Each read takes the first matching child's text: a missing child gives Nothing, and an
      ' empty one gives an empty string. Children are matched by name, so their order in the input
      ' does not matter and extra children are ignored.
      strtxtNumCertificado = p_xmlEntrada.<Cabecalho>.<txtNumCertificado>.Value
      strtxtRazSocial = p_xmlEntrada.<Cabecalho>.<txtRazSocial>.Value
      strtxtDiaIni = p_xmlEntrada.<Cabecalho>.<txtDiaIni>.Value
      strtxtMesIni = p_xmlEntrada.<Cabecalho>.<txtMesIni>.Value
      strtxtAnoIni = p_xmlEntrada.<Cabecalho>.<txtAnoIni>.Value
      strtxtDiaFim = p_xmlEntrada.<Cabecalho>.<txtDiaFim>.Value
      strtxtMesFim = p_xmlEntrada.<Cabecalho>.<txtMesFim>.Value
      strtxtAnoFim = p_xmlEntrada.<Cabecalho>.<txtAnoFim>.Value
      strtxtNumNF = p_xmlEntrada.<Cabecalho>.<txtNumNF>.Value
      strtxtData = p_xmlEntrada.<Cabecalho>.<txtData>.Value
      strtxtMes = p_xmlEntrada.<Cabecalho>.<txtMes>.Value
      strtxtAno = p_xmlEntrada.<Cabecalho>.<txtAno>.Value

    Catch excecao As Exception
      Throw excecao
    End Try

  End Sub

  Public Function fnToXml() As XDocument

    Try

      ' The root starts empty and the twelve children are appended one by one, so the output order
      ' is the order of these Add calls.
      Dim xmlRetorno As New XDocument(New Object() {
                                    <Cabecalho></Cabecalho>
      })

      ' A field holding Nothing is written as an empty element, because embedded Nothing content
      ' adds no text. Read back, that element gives an empty string, so a round trip turns Nothing
      ' into empty text.
      xmlRetorno.<Cabecalho>.First.Add(<txtNumCertificado><%= Me.strtxtNumCertificado %></txtNumCertificado>)
      xmlRetorno.<Cabecalho>.First.Add(<txtRazSocial><%= Me.strtxtRazSocial %></txtRazSocial>)
      xmlRetorno.<Cabecalho>.First.Add(<txtDiaIni><%= Me.strtxtDiaIni %></txtDiaIni>)
      xmlRetorno.<Cabecalho>.First.Add(<txtMesIni><%= Me.strtxtMesIni %></txtMesIni>)
      xmlRetorno.<Cabecalho>.First.Add(<txtAnoIni><%= Me.strtxtAnoIni %></txtAnoIni>)
      xmlRetorno.<Cabecalho>.First.Add(<txtDiaFim><%= Me.strtxtDiaFim %></txtDiaFim>)
      xmlRetorno.<Cabecalho>.First.Add(<txtMesFim><%= Me.strtxtMesFim %></txtMesFim>)
      xmlRetorno.<Cabecalho>.First.Add(<txtAnoFim><%= Me.strtxtAnoFim %></txtAnoFim>)
      xmlRetorno.<Cabecalho>.First.Add(<txtNumNF><%= Me.strtxtNumNF %></txtNumNF>)
      xmlRetorno.<Cabecalho>.First.Add(<txtData><%= Me.strtxtData %></txtData>)
      xmlRetorno.<Cabecalho>.First.Add(<txtMes><%= Me.strtxtMes %></txtMes>)
      xmlRetorno.<Cabecalho>.First.Add(<txtAno><%= Me.strtxtAno %></txtAno>)

      Return xmlRetorno

    Catch excecao As Exception
      Throw excecao
    End Try

  End Function

  ''' <summary>
  ''' Copies by writing to XML and rebuilding through the XML constructor. A new field must
  ''' therefore be handled in both fnToXml and sbMontaPorXml, or the copy loses it; for example, a
  ''' field set to Nothing comes back as an empty string.
  ''' </summary>
  Public Function Clone() As basCabecalhoCertificadoResiduos

    Try

      Return New basCabecalhoCertificadoResiduos(fnToXml)

    Catch excecao As Exception
      Throw excecao
    End Try

  End Function

  ''' <summary>
  ''' Each property reads and writes its field directly with no checks, so any text, including
  ''' Nothing, is accepted.
  ''' </summary>
  Public Property txtNumCertificado As String
    Get
      Return strtxtNumCertificado
    End Get
    Set(ByVal Value As String)
      strtxtNumCertificado = Value
    End Set
  End Property

  Public Property txtRazSocial As String
    Get
      Return strtxtRazSocial
    End Get
    Set(ByVal Value As String)
      strtxtRazSocial = Value
    End Set
  End Property

  Public Property txtDiaIni As String
    Get
      Return strtxtDiaIni
    End Get
    Set(ByVal Value As String)
      strtxtDiaIni = Value
    End Set
  End Property

  Public Property txtMesIni As String
    Get
      Return strtxtMesIni
    End Get
    Set(ByVal Value As String)
      strtxtMesIni = Value
    End Set
  End Property

  Public Property txtAnoIni As String
    Get
      Return strtxtAnoIni
    End Get
    Set(ByVal Value As String)
      strtxtAnoIni = Value
    End Set
  End Property

  Public Property txtDiaFim As String
    Get
      Return strtxtDiaFim
    End Get
    Set(ByVal Value As String)
      strtxtDiaFim = Value
    End Set
  End Property

  Public Property txtMesFim As String
    Get
      Return strtxtMesFim
    End Get
    Set(ByVal Value As String)
      strtxtMesFim = Value
    End Set
  End Property

  Public Property txtAnoFim As String
    Get
      Return strtxtAnoFim
    End Get
    Set(ByVal Value As String)
      strtxtAnoFim = Value
    End Set
  End Property

  Public Property txtNumNF As String
    Get
      Return strtxtNumNF
    End Get
    Set(ByVal Value As String)
      strtxtNumNF = Value
    End Set
  End Property

  Public Property txtData As String
    Get
      Return strtxtData
    End Get
    Set(ByVal Value As String)
      strtxtData = Value
    End Set
  End Property

  Public Property txtMes As String
    Get
      Return strtxtMes
    End Get
    Set(ByVal Value As String)
      strtxtMes = Value
    End Set
  End Property

  Public Property txtAno As String
    Get
      Return strtxtAno
    End Get
    Set(ByVal Value As String)
      strtxtAno = Value
    End Set
  End Property

End Class
