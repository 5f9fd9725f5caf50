' Holds one record of nine values (a code, a description, start and end hours, inclusion and
' update date and time, and a user) in protected fields shared by an editable subclass and a
' read-only subclass. Values enter and leave this class only as XML. fnToXml writes each field as
' a child of a root element ADATBCTR_TURNOS_PESAGEM. The XML constructor reads the same element
' names back through sbMontaPorXml. Both subclasses depend on that round trip for cloning and for
' converting between each other, so the element names in the two methods must stay identical.
Imports System.Xml
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.Globais
Imports System.Collections.Generic
Imports Newtonsoft.Json

Public MustInherit Class absADATBCTR_TURNOS_PESAGEM
    ' VARIAVEIS DE INSTÂNCIA
    ' Armazenamento dos dados 
    Protected intCodigo As System.Int32
    Protected strDescricao As System.String
    Protected strHrini As System.String
    Protected strHrfin As System.String
    Protected strDtinc As System.String
    Protected strHrinc As System.String
    Protected strDtatu As System.String
    Protected strHratu As System.String
    Protected strUsuario As System.String


    ' LISTA DE DEFINIÇÃO DOS DADOS
    Private Shared strDefinicoes As List(Of String) = {"CODIGO", "DESCRICAO", "HRINI", "HRFIN", "DTINC", "HRINC", "DTATU", "HRATU", "USUARIO"}.ToList

    ' CONSTRUTORES
    Public Sub New()
        ' Gives a fresh object zero and empty strings rather than Nothing, so the subclass setters
        ' and fnToXml have a value to work with.
        Try

            intCodigo = 0
            strDescricao = ""
            strHrini = ""
            strHrfin = ""
            strDtinc = ""
            strHrinc = ""
            strDtatu = ""
            strHratu = ""
            strUsuario = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            ' The whole load is delegated to sbMontaPorXml; this constructor sets nothing itself.
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' MÉTODOS DE INSTÄNCIA
    Public Function fnToXml() As XDocument
        Try
            ' Composição do XML
            Dim xmlSaida As XDocument = New XDocument(New Object() {New XElement(XName.Get("ADATBCTR_TURNOS_PESAGEM", ""), "")})

            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Codigo", ""), intCodigo))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Descricao", ""), strDescricao))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Hrini", ""), strHrini))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Hrfin", ""), strHrfin))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Dtinc", ""), strDtinc))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Hrinc", ""), strHrinc))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Dtatu", ""), strDtatu))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Hratu", ""), strHratu))
            xmlSaida.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).First.Add(New XElement(XName.Get("Usuario", ""), strUsuario))

            Return xmlSaida

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ' MÉTODOS DE CLASSE


    ' MÉTODOS ESCONDIDOS
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' Codigo goes through fnToDbl and then CInt rather than a direct parse; the VB Value
            ' extension on the element sequence returns the first match's text, or Nothing when
            ' the element is absent.
            intCodigo = CInt(fnToDbl(p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Codigo", "")).Value))
            ' String fields are copied straight from the XML, so lengths are not clipped here the
            ' way the editable subclass's setters clip them, and a missing element leaves the
            ' field Nothing.
            strDescricao = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Descricao", "")).Value
            strHrini = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Hrini", "")).Value
            strHrfin = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Hrfin", "")).Value
            strDtinc = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Dtinc", "")).Value
            strHrinc = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Hrinc", "")).Value
            strDtatu = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Dtatu", "")).Value
            strHratu = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Hratu", "")).Value
            strUsuario = p_xmlEntrada.Elements(XName.Get("ADATBCTR_TURNOS_PESAGEM", "")).Elements(XName.Get("Usuario", "")).Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so callers can read the key list through the class name without building a record.
    ''' </summary>
    Public Shared ReadOnly Property Definicoes As List(Of String)
        Get
            Return strDefinicoes
        End Get
    End Property

End Class
