' Holds a report as a header object and a list of row objects and converts it to and from an
' XDocument rooted at CartaCobranca. The root holds a Cabecalho element followed by a Dados
' element with one Dado per row. The header and row types each build themselves from a one-element
' document and write themselves back through fnToXml; this class only places their elements. Clone
' writes this instance out and reads it back, so the output and input layouts must stay matched.
Imports System.Xml.Serialization
Imports System.Xml.Linq

Public Class basCartaCobranca
    Private objCabecalho As basCabecalhoCartaCobranca
    Private objDados As List(Of basDadosCartaCobranca)

    Public Sub New()
        Try
            objCabecalho = New basCabecalhoCartaCobranca
            objDados = New List(Of basDadosCartaCobranca)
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
    ''' Header and rows are read only from under the CartaCobranca root. A document without that
    ''' root yields a header built from an empty document and no rows, and zero Dado elements leave
    ''' the list empty.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            objCabecalho = New basCabecalhoCartaCobranca(New XDocument(p_xmlEntrada.<CartaCobranca>.<Cabecalho>))
            objDados = New List(Of basDadosCartaCobranca)

            objCabecalho = New basCabecalhoCartaCobranca(New XDocument(p_xmlEntrada.<CartaCobranca>.<Cabecalho>))

            For NCont As Integer = 0 To (p_xmlEntrada.<CartaCobranca>.<Dados>.<Dado>.Count - 1)
                objDados.Add(New basDadosCartaCobranca(New XDocument(p_xmlEntrada.<CartaCobranca>.<Dados>.<Dado>(NCont))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Places the header's root element, then Dados holding each row's root element in list order.
    ''' Both properties must be non-Nothing when this runs.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlRetorno As New XDocument(
                            <CartaCobranca></CartaCobranca>)

            xmlRetorno.<CartaCobranca>.First.Add(objCabecalho.fnToXml.Elements)

            xmlRetorno.<CartaCobranca>.First.Add(<Dados></Dados>)

            For NCont As Integer = 0 To (objDados.Count - 1)
                xmlRetorno.<CartaCobranca>.<Dados>.First.Add(objDados.Item(NCont).fnToXml().Elements)
            Next

            Return xmlRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basCartaCobranca
        Try
            Dim objCartaCobranca As New basCartaCobranca(fnToXml)
            Return objCartaCobranca
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Cabecalho() As basCabecalhoCartaCobranca
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoCartaCobranca)
            objCabecalho = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so changes made through it show up in later fnToXml and Clone calls.
    ''' </summary>
    Public Property Dados() As List(Of basDadosCartaCobranca)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosCartaCobranca))
            objDados = value
        End Set
    End Property
End Class
