' Holds the values of one Nf record as plain text fields and converts them to and from a flat XML
' document whose root element is Nf, with one child element per field. The parameterless
' constructor sets every field to an empty string. The XDocument constructor fills every field
' through sbMontaPorXml, which reads the matching child of the Nf root. fnToXml writes the same 55
' element names that sbMontaPorXml reads, so a document it produces can be passed back to the
' XDocument constructor to rebuild an object with the same values. Derived classes work directly
' on the protected fields, and the shared Definicoes list exposes a separate, mixed-case list of
' names.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.FuncoesGlobais
Imports System.ComponentModel
Imports System.Net.Mail
Imports Componentes = sa_glo_Componentes
Imports BancoDados
Imports CadCliente = sa_cad_Cliente
Imports CadEmpresa = sa_cad_Empresa
Imports CadBanco = sa_cad_banco

''' <summary>
''' Cannot be created directly; a derived class picks which base constructor runs, either the empty
''' one or the XML one. No properties over the fields are shown, so derived code reads and writes
''' the protected strings itself, and whatever it stores is what fnToXml later writes out.
''' </summary>
Public MustInherit Class absNf
    ''' <summary>
    ''' Every field holds its value as raw text: nothing here parses, trims or validates it, so a
    ''' number or date keeps whatever format it had in the source XML or was given by derived code.
    ''' Adding a field means changing the declaration, the empty constructor, fnToXml and
    ''' sbMontaPorXml together, or the XML round trip loses it.
    ''' </summary>
    Protected strDataemissao As String
    Protected strHoraemissao As String
    Protected strCompetencia As String
    Protected strNumnfse As String
    Protected strCodigoverificacao As String
    Protected strNumrps As String
    Protected strSerierps As String
    Protected strTipo As String
    Protected strBaseicms As String
    Protected strIssretido As String
    Protected strValiss As String
    Protected strBaseiss As String
    Protected strAliqiss As String
    Protected strValorliquidonfse As String
    Protected strValretpis As String
    Protected strValretcofins As String
    Protected strValretinss As String
    Protected strValretir As String
    Protected strValretcsll As String
    Protected strDeducoes As String
    Protected strPerretpis As String
    Protected strPerretcofins As String
    Protected strPerretinss As String
    Protected strPerretir As String
    Protected strPerretcsll As String
    Protected strPerretiss As String
    Protected strValretiss As String
    Protected strCodcnae As String
    Protected strDescricao As String
    Protected strCnpj As String
    Protected strInscmunicipal As String
    Protected strRazsocialempresa As String
    Protected strEnderecoempresa As String
    Protected strNumeroempresa As String
    Protected strComplementoempresa As String
    Protected strBairroempresa As String
    Protected strCidadeempresa As String
    Protected strUfempresa As String
    Protected strCepempresa As String
    Protected strTelefoneempresa As String
    Protected strEmail1empresa As String
    Protected strCgccpf As String
    Protected strRazsocialcliente As String
    Protected strEndereco As String
    Protected strNumero As String
    Protected strComplemento As String
    Protected strBairro As String
    Protected strCidade As String
    Protected strUf As String
    Protected strCep As String
    Protected strTelefoneemp As String
    Protected strEmail1 As String
    Protected strInscredcom As String
    ''' <summary>
    ''' strInscMun and strInscRedComCliente take part in the XML round trip like every other field,
    ''' but they have no entry in Definicoes, whose list ends at Inscredcom.
    ''' </summary>
    Protected strInscMun As String
    Protected strInscRedComCliente As String


    ''' <summary>
    ''' Gives an object with every field set to an empty string rather than Nothing. fnToXml on a
    ''' fresh instance therefore writes 55 elements with no text, and each reads back as an empty
    ''' string.
    ''' </summary>
    Public Sub New()
        Try
            strDataemissao = ""
            strHoraemissao = ""
            strCompetencia = ""
            strNumnfse = ""
            strCodigoverificacao = ""
            strNumrps = ""
            strSerierps = ""
            strTipo = ""
            strBaseicms = ""
            strIssretido = ""
            strValiss = ""
            strBaseiss = ""
            strAliqiss = ""
            strValorliquidonfse = ""
            strValretpis = ""
            strValretcofins = ""
            strValretinss = ""
            strValretir = ""
            strValretcsll = ""
            strDeducoes = ""
            strPerretpis = ""
            strPerretcofins = ""
            strPerretinss = ""
            strPerretir = ""
            strPerretcsll = ""
            strPerretiss = ""
            strValretiss = ""
            strCodcnae = ""
            strDescricao = ""
            strCnpj = ""
            strInscmunicipal = ""
            strRazsocialempresa = ""
            strEnderecoempresa = ""
            strNumeroempresa = ""
            strComplementoempresa = ""
            strBairroempresa = ""
            strCidadeempresa = ""
            strUfempresa = ""
            strCepempresa = ""
            strTelefoneempresa = ""
            strEmail1empresa = ""
            strCgccpf = ""
            strRazsocialcliente = ""
            strEndereco = ""
            strNumero = ""
            strComplemento = ""
            strBairro = ""
            strCidade = ""
            strUf = ""
            strCep = ""
            strTelefoneemp = ""
            strEmail1 = ""
            strInscredcom = ""
            ' VB identifiers ignore case, so strInscmun here is the same field declared as
            ' strInscMun.
            strInscmun = ""
            strInscRedComCliente = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Fills every field from p_xmlEntrada through sbMontaPorXml. If any element is missing or
    ''' repeated, the exception leaves this constructor, so the caller never receives a partly
    ''' filled object.
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            Call sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new document on each call from the current field values, with one child per field
    ''' in declaration order. Later changes to the fields do not touch a document already returned.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            ' The root is created first so each following step can find it again through
            ' Elements("Nf").First(). The document holds exactly this one root, so First always
            ' finds it here.
            Dim doc As XDocument = New XDocument(
                New XElement(XName.Get("Nf", ""), ""))
            ' Each step appends one child after the previous ones, so the element order in the
            ' output matches the field order. A field that is Nothing gives an empty element,
            ' which sbMontaPorXml reads back as an empty string.
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Dataemissao", ""), strDataemissao)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Horaemissao", ""), strHoraemissao)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Competencia", ""), strCompetencia)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Numnfse", ""), strNumnfse)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Codigoverificacao", ""), strCodigoverificacao)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Numrps", ""), strNumrps)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Serierps", ""), strSerierps)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Tipo", ""), strTipo)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Baseicms", ""), strBaseicms)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Issretido", ""), strIssretido)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valiss", ""), strValiss)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Baseiss", ""), strBaseiss)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Aliqiss", ""), strAliqiss)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valorliquidonfse", ""), strValorliquidonfse)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valretpis", ""), strValretpis)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valretcofins", ""), strValretcofins)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valretinss", ""), strValretinss)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valretir", ""), strValretir)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valretcsll", ""), strValretcsll)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Deducoes", ""), strDeducoes)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Perretpis", ""), strPerretpis)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Perretcofins", ""), strPerretcofins)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Perretinss", ""), strPerretinss)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Perretir", ""), strPerretir)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Perretcsll", ""), strPerretcsll)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Perretiss", ""), strPerretiss)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Valretiss", ""), strValretiss)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Codcnae", ""), strCodcnae)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Descricao", ""), strDescricao)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Cnpj", ""), strCnpj)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Inscmunicipal", ""), strInscmunicipal)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Razsocialempresa", ""), strRazsocialempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Enderecoempresa", ""), strEnderecoempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Numeroempresa", ""), strNumeroempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Complementoempresa", ""), strComplementoempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Bairroempresa", ""), strBairroempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Cidadeempresa", ""), strCidadeempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Ufempresa", ""), strUfempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Cepempresa", ""), strCepempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Telefoneempresa", ""), strTelefoneempresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Email1empresa", ""), strEmail1empresa)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Cgccpf", ""), strCgccpf)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Razsocialcliente", ""), strRazsocialcliente)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Endereco", ""), strEndereco)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Numero", ""), strNumero)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Complemento", ""), strComplemento)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Bairro", ""), strBairro)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Cidade", ""), strCidade)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Uf", ""), strUf)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Cep", ""), strCep)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Telefoneemp", ""), strTelefoneemp)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Email1", ""), strEmail1)
            )
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("Inscredcom", ""), strInscredcom)
            )
            ' The element is named InscMun with a capital M, and sbMontaPorXml asks for the same
            ' spelling. XML names are case-sensitive, so both sides must change together.
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("InscMun", ""), strInscMun)
            )
            ' Last child written. Reading does not depend on this order, because sbMontaPorXml
            ' looks up each element by name.
            doc _
            .Elements(XName.Get("Nf", "")) _
            .First() _
            .Add(
                New XElement(XName.Get("InscRedComCliente", ""), strInscRedComCliente)
            )
            ' Example: an object from the empty constructor with strNumnfse set to 123 returns an
            ' Nf root with 55 children, all empty except Numnfse holding 123. Passing that
            ' document to New(XDocument) gives back the same values.
            Return doc
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Holds 53 names in the same order as the fields from strDataemissao to strInscredcom, but
    ''' with different letter case than the element names fnToXml writes. For example, it has
    ''' DataEmissao where the element is Dataemissao and aliqiss where it is Aliqiss. Being Shared,
    ''' one list is built when the class is first used and is common to all instances and derived
    ''' classes.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = _
        New String() {"DataEmissao","HoraEmissao","Competencia","NumNFSe","CodigoVerificacao","NumRPS","SerieRPS","Tipo","BaseICMS","IssRetido","ValISS","BaseISS","aliqiss","ValorLiquidoNFSe","ValRetPis","ValRetCofins","ValRetINSS","ValRetIR","ValRetCSLL","Deducoes","PerRetPis","PerRetCofins","PerRetINSS","PerRetIR","PerRetCSLL","PerRetISS","ValRetISS","CodCNAE","Descricao","CNPJ","InscMunicipal","RazSocialEmpresa","EnderecoEmpresa","NumeroEmpresa","complementoEmpresa","BairroEmpresa","CidadeEmpresa","UFEmpresa","CEPEmpresa","telefoneEmpresa","email1Empresa","cgccpf","RazSocialCliente","Endereco","Numero","Complemento","Bairro","Cidade","UF","CEP","telefoneEMP","Email1","Inscredcom"}.ToList()
    ''' <summary>
    ''' Returns the shared list itself, not a copy, so an Add, Remove or change made through this
    ''' property is seen by every later caller.
    ''' </summary>
    Public Shared ReadOnly Property Definicoes As List(Of String)
        Get
            Return strDefinicoes
        End Get
    End Property

    ''' <summary>
    ''' Reads each field from the child with the matching name directly under the root Nf. Single
    ''' requires exactly one such child for each lookup. If the root is not named Nf, or an element
    ''' is absent or appears twice, it throws InvalidOperationException. Elements only looks one
    ''' level down, so a matching element nested deeper is not found.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' Value is the element's text content, including any descendant text, so an empty
            ' Dataemissao element gives an empty string. Fields are assigned in order, so a
            ' failure at a later line leaves earlier fields set, though the exception still aborts
            ' construction.
            strDataemissao = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Dataemissao")) Select xEle.Value).Single()
            ' The one-argument XName.Get gives a name with no namespace, the same as the empty
            ' namespace used for Nf. Elements placed in a default namespace therefore do not match
            ' any of these lookups.
            strHoraemissao = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Horaemissao")) Select xEle.Value).Single()
            strCompetencia = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Competencia")) Select xEle.Value).Single()
            ' Example: an Nf root with two Numnfse children passes the three earlier lookups and
            ' throws here, before strNumnfse or any later field is assigned.
            strNumnfse = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Numnfse")) Select xEle.Value).Single()
            strCodigoverificacao = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Codigoverificacao")) Select xEle.Value).Single()
            strNumrps = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Numrps")) Select xEle.Value).Single()
            strSerierps = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Serierps")) Select xEle.Value).Single()
            strTipo = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Tipo")) Select xEle.Value).Single()
            strBaseicms = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Baseicms")) Select xEle.Value).Single()
            strIssretido = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Issretido")) Select xEle.Value).Single()
            strValiss = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valiss")) Select xEle.Value).Single()
            strBaseiss = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Baseiss")) Select xEle.Value).Single()
            strAliqiss = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Aliqiss")) Select xEle.Value).Single()
            strValorliquidonfse = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valorliquidonfse")) Select xEle.Value).Single()
            strValretpis = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valretpis")) Select xEle.Value).Single()
            strValretcofins = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valretcofins")) Select xEle.Value).Single()
            strValretinss = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valretinss")) Select xEle.Value).Single()
            strValretir = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valretir")) Select xEle.Value).Single()
            strValretcsll = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valretcsll")) Select xEle.Value).Single()
            strDeducoes = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Deducoes")) Select xEle.Value).Single()
            strPerretpis = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Perretpis")) Select xEle.Value).Single()
            strPerretcofins = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Perretcofins")) Select xEle.Value).Single()
            strPerretinss = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Perretinss")) Select xEle.Value).Single()
            strPerretir = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Perretir")) Select xEle.Value).Single()
            strPerretcsll = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Perretcsll")) Select xEle.Value).Single()
            strPerretiss = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Perretiss")) Select xEle.Value).Single()
            strValretiss = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Valretiss")) Select xEle.Value).Single()
            strCodcnae = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Codcnae")) Select xEle.Value).Single()
            strDescricao = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Descricao")) Select xEle.Value).Single()
            strCnpj = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Cnpj")) Select xEle.Value).Single()
            strInscmunicipal = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Inscmunicipal")) Select xEle.Value).Single()
            strRazsocialempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Razsocialempresa")) Select xEle.Value).Single()
            strEnderecoempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Enderecoempresa")) Select xEle.Value).Single()
            strNumeroempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Numeroempresa")) Select xEle.Value).Single()
            strComplementoempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Complementoempresa")) Select xEle.Value).Single()
            strBairroempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Bairroempresa")) Select xEle.Value).Single()
            strCidadeempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Cidadeempresa")) Select xEle.Value).Single()
            strUfempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Ufempresa")) Select xEle.Value).Single()
            strCepempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Cepempresa")) Select xEle.Value).Single()
            strTelefoneempresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Telefoneempresa")) Select xEle.Value).Single()
            strEmail1empresa = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Email1empresa")) Select xEle.Value).Single()
            strCgccpf = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Cgccpf")) Select xEle.Value).Single()
            strRazsocialcliente = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Razsocialcliente")) Select xEle.Value).Single()
            strEndereco = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Endereco")) Select xEle.Value).Single()
            strNumero = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Numero")) Select xEle.Value).Single()
            strComplemento = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Complemento")) Select xEle.Value).Single()
            strBairro = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Bairro")) Select xEle.Value).Single()
            strCidade = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Cidade")) Select xEle.Value).Single()
            strUf = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Uf")) Select xEle.Value).Single()
            strCep = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Cep")) Select xEle.Value).Single()
            strTelefoneemp = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Telefoneemp")) Select xEle.Value).Single()
            strEmail1 = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Email1")) Select xEle.Value).Single()
            strInscredcom = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("Inscredcom")) Select xEle.Value).Single()
            ' Reads InscMun and InscRedComCliente with the same spelling fnToXml writes. A
            ' document without these two elements fails here even if every earlier element is
            ' present.
            strInscMun = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("InscMun")) Select xEle.Value).Single()
            strInscRedComCliente = (From xEle In p_xmlEntrada.Elements(XName.Get("Nf", "")).Elements(XName.Get("InscRedComCliente")) Select xEle.Value).Single()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
