''' <summary>
''' A certificate made of one header and an ordered list of entries. It is serialised under
''' &lt;CertificadoGarbebexCompleto&gt; as &lt;Cabecalho&gt; followed by
''' &lt;Dados&gt;&lt;Dado&gt;…&lt;/Dado&gt;&lt;/Dados&gt;.
''' </summary>
Public Class basCertificadoGarbebexCompleto
    Private objCabecalho As basCabecalhoCertificadoGarbebexCompleto
    Private objDados As List(Of basDadosCertificadoGarbebexCompleto)
    ''' <summary>
    ''' The default header and empty list let fnToXml run on a new object.
    ''' </summary>
    Public Sub New()
        Try
            objCabecalho = New basCabecalhoCertificadoGarbebexCompleto
            objDados = New List(Of basDadosCertificadoGarbebexCompleto)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Expects a root &lt;CertificadoGarbebexCompleto&gt;, the shape fnToXml writes.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' The header gets its own document rooted at <Cabecalho>. With no such element that
            ' document is empty; with two, the XDocument constructor throws.
            objCabecalho = New basCabecalhoCertificadoGarbebexCompleto(New XDocument(p_xmlEntrada.<CertificadoGarbebexCompleto>.<Cabecalho>))
            objDados = New List(Of basDadosCertificadoGarbebexCompleto)

            objCabecalho = New basCabecalhoCertificadoGarbebexCompleto(New XDocument(p_xmlEntrada.<CertificadoGarbebexCompleto>.<Cabecalho>))

            ' Each <Dado> gets its own document so the entry parses it as its root. With three
            ' entries, i runs 0 to 2 in document order; with none, Count - 1 is -1 and the list
            ' stays empty.
            For i = 0 To p_xmlEntrada.<CertificadoGarbebexCompleto>.<Dados>.<Dado>.Count - 1 Step 1
                objDados.Add(New basDadosCertificadoGarbebexCompleto(New XDocument(p_xmlEntrada.<CertificadoGarbebexCompleto>.<Dados>.<Dado>(i))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function fnToXml() As XDocument
        Try
            Dim xmlSaida As New XDocument(<CertificadoGarbebexCompleto></CertificadoGarbebexCompleto>)
            ' LINQ to XML copies an element that already has a parent, so the header's own
            ' document is left intact.
            xmlSaida.<CertificadoGarbebexCompleto>.First.Add(objCabecalho.fnToXml.Elements)
            xmlSaida.<CertificadoGarbebexCompleto>.First.Add(<Dados></Dados>)
            For i = 0 To objDados.Count - 1 Step 1
                xmlSaida.<CertificadoGarbebexCompleto>.<Dados>.First.Add(objDados(i).fnToXml.Elements)
            Next
            Return xmlSaida
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Round-trips through XML, so the copy shares no objects with this one.
    ''' </summary>
    Public Function Clone() As basCertificadoGarbebexCompleto
        Try
            Return New basCertificadoGarbebexCompleto(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Property Cabecalho As basCabecalhoCertificadoGarbebexCompleto
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoCertificadoGarbebexCompleto)
            objCabecalho = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live list, so changes made through it show in the next fnToXml.
    ''' </summary>
    Public Property Dados As List(Of basDadosCertificadoGarbebexCompleto)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosCertificadoGarbebexCompleto))
            objDados = value
        End Set
    End Property

End Class
