' Editable form of the record: every property has a setter, and the string setters cut input to
' fixed maximum lengths before storing it in the inherited fields. Objects move in and out as XML
' through the base class, and as JSON through Newtonsoft using the upper-case JsonProperty names.
' They convert to and from the read-only Resumo form by passing fnToXml output to the other type's
' XML constructor. Clone uses the same XML round trip, so it yields a separate object with equal
' values.
Imports Newtonsoft.Json

Public Class basADATBCTR_TURNOS_PESAGEM
    Inherits absADATBCTR_TURNOS_PESAGEM


    ' CONSTRUTORES
    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(p_xmlEntrada As System.Xml.Linq.XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    ''' <summary>
    ''' Copies a read-only Resumo into an editable object by round-tripping it through the shared
    ''' XML layout.
    ''' </summary>
    Public Sub New(p_objADATBCTR_TURNOS_PESAGEMResumo As basADATBCTR_TURNOS_PESAGEMResumo)
        MyBase.New(p_objADATBCTR_TURNOS_PESAGEMResumo.fnToXml)
    End Sub

    ' MÉTODOS DE INSTÂNCIA
    Public Function Clone() As basADATBCTR_TURNOS_PESAGEM
        Try
            ' Copies by writing to XML and reading back, so any field must be handled in both
            ' fnToXml and sbMontaPorXml or it is lost in the clone.
            Return New basADATBCTR_TURNOS_PESAGEM(Me.fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnSerializar() As String
        Try
            ' Newtonsoft serializes the public properties below under their JsonProperty keys; the
            ' protected fields and the shared Definicoes list are not written.
            Return JsonConvert.SerializeObject(Me)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ' MÉTODOS DE CLASSE
    Public Shared Function fnSerializar(p_objADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM) As String
        Try
            Return JsonConvert.SerializeObject(p_objADATBCTR_TURNOS_PESAGEM)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function fnDeserializar(p_strJson As String) As basADATBCTR_TURNOS_PESAGEM
        Try
            ' Newtonsoft fills the object through the public setters, so string values longer than
            ' their limits are clipped on the way in; the JSON text null yields Nothing.
            Return JsonConvert.DeserializeObject(Of basADATBCTR_TURNOS_PESAGEM)(p_strJson)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' PROPRIEDADES
    <JsonProperty("CODIGO")>
    Public Property Codigo() As System.Int32
        Get
            Return intCodigo
        End Get
        Set(value As System.Int32)
            intCodigo = value
        End Set
    End Property

    <JsonProperty("DESCRICAO")>
    Public Property Descricao() As System.String
        Get
            Return strDescricao
        End Get
        Set(value As System.String)
            ' Setter keeps at most the first 255 characters, e.g. a 300-character text is stored
            ' as characters 0 to 254; value must not be Nothing, since .Length is read first.
            If value.Length > 255 Then
                strDescricao = value.Substring(0, 255)
            Else
                strDescricao = value
            End If
        End Set
    End Property

    <JsonProperty("HRINI")>
    Public Property Hrini() As System.String
        Get
            Return strHrini
        End Get
        Set(value As System.String)
            ' Same clipping with a limit of 6, e.g. "0730000" (7 characters) is stored as
            ' "073000".
            If value.Length > 6 Then
                strHrini = value.Substring(0, 6)
            Else
                strHrini = value
            End If
        End Set
    End Property

    <JsonProperty("HRFIN")>
    Public Property Hrfin() As System.String
        Get
            Return strHrfin
        End Get
        Set(value As System.String)
            If value.Length > 6 Then
                strHrfin = value.Substring(0, 6)
            Else
                strHrfin = value
            End If
        End Set
    End Property

    <JsonProperty("DTINC")>
    Public Property Dtinc() As System.String
        Get
            Return strDtinc
        End Get
        Set(value As System.String)
            ' Date values are clipped at 8 characters; the XML constructor does not apply this
            ' limit.
            If value.Length > 8 Then
                strDtinc = value.Substring(0, 8)
            Else
                strDtinc = value
            End If
        End Set
    End Property

    <JsonProperty("HRINC")>
    Public Property Hrinc() As System.String
        Get
            Return strHrinc
        End Get
        Set(value As System.String)
            If value.Length > 6 Then
                strHrinc = value.Substring(0, 6)
            Else
                strHrinc = value
            End If
        End Set
    End Property

    <JsonProperty("DTATU")>
    Public Property Dtatu() As System.String
        Get
            Return strDtatu
        End Get
        Set(value As System.String)
            If value.Length > 8 Then
                strDtatu = value.Substring(0, 8)
            Else
                strDtatu = value
            End If
        End Set
    End Property

    <JsonProperty("HRATU")>
    Public Property Hratu() As System.String
        Get
            Return strHratu
        End Get
        Set(value As System.String)
            If value.Length > 6 Then
                strHratu = value.Substring(0, 6)
            Else
                strHratu = value
            End If
        End Set
    End Property

    <JsonProperty("USUARIO")>
    Public Property Usuario() As System.String
        Get
            Return strUsuario
        End Get
        Set(value As System.String)
            ' User names are clipped at 25 characters, e.g. a 30-character name keeps its first
            ' 25.
            If value.Length > 25 Then
                strUsuario = value.Substring(0, 25)
            Else
                strUsuario = value
            End If
        End Set
    End Property


End Class
