''' <summary>
''' Represents a whole report as one header plus a list of rows, mapped to and from XML shaped as
''' &lt;RelatorioDeOs&gt; containing &lt;Cabecalho&gt; and a &lt;Dados&gt; element with one
''' &lt;Dado&gt; per row. Reading hands each part a document built around its matching element.
''' Writing takes each part's own document and grafts its root element into place, and Clone
''' round-trips through that XML.
''' </summary>
Public Class basRelatorioDeOs

    Private objCabecalho As basCabecalhoRelatorioDeOs
    Private objDados As List(Of basDadosRelatorioDeOs)


    Sub New()
        Try
            objCabecalho = New basCabecalhoRelatorioDeOs()
            objDados = New List(Of basDadosRelatorioDeOs)()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Sub New(ByVal p_xmlEntrada As System.Xml.Linq.XDocument)
        Try
            Call sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As System.Xml.Linq.XDocument)
        Try
            ' Wrapping the element in a new XDocument copies it, because it already has a parent.
            ' If <Cabecalho> is absent, the header's fields end up Nothing. More than one makes
            ' the constructor throw, since a document allows a single root.
            objCabecalho = New basCabecalhoRelatorioDeOs(New System.Xml.Linq.XDocument(p_xmlEntrada.<RelatorioDeOs>.<Cabecalho>))

            objDados = New List(Of basDadosRelatorioDeOs)()

            objCabecalho = New basCabecalhoRelatorioDeOs(New System.Xml.Linq.XDocument(p_xmlEntrada.<RelatorioDeOs>.<Cabecalho>))
            Dim iContador As Integer
            ' Rows keep document order; with no <Dado> elements the range is 0 To -1 and the list
            ' stays empty.
            For iContador = 0 To p_xmlEntrada.<RelatorioDeOs>.<Dados>.<Dado>.Count - 1
                objDados.Add(New basDadosRelatorioDeOs(New System.Xml.Linq.XDocument(p_xmlEntrada.<RelatorioDeOs>.<Dados>.<Dado>(iContador))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Function fnToXml() As System.Xml.Linq.XDocument
        Try
            Dim xmlEntrada = New System.Xml.Linq.XDocument(<RelatorioDeOs>
                                                           </RelatorioDeOs>)

            ' Elements() of the header's document yields its root <Cabecalho>, which becomes a
            ' child here, matching the path sbMontaPorXml reads.
            xmlEntrada.<RelatorioDeOs>.First.Add(objCabecalho.fnToXml().Elements())

            xmlEntrada.<RelatorioDeOs>.First.Add(<Dados>
                                                 </Dados>)
            ' Throws if Dados or Cabecalho has been set to Nothing through the properties, since
            ' both are dereferenced here without checks.
            For iContador = 0 To objDados.Count - 1
                xmlEntrada.<RelatorioDeOs>.<Dados>.First.Add(objDados(iContador).fnToXml().Elements())
            Next

            Return xmlEntrada
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basRelatorioDeOs
        Try
            Return New basRelatorioDeOs(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Cabecalho() As basCabecalhoRelatorioDeOs
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoRelatorioDeOs)
            objCabecalho = value
        End Set
    End Property

    Public Property Dados() As List(Of basDadosRelatorioDeOs)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosRelatorioDeOs))
            objDados = value
        End Set
    End Property
End Class
