' Keeps one collection-day record in protected fields: a code, a description, an integer count,
' four date/time strings and a user. It writes them to an XML document rooted at "DIACOLETA" and
' reads them back from one. The constructor that takes an XDocument fills the fields by parsing,
' and fnToXml produces that same shape. Subclasses rely on this round trip to copy an object or to
' convert between the editable and read-only variants. Definicoes holds the uppercase column names
' in the same order as the fields.
Imports sa_glo_FuncoesGlobais.Globais

Public MustInherit Class absDIACOLETA
    Protected intCodigo As Integer
    Protected strDescricao As String
    Protected intQtd_coletas As Integer
    Protected strDtinc As String
    Protected strHrinc As String
    Protected strDtatu As String
    Protected strHratu As String
    Protected strUsuario As String

    ''' <summary>
    ''' One list shared by every instance and subclass. The Definicoes getter hands out this same
    ''' List object, so a caller that adds to it or removes from it changes it for everyone.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = New String() {"CODIGO", "DESCRICAO", "QTD_COLETAS", "DTINC", "HRINC", "DTATU", "HRATU", "USUARIO"}.ToList

    ''' <summary>
    ''' Sets every field to 0 or an empty string, so a fresh object serialises to elements holding
    ''' "0" or no text instead of Nothing.
    ''' </summary>
    Public Sub New()
        Try
            intCodigo = 0
            strDescricao = ""
            intQtd_coletas = 0
            strDtinc = ""
            strHrinc = ""
            strDtatu = ""
            strHratu = ""
            strUsuario = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Expects the document shape that fnToXml writes. Any parse failure propagates to the caller.
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Adds one child per field, always in the same order, under a single root. Integers become
    ''' their decimal text. Child names are mixed case ("Qtd_coletas"), unlike the uppercase
    ''' Definicoes entries, so the two cannot be matched by exact string comparison.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim docXML As XDocument = New XDocument(New XElement("DIACOLETA", ""))

            docXML.Elements("DIACOLETA").First.Add(New XElement("Codigo", intCodigo))
            docXML.Elements("DIACOLETA").First.Add(New XElement("Descricao", strDescricao))
            docXML.Elements("DIACOLETA").First.Add(New XElement("Qtd_coletas", intQtd_coletas))
            docXML.Elements("DIACOLETA").First.Add(New XElement("Dtinc", strDtinc))
            docXML.Elements("DIACOLETA").First.Add(New XElement("Hrinc", strHrinc))
            docXML.Elements("DIACOLETA").First.Add(New XElement("Dtatu", strDtatu))
            docXML.Elements("DIACOLETA").First.Add(New XElement("Hratu", strHratu))
            docXML.Elements("DIACOLETA").First.Add(New XElement("Usuario", strUsuario))

            Return docXML

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each path uses the VB XML Value extension, which reads the first matching element or yields
    ''' Nothing when none exists. A missing string element therefore leaves that field as Nothing,
    ''' not empty.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' The text goes through fnToDbl before CInt. CInt rounds halves to even, so 2.5
            ' becomes 2 and 3.5 becomes 4, and a value outside the Integer range raises
            ' OverflowException.
            intCodigo = CInt(fnToDbl(p_xmlEntrada.Elements("DIACOLETA").Elements("Codigo").Value))
            ' Strings are stored as read, with none of the length cuts that the editable subclass
            ' setters apply, so XML input can hold longer text than those setters allow.
            strDescricao = p_xmlEntrada.Elements("DIACOLETA").Elements("Descricao").Value
            intQtd_coletas = CInt(fnToDbl(p_xmlEntrada.Elements("DIACOLETA").Elements("Qtd_coletas").Value))
            strDtinc = p_xmlEntrada.Elements("DIACOLETA").Elements("Dtinc").Value
            strHrinc = p_xmlEntrada.Elements("DIACOLETA").Elements("Hrinc").Value
            strDtatu = p_xmlEntrada.Elements("DIACOLETA").Elements("Dtatu").Value
            strHratu = p_xmlEntrada.Elements("DIACOLETA").Elements("Hratu").Value
            strUsuario = p_xmlEntrada.Elements("DIACOLETA").Elements("Usuario").Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Shared ReadOnly Property Definicoes As List(Of String)
        Get
            Return strDefinicoes
        End Get
    End Property
End Class
