''' <summary>
''' Read-only region record built on absCadastroRegiao: it exposes all nine inherited fields through
''' getters only. It can be created empty, from XML in the fnToXml shape, or from an editable
''' basCadastroRegiao by serialising that object and parsing the result, which gives it separate
''' field values. Clone repeats that XML round trip, and no length cut is applied on the way in.
''' </summary>
Public Class basCadastroRegiaoResumo
    Inherits absCadastroRegiao

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    Public Sub New(p_objCadastroRegiao As basCadastroRegiao)
        MyBase.New(p_objCadastroRegiao.fnToXml)
    End Sub

    Public Shadows Function Clone() As basCadastroRegiaoResumo
        Try
            Return New basCadastroRegiaoResumo(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public ReadOnly Property Grpempresa() As Integer
        Get
            Return intGrpempresa
        End Get
    End Property

    Public ReadOnly Property Empresa() As Integer
        Get
            Return intEmpresa
        End Get
    End Property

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
