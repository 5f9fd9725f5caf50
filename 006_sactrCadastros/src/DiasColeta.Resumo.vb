''' <summary>
''' Read-only view of the collection-day record: it exposes all eight inherited fields through
''' getters and offers no setters. It can be built empty, from XML in the fnToXml shape, or from an
''' editable basDIACOLETA. In the last case the source is serialised with fnToXml and the result
''' parsed, so the new object gets its own field values rather than a link to the source. Clone uses
''' the same XML round trip, so it carries any rounding of numeric text that parsing applies.
''' </summary>
Public Class basDIACOLETAResumo
    Inherits absDIACOLETA

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    Public Sub New(p_objDIACOLETA As basDIACOLETA)
        MyBase.New(p_objDIACOLETA.fnToXml)
    End Sub

    Public Shadows Function Clone() As basDIACOLETAResumo
        Try
            Return New basDIACOLETAResumo(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public ReadOnly Property Codigo() As Integer
        Get
            Return intCodigo
        End Get
    End Property

    Public ReadOnly Property Descricao() As String
        Get
            Return strDescricao
        End Get
    End Property

    Public ReadOnly Property Qtd_coletas() As Integer
        Get
            Return intQtd_coletas
        End Get
    End Property

    Public ReadOnly Property Dtinc() As String
        Get
            Return strDtinc
        End Get
    End Property

    Public ReadOnly Property Hrinc() As String
        Get
            Return strHrinc
        End Get
    End Property

    Public ReadOnly Property Dtatu() As String
        Get
            Return strDtatu
        End Get
    End Property

    Public ReadOnly Property Hratu() As String
        Get
            Return strHratu
        End Get
    End Property

    Public ReadOnly Property Usuario() As String
        Get
            Return strUsuario
        End Get
    End Property
End Class
