' Presents a collection-contract record as read-only properties over the same inherited fields
' that basContratoColeta edits. Data enters only through construction: empty, from an XML document
' handed to the base class, or from an editable basContratoColeta serialized with its fnToXml.
' After construction the values cannot be changed through this class. Clone produces another
' instance by serializing and reloading the XML. Because there are no setters, basContratoColeta's
' length caps are not applied again here, and the fields hold whatever the XML load placed in
' them.
Imports System.Xml
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.basFuncoesGlobaisXml
Imports sa_ctr_Cadastros
Public Class basContratoColetaExtendido
    Inherits absContratoColeta

    ''' <summary>
    ''' Construtor principal (padrão) da classe, inicializa objeto sem valores
    ''' </summary>
    Public Sub New()
        ' With no setters available, an instance built this way reports the base class's initial
        ' value for every property for as long as it exists.
        MyBase.New
    End Sub

    ''' <summary>
    ''' Construtor secundário (customizado) da classe, inicializa objeto com valores previamente definidos por XML
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        ' This is the path for filling an instance from stored data. How each element lands in a
        ' field is decided entirely by the base constructor.
        MyBase.New(p_xmlEntrada)
    End Sub

    Public Sub New(p_objContratoColeta As basContratoColeta)
        ' The conversion goes through XML, so this view reflects the source contract as it was at
        ' construction. Edits made to the source afterwards do not reach it.
        MyBase.New(p_objContratoColeta.fnToXml())
    End Sub

    Public Function Clone() As basContratoColetaExtendido
        Try
            ' Reloading this object's own XML is the only way to get a second instance with the
            ' same values, because the properties cannot be assigned.
            Return New basContratoColetaExtendido(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region " PROPRIEDADES "

    ''' <summary>
    ''' Each getter returns its inherited field directly, with no formatting, trimming or default
    ''' substitution.
    ''' </summary>
    Public ReadOnly Property Idcontrato As Integer
        Get
            Return intIdcontrato
        End Get
    End Property

    Public ReadOnly Property Idcoleta As Integer
        Get
            Return intIdcoleta
        End Get
    End Property

    ''' <summary>
    ''' The text comes back exactly as loaded. Any 100-character limit depends on how the XML was
    ''' produced, for example by basContratoColeta's setter.
    ''' </summary>
    Public ReadOnly Property Ident_contrato As String
        Get
            Return strIdent_contrato
        End Get
    End Property

    Public ReadOnly Property Local_coleta As Integer
        Get
            Return intLocal_coleta
        End Get
    End Property

    Public ReadOnly Property Dia_coleta As Integer
        Get
            Return intDia_coleta
        End Get
    End Property

    Public ReadOnly Property Codcaduni As Integer
        Get
            Return intCodcaduni
        End Get
    End Property

    Public ReadOnly Property Endereco As String
        Get
            Return strEndereco
        End Get
    End Property

    Public ReadOnly Property Numero As String
        Get
            Return strNumero
        End Get
    End Property

    Public ReadOnly Property Complemento As String
        Get
            Return strComplemento
        End Get
    End Property

    Public ReadOnly Property Bairro As String
        Get
            Return strBairro
        End Get
    End Property

    Public ReadOnly Property Cidade As String
        Get
            Return strCidade
        End Get
    End Property

    Public ReadOnly Property Cep As String
        Get
            Return strCep
        End Get
    End Property

    Public ReadOnly Property Uf As String
        Get
            Return strUf
        End Get
    End Property

    ''' <summary>
    ''' The start and end days are returned as stored, with no check of their order.
    ''' </summary>
    Public ReadOnly Property Dia_ini_coleta As Integer
        Get
            Return intDia_ini_coleta
        End Get
    End Property

    Public ReadOnly Property Dia_fim_coleta As Integer
        Get
            Return intDia_fim_coleta
        End Get
    End Property

    Public ReadOnly Property Centro_custo As String
        Get
            Return strCentro_custo
        End Get
    End Property

    ''' <summary>
    ''' This is the raw status code. Unlike basContratoColeta, this class offers no text label for
    ''' it.
    ''' </summary>
    Public ReadOnly Property Status As Integer
        Get
            Return intStatus
        End Get
    End Property

    Public ReadOnly Property Observacao As String
        Get
            Return strObservacao
        End Get
    End Property

    Public ReadOnly Property Dtinc As String
        Get
            Return strDtinc
        End Get
    End Property

    Public ReadOnly Property Hrinc As String
        Get
            Return strHrinc
        End Get
    End Property

    Public ReadOnly Property Dtatu As String
        Get
            Return strDtatu
        End Get
    End Property

    Public ReadOnly Property Hratu As String
        Get
            Return strHratu
        End Get
    End Property

    Public ReadOnly Property Usuario As String
        Get
            Return strUsuario
        End Get
    End Property

    Public ReadOnly Property Ponto_coleta As String
        Get
            Return strPonto_coleta
        End Get
    End Property

    Public ReadOnly Property Contato As String
        Get
            Return strContato
        End Get
    End Property

    Public ReadOnly Property Codigo_ddd As String
        Get
            Return strCodigo_ddd
        End Get
    End Property

    Public ReadOnly Property Telefone As String
        Get
            Return strTelefone
        End Get
    End Property

    Public ReadOnly Property Entidade As Integer
        Get
            Return intEntidade
        End Get
    End Property

    Public ReadOnly Property Observacao_compl As String
        Get
            Return strObservacao_compl
        End Get
    End Property

    Public ReadOnly Property Regiao As Integer
        Get
            Return intRegiao
        End Get
    End Property

    ''' <summary>
    ''' Kept as a Double, the same type basContratoColeta uses for this value.
    ''' </summary>
    Public ReadOnly Property Identificador_num As Double
        Get
            Return dblIdentificador_num
        End Get
    End Property

    Public ReadOnly Property Tipo_residuo As Integer
        Get
            Return intTipo_residuo
        End Get
    End Property

    Public ReadOnly Property Cei As String
        Get
            Return strCei
        End Get
    End Property

#End Region

End Class
