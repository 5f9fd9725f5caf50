''' <summary>
''' Read-only view of the invoice header. It has no InscMun or InscredcomCliente property, so code
''' that needs them reads them from a basNf.
''' </summary>
Public Class basNfResumo
    Inherits absNf

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Hands the document straight to the absNf constructor. This class declares no fields of its
    ''' own, so every value the properties return comes from the str fields held by absNf.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)

        MyBase.New(p_xmlEntrada)

    End Sub

    ''' <summary>
    ''' Takes a snapshot through XML. Later changes to the basNf are not seen here, so a new Resumo
    ''' is needed to pick them up.
    ''' </summary>
    Public Sub New(ByVal p_objNf As basNf)

        ' fnToXml is called on the argument inside the MyBase.New call, so p_objNf must not be
        ' Nothing. The basNf is only read here and this class keeps no reference to it.
        MyBase.New(p_objNf.fnToXml)

    End Sub

    ''' <summary>
    ''' Copies through the same XML round trip. The copy and the source share no changeable state.
    ''' </summary>
    Public Function Clone() As basNfResumo

        Try
            ' Serializes this instance with fnToXml and passes the result to the XDocument
            ' constructor, so the copy holds exactly what fnToXml writes out. Any value fnToXml
            ' leaves out is not carried over to the copy.
            Return New basNfResumo(Me.fnToXml)
        Catch ex As Exception
            ' The catch adds no handling of its own, so an error from fnToXml or from the
            ' constructor reaches the caller of Clone.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Values come back exactly as stored, with no formatting or parsing applied.
    ''' </summary>
    Public ReadOnly Property Dataemissao As String
        Get
            ' No property in this class has a setter, so code holding a basNfResumo cannot change
            ' any value through it. Each getter returns its inherited field with no check for
            ' Nothing or empty text.
            Return strDataemissao
        End Get
    End Property


    Public ReadOnly Property Horaemissao As String
        Get
            ' Kept in its own field apart from Dataemissao, so a caller that needs both values has
            ' to read the two properties and combine them itself.
            Return strHoraemissao
        End Get
    End Property


    Public ReadOnly Property Competencia As String
        Get
            Return strCompetencia
        End Get
    End Property


    Public ReadOnly Property Numnfse As String
        Get
            ' Numnfse, Codigoverificacao, Numrps and Serierps each read a separate field. Nothing
            ' here links these values or checks them against each other.
            Return strNumnfse
        End Get
    End Property


    Public ReadOnly Property Codigoverificacao As String
        Get
            Return strCodigoverificacao
        End Get
    End Property


    Public ReadOnly Property Numrps As String
        Get
            Return strNumrps
        End Get
    End Property


    Public ReadOnly Property Serierps As String
        Get
            Return strSerierps
        End Get
    End Property


    Public ReadOnly Property Tipo As String
        Get
            Return strTipo
        End Get
    End Property


    ''' <summary>
    ''' Amounts and rates are returned as text. A caller doing arithmetic has to parse them first.
    ''' </summary>
    Public ReadOnly Property Baseicms As String
        Get
            Return strBaseicms
        End Get
    End Property


    Public ReadOnly Property Issretido As String
        Get
            ' Returned as text like every other value, so any test on it has to compare strings
            ' and depends on the exact text absNf stored.
            Return strIssretido
        End Get
    End Property


    Public ReadOnly Property Valiss As String
        Get
            Return strValiss
        End Get
    End Property


    Public ReadOnly Property Baseiss As String
        Get
            Return strBaseiss
        End Get
    End Property


    Public ReadOnly Property Aliqiss As String
        Get
            Return strAliqiss
        End Get
    End Property


    ''' <summary>
    ''' Returned as stored, not recalculated from the tax amounts.
    ''' </summary>
    Public ReadOnly Property Valorliquidonfse As String
        Get
            Return strValorliquidonfse
        End Get
    End Property


    Public ReadOnly Property Valretpis As String
        Get
            Return strValretpis
        End Get
    End Property


    Public ReadOnly Property Valretcofins As String
        Get
            Return strValretcofins
        End Get
    End Property


    Public ReadOnly Property Valretinss As String
        Get
            Return strValretinss
        End Get
    End Property


    Public ReadOnly Property Valretir As String
        Get
            Return strValretir
        End Get
    End Property


    Public ReadOnly Property Valretcsll As String
        Get
            Return strValretcsll
        End Get
    End Property


    Public ReadOnly Property Deducoes As String
        Get
            Return strDeducoes
        End Get
    End Property


    ''' <summary>
    ''' Each Perret property has a Valret property with the same suffix (pis, cofins, inss, ir,
    ''' csll, iss), and each of the two is backed by its own field. Neither value is worked out from
    ''' the other in this class.
    ''' </summary>
    Public ReadOnly Property Perretpis As String
        Get
            Return strPerretpis
        End Get
    End Property


    Public ReadOnly Property Perretcofins As String
        Get
            Return strPerretcofins
        End Get
    End Property


    Public ReadOnly Property Perretinss As String
        Get
            Return strPerretinss
        End Get
    End Property


    Public ReadOnly Property Perretir As String
        Get
            Return strPerretir
        End Get
    End Property


    Public ReadOnly Property Perretcsll As String
        Get
            Return strPerretcsll
        End Get
    End Property


    Public ReadOnly Property Perretiss As String
        Get
            Return strPerretiss
        End Get
    End Property


    ''' <summary>
    ''' Pairs with Perretiss even though it comes after the rate properties. It reads a different
    ''' field from Valiss, so the two can hold different text.
    ''' </summary>
    Public ReadOnly Property Valretiss As String
        Get
            Return strValretiss
        End Get
    End Property


    Public ReadOnly Property Codcnae As String
        Get
            Return strCodcnae
        End Get
    End Property


    Public ReadOnly Property Descricao As String
        Get
            Return strDescricao
        End Get
    End Property


    Public ReadOnly Property Cnpj As String
        Get
            ' Cnpj and Inscmunicipal have no empresa suffix, but they come before Cgccpf, in the
            ' block that the comment at Cgccpf marks as the company's data.
            Return strCnpj
        End Get
    End Property


    Public ReadOnly Property Inscmunicipal As String
        Get
            Return strInscmunicipal
        End Get
    End Property


    Public ReadOnly Property Razsocialempresa As String
        Get
            Return strRazsocialempresa
        End Get
    End Property


    Public ReadOnly Property Enderecoempresa As String
        Get
            Return strEnderecoempresa
        End Get
    End Property


    Public ReadOnly Property Numeroempresa As String
        Get
            Return strNumeroempresa
        End Get
    End Property


    Public ReadOnly Property Complementoempresa As String
        Get
            Return strComplementoempresa
        End Get
    End Property


    Public ReadOnly Property Bairroempresa As String
        Get
            Return strBairroempresa
        End Get
    End Property


    Public ReadOnly Property Cidadeempresa As String
        Get
            Return strCidadeempresa
        End Get
    End Property


    Public ReadOnly Property Ufempresa As String
        Get
            Return strUfempresa
        End Get
    End Property


    Public ReadOnly Property Cepempresa As String
        Get
            Return strCepempresa
        End Get
    End Property


    Public ReadOnly Property Telefoneempresa As String
        Get
            Return strTelefoneempresa
        End Get
    End Property


    Public ReadOnly Property Email1empresa As String
        Get
            Return strEmail1empresa
        End Get
    End Property


    ''' <summary>
    ''' The customer's data starts here. The company's data is in the properties ending in empresa.
    ''' </summary>
    Public ReadOnly Property Cgccpf As String
        Get
            Return strCgccpf
        End Get
    End Property


    Public ReadOnly Property Razsocialcliente As String
        Get
            Return strRazsocialcliente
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


    Public ReadOnly Property Uf As String
        Get
            Return strUf
        End Get
    End Property


    Public ReadOnly Property Cep As String
        Get
            Return strCep
        End Get
    End Property


    Public ReadOnly Property Telefoneemp As String
        Get
            ' Reads strTelefoneemp, a different field from the strTelefoneempresa behind
            ' Telefoneempresa, even though this name also contains emp.
            Return strTelefoneemp
        End Get
    End Property


    Public ReadOnly Property Email1 As String
        Get
            ' Email1 and Email1empresa read separate fields, so the two addresses can differ and
            ' neither one fills in for the other when it is empty.
            Return strEmail1
        End Get
    End Property


    Public ReadOnly Property Inscredcom As String
        Get
            ' Reads strInscredcom exactly as stored. The class has no company-side property for
            ' this value, so it exposes only this one field.
            Return strInscredcom
        End Get
    End Property

End Class
