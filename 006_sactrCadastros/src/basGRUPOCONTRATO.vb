' Holds one GRUPOCONTRATO record as two integers and seven strings in an abstract base, with an
' editable subclass and a read-only summary subclass that share the same storage. The base writes
' the fields to an XML document rooted at GRUPOCONTRATO and reads them back from that same shape.
' XML is therefore the common format: each Clone and each conversion constructor calls fnToXml on
' the source and passes the result to the base XML constructor. Only the editable subclass's
' setters cap string lengths, so values loaded from XML keep their full length.
Imports sa_glo_FuncoesGlobais.Globais
''' <summary>
''' Owns every field and is MustInherit, so records are created only through the two subclasses,
''' which read these Protected fields directly.
''' </summary>
Public MustInherit Class absGRUPOCONTRATO
    Protected intIdgrupocontrato As Integer
    Protected intGrpempresa As Integer
    Protected strDescricao As String
    Protected strDatainc As String
    Protected strHorainc As String
    Protected strUsuarioinc As String
    Protected strDataatu As String
    Protected strHoraatu As String
    Protected strUsuarioatu As String

    ''' <summary>
    ''' Filled once and shared by all instances. Its upper-case names differ in case from the
    ''' element names used by fnToXml and sbMontaPorXml, and XML names are case-sensitive, so this
    ''' list cannot be used to look up those elements.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = {"IDGRUPOCONTRATO", "GRPEMPRESA", "DESCRICAO", "DATAINC", "HORAINC", "USUARIOINC", "DATAATU", "HORAATU", "USUARIOATU"}.ToList

    ''' <summary>
    ''' Gives a blank record with numbers at 0 and strings empty rather than Nothing, so fnToXml on
    ''' a new object writes every element with 0 or empty text.
    ''' </summary>
    Public Sub New()
        Try
            intIdgrupocontrato = 0
            intGrpempresa = 0
            strDescricao = ""
            strDatainc = ""
            strHorainc = ""
            strUsuarioinc = ""
            strDataatu = ""
            strHoraatu = ""
            strUsuarioatu = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads every field from a document shaped like fnToXml's output without passing through the
    ''' subclass setters, so no length limits apply here.
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new document on each call, with one root and one child per field in field order.
    ''' For example, a blank record yields Idgrupocontrato 0 and an empty Descricao. These element
    ''' names must stay in step with sbMontaPorXml, which reads them back by the exact same names.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            fnToXml = New XDocument(New XElement("GRUPOCONTRATO", ""))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Idgrupocontrato", intIdgrupocontrato))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Grpempresa", intGrpempresa))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Descricao", strDescricao))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Datainc", strDatainc))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Horainc", strHorainc))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Usuarioinc", strUsuarioinc))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Dataatu", strDataatu))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Horaatu", strHoraatu))
            fnToXml.Elements("GRUPOCONTRATO").First.Add(New XElement("Usuarioatu", strUsuarioatu))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads each child of the GRUPOCONTRATO root by name. When an element is absent, the XML Value
    ''' extension yields Nothing, so a missing string element leaves its field Nothing instead of
    ''' empty.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' Whatever fnToDbl returns is implicitly narrowed into the Integer field.
            intIdgrupocontrato = fnToDbl(p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Idgrupocontrato").Value)
            intGrpempresa = fnToDbl(p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Grpempresa").Value)
            ' Stored exactly as read, without the cut to 100 characters that the editable setter
            ' applies.
            strDescricao = p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Descricao").Value
            strDatainc = p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Datainc").Value
            strHorainc = p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Horainc").Value
            strUsuarioinc = p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Usuarioinc").Value
            strDataatu = p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Dataatu").Value
            strHoraatu = p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Horaatu").Value
            strUsuarioatu = p_xmlEntrada.Elements("GRUPOCONTRATO").Elements("Usuarioatu").Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the shared list object itself, so a change made through it is seen by every caller.
    ''' </summary>
    Public Shared ReadOnly Property Definicoes() As List(Of String)
        Get
            Definicoes = strDefinicoes
        End Get
    End Property


End Class


''' <summary>
''' Editable form of the record. Its setters write straight to the base fields, and each string
''' setter cuts input to a fixed maximum length.
''' </summary>
Public Class basGRUPOCONTRATO
    Inherits absGRUPOCONTRATO

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub
    ''' <summary>
    ''' Converts a summary into an editable record by serialising it with fnToXml and loading that
    ''' document, so every field carries over.
    ''' </summary>
    Public Sub New(p_objGRUPOCONTRATOResumo As basGRUPOCONTRATOResumo)
        MyBase.New(p_objGRUPOCONTRATOResumo.fnToXml)
    End Sub

    ''' <summary>
    ''' Copies through an XML round trip, which gives a separate object holding the same field
    ''' values.
    ''' </summary>
    Public Function Clone() As basGRUPOCONTRATO
        Try
            Clone = New basGRUPOCONTRATO(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Idgrupocontrato() As Integer
        Get
            Idgrupocontrato = intIdgrupocontrato
        End Get
        Set(value As Integer)
            intIdgrupocontrato = value
        End Set
    End Property

    Public Property Grpempresa() As Integer
        Get
            Grpempresa = intGrpempresa
        End Get
        Set(value As Integer)
            intGrpempresa = value
        End Set
    End Property

    Public Property Descricao() As String
        Get
            Descricao = strDescricao
        End Get
        Set(value As String)
            ' Keeps at most 100 characters; for example, a 130-character text stores its first
            ' 100. The value must not be Nothing, because Length is read before the check.
            strDescricao = If(value.Length > 100, value.Substring(0, 100), value)
        End Set
    End Property

    Public Property Datainc() As String
        Get
            Datainc = strDatainc
        End Get
        Set(value As String)
            ' Caps at 8 characters, so a 10-character input keeps its first 8. Horainc, Dataatu
            ' and Horaatu follow the same rule.
            strDatainc = If(value.Length > 8, value.Substring(0, 8), value)
        End Set
    End Property

    Public Property Horainc() As String
        Get
            Horainc = strHorainc
        End Get
        Set(value As String)
            strHorainc = If(value.Length > 8, value.Substring(0, 8), value)
        End Set
    End Property

    Public Property Usuarioinc() As String
        Get
            Usuarioinc = strUsuarioinc
        End Get
        Set(value As String)
            ' Caps at 20 characters, as Usuarioatu does.
            strUsuarioinc = If(value.Length > 20, value.Substring(0, 20), value)
        End Set
    End Property

    Public Property Dataatu() As String
        Get
            Dataatu = strDataatu
        End Get
        Set(value As String)
            strDataatu = If(value.Length > 8, value.Substring(0, 8), value)
        End Set
    End Property

    Public Property Horaatu() As String
        Get
            Horaatu = strHoraatu
        End Get
        Set(value As String)
            strHoraatu = If(value.Length > 8, value.Substring(0, 8), value)
        End Set
    End Property

    Public Property Usuarioatu() As String
        Get
            Usuarioatu = strUsuarioatu
        End Get
        Set(value As String)
            strUsuarioatu = If(value.Length > 20, value.Substring(0, 20), value)
        End Set
    End Property


End Class


''' <summary>
''' Read-only form of the same record. It has getters only, so its values are set only when it is
''' built from XML or from an editable record.
''' </summary>
Public Class basGRUPOCONTRATOResumo
    Inherits absGRUPOCONTRATO

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub
    Public Sub New(p_objGRUPOCONTRATO As basGRUPOCONTRATO)
        MyBase.New(p_objGRUPOCONTRATO.fnToXml)
    End Sub

    Public Function Clone() As basGRUPOCONTRATOResumo
        Try
            Clone = New basGRUPOCONTRATOResumo(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public ReadOnly Property Idgrupocontrato() As Integer
        Get
            Idgrupocontrato = intIdgrupocontrato
        End Get
    End Property

    Public ReadOnly Property Grpempresa() As Integer
        Get
            Grpempresa = intGrpempresa
        End Get
    End Property

    Public ReadOnly Property Descricao() As String
        Get
            Descricao = strDescricao
        End Get
    End Property

    Public ReadOnly Property Datainc() As String
        Get
            Datainc = strDatainc
        End Get
    End Property

    Public ReadOnly Property Horainc() As String
        Get
            Horainc = strHorainc
        End Get
    End Property

    Public ReadOnly Property Usuarioinc() As String
        Get
            Usuarioinc = strUsuarioinc
        End Get
    End Property

    Public ReadOnly Property Dataatu() As String
        Get
            Dataatu = strDataatu
        End Get
    End Property

    Public ReadOnly Property Horaatu() As String
        Get
            Horaatu = strHoraatu
        End Get
    End Property

    Public ReadOnly Property Usuarioatu() As String
        Get
            Usuarioatu = strUsuarioatu
        End Get
    End Property


End Class
