' Read-only form of the same record: it exposes every inherited field through getters only, so its
' values change only by building a new object. It is filled from XML, from an editable object via
' that object's fnToXml, or from JSON by first parsing into the editable type. Its JSON keys match
' the editable type's, so text produced by either fnSerializar can be read by either
' fnDeserializar.
Imports Newtonsoft.Json

Public Class basADATBCTR_TURNOS_PESAGEMResumo
    Inherits absADATBCTR_TURNOS_PESAGEM


    ' CONSTRUTORES
    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(p_xmlEntrada As System.Xml.Linq.XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    ''' <summary>
    ''' Takes the editable object's current values, already clipped by its setters, through XML into
    ''' this read-only copy.
    ''' </summary>
    Public Sub New(p_objADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM)
        MyBase.New(p_objADATBCTR_TURNOS_PESAGEM.fnToXml)
    End Sub

    ' MÉTODOS DE INSTÂNCIA
    Public Function Clone() As basADATBCTR_TURNOS_PESAGEMResumo
        Try
            Return New basADATBCTR_TURNOS_PESAGEMResumo(Me.fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function fnSerializar() As String
        Try
            ' Writes the read-only properties under the same upper-case keys the editable type
            ' uses.
            Return JsonConvert.SerializeObject(Me)

        Catch ex As Exception
            Throw
        End Try
    End Function


    ' MÉTODOS DE CLASSE
    Public Shared Function fnSerializar(p_objADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEMResumo) As String
        Try
            Return JsonConvert.SerializeObject(p_objADATBCTR_TURNOS_PESAGEM)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function fnDeserializar(p_strJson As String) As basADATBCTR_TURNOS_PESAGEMResumo
        Try
            ' Parsed as the editable type because this type's properties have no setters for
            ' Newtonsoft to fill; the editable setters' length limits therefore apply here too.
            Dim objEditavel As basADATBCTR_TURNOS_PESAGEM = JsonConvert.DeserializeObject(Of basADATBCTR_TURNOS_PESAGEM)(p_strJson)
            ' The JSON text null gives Nothing, which is returned as is instead of being handed to
            ' the converting constructor.
            If objEditavel Is Nothing Then Return Nothing
            Return New basADATBCTR_TURNOS_PESAGEMResumo(objEditavel)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' PROPRIEDADES
    <JsonProperty("CODIGO")>
    Public ReadOnly Property Codigo() As System.Int32
        Get
            Return intCodigo
        End Get
    End Property

    <JsonProperty("DESCRICAO")>
    Public ReadOnly Property Descricao() As System.String
        Get
            Return strDescricao
        End Get
    End Property

    <JsonProperty("HRINI")>
    Public ReadOnly Property Hrini() As System.String
        Get
            Return strHrini
        End Get
    End Property

    <JsonProperty("HRFIN")>
    Public ReadOnly Property Hrfin() As System.String
        Get
            Return strHrfin
        End Get
    End Property

    <JsonProperty("DTINC")>
    Public ReadOnly Property Dtinc() As System.String
        Get
            Return strDtinc
        End Get
    End Property

    <JsonProperty("HRINC")>
    Public ReadOnly Property Hrinc() As System.String
        Get
            Return strHrinc
        End Get
    End Property

    <JsonProperty("DTATU")>
    Public ReadOnly Property Dtatu() As System.String
        Get
            Return strDtatu
        End Get
    End Property

    <JsonProperty("HRATU")>
    Public ReadOnly Property Hratu() As System.String
        Get
            Return strHratu
        End Get
    End Property

    <JsonProperty("USUARIO")>
    Public ReadOnly Property Usuario() As System.String
        Get
            Return strUsuario
        End Get
    End Property


End Class
