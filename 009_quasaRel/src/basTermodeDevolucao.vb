' Represents a document made of one basCabecalhoTermodeDevolucao header and a list of
' basDadosTermodeDevolucao rows. It is mapped to and from XML shaped as <TermodeDevolucao> holding
' <Cabecalho> and a <Dados> list of <Dado> elements. As in basRelatorioDeOs, each part is read by
' passing its element, wrapped in a document, to that type's XML constructor. Each part is written
' by grafting the root of that type's fnToXml result into place, and Clone round-trips through
' this XML.
Imports Impressao
Imports System.Data.SqlClient


Public Class basTermodeDevolucao
    Private objCabecalho As basCabecalhoTermodeDevolucao
    Private objDados As List(Of basDadosTermodeDevolucao)

    Sub New()
        Try
            objCabecalho = New basCabecalhoTermodeDevolucao()
            objDados = New List(Of basDadosTermodeDevolucao)()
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
            ' A missing <Cabecalho> gives the header constructor an empty document; two or more
            ' make the XDocument constructor throw, since a document allows only one root.
            objCabecalho = New basCabecalhoTermodeDevolucao(New System.Xml.Linq.XDocument(p_xmlEntrada.<TermodeDevolucao>.<Cabecalho>))

            objDados = New List(Of basDadosTermodeDevolucao)()
            objCabecalho = New basCabecalhoTermodeDevolucao(New System.Xml.Linq.XDocument(p_xmlEntrada.<TermodeDevolucao>.<Cabecalho>))

            ' Each <Dado> under <Dados> becomes one row, in document order; when there are none,
            ' the list stays empty.
            For iContador = 0 To p_xmlEntrada.<TermodeDevolucao>.<Dados>.<Dado>.Count - 1
                objDados.Add(New basDadosTermodeDevolucao(New System.Xml.Linq.XDocument(p_xmlEntrada.<TermodeDevolucao>.<Dados>.<Dado>(iContador))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As System.Xml.Linq.XDocument
        Try
            Dim xmlEntrada = New System.Xml.Linq.XDocument(<TermodeDevolucao>
                                                           </TermodeDevolucao>)

            ' Whatever root the header's fnToXml returns is added here; reading it back needs that
            ' root to be named <Cabecalho>.
            xmlEntrada.<TermodeDevolucao>.First.Add(objCabecalho.fnToXml().Elements())

            xmlEntrada.<TermodeDevolucao>.First.Add(<Dados>
                                                    </Dados>)

            For iContador = 0 To objDados.Count - 1
                ' Each row's root element goes under <Dados>; Clone recovers the rows only if that
                ' root is named <Dado>, the name sbMontaPorXml searches for.
                xmlEntrada.<TermodeDevolucao>.<Dados>.First.Add(objDados(iContador).fnToXml().Elements())
            Next

            Return xmlEntrada
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basTermodeDevolucao
        Try
            Return New basTermodeDevolucao(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Cabecalho() As basCabecalhoTermodeDevolucao
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoTermodeDevolucao)
            objCabecalho = value
        End Set
    End Property

    Public Property Dados() As List(Of basDadosTermodeDevolucao)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosTermodeDevolucao))
            objDados = value
        End Set
    End Property

End Class
