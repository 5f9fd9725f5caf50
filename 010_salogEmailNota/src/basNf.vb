' Exposes the note's data as read/write string properties, one per protected field. The fields are
' inherited from absNf, since none is declared here. Each getter returns its field and each setter
' stores the value unchanged, with no trimming, length limit or format check, unlike the e-mail
' configuration class. Objects are created empty, from an XDocument, or from a basNfResumo. The
' basNfResumo path serialises that object with fnToXml and rebuilds from the XML, so the two
' classes share data only through that XML form. Clone uses the same round trip on itself.
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.Globais

''' <summary>
''' Concrete note class whose properties give read and write access to the base class's protected
''' fields. Because every property is typed String, amounts, percentages, dates and codes are all
''' held as text and nothing here converts or checks them.
''' </summary>
Public Class basNf
    Inherits absNf

    ''' <summary>
    ''' Delegates entirely to the parameterless base constructor, so the initial field values are
    ''' whatever absNf sets there.
    ''' </summary>
    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Builds the object from an XDocument by handing it to the base constructor, which is where
    ''' the XML is read into the protected fields.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)

        MyBase.New(p_xmlEntrada)

    End Sub

    ''' <summary>
    ''' Converts a basNfResumo by serialising it with fnToXml and passing that document to the XML
    ''' constructor. No field is copied directly, so a value reaches this object only if the base
    ''' serialiser writes it and the base reader reads it back.
    ''' </summary>
    Public Sub New(ByVal p_objNfResumo As basNfResumo)

        MyBase.New(p_objNfResumo.fnToXml)

    End Sub

    ''' <summary>
    ''' Produces a separate basNf by serialising this instance and rebuilding a new one from the
    ''' XML. Later changes to either object's properties do not affect the other. The clone holds
    ''' only what survives the fnToXml round trip.
    ''' </summary>
    Public Function Clone() As basNf

        Try
            Return New basNf(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Emission date kept as plain text, with no date parsing. Together with Horaemissao it is
    ''' stored as two independent strings, so setting one never adjusts the other.
    ''' </summary>
    Public Property Dataemissao As String
        Get
            Return strDataemissao
        End Get
        Set(ByVal value As String)
            strDataemissao = value
        End Set
    End Property


    Public Property Horaemissao As String
        Get
            Return strHoraemissao
        End Get
        Set(ByVal value As String)
            strHoraemissao = value
        End Set
    End Property


    Public Property Competencia As String
        Get
            Return strCompetencia
        End Get
        Set(ByVal value As String)
            strCompetencia = value
        End Set
    End Property


    ''' <summary>
    ''' Numnfse and Codigoverificacao are separate text fields with no link or validation between
    ''' them. Callers that need them consistent must set both.
    ''' </summary>
    Public Property Numnfse As String
        Get
            Return strNumnfse
        End Get
        Set(ByVal value As String)
            strNumnfse = value
        End Set
    End Property


    Public Property Codigoverificacao As String
        Get
            Return strCodigoverificacao
        End Get
        Set(ByVal value As String)
            strCodigoverificacao = value
        End Set
    End Property


    Public Property Numrps As String
        Get
            Return strNumrps
        End Get
        Set(ByVal value As String)
            strNumrps = value
        End Set
    End Property


    Public Property Serierps As String
        Get
            Return strSerierps
        End Get
        Set(ByVal value As String)
            strSerierps = value
        End Set
    End Property


    Public Property Tipo As String
        Get
            Return strTipo
        End Get
        Set(ByVal value As String)
            strTipo = value
        End Set
    End Property


    ''' <summary>
    ''' Baseicms begins the block of tax values (Baseicms, Issretido, Valiss, Baseiss, Aliqiss,
    ''' Valorliquidonfse). All are strings, so no arithmetic relation between base, rate and value
    ''' is enforced here. For example, setting Baseiss to "100" and Aliqiss to "5" leaves Valiss at
    ''' whatever was last assigned.
    ''' </summary>
    Public Property Baseicms As String
        Get
            Return strBaseicms
        End Get
        Set(ByVal value As String)
            strBaseicms = value
        End Set
    End Property


    Public Property Issretido As String
        Get
            Return strIssretido
        End Get
        Set(ByVal value As String)
            strIssretido = value
        End Set
    End Property


    Public Property Valiss As String
        Get
            Return strValiss
        End Get
        Set(ByVal value As String)
            strValiss = value
        End Set
    End Property


    Public Property Baseiss As String
        Get
            Return strBaseiss
        End Get
        Set(ByVal value As String)
            strBaseiss = value
        End Set
    End Property


    Public Property Aliqiss As String
        Get
            Return strAliqiss
        End Get
        Set(ByVal value As String)
            strAliqiss = value
        End Set
    End Property


    Public Property Valorliquidonfse As String
        Get
            Return strValorliquidonfse
        End Get
        Set(ByVal value As String)
            strValorliquidonfse = value
        End Set
    End Property


    ''' <summary>
    ''' Valretpis starts the Valret* group of retained amounts. Each has a matching Perret*
    ''' percentage property further down, backed by its own field. Changing a percentage never
    ''' recomputes the amount or the reverse.
    ''' </summary>
    Public Property Valretpis As String
        Get
            Return strValretpis
        End Get
        Set(ByVal value As String)
            strValretpis = value
        End Set
    End Property


    Public Property Valretcofins As String
        Get
            Return strValretcofins
        End Get
        Set(ByVal value As String)
            strValretcofins = value
        End Set
    End Property


    Public Property Valretinss As String
        Get
            Return strValretinss
        End Get
        Set(ByVal value As String)
            strValretinss = value
        End Set
    End Property


    Public Property Valretir As String
        Get
            Return strValretir
        End Get
        Set(ByVal value As String)
            strValretir = value
        End Set
    End Property


    Public Property Valretcsll As String
        Get
            Return strValretcsll
        End Get
        Set(ByVal value As String)
            strValretcsll = value
        End Set
    End Property


    Public Property Deducoes As String
        Get
            Return strDeducoes
        End Get
        Set(ByVal value As String)
            strDeducoes = value
        End Set
    End Property


    ''' <summary>
    ''' Perret* percentage properties, one per retention type plus Perretiss. Values are stored
    ''' exactly as given, so "5", "5.00" and "5,00" are all kept as different strings.
    ''' </summary>
    Public Property Perretpis As String
        Get
            Return strPerretpis
        End Get
        Set(ByVal value As String)
            strPerretpis = value
        End Set
    End Property


    Public Property Perretcofins As String
        Get
            Return strPerretcofins
        End Get
        Set(ByVal value As String)
            strPerretcofins = value
        End Set
    End Property


    Public Property Perretinss As String
        Get
            Return strPerretinss
        End Get
        Set(ByVal value As String)
            strPerretinss = value
        End Set
    End Property


    Public Property Perretir As String
        Get
            Return strPerretir
        End Get
        Set(ByVal value As String)
            strPerretir = value
        End Set
    End Property


    Public Property Perretcsll As String
        Get
            Return strPerretcsll
        End Get
        Set(ByVal value As String)
            strPerretcsll = value
        End Set
    End Property


    Public Property Perretiss As String
        Get
            Return strPerretiss
        End Get
        Set(ByVal value As String)
            strPerretiss = value
        End Set
    End Property


    ''' <summary>
    ''' Valretiss sits after the Perret* block but belongs with the Valret* amounts. It is paired
    ''' with Perretiss and, like the others, is stored as independent text.
    ''' </summary>
    Public Property Valretiss As String
        Get
            Return strValretiss
        End Get
        Set(ByVal value As String)
            strValretiss = value
        End Set
    End Property


    Public Property Codcnae As String
        Get
            Return strCodcnae
        End Get
        Set(ByVal value As String)
            strCodcnae = value
        End Set
    End Property


    Public Property Descricao As String
        Get
            Return strDescricao
        End Get
        Set(ByVal value As String)
            strDescricao = value
        End Set
    End Property


    ''' <summary>
    ''' Cnpj begins the properties named with the empresa suffix (Razsocialempresa through
    ''' Email1empresa). Each is backed by its own field, separate from the similarly named
    ''' client-side properties below.
    ''' </summary>
    Public Property Cnpj As String
        Get
            Return strCnpj
        End Get
        Set(ByVal value As String)
            strCnpj = value
        End Set
    End Property


    Public Property Inscmunicipal As String
        Get
            Return strInscmunicipal
        End Get
        Set(ByVal value As String)
            strInscmunicipal = value
        End Set
    End Property


    Public Property Razsocialempresa As String
        Get
            Return strRazsocialempresa
        End Get
        Set(ByVal value As String)
            strRazsocialempresa = value
        End Set
    End Property


    Public Property Enderecoempresa As String
        Get
            Return strEnderecoempresa
        End Get
        Set(ByVal value As String)
            strEnderecoempresa = value
        End Set
    End Property


    Public Property Numeroempresa As String
        Get
            Return strNumeroempresa
        End Get
        Set(ByVal value As String)
            strNumeroempresa = value
        End Set
    End Property


    Public Property Complementoempresa As String
        Get
            Return strComplementoempresa
        End Get
        Set(ByVal value As String)
            strComplementoempresa = value
        End Set
    End Property


    Public Property Bairroempresa As String
        Get
            Return strBairroempresa
        End Get
        Set(ByVal value As String)
            strBairroempresa = value
        End Set
    End Property


    Public Property Cidadeempresa As String
        Get
            Return strCidadeempresa
        End Get
        Set(ByVal value As String)
            strCidadeempresa = value
        End Set
    End Property


    Public Property Ufempresa As String
        Get
            Return strUfempresa
        End Get
        Set(ByVal value As String)
            strUfempresa = value
        End Set
    End Property


    Public Property Cepempresa As String
        Get
            Return strCepempresa
        End Get
        Set(ByVal value As String)
            strCepempresa = value
        End Set
    End Property


    Public Property Telefoneempresa As String
        Get
            Return strTelefoneempresa
        End Get
        Set(ByVal value As String)
            strTelefoneempresa = value
        End Set
    End Property


    Public Property Email1empresa As String
        Get
            Return strEmail1empresa
        End Get
        Set(ByVal value As String)
            strEmail1empresa = value
        End Set
    End Property


    ''' <summary>
    ''' Cgccpf begins the client-side block: Razsocialcliente, Endereco, Numero, Complemento,
    ''' Bairro, Cidade, Uf, Cep. These are separate fields from the empresa-suffixed ones, so
    ''' setting Cidade leaves Cidadeempresa untouched.
    ''' </summary>
    Public Property Cgccpf As String
        Get
            Return strCgccpf
        End Get
        Set(ByVal value As String)
            strCgccpf = value
        End Set
    End Property


    Public Property Razsocialcliente As String
        Get
            Return strRazsocialcliente
        End Get
        Set(ByVal value As String)
            strRazsocialcliente = value
        End Set
    End Property


    Public Property Endereco As String
        Get
            Return strEndereco
        End Get
        Set(ByVal value As String)
            strEndereco = value
        End Set
    End Property


    Public Property Numero As String
        Get
            Return strNumero
        End Get
        Set(ByVal value As String)
            strNumero = value
        End Set
    End Property


    Public Property Complemento As String
        Get
            Return strComplemento
        End Get
        Set(ByVal value As String)
            strComplemento = value
        End Set
    End Property


    Public Property Bairro As String
        Get
            Return strBairro
        End Get
        Set(ByVal value As String)
            strBairro = value
        End Set
    End Property


    Public Property Cidade As String
        Get
            Return strCidade
        End Get
        Set(ByVal value As String)
            strCidade = value
        End Set
    End Property


    Public Property Uf As String
        Get
            Return strUf
        End Get
        Set(ByVal value As String)
            strUf = value
        End Set
    End Property


    Public Property Cep As String
        Get
            Return strCep
        End Get
        Set(ByVal value As String)
            strCep = value
        End Set
    End Property

    ''' <summary>
    ''' Telefoneemp is a different property and field from Telefoneempresa above. Reading one never
    ''' returns a value set through the other.
    ''' </summary>
    Public Property Telefoneemp As String
        Get
            Return strTelefoneemp
        End Get
        Set(ByVal value As String)
            strTelefoneemp = value
        End Set
    End Property


    Public Property Email1 As String
        Get
            Return strEmail1
        End Get
        Set(ByVal value As String)
            strEmail1 = value
        End Set
    End Property


    ''' <summary>
    ''' Inscredcom, InscMun and InscredcomCliente each have their own backing field. InscMun is also
    ''' distinct from Inscmunicipal in the empresa block, despite the similar name.
    ''' </summary>
    Public Property Inscredcom As String
        Get
            Return strInscredcom
        End Get
        Set(ByVal value As String)
            strInscredcom = value
        End Set
    End Property


    Public Property InscMun As String
        Get
            Return strInscMun
        End Get
        Set(ByVal value As String)
            strInscMun = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is spelled strInscRedComCliente, with capitals that differ from the
    ''' property name. VB identifiers are case-insensitive, so this still resolves to the one
    ''' inherited field.
    ''' </summary>
    Public Property InscredcomCliente As String
        Get
            Return strInscRedComCliente
        End Get
        Set(ByVal value As String)
            strInscRedComCliente = value
        End Set
    End Property


End Class
