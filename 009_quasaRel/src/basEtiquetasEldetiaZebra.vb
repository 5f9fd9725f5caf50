''' <summary>
''' Unlike basEtiquetasEldetia, there is no quantity expansion: one entry per Dado.
''' </summary>
Friend Class basEtiquetaEldetiaZebra
    ''' <summary>
    ''' Serialized as the first child of EtiquetaEldetiaZebra, ahead of Dados.
    ''' </summary>
    Private objCabecalho As basCabecalhoEtiquetaEldetiaZebra
    ''' <summary>
    ''' Kept in input order, one entry per Dado element.
    ''' </summary>
    Private objDados As List(Of basDadosEtiquetaEldetiaZebra)

    ''' <summary>
    ''' Gives a usable empty header and list so fnToXml works on a new object.
    ''' </summary>
    Public Sub New()
        Try
            objCabecalho = New basCabecalhoEtiquetaEldetiaZebra()
            objDados = New List(Of basDadosEtiquetaEldetiaZebra)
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
    ''' Expects EtiquetaEldetiaZebra with Cabecalho and Dados &gt; Dado. Each Dado is handed over
    ''' as its own document.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            objCabecalho = New basCabecalhoEtiquetaEldetiaZebra(New XDocument(p_xmlEntrada.<EtiquetaEldetiaZebra>.<Cabecalho>))

            objDados = New List(Of basDadosEtiquetaEldetiaZebra)
            objCabecalho = New basCabecalhoEtiquetaEldetiaZebra(New XDocument(p_xmlEntrada.<EtiquetaEldetiaZebra>.<Cabecalho>))
            ' Each Dado is wrapped in its own XDocument so the record's parser sees Dado as its
            ' root; with no Dado elements the list stays empty.
            For i = 0 To p_xmlEntrada.<EtiquetaEldetiaZebra>.<Dados>.<Dado>.Count - 1
                objDados.Add(New basDadosEtiquetaEldetiaZebra(New XDocument(p_xmlEntrada.<EtiquetaEldetiaZebra>.<Dados>.<Dado>(i))))
            Next
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Dim saida As XDocument

            saida = New XDocument(<EtiquetaEldetiaZebra></EtiquetaEldetiaZebra>)

            ' The header document's Elements is its Cabecalho root, placed before Dados.
            saida.<EtiquetaEldetiaZebra>.First.Add(objCabecalho.fnToXml.Elements())
            ' Dados is always written, even with no entries, so the output keeps the same shape
            ' the parser reads.
            saida.<EtiquetaEldetiaZebra>.First.Add(<Dados></Dados>)
            For i = 0 To objDados.Count - 1
                saida.<EtiquetaEldetiaZebra>.<Dados>.First.Add(objDados(i).fnToXml.Elements)
            Next

            Return saida
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

    Public Function Clone() As basEtiquetaEldetiaZebra
        Try
            ' Clone goes through fnToXml and the XML constructor, so header and records are
            ' rebuilt as new objects.
            Dim objNovo As New basEtiquetaEldetiaZebra(fnToXml()) : Return objNovo
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

#Region "Propriedades"
    Public Property Cabecalho As basCabecalhoEtiquetaEldetiaZebra
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoEtiquetaEldetiaZebra)
            objCabecalho = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live list; changes made by callers show up in the next fnToXml.
    ''' </summary>
    Public Property Dados As List(Of basDadosEtiquetaEldetiaZebra)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosEtiquetaEldetiaZebra))
            objDados = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Header that carries no fields: its parser reads nothing and fnToXml always gives an empty
''' Cabecalho element, so any content under Cabecalho in the input is not kept.
''' </summary>
Friend Class basCabecalhoEtiquetaEldetiaZebra

    Public Sub New()
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch exErro As Exception
            Throw exErro
        End Try
    End Sub

    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Return New XDocument(<Cabecalho></Cabecalho>)
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

    Public Function Clone() As basCabecalhoEtiquetaEldetiaZebra
        Try
            Dim objNovo As New basCabecalhoEtiquetaEldetiaZebra(fnToXml()) : Return objNovo
        Catch exErro As Exception
            Throw exErro
        End Try
    End Function

End Class
