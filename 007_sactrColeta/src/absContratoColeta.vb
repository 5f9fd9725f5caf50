' Holds one collection-contract record as protected fields, for derived classes to build on, and
' moves it to and from XML. A record is built empty or from an XDocument whose root is
' ContratoColeta; fnToXml writes the same 33 child elements that sbMontaPorXml reads, so a
' document from fnToXml can be fed back through the XML constructor. Numeric text is converted
' through fnToDbl from the imported Globais module. The shared Definicoes list gives the column
' names in uppercase, in the same order as the XML elements.
Imports sa_glo_FuncoesGlobais.Globais

Public MustInherit Class absContratoColeta

    ''' <summary>
    ''' Each field from here through strCei has one XML element and one Definicoes entry, in
    ''' matching order; numeric columns are Integer except the Double identifier, while dates and
    ''' times are kept as plain strings.
    ''' </summary>
    Protected intIdcontrato As Integer
    Protected intIdcoleta As Integer
    Protected strIdent_contrato As String
    Protected intLocal_coleta As Integer
    Protected intDia_coleta As Integer
    Protected intCodcaduni As Integer
    Protected strEndereco As String
    Protected strNumero As String
    Protected strComplemento As String
    Protected strBairro As String
    Protected strCidade As String
    Protected strCep As String
    Protected strUf As String
    Protected intDia_ini_coleta As Integer
    Protected intDia_fim_coleta As Integer
    Protected strCentro_custo As String
    Protected intStatus As Integer
    Protected strObservacao As String
    Protected strDtinc As String
    Protected strHrinc As String
    Protected strDtatu As String
    Protected strHratu As String
    Protected strUsuario As String
    Protected strPonto_coleta As String
    Protected strContato As String
    Protected strCodigo_ddd As String
    Protected strTelefone As String
    Protected intEntidade As Integer
    Protected strObservacao_compl As String
    Protected intRegiao As Integer
    Protected dblIdentificador_num As Double
    Protected intTipo_residuo As Integer
    Protected strCei As String
    ''' <summary>
    ''' The four fields below are not written by fnToXml, not read by sbMontaPorXml and not set by
    ''' either constructor, so they stay Nothing unless a derived class assigns them.
    ''' </summary>
    Protected strRazSocial As String
    Protected strTPVALORFAT As String
    Protected DblValorFat As String
    Protected strStatus As String

    ''' <summary>
    ''' Column names in uppercase, 33 entries, one per XML element and in the same order, e.g.
    ''' IDENT_CONTRATO pairs with the Ident_contrato element; only the case differs, so lookups that
    ''' compare the two must ignore case.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = (New String() _
        {"IDCONTRATO", "IDCOLETA", "IDENT_CONTRATO", "LOCAL_COLETA", "DIA_COLETA", _
         "CODCADUNI", "ENDERECO", "NUMERO", "COMPLEMENTO", "BAIRRO", _
         "CIDADE", "CEP", "UF", "DIA_INI_COLETA", "DIA_FIM_COLETA", _
         "CENTRO_CUSTO", "STATUS", "OBSERVACAO", "DTINC", "HRINC", _
         "DTATU", "HRATU", "USUARIO", "PONTO_COLETA", "CONTATO", _
         "CODIGO_DDD", "TELEFONE", "ENTIDADE",
         "OBSERVACAO_COMPL", "REGIAO", "IDENTIFICADOR_NUM", "TIPO_RESIDUO", "CEI"}).ToList

    ''' <summary>
    ''' Assigning Nothing to an Integer or Double stores 0, so an empty record serializes its
    ''' numeric elements as "0", while strings start as "" rather than Nothing.
    ''' </summary>
    Public Sub New()
        Try
            intIdcontrato = Nothing
            intIdcoleta = Nothing
            strIdent_contrato = ""
            intLocal_coleta = Nothing
            intDia_coleta = Nothing
            intCodcaduni = Nothing
            strEndereco = ""
            strNumero = ""
            strComplemento = ""
            strBairro = ""
            strCidade = ""
            strCep = ""
            strUf = ""
            intDia_ini_coleta = Nothing
            intDia_fim_coleta = Nothing
            strCentro_custo = ""
            intStatus = Nothing
            strObservacao = ""
            strDtinc = ""
            strHrinc = ""
            strDtatu = ""
            strHratu = ""
            strUsuario = ""
            strPonto_coleta = ""
            strContato = ""
            strCodigo_ddd = ""
            strTelefone = ""
            intEntidade = Nothing
            strObservacao_compl = ""
            intRegiao = Nothing
            dblIdentificador_num = Nothing
            intTipo_residuo = Nothing
            strCei = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' All field values come from the document; fields with no matching element end up Nothing or
    ''' 0, as sbMontaPorXml describes.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            Call sbMontaPorXml(p_xmlEntrada)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new document on every call; the result shares no nodes with the object, so editing
    ''' it does not change the fields.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try

            ' The root is created with empty string content, and the 33 children are then appended
            ' to it in order.
            Dim xml = New XDocument(New XElement("ContratoColeta", ""))

            ' Elements("ContratoColeta").First re-finds the root each time, so every Add goes to
            ' the same single root; an Integer such as 0 is written as the text "0".
            xml.Elements("ContratoColeta").First.Add(New XElement("Idcontrato", intIdcontrato))
            xml.Elements("ContratoColeta").First.Add(New XElement("Idcoleta", intIdcoleta))
            xml.Elements("ContratoColeta").First.Add(New XElement("Ident_contrato", strIdent_contrato))
            xml.Elements("ContratoColeta").First.Add(New XElement("Local_coleta", intLocal_coleta))
            xml.Elements("ContratoColeta").First.Add(New XElement("Dia_coleta", intDia_coleta))
            xml.Elements("ContratoColeta").First.Add(New XElement("Codcaduni", intCodcaduni))
            xml.Elements("ContratoColeta").First.Add(New XElement("Endereco", strEndereco))
            xml.Elements("ContratoColeta").First.Add(New XElement("Numero", strNumero))
            xml.Elements("ContratoColeta").First.Add(New XElement("Complemento", strComplemento))
            xml.Elements("ContratoColeta").First.Add(New XElement("Bairro", strBairro))
            xml.Elements("ContratoColeta").First.Add(New XElement("Cidade", strCidade))
            xml.Elements("ContratoColeta").First.Add(New XElement("Cep", strCep))
            xml.Elements("ContratoColeta").First.Add(New XElement("Uf", strUf))
            xml.Elements("ContratoColeta").First.Add(New XElement("Dia_ini_coleta", intDia_ini_coleta))
            xml.Elements("ContratoColeta").First.Add(New XElement("Dia_fim_coleta", intDia_fim_coleta))
            xml.Elements("ContratoColeta").First.Add(New XElement("Centro_custo", strCentro_custo))
            xml.Elements("ContratoColeta").First.Add(New XElement("Status", intStatus))
            xml.Elements("ContratoColeta").First.Add(New XElement("Observacao", strObservacao))
            xml.Elements("ContratoColeta").First.Add(New XElement("Dtinc", strDtinc))
            xml.Elements("ContratoColeta").First.Add(New XElement("Hrinc", strHrinc))
            xml.Elements("ContratoColeta").First.Add(New XElement("Dtatu", strDtatu))
            xml.Elements("ContratoColeta").First.Add(New XElement("Hratu", strHratu))
            xml.Elements("ContratoColeta").First.Add(New XElement("Usuario", strUsuario))
            xml.Elements("ContratoColeta").First.Add(New XElement("Ponto_coleta", strPonto_coleta))
            xml.Elements("ContratoColeta").First.Add(New XElement("Contato", strContato))
            xml.Elements("ContratoColeta").First.Add(New XElement("Codigo_ddd", strCodigo_ddd))
            xml.Elements("ContratoColeta").First.Add(New XElement("Telefone", strTelefone))
            xml.Elements("ContratoColeta").First.Add(New XElement("Entidade", intEntidade))
            xml.Elements("ContratoColeta").First.Add(New XElement("Observacao_compl", strObservacao_compl))
            xml.Elements("ContratoColeta").First.Add(New XElement("Regiao", intRegiao))
            ' A Double is written in XML's culture-neutral form, e.g. 1234.5 becomes "1234.5"
            ' whatever the machine's regional settings.
            xml.Elements("ContratoColeta").First.Add(New XElement("Identificador_num", dblIdentificador_num))
            xml.Elements("ContratoColeta").First.Add(New XElement("Tipo_residuo", intTipo_residuo))
            xml.Elements("ContratoColeta").First.Add(New XElement("Cei", strCei))

            Return xml

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Elements("ContratoColeta") only matches when the root has exactly that name. VB's Value
    ''' extension on a sequence of elements returns the first match's text, or Nothing when no
    ''' element matches, so a missing element does not throw here.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

            ' fnToDbl turns the element text into a number, and the result is then stored in an
            ' Integer field through VB's implicit conversion; the same two steps apply to every
            ' int field below.
            intIdcontrato = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Idcontrato").Value)

            intIdcoleta = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Idcoleta").Value)

            ' String fields take the element text as is, with no trimming; a missing element
            ' leaves the field Nothing rather than "", unlike the default constructor.
            strIdent_contrato = p_xmlEntrada.Elements("ContratoColeta").Elements("Ident_contrato").Value

            intLocal_coleta = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Local_coleta").Value)

            intDia_coleta = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Dia_coleta").Value)

            intCodcaduni = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Codcaduni").Value)

            strEndereco = p_xmlEntrada.Elements("ContratoColeta").Elements("Endereco").Value

            strNumero = p_xmlEntrada.Elements("ContratoColeta").Elements("Numero").Value

            strComplemento = p_xmlEntrada.Elements("ContratoColeta").Elements("Complemento").Value

            strBairro = p_xmlEntrada.Elements("ContratoColeta").Elements("Bairro").Value

            strCidade = p_xmlEntrada.Elements("ContratoColeta").Elements("Cidade").Value

            strCep = p_xmlEntrada.Elements("ContratoColeta").Elements("Cep").Value

            strUf = p_xmlEntrada.Elements("ContratoColeta").Elements("Uf").Value

            intDia_ini_coleta = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Dia_ini_coleta").Value)

            intDia_fim_coleta = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Dia_fim_coleta").Value)

            strCentro_custo = p_xmlEntrada.Elements("ContratoColeta").Elements("Centro_custo").Value

            intStatus = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Status").Value)

            strObservacao = p_xmlEntrada.Elements("ContratoColeta").Elements("Observacao").Value

            strDtinc = p_xmlEntrada.Elements("ContratoColeta").Elements("Dtinc").Value

            strHrinc = p_xmlEntrada.Elements("ContratoColeta").Elements("Hrinc").Value

            strDtatu = p_xmlEntrada.Elements("ContratoColeta").Elements("Dtatu").Value

            strHratu = p_xmlEntrada.Elements("ContratoColeta").Elements("Hratu").Value

            strUsuario = p_xmlEntrada.Elements("ContratoColeta").Elements("Usuario").Value

            strPonto_coleta = p_xmlEntrada.Elements("ContratoColeta").Elements("Ponto_coleta").Value

            strContato = p_xmlEntrada.Elements("ContratoColeta").Elements("Contato").Value

            strCodigo_ddd = p_xmlEntrada.Elements("ContratoColeta").Elements("Codigo_ddd").Value

            strTelefone = p_xmlEntrada.Elements("ContratoColeta").Elements("Telefone").Value

            intEntidade = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Entidade").Value)

            strObservacao_compl = p_xmlEntrada.Elements("ContratoColeta").Elements("Observacao_compl").Value

            intRegiao = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Regiao").Value)

            ' This is the only numeric field kept as Double, so any fractional part from fnToDbl
            ' survives here, while the Integer fields above lose it in conversion.
            dblIdentificador_num = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Identificador_num").Value)

            intTipo_residuo = fnToDbl(p_xmlEntrada.Elements("ContratoColeta").Elements("Tipo_residuo").Value)

            strCei = p_xmlEntrada.Elements("ContratoColeta").Elements("Cei").Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Retorno da Lista de definições
    Public Shared ReadOnly Property Definicoes As List(Of String)
        Get
            ' Returns the single shared list itself, not a copy, so Add or Remove by any caller
            ' changes the definitions seen by every other caller.
            Return strDefinicoes
        End Get
    End Property

End Class
