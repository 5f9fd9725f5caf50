' Holds the data for one boleto as a flat set of text fields and moves it to and from an XML
' document whose root element is Boleto. An instance is built either empty, with every field set
' to "", or from an XDocument, with each field read from the child element of the same name.
' fnToXml writes every field back out as a child of a new Boleto root, and Clone copies an
' instance by feeding that output into the XML constructor. Endereco1Sacado and Endereco2Sacado
' are computed on each read from the stored address fields; nothing else is derived or validated.
' The imported module supplies Globais, used to format the postal code.
Imports elvivik_FuncoesGlobais

Public Class basDadosBoleto

    ''' <summary>
    ''' Every value, including dates, amounts and quantities, is kept as the exact text it was
    ''' given, with no parsing or range checking, so callers must format and validate before
    ''' setting.
    ''' </summary>
    Private strRazaoSocial As String
    Private strDataVencimento As String
    Private strCodigoCedente As String
    Private strNossoNumero As String
    Private strValorDocumento As String
    Private strDesconto As String
    Private strMoraMulta As String
    Private strValorCobrado As String
    Private strDataDocumento As String
    Private strNumeroDocumento As String
    Private strEspecieDocumento As String
    Private strAceite As String
    Private strDataProcessamento As String
    Private strCarteira As String
    Private strEspecie As String
    Private strQuantidade As String
    Private strValorUnitario As String
    Private strInstrucao01 As String
    Private strInstrucao02 As String
    Private strInstrucao03 As String
    Private strInstrucao04 As String
    Private strRazaoSocialSacado As String
    Private strCodBanco As String
    Private strLinhaDigitavel As String
    Private strCodigoDeBarras As String
    Private strCPfCNPJSacado As String
    Private strCodigoDeBaixa As String
    Private strLogradouroEnderecoSacado As String
    Private strNumeroEnderecoSacado As String
    Private strComplementoEnderecoSacado As String
    Private strCEPEnderecoSacado As String
    Private strBairroEnderecoSacado As String
    Private strMunicipioEnderecoSacado As String
    Private strUFEnderecoSacado As String
    Private strSufixoParaPDF As String

    ''' <summary>
    ''' These four fields, together with Instrucao01 to Instrucao04, are the only ones that
    ''' sbMontaPorXml sets to "" when their XML element is absent; every other field becomes Nothing
    ''' in that case.
    ''' </summary>
    Private strCaminhoImagem As String
    Private strNomeBanco As String
    Private strEnderecoBeneficiario As String
    Private strCnpjBeneFiciario As String


    ''' <summary>
    ''' Starts every field as "", so each getter returns a non-Nothing string and the address
    ''' builders can call Trim on every address field without failing.
    ''' </summary>
    Sub New()

        Try

            strRazaoSocial = ""
            strDataVencimento = ""
            strCodigoCedente = ""
            strNossoNumero = ""
            strValorDocumento = ""
            strDesconto = ""
            strMoraMulta = ""
            strValorCobrado = ""
            strDataDocumento = ""
            strNumeroDocumento = ""
            strEspecieDocumento = ""
            strAceite = ""
            strDataProcessamento = ""
            strCarteira = ""
            strEspecie = ""
            strQuantidade = ""
            strValorUnitario = ""
            strInstrucao01 = ""
            strInstrucao02 = ""
            strInstrucao03 = ""
            strInstrucao04 = ""
            strRazaoSocialSacado = ""
            strCodigoDeBarras = ""
            strLogradouroEnderecoSacado = ""
            strNumeroEnderecoSacado = ""
            strComplementoEnderecoSacado = ""
            strCEPEnderecoSacado = ""
            strBairroEnderecoSacado = ""
            strMunicipioEnderecoSacado = ""
            strUFEnderecoSacado = ""
            strCodBanco = ""
            strLinhaDigitavel = ""
            strCPfCNPJSacado = ""
            strCodigoDeBaixa = ""
            strSufixoParaPDF = ""
            strCaminhoImagem = ""
            strNomeBanco = ""
            strEnderecoBeneficiario = ""
            strCnpjBeneFiciario = ""

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Fills the object from an XML document in the layout that fnToXml produces; Clone relies on
    ''' this constructor to rebuild a copy from that output.
    ''' </summary>
    Sub New(ByVal p_xmlEntrada As XDocument)

        Try
            sbMontaPorXml(p_xmlEntrada)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Reads each field from the child of the Boleto root with the matching name; element order
    ''' does not matter because each lookup is by name, and elements with other names are ignored.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

        Try
            ' Value on an element sequence yields the text of the first match, "" for an empty
            ' element and Nothing when no element matches; the root name is not checked, so a
            ' document with a differently named root leaves every unguarded field Nothing.
            strRazaoSocial = p_xmlEntrada.<Boleto>.<RazaoSocial>.Value
            strDataVencimento = p_xmlEntrada.<Boleto>.<DataVencimento>.Value
            strCodigoCedente = p_xmlEntrada.<Boleto>.<CodigoCedente>.Value
            strNossoNumero = p_xmlEntrada.<Boleto>.<NossoNumero>.Value
            strValorDocumento = p_xmlEntrada.<Boleto>.<ValorDocumento>.Value
            strDesconto = p_xmlEntrada.<Boleto>.<Desconto>.Value
            strMoraMulta = p_xmlEntrada.<Boleto>.<MoraMulta>.Value
            strValorCobrado = p_xmlEntrada.<Boleto>.<ValorCobrado>.Value
            strDataDocumento = p_xmlEntrada.<Boleto>.<DataDocumento>.Value
            strNumeroDocumento = p_xmlEntrada.<Boleto>.<NumeroDocumento>.Value
            strEspecieDocumento = p_xmlEntrada.<Boleto>.<EspecieDocumento>.Value
            strAceite = p_xmlEntrada.<Boleto>.<Aceite>.Value
            strDataProcessamento = p_xmlEntrada.<Boleto>.<DataProcessamento>.Value
            strCarteira = p_xmlEntrada.<Boleto>.<Carteira>.Value
            strEspecie = p_xmlEntrada.<Boleto>.<Especie>.Value
            strQuantidade = p_xmlEntrada.<Boleto>.<Quantidade>.Value
            strValorUnitario = p_xmlEntrada.<Boleto>.<ValorUnitario>.Value
            strInstrucao01 = p_xmlEntrada.<Boleto>.<Instrucao01>.Value
            strInstrucao02 = p_xmlEntrada.<Boleto>.<Instrucao02>.Value
            strInstrucao03 = p_xmlEntrada.<Boleto>.<Instrucao03>.Value
            strInstrucao04 = p_xmlEntrada.<Boleto>.<Instrucao04>.Value
            strRazaoSocialSacado = p_xmlEntrada.<Boleto>.<RazaoSocialSacado>.Value
            ' The address fields read here have no fallback; if any is missing it stays Nothing,
            ' and Endereco1Sacado or Endereco2Sacado then fails when it calls Trim on that field.
            strLogradouroEnderecoSacado = p_xmlEntrada.<Boleto>.<LogradouroEnderecoSacado>.Value
            strNumeroEnderecoSacado = p_xmlEntrada.<Boleto>.<NumeroEnderecoSacado>.Value
            strComplementoEnderecoSacado = p_xmlEntrada.<Boleto>.<ComplementoEnderecoSacado>.Value
            strCEPEnderecoSacado = p_xmlEntrada.<Boleto>.<CEPEnderecoSacado>.Value
            strBairroEnderecoSacado = p_xmlEntrada.<Boleto>.<BairroEnderecoSacado>.Value
            strMunicipioEnderecoSacado = p_xmlEntrada.<Boleto>.<MunicipioEnderecoSacado>.Value
            strUFEnderecoSacado = p_xmlEntrada.<Boleto>.<UFEnderecoSacado>.Value

            ' These six fields likewise have no fallback and become Nothing when their element is
            ' absent.
            strCodBanco = p_xmlEntrada.<Boleto>.<CodBanco>.Value
            strLinhaDigitavel = p_xmlEntrada.<Boleto>.<LinhaDigitavel>.Value
            strCodigoDeBarras = p_xmlEntrada.<Boleto>.<CodigoDeBarras>.Value
            strCPfCNPJSacado = p_xmlEntrada.<Boleto>.<CPfCNPJSacado>.Value
            strCodigoDeBaixa = p_xmlEntrada.<Boleto>.<CodigoDeBaixa>.Value
            strSufixoParaPDF = p_xmlEntrada.<Boleto>.<SufixoParaPDF>.Value

            ' Optional element: an absent CaminhoImagem falls back to "", so the property never
            ' returns Nothing after XML construction.
            If p_xmlEntrada.<Boleto>.<CaminhoImagem>.Value IsNot Nothing Then
                strCaminhoImagem = p_xmlEntrada.<Boleto>.<CaminhoImagem>.Value
            Else
                strCaminhoImagem = ""
            End If

            If p_xmlEntrada.<Boleto>.<NomeBanco>.Value IsNot Nothing Then
                strNomeBanco = p_xmlEntrada.<Boleto>.<NomeBanco>.Value
            Else
                strNomeBanco = ""
            End If

            If p_xmlEntrada.<Boleto>.<EnderecoBeneficiario>.Value IsNot Nothing Then
                strEnderecoBeneficiario = p_xmlEntrada.<Boleto>.<EnderecoBeneficiario>.Value
            Else
                strEnderecoBeneficiario = ""
            End If
            If p_xmlEntrada.<Boleto>.<CnpjBeneFiciario>.Value IsNot Nothing Then
                strCnpjBeneFiciario = p_xmlEntrada.<Boleto>.<CnpjBeneFiciario>.Value
            Else
                strCnpjBeneFiciario = ""
            End If


            ' Instrucao01 to Instrucao04 were already read above; this block reads them again and
            ' replaces a missing value with "", so after construction they are never Nothing.
            If p_xmlEntrada.<Boleto>.<Instrucao01>.Value IsNot Nothing Then
                strInstrucao01 = p_xmlEntrada.<Boleto>.<Instrucao01>.Value
            Else
                strInstrucao01 = ""
            End If
            If p_xmlEntrada.<Boleto>.<Instrucao02>.Value IsNot Nothing Then
                strInstrucao02 = p_xmlEntrada.<Boleto>.<Instrucao02>.Value
            Else
                strInstrucao02 = ""
            End If
            If p_xmlEntrada.<Boleto>.<Instrucao03>.Value IsNot Nothing Then
                strInstrucao03 = p_xmlEntrada.<Boleto>.<Instrucao03>.Value
            Else
                strInstrucao03 = ""
            End If
            If p_xmlEntrada.<Boleto>.<Instrucao04>.Value IsNot Nothing Then
                strInstrucao04 = p_xmlEntrada.<Boleto>.<Instrucao04>.Value
            Else
                strInstrucao04 = ""
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Produces a new document with a single Boleto root and one child per field, in the layout
    ''' sbMontaPorXml reads, so an instance written here and read back keeps every field's text.
    ''' </summary>
    Public Function fnToXml() As XDocument

        'Essa função evita código xml solto.
        Try

            ' The root starts empty; each following line looks it up again with First and appends
            ' one child, so the children appear in the order of these lines.
            Dim objXml As New XDocument(<Boleto></Boleto>)

            ' An embedded Nothing adds no content, so a field holding Nothing is written as an
            ' empty element and reads back as "" rather than Nothing.
            objXml.<Boleto>.First.Add(<RazaoSocial><%= strRazaoSocial %></RazaoSocial>)
            objXml.<Boleto>.First.Add(<DataVencimento><%= strDataVencimento %></DataVencimento>)
            objXml.<Boleto>.First.Add(<CodigoCedente><%= strCodigoCedente %></CodigoCedente>)
            objXml.<Boleto>.First.Add(<NossoNumero><%= strNossoNumero %></NossoNumero>)
            objXml.<Boleto>.First.Add(<ValorDocumento><%= strValorDocumento %></ValorDocumento>)
            objXml.<Boleto>.First.Add(<Desconto><%= strDesconto %></Desconto>)
            objXml.<Boleto>.First.Add(<MoraMulta><%= strMoraMulta %></MoraMulta>)
            objXml.<Boleto>.First.Add(<ValorCobrado><%= strValorCobrado %></ValorCobrado>)
            objXml.<Boleto>.First.Add(<DataDocumento><%= strDataDocumento %></DataDocumento>)
            objXml.<Boleto>.First.Add(<NumeroDocumento><%= strNumeroDocumento %></NumeroDocumento>)
            objXml.<Boleto>.First.Add(<EspecieDocumento><%= strEspecieDocumento %></EspecieDocumento>)
            objXml.<Boleto>.First.Add(<Aceite><%= strAceite %></Aceite>)
            objXml.<Boleto>.First.Add(<DataProcessamento><%= strDataProcessamento %></DataProcessamento>)
            objXml.<Boleto>.First.Add(<Carteira><%= strCarteira %></Carteira>)
            objXml.<Boleto>.First.Add(<Especie><%= strEspecie %></Especie>)
            objXml.<Boleto>.First.Add(<Quantidade><%= strQuantidade %></Quantidade>)
            objXml.<Boleto>.First.Add(<ValorUnitario><%= strValorUnitario %></ValorUnitario>)
            objXml.<Boleto>.First.Add(<Instrucao01><%= strInstrucao01 %></Instrucao01>)
            objXml.<Boleto>.First.Add(<Instrucao02><%= strInstrucao02 %></Instrucao02>)
            objXml.<Boleto>.First.Add(<Instrucao03><%= strInstrucao03 %></Instrucao03>)
            objXml.<Boleto>.First.Add(<Instrucao04><%= strInstrucao04 %></Instrucao04>)
            objXml.<Boleto>.First.Add(<RazaoSocialSacado><%= strRazaoSocialSacado %></RazaoSocialSacado>)
            objXml.<Boleto>.First.Add(<LogradouroEnderecoSacado><%= strLogradouroEnderecoSacado %></LogradouroEnderecoSacado>)
            objXml.<Boleto>.First.Add(<NumeroEnderecoSacado><%= strNumeroEnderecoSacado %></NumeroEnderecoSacado>)
            objXml.<Boleto>.First.Add(<ComplementoEnderecoSacado><%= strComplementoEnderecoSacado %></ComplementoEnderecoSacado>)
            objXml.<Boleto>.First.Add(<CEPEnderecoSacado><%= strCEPEnderecoSacado %></CEPEnderecoSacado>)
            objXml.<Boleto>.First.Add(<BairroEnderecoSacado><%= strBairroEnderecoSacado %></BairroEnderecoSacado>)
            objXml.<Boleto>.First.Add(<MunicipioEnderecoSacado><%= strMunicipioEnderecoSacado %></MunicipioEnderecoSacado>)
            objXml.<Boleto>.First.Add(<UFEnderecoSacado><%= strUFEnderecoSacado %></UFEnderecoSacado>)
            objXml.<Boleto>.First.Add(<CodBanco><%= strCodBanco %></CodBanco>)
            objXml.<Boleto>.First.Add(<LinhaDigitavel><%= strLinhaDigitavel %></LinhaDigitavel>)
            objXml.<Boleto>.First.Add(<CodigoDeBarras><%= strCodigoDeBarras %></CodigoDeBarras>)
            objXml.<Boleto>.First.Add(<CPfCNPJSacado><%= strCPfCNPJSacado %></CPfCNPJSacado>)
            objXml.<Boleto>.First.Add(<CodigoDeBaixa><%= strCodigoDeBaixa %></CodigoDeBaixa>)
            objXml.<Boleto>.First.Add(<SufixoParaPDF><%= strSufixoParaPDF %></SufixoParaPDF>)
            ' The four trailing elements are written even when empty, so reading this output
            ' always takes the non-Nothing branch of their guards.
            objXml.<Boleto>.First.Add(<CaminhoImagem><%= strCaminhoImagem %></CaminhoImagem>)
            objXml.<Boleto>.First.Add(<NomeBanco><%= strNomeBanco %></NomeBanco>)
            objXml.<Boleto>.First.Add(<EnderecoBeneficiario><%= strEnderecoBeneficiario %></EnderecoBeneficiario>)
            objXml.<Boleto>.First.Add(<CnpjBeneFiciario><%= strCnpjBeneFiciario %></CnpjBeneFiciario>)

            Return objXml

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Copies by serialising to XML and parsing it back, so the copy shares no state with the
    ''' original, any field that was Nothing comes back as "", and a new field is carried over only
    ''' if it is added to both fnToXml and sbMontaPorXml.
    ''' </summary>
    Public Function Clone() As basDadosBoleto

        Try
            Return New basDadosBoleto(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds the first address line from street, number and complement; for example "Rua A", "10"
    ''' and "Apto 2" give "Rua A, 10 - Apto 2", and with the number blank the result is "Rua A -
    ''' Apto 2".
    ''' </summary>
    Private Function fnMontaEndereco1() As String

        Try
            ' The street is always taken as is, even when blank, so an empty street with number
            ' "10" yields ", 10".
            fnMontaEndereco1 = strLogradouroEnderecoSacado

            ' Number and complement are added only when they contain more than whitespace; Trim is
            ' used only for this test, and the stored text, with any surrounding spaces, is what
            ' gets appended.
            If strNumeroEnderecoSacado.Trim <> "" Then
                fnMontaEndereco1 &= ", " & strNumeroEnderecoSacado
            End If

            If strComplementoEnderecoSacado.Trim <> "" Then
                fnMontaEndereco1 &= " - " & strComplementoEnderecoSacado
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds the second address line from postal code, district, city and state, each part added
    ''' only when non-blank and preceded by three spaces; for example CEP blank, district "Centro",
    ''' city "X" and state "SP" give "   Centro   X   SP", leading spaces included.
    ''' </summary>
    Private Function fnMontaEndereco2() As String

        Try
            ' Uses the function name as its result variable, so starting from "" keeps the
            ' concatenations below from building on Nothing.
            fnMontaEndereco2 = ""

            ' The postal code is the only part that is transformed, through Globais.fnFormataCEP,
            ' and it has no leading separator, so the line starts with it when present.
            If strCEPEnderecoSacado.Trim <> "" Then
                fnMontaEndereco2 &= Globais.fnFormataCEP(strCEPEnderecoSacado)
            End If

            If strBairroEnderecoSacado.Trim <> "" Then
                fnMontaEndereco2 &= "   " & strBairroEnderecoSacado
            End If

            If strMunicipioEnderecoSacado.Trim <> "" Then
                fnMontaEndereco2 &= "   " & strMunicipioEnderecoSacado
            End If

            If strUFEnderecoSacado.Trim <> "" Then
                fnMontaEndereco2 &= "   " & strUFEnderecoSacado
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Like the other setters, this stores the value without checks, so Nothing can be set here; it
    ''' is then written as an empty element by fnToXml and read back as "".
    ''' </summary>
    Public Property CnpjBeneFiciario As String
        Set(value As String)
            strCnpjBeneFiciario = value
        End Set
        Get
            Return strCnpjBeneFiciario
        End Get
    End Property

    Public Property EnderecoBeneficiario As String
        Set(value As String)
            strEnderecoBeneficiario = value
        End Set
        Get
            Return strEnderecoBeneficiario
        End Get
    End Property

    Public Property RazaoSocial() As String
        Set(ByVal value As String)
            strRazaoSocial = value
        End Set
        Get
            Return strRazaoSocial
        End Get
    End Property

    Public Property DataVencimento() As String
        Set(ByVal value As String)
            strDataVencimento = value
        End Set
        Get
            Return strDataVencimento
        End Get
    End Property

    Public Property CodigoCedente() As String
        Set(ByVal value As String)
            strCodigoCedente = value
        End Set
        Get
            Return strCodigoCedente
        End Get
    End Property

    Public Property NossoNumero() As String
        Set(ByVal value As String)
            strNossoNumero = value
        End Set
        Get
            Return strNossoNumero
        End Get
    End Property

    Public Property ValorDocumento() As String
        Set(ByVal value As String)
            strValorDocumento = value
        End Set
        Get
            Return strValorDocumento
        End Get
    End Property

    Public Property Desconto() As String
        Set(ByVal value As String)
            strDesconto = value
        End Set
        Get
            Return strDesconto
        End Get
    End Property

    Public Property MoraMulta() As String
        Set(ByVal value As String)
            strMoraMulta = value
        End Set
        Get
            Return strMoraMulta
        End Get
    End Property

    Public Property ValorCobrado() As String
        Set(ByVal value As String)
            strValorCobrado = value
        End Set
        Get
            Return strValorCobrado
        End Get
    End Property

    Public Property DataDocumento() As String
        Set(ByVal value As String)
            strDataDocumento = value
        End Set
        Get
            Return strDataDocumento
        End Get
    End Property

    Public Property NumeroDocumento() As String
        Set(ByVal value As String)
            strNumeroDocumento = value
        End Set
        Get
            Return strNumeroDocumento
        End Get
    End Property

    Public Property EspecieDocumento() As String
        Set(ByVal value As String)
            strEspecieDocumento = value
        End Set
        Get
            Return strEspecieDocumento
        End Get
    End Property

    Public Property Aceite() As String
        Set(ByVal value As String)
            strAceite = value
        End Set
        Get
            Return strAceite
        End Get
    End Property

    Public Property DataProcessamento() As String
        Set(ByVal value As String)
            strDataProcessamento = value
        End Set
        Get
            Return strDataProcessamento
        End Get
    End Property

    Public Property Carteira() As String
        Set(ByVal value As String)
            strCarteira = value
        End Set
        Get
            Return strCarteira
        End Get
    End Property

    Public Property Especie() As String
        Set(ByVal value As String)
            strEspecie = value
        End Set
        Get
            Return strEspecie
        End Get
    End Property

    Public Property Quantidade() As String
        Set(ByVal value As String)
            strQuantidade = value
        End Set
        Get
            Return strQuantidade
        End Get
    End Property

    Public Property ValorUnitario() As String
        Set(ByVal value As String)
            strValorUnitario = value
        End Set
        Get
            Return strValorUnitario
        End Get
    End Property

    Public Property Instrucao01() As String
        Set(ByVal value As String)
            strInstrucao01 = value
        End Set
        Get
            Return strInstrucao01
        End Get
    End Property

    Public Property Instrucao02() As String
        Set(ByVal value As String)
            strInstrucao02 = value
        End Set
        Get
            Return strInstrucao02
        End Get
    End Property

    Public Property Instrucao03() As String
        Set(ByVal value As String)
            strInstrucao03 = value
        End Set
        Get
            Return strInstrucao03
        End Get
    End Property

    Public Property Instrucao04() As String
        Set(ByVal value As String)
            strInstrucao04 = value
        End Set
        Get
            Return strInstrucao04
        End Get
    End Property

    Public Property RazaoSocialSacado() As String
        Set(ByVal value As String)
            strRazaoSocialSacado = value
        End Set
        Get
            Return strRazaoSocialSacado
        End Get
    End Property

    ''' <summary>
    ''' Rebuilt on every read from the current address fields, so it always reflects the latest
    ''' setter calls; it fails if the street, number or complement field is Nothing.
    ''' </summary>
    Public ReadOnly Property Endereco1Sacado() As String
        Get
            Return fnMontaEndereco1()
        End Get
    End Property

    ''' <summary>
    ''' Rebuilt on every read as well; it fails if any of the postal code, district, city or state
    ''' fields is Nothing.
    ''' </summary>
    Public ReadOnly Property Endereco2Sacado() As String
        Get
            Return fnMontaEndereco2()
        End Get
    End Property

    Public Property CodBanco() As String
        Set(ByVal value As String)
            strCodBanco = value
        End Set
        Get
            Return strCodBanco
        End Get
    End Property

    Public Property LinhaDigitavel() As String
        Set(ByVal value As String)
            strLinhaDigitavel = value
        End Set
        Get
            Return strLinhaDigitavel
        End Get
    End Property

    Public Property CPfCNPJSacado() As String
        Set(ByVal value As String)
            strCPfCNPJSacado = value
        End Set
        Get
            Return strCPfCNPJSacado
        End Get
    End Property

    Public Property CodigoDeBaixa() As String
        Set(ByVal value As String)
            strCodigoDeBaixa = value
        End Set
        Get
            Return strCodigoDeBaixa
        End Get
    End Property

    Public Property UFEnderecoSacado() As String
        Set(ByVal value As String)
            strUFEnderecoSacado = value
        End Set
        Get
            Return strUFEnderecoSacado
        End Get
    End Property

    Public Property MunicipioEnderecoSacado() As String
        Set(ByVal value As String)
            strMunicipioEnderecoSacado = value
        End Set
        Get
            Return strMunicipioEnderecoSacado
        End Get
    End Property

    Public Property BairroEnderecoSacado() As String
        Set(ByVal value As String)
            strBairroEnderecoSacado = value
        End Set
        Get
            Return strBairroEnderecoSacado
        End Get
    End Property

    Public Property CEPEnderecoSacado() As String
        Set(ByVal value As String)
            strCEPEnderecoSacado = value
        End Set
        Get
            Return strCEPEnderecoSacado
        End Get
    End Property
    Public Property ComplementoEnderecoSacado() As String
        Set(ByVal value As String)
            strComplementoEnderecoSacado = value
        End Set
        Get
            Return strComplementoEnderecoSacado
        End Get
    End Property

    Public Property NumeroEnderecoSacado() As String
        Set(ByVal value As String)
            strNumeroEnderecoSacado = value
        End Set
        Get
            Return strNumeroEnderecoSacado
        End Get
    End Property

    ''' <summary>
    ''' The property name differs from its field and from its XML element, LogradouroEnderecoSacado,
    ''' which is the name sbMontaPorXml and fnToXml use.
    ''' </summary>
    Public Property LogradouroSacado() As String
        Set(ByVal value As String)
            strLogradouroEnderecoSacado = value
        End Set
        Get
            Return strLogradouroEnderecoSacado
        End Get
    End Property

    Public Property CodigoDeBarras() As String
        Set(ByVal value As String)
            strCodigoDeBarras = value
        End Set
        Get
            Return strCodigoDeBarras
        End Get
    End Property

    Public Property SufixoParaPDF() As String
        Set(ByVal value As String)
            strSufixoParaPDF = value
        End Set
        Get
            Return strSufixoParaPDF
        End Get
    End Property

    ''' <summary>
    ''' After XML construction this is "" rather than Nothing when the source had no CaminhoImagem
    ''' element, unlike most other fields.
    ''' </summary>
    Public Property CaminhoImagem() As String
        Set(ByVal value As String)
            strCaminhoImagem = value
        End Set
        Get
            Return strCaminhoImagem
        End Get
    End Property

    ''' <summary>
    ''' NomeBanco shares the same absent-element fallback to "" during XML construction.
    ''' </summary>
    Public Property NomeBanco() As String
        Set(ByVal value As String)
            strNomeBanco = value
        End Set
        Get
            Return strNomeBanco
        End Get
    End Property

End Class
