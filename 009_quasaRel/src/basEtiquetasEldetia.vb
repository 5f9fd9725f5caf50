' Holds a batch of label records and converts it to and from XML. Reading walks every Etiqueta
' element, turns each into a basDadosEtiquetasEldetia record, and repeats a record once per unit
' of its Quantidade, so the list holds one entry per label to print. Writing produces
' EtiquetasEldetia > Etiquetas holding each record's own Etiqueta element, without Quantidade, so
' reading that output again gives one entry per record and no second expansion. Both classes clone
' by writing XML and reading it back, which rebuilds every record as a new object.
Imports sa_glo_FuncoesGlobais.Globais
Imports System.Xml.Linq


''' <summary>
''' Etiquetas da eldetia
''' </summary>
Public Class basEtiquetasEldetia
    ''' <summary>
    ''' One entry per printed label, not per input element; copies made from the same Quantidade are
    ''' separate objects with equal values.
    ''' </summary>
    Private objDados As List(Of basDadosEtiquetasEldetia)

    ''' <summary>
    ''' Starts with an empty list so Dados and fnToXml work before any data is added.
    ''' </summary>
    Public Sub New()
        Try
            objDados = New List(Of basDadosEtiquetasEldetia)
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    ''' <summary>
    ''' Expects EtiquetasEldetia &gt; Etiquetas &gt; Etiqueta. A document without that path gives
    ''' an empty list, not an error.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            'atribuindo lista de dados
            objDados = New List(Of basDadosEtiquetasEldetia)
            For i = 0 To p_xmlEntrada.<EtiquetasEldetia>.<Etiquetas>.<Etiqueta>.Count - 1
                'Gerando uma etiqueta para cada quantidade de etiquetas
                If p_xmlEntrada.<EtiquetasEldetia>.<Etiquetas>.<Etiqueta>(i).<Quantidade>.Value IsNot Nothing AndAlso fnToDbl(p_xmlEntrada.<EtiquetasEldetia>.<Etiquetas>.<Etiqueta>(i).<Quantidade>.Value) > 0 Then
                    ' Math.Max guards the rounding of CInt: a converted value of 3 gives copies 0
                    ' to 2, while 0.4 passes the test above but CInt makes it 0, and the Max still
                    ' yields one copy.
                    For c = 0 To Math.Max(1, CInt(fnToDbl(p_xmlEntrada.<EtiquetasEldetia>.<Etiquetas>.<Etiqueta>(i).<Quantidade>.Value))) - 1
                        ' Wrapping the element in a new XDocument gives the record the Etiqueta
                        ' root its parser expects; each copy is parsed separately.
                        objDados.Add(New basDadosEtiquetasEldetia(New XDocument(p_xmlEntrada.<EtiquetasEldetia>.<Etiquetas>.<Etiqueta>(i))))
                    Next
                Else
                    objDados.Add(New basDadosEtiquetasEldetia(New XDocument(p_xmlEntrada.<EtiquetasEldetia>.<Etiquetas>.<Etiqueta>(i))))
                End If
            Next
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Dim saida As XDocument

            saida = New XDocument(<EtiquetasEldetia></EtiquetasEldetia>)

            ' The Etiquetas wrapper is always written, so an empty list serializes as an empty
            ' Etiquetas element and reads back as an empty list.
            saida.<EtiquetasEldetia>.First.Add(<Etiquetas></Etiquetas>)
            For i = 0 To objDados.Count - 1
                ' Elements of the record's document is its Etiqueta root, which is added under
                ' Etiquetas in list order.
                saida.<EtiquetasEldetia>.<Etiquetas>.First.Add(objDados(i).fnToXml.Elements)
            Next

            Return saida
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

    Public Function Clone() As basEtiquetasEldetia
        Try
            ' Since Quantidade is not written by fnToXml, the clone has exactly as many entries as
            ' this object.
            Dim objNovo As New basEtiquetasEldetia(fnToXml()) : Return objNovo
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

#Region "Propriedades"
    ''' <summary>
    ''' Returns the live list, so callers that add or remove items change what fnToXml writes.
    ''' </summary>
    Public Property Dados As List(Of basDadosEtiquetasEldetia)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosEtiquetasEldetia))
            objDados = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' One label's text fields, read from and written to an Etiqueta element.
''' </summary>
Public Class basDadosEtiquetasEldetia
    Private strCliente As String
    Private strEndereco As String
    Private strItem As String
    Private strContrato As String
    Private strIdRota As String
    Private strData As String
    Private strIdColeta As String
    Private strCodigoDeBarras As String

    ''' <summary>
    ''' Fields start as empty strings here, whereas the XML constructor can leave them as Nothing.
    ''' </summary>
    Public Sub New()
        Try
            strCliente = ""
            strEndereco = ""
            strItem = ""
            strCodigoDeBarras = ""
            strContrato = ""
            strIdRota = ""
            strData = ""
            strIdColeta = ""
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' The Value of an absent child is Nothing, so a missing tag leaves its field as
            ' Nothing rather than an empty string.
            strCliente = p_xmlEntrada.<Etiqueta>.<Cliente>.Value
            strEndereco = p_xmlEntrada.<Etiqueta>.<Endereco>.Value
            strItem = p_xmlEntrada.<Etiqueta>.<Item>.Value
            strContrato = p_xmlEntrada.<Etiqueta>.<Contrato>.Value
            strIdRota = p_xmlEntrada.<Etiqueta>.<IdRota>.Value
            strData = p_xmlEntrada.<Etiqueta>.<Data>.Value
            strIdColeta = p_xmlEntrada.<Etiqueta>.<IdColeta>.Value
            strCodigoDeBarras = p_xmlEntrada.<Etiqueta>.<CodigoDeBarras>.Value
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Dim saida As XDocument

            ' Children are written in a fixed order; a field that is Nothing becomes an empty
            ' element, which reads back as an empty string, so a round trip through Clone turns
            ' Nothing into empty text.
            saida = New XDocument(<Etiqueta></Etiqueta>)

            saida.<Etiqueta>.First.Add(<Cliente><%= strCliente %></Cliente>)
            saida.<Etiqueta>.First.Add(<Endereco><%= strEndereco %></Endereco>)
            saida.<Etiqueta>.First.Add(<Item><%= strItem %></Item>)
            saida.<Etiqueta>.First.Add(<Contrato><%= strContrato %></Contrato>)
            saida.<Etiqueta>.First.Add(<IdRota><%= strIdRota %></IdRota>)
            saida.<Etiqueta>.First.Add(<Data><%= strData %></Data>)
            saida.<Etiqueta>.First.Add(<IdColeta><%= strIdColeta %></IdColeta>)
            saida.<Etiqueta>.First.Add(<CodigoDeBarras><%= strCodigoDeBarras %></CodigoDeBarras>)

            Return saida
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

    Public Function Clone() As basDadosEtiquetasEldetia
        Try
            Dim objNovo As New basDadosEtiquetasEldetia(fnToXml()) : Return objNovo
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

#Region "Propriedades"
    Public Property Cliente As String
        Get
            Return strCliente
        End Get
        Set(ByVal value As String)
            strCliente = value
        End Set
    End Property
    Public Property Endereco As String
        Get
            Return strEndereco
        End Get
        Set(ByVal value As String)
            strEndereco = value
        End Set
    End Property
    Public Property Item As String
        Get
            Return strItem
        End Get
        Set(ByVal value As String)
            strItem = value
        End Set
    End Property
    Public Property CodigoDeBarras As String
        Get
            Return strCodigoDeBarras
        End Get
        Set(ByVal value As String)
            strCodigoDeBarras = value
        End Set
    End Property
    Public Property Contrato As String
        Get
            Return strContrato
        End Get
        Set(ByVal value As String)
            strContrato = value
        End Set
    End Property
    Public Property IdRota As String
        Get
            Return strIdRota
        End Get
        Set(ByVal value As String)
            strIdRota = value
        End Set
    End Property
    Public Property Data As String
        Get
            Return strData
        End Get
        Set(ByVal value As String)
            strData = value
        End Set
    End Property
    Public Property IdColeta As String
        Get
            Return strIdColeta
        End Get
        Set(ByVal value As String)
            strIdColeta = value
        End Set
    End Property
#End Region

End Class
