' Holds one satbcad_cl_rel record of five integers, two doubles and two strings in an abstract
' base, with an editable subclass and a read-only summary subclass that share the same storage.
' The base writes the fields to an XML document rooted at satbcad_cl_rel and rebuilds them from
' that shape, and this XML is how Clone and the cross-conversion constructors copy data. Only the
' editable subclass's two string setters enforce maximum lengths, so text loaded from XML keeps
' its full length.
Imports sa_glo_FuncoesGlobais.Globais
''' <summary>
''' Owns every field and is MustInherit, so instances come only from the two subclasses, which read
''' these Protected fields directly.
''' </summary>
Public MustInherit Class abssatbcad_cl_rel
    Protected intEmpresa As Integer
    Protected intCodcli As Integer
    Protected intStatus As Integer
    Protected intSitcli As Integer
    Protected intCodven As Integer
    Protected dblAliquotainss As Double
    Protected dblAliquotaiss As Double
    Protected strStatuscalces As String
    Protected strRetemimposto As String

    ''' <summary>
    ''' Shared by all instances. Its names, such as CodCli and ALIQUOTAINSS, differ in case from the
    ''' element names Codcli and Aliquotainss used in the XML, and XML names are case-sensitive, so
    ''' this list cannot be used to find those elements.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = {"Empresa", "CodCli", "Status", "SitCli", "CodVen", "ALIQUOTAINSS", "ALIQUOTAISS", "StatusCalces", "RETEMIMPOSTO"}.ToList

    ''' <summary>
    ''' Gives a blank record with all numbers at 0 and both strings empty rather than Nothing, so
    ''' its XML carries every element.
    ''' </summary>
    Public Sub New()
        Try
            intEmpresa = 0
            intCodcli = 0
            intStatus = 0
            intSitcli = 0
            intCodven = 0
            dblAliquotainss = 0
            dblAliquotaiss = 0
            strStatuscalces = ""
            strRetemimposto = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads every field from a document shaped like fnToXml's output without calling the subclass
    ''' setters, so the 10- and 3-character limits are not applied.
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new document on each call, with one child per field in field order. Element names
    ''' must match the ones sbMontaPorXml reads back, exactly and with the same case.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            fnToXml = New XDocument(New XElement("satbcad_cl_rel", ""))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Empresa", intEmpresa))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Codcli", intCodcli))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Status", intStatus))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Sitcli", intSitcli))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Codven", intCodven))
            ' The Double is written as text through XmlConvert, so 2.5 becomes "2.5" in the
            ' element.
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Aliquotainss", dblAliquotainss))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Aliquotaiss", dblAliquotaiss))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Statuscalces", strStatuscalces))
            fnToXml.Elements("satbcad_cl_rel").First.Add(New XElement("Retemimposto", strRetemimposto))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads each child of the satbcad_cl_rel root by name. For an absent element, the XML Value
    ''' extension yields Nothing, which leaves a string field Nothing instead of empty.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' The value from fnToDbl is implicitly narrowed into each of the five Integer fields.
            intEmpresa = fnToDbl(p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Empresa").Value)
            intCodcli = fnToDbl(p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Codcli").Value)
            intStatus = fnToDbl(p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Status").Value)
            intSitcli = fnToDbl(p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Sitcli").Value)
            intCodven = fnToDbl(p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Codven").Value)
            ' The two rates go into Double fields, so a fraction such as 2.5 keeps its decimal
            ' part, unlike the integer fields above.
            dblAliquotainss = fnToDbl(p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Aliquotainss").Value)
            dblAliquotaiss = fnToDbl(p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Aliquotaiss").Value)
            ' Stored as read, with no cut to the setter limits.
            strStatuscalces = p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Statuscalces").Value
            strRetemimposto = p_xmlEntrada.Elements("satbcad_cl_rel").Elements("Retemimposto").Value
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
''' Editable form of the record. Numeric setters store any value unchanged, while the two string
''' setters cut input to a maximum length.
''' </summary>
Public Class bassatbcad_cl_rel
    Inherits abssatbcad_cl_rel

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub
    ''' <summary>
    ''' Converts a summary into an editable record through the summary's fnToXml output, carrying
    ''' over all nine fields.
    ''' </summary>
    Public Sub New(p_objsatbcad_cl_relResumo As bassatbcad_cl_relResumo)
        MyBase.New(p_objsatbcad_cl_relResumo.fnToXml)
    End Sub

    ''' <summary>
    ''' Copies through an XML round trip, which gives a separate object holding the same field
    ''' values.
    ''' </summary>
    Public Function Clone() As bassatbcad_cl_rel
        Try
            Clone = New bassatbcad_cl_rel(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Empresa() As Integer
        Get
            Empresa = intEmpresa
        End Get
        Set(value As Integer)
            intEmpresa = value
        End Set
    End Property

    Public Property Codcli() As Integer
        Get
            Codcli = intCodcli
        End Get
        Set(value As Integer)
            intCodcli = value
        End Set
    End Property

    Public Property Status() As Integer
        Get
            Status = intStatus
        End Get
        Set(value As Integer)
            intStatus = value
        End Set
    End Property

    Public Property Sitcli() As Integer
        Get
            Sitcli = intSitcli
        End Get
        Set(value As Integer)
            intSitcli = value
        End Set
    End Property

    Public Property Codven() As Integer
        Get
            Codven = intCodven
        End Get
        Set(value As Integer)
            intCodven = value
        End Set
    End Property

    Public Property Aliquotainss() As Double
        Get
            Aliquotainss = dblAliquotainss
        End Get
        Set(value As Double)
            dblAliquotainss = value
        End Set
    End Property

    Public Property Aliquotaiss() As Double
        Get
            Aliquotaiss = dblAliquotaiss
        End Get
        Set(value As Double)
            dblAliquotaiss = value
        End Set
    End Property

    Public Property Statuscalces() As String
        Get
            Statuscalces = strStatuscalces
        End Get
        Set(value As String)
            ' Keeps at most 10 characters, so a 12-character input stores its first 10. The value
            ' must not be Nothing, because Length is read before the check.
            strStatuscalces = If(value.Length > 10, value.Substring(0, 10), value)
        End Set
    End Property

    Public Property Retemimposto() As String
        Get
            Retemimposto = strRetemimposto
        End Get
        Set(value As String)
            ' Keeps at most 3 characters; for example, "ABCD" is stored as "ABC".
            strRetemimposto = If(value.Length > 3, value.Substring(0, 3), value)
        End Set
    End Property


End Class


''' <summary>
''' Read-only form of the same record. It has getters only, so values are fixed when it is built
''' from XML or from an editable record.
''' </summary>
Public Class bassatbcad_cl_relResumo
    Inherits abssatbcad_cl_rel

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub
    ''' <summary>
    ''' Copies an editable record by way of its fnToXml output.
    ''' </summary>
    Public Sub New(p_objsatbcad_cl_rel As bassatbcad_cl_rel)
        MyBase.New(p_objsatbcad_cl_rel.fnToXml)
    End Sub

    Public Function Clone() As bassatbcad_cl_relResumo
        Try
            Clone = New bassatbcad_cl_relResumo(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public ReadOnly Property Empresa() As Integer
        Get
            Empresa = intEmpresa
        End Get
    End Property

    Public ReadOnly Property Codcli() As Integer
        Get
            Codcli = intCodcli
        End Get
    End Property

    Public ReadOnly Property Status() As Integer
        Get
            Status = intStatus
        End Get
    End Property

    Public ReadOnly Property Sitcli() As Integer
        Get
            Sitcli = intSitcli
        End Get
    End Property

    Public ReadOnly Property Codven() As Integer
        Get
            Codven = intCodven
        End Get
    End Property

    Public ReadOnly Property Aliquotainss() As Double
        Get
            Aliquotainss = dblAliquotainss
        End Get
    End Property

    Public ReadOnly Property Aliquotaiss() As Double
        Get
            Aliquotaiss = dblAliquotaiss
        End Get
    End Property

    Public ReadOnly Property Statuscalces() As String
        Get
            Statuscalces = strStatuscalces
        End Get
    End Property

    Public ReadOnly Property Retemimposto() As String
        Get
            Retemimposto = strRetemimposto
        End Get
    End Property


End Class
