' Combines one header object and a list of item objects, and moves them to and from a single
' document rooted at CartaCobrancaPadrao. In that document the header's element comes first,
' followed by a Dados element holding one Dado per item. sbMontaPorXml splits the incoming
' document into one small document per part and passes each to that part's XML constructor.
' fnToXml does the reverse, adding each part's own document root into the combined document. Clone
' chains the two, producing a new header object and a new list of new items.
Imports System.Xml
Imports System.Xml.Linq
Imports System.Math
Imports Impressao
Imports sa_glo_ComponentesServer
Imports sa_utl_ComponentesServer

Public Class basCartaCobrancaPadrao

#Region "Construtores"

    Public Sub New()

        Try

            objCabecalho = New basCabecalhoCartaCobrancaPadrao
            objDados = New List(Of basDadosCartaCobrancaPadrao)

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

#End Region

#Region "Macros"

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' The header constructor receives a new document whose root is the Cabecalho element
            ' taken from under CartaCobrancaPadrao.
            objCabecalho = New basCabecalhoCartaCobrancaPadrao(New XDocument(p_xmlEntrada.<CartaCobrancaPadrao>.<Cabecalho>))
            objDados = New List(Of basDadosCartaCobrancaPadrao)
            objCabecalho = New basCabecalhoCartaCobrancaPadrao(New XDocument(p_xmlEntrada.<CartaCobrancaPadrao>.<Cabecalho>))
            ' Runs once per Dado under Dados. With no Dado elements, Count - 1 is -1, the loop
            ' body never runs and the list stays empty. Each Dado becomes the root of its own
            ' document before being passed on.
            For x = 0 To p_xmlEntrada.<CartaCobrancaPadrao>.<Dados>.<Dado>.Count - 1
                objDados.Add(New basDadosCartaCobrancaPadrao(New XDocument(p_xmlEntrada.<CartaCobrancaPadrao>.<Dados>.<Dado>(x))))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try

            Dim objRetorno As XDocument = _
            <?xml version="1.0" encoding="utf-8" ?>
            <CartaCobrancaPadrao>
                <%= "" %>
            </CartaCobrancaPadrao>

            ' Elements of the header's document is that document's root element. sbMontaPorXml can
            ' find it again only if that root is named Cabecalho.
            objRetorno.<CartaCobrancaPadrao>(0).Add(objCabecalho.fnToXml.Elements)
            ' Dados must be added before the loop, because the loop addresses it with (0), which
            ' throws when no Dados element exists. Items are then appended in list order.
            objRetorno.<CartaCobrancaPadrao>(0).Add(<Dados><%= "" %></Dados>)

            For x = 0 To objDados.Count - 1
                objRetorno.<CartaCobrancaPadrao>.<Dados>(0).Add(objDados(x).fnToXml.Elements)
            Next

            Return objRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basCartaCobrancaPadrao

        Try
            Return New basCartaCobrancaPadrao(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Propriedades"

    Private objCabecalho As basCabecalhoCartaCobrancaPadrao
    Public Property Cabecalho() As basCabecalhoCartaCobrancaPadrao
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoCartaCobrancaPadrao)
            objCabecalho = value
        End Set
    End Property

    Private objDados As List(Of basDadosCartaCobrancaPadrao)
    ''' <summary>
    ''' Returns the live list, so items a caller adds or removes change what fnToXml emits. Setting
    ''' Nothing makes fnToXml throw.
    ''' </summary>
    Public Property Dados() As List(Of basDadosCartaCobrancaPadrao)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosCartaCobrancaPadrao))
            objDados = value
        End Set
    End Property


#End Region

End Class
