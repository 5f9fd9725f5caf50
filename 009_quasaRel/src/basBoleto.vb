''' <summary>
''' Holds a list of boleto records and a split flag, and converts both to and from XML rooted at
''' Boletos. The XML constructor reads the flag and builds one basDadosBoleto per Boleto child.
''' fnToXml writes the flag back, then each record's XML, and Clone chains the two.
''' </summary>
Public Class basBoleto
    Dim blnDividirBoletos As Boolean
    Dim objDados As List(Of basDadosBoleto)

    Public Sub New()
        Try
            blnDividirBoletos = False
            objDados = New List(Of basDadosBoleto)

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
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' Only "SIM" after trimming and upper-casing gives True, so " sim " counts but "S"
            ' does not. A missing DivideBoletos element leaves Value as Nothing, and Trim throws.
            blnDividirBoletos = IIf(p_xmlEntrada.<Boletos>.<DivideBoletos>.Value.Trim.ToUpper = "SIM", True, False)

            objDados = New List(Of basDadosBoleto)
            For Each xelDoc In p_xmlEntrada.<Boletos>.<Boleto>
                objDados.Add(New basDadosBoleto(New XDocument(xelDoc)))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Dim oDados As XDocument
            oDados = New XDocument(<Boletos></Boletos>)

            oDados.<Boletos>.First.Add(<DivideBoletos><%= IIf(blnDividirBoletos, "SIM", "NAO") %></DivideBoletos>)
            For i As Integer = 0 To objDados.Count - 1
                ' Elements() of the record's document yields its root element, so each record's
                ' root is nested under Boletos after DivideBoletos.
                oDados.<Boletos>.First.Add(objDados.Item(i).fnToXml.Elements())
            Next

            Return oDados

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Faz um clone do objeto
    ''' </summary>
    Public Function Clone() As basBoleto
        Try
            ' The XML round trip gives the copy a new list and new records, not references to this
            ' object's ones.
            Return New basBoleto(Me.fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Propriedades"

    Public Property DividirBoletos As Boolean
        Get
            Return blnDividirBoletos
        End Get
        Set(value As Boolean)
            blnDividirBoletos = value
        End Set
    End Property
    Public Property Dados As List(Of basDadosBoleto)
        Get
            ' Returns the live list, so a caller's changes alter this object.
            Return objDados
        End Get
        Set(value As List(Of basDadosBoleto))
            objDados = value
        End Set
    End Property
#End Region

End Class
