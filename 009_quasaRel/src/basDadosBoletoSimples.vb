''' <summary>
''' Holds the text of one boleto as a flat set of string fields and moves it to and from an XML
''' document whose root element is Dado, with one child element per field. Data enters through the
''' parameterless constructor, which sets every field to an empty string, or through the XDocument
''' constructor, which copies each child element's text. It can then be read or changed through
''' pass-through properties and written back out by fnToXml. Clone depends on those two XML paths
''' using the same element names, because it copies an instance by serializing it and parsing the
''' result. No field is parsed, validated or derived from another, so dates, amounts and codes all
''' stay as the text they arrived as.
''' </summary>
Public Class basDadosBoletoSimples
        ''' <summary>
        ''' There are thirty-three backing fields, one per property and one per XML child element.
        ''' Adding a field means touching the default constructor, sbMontaPorXml, fnToXml and a new
        ''' property together, or the XML round trip will drop it.
        ''' </summary>
        Private strCodigoBanco As String
        Private strVencimentoRecibo As String
        Private strNossoNumeroRecibo As String
        Private strNumeroDocumentoRecibo As String
        Private strAgenciaCodigoBeneficiarioRecibo As String
        Private strValorDocumentoRecibo As String
        Private strCodigoBanco2 As String
        Private strLinhaDigitavel As String
        Private strVencimentoSacador As String
        Private strAgenciaCodigoBeneficiarioSacador As String
        Private strNossoNumeroSacador As String
        Private strValorDocumentoSacador As String
        Private strValorDescontoSacador As String
        Private strValorAcrescimoSacador As String
        Private strValorMoraSacador As String
        Private strValorOutrosSacador As String
        Private strValorCobradoSacador As String
        Private strLocalPagamento As String
        Private strDataDocumentoSacador As String
        Private strNumeroDocumentoSacador As String
        Private strEspecieDocumentoSacador As String
        Private strAceiteSacador As String
        Private strDataProcesamentoSacador As String
        Private strCarteiraSacador As String
        Private strEspecieSacador As String
        Private strQuantidadeSacador As String
        Private strValorUnitarioSacador As String
        Private strInstrucoesSacador As String
        Private strInstrucoesPagador As String
        Private strPagadorPagador As String
        Private strPagadorSacador As String
        Private strCodigoDeBarras0 As String
        Private strEnderecoPagador As String

        ''' <summary>
        ''' Produces an instance with no Nothing fields, so callers can concatenate or measure any
        ''' property straight away; the XML constructor gives no such guarantee.
        ''' </summary>
        Public Sub New()
            Try
                strCodigoBanco = ""
                strVencimentoRecibo = ""
                strNossoNumeroRecibo = ""
                strNumeroDocumentoRecibo = ""
                strAgenciaCodigoBeneficiarioRecibo = ""
                strValorDocumentoRecibo = ""
                strCodigoBanco2 = ""
                strLinhaDigitavel = ""
                strVencimentoSacador = ""
                strAgenciaCodigoBeneficiarioSacador = ""
                strNossoNumeroSacador = ""
                strValorDocumentoSacador = ""
                strValorDescontoSacador = ""
                strValorAcrescimoSacador = ""
                strValorMoraSacador = ""
                strValorOutrosSacador = ""
                strValorCobradoSacador = ""
                strLocalPagamento = ""
                strDataDocumentoSacador = ""
                strNumeroDocumentoSacador = ""
                strEspecieDocumentoSacador = ""
                strAceiteSacador = ""
                strDataProcesamentoSacador = ""
                strCarteiraSacador = ""
                strEspecieSacador = ""
                strQuantidadeSacador = ""
                strValorUnitarioSacador = ""
                strInstrucoesSacador = ""
                strInstrucoesPagador = ""
                strPagadorPagador = ""
                strPagadorSacador = ""
                strCodigoDeBarras0 = ""
                strEnderecoPagador = ""
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Fills the instance from a document in the shape fnToXml writes. A field whose element is
        ''' absent ends up as Nothing rather than an empty string, because no defaults are set
        ''' before sbMontaPorXml runs.
        ''' </summary>
        Public Sub New(ByVal p_xmlEntrada As XDocument)
            Try
                Call sbMontaPorXml(p_xmlEntrada)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Reads each field from the child element of the same name under the root element Dado.
        ''' The Value property on the element sequence returns the text of the first match, so any
        ''' duplicate element after the first is ignored, and it returns Nothing when no element
        ''' matches. If the root is not named Dado, or the names carry an XML namespace, every field
        ''' becomes Nothing without any error. Passing Nothing as the document raises an exception
        ''' on the first read, and that exception propagates to the caller.
        ''' </summary>
        Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
            Try
                ' Element names here must match those written in fnToXml one for one; a mismatch
                ' still compiles, but it leaves that field Nothing after Clone.
                strCodigoBanco = p_xmlEntrada.<Dado>.<CodigoBanco>.Value
                strVencimentoRecibo = p_xmlEntrada.<Dado>.<VencimentoRecibo>.Value
                strNossoNumeroRecibo = p_xmlEntrada.<Dado>.<NossoNumeroRecibo>.Value
                strNumeroDocumentoRecibo = p_xmlEntrada.<Dado>.<NumeroDocumentoRecibo>.Value
                strAgenciaCodigoBeneficiarioRecibo = p_xmlEntrada.<Dado>.<AgenciaCodigoBeneficiarioRecibo>.Value
                strValorDocumentoRecibo = p_xmlEntrada.<Dado>.<ValorDocumentoRecibo>.Value
                strCodigoBanco2 = p_xmlEntrada.<Dado>.<CodigoBanco2>.Value
                strLinhaDigitavel = p_xmlEntrada.<Dado>.<LinhaDigitavel>.Value
                strVencimentoSacador = p_xmlEntrada.<Dado>.<VencimentoSacador>.Value
                strAgenciaCodigoBeneficiarioSacador = p_xmlEntrada.<Dado>.<AgenciaCodigoBeneficiarioSacador>.Value
                strNossoNumeroSacador = p_xmlEntrada.<Dado>.<NossoNumeroSacador>.Value
                strValorDocumentoSacador = p_xmlEntrada.<Dado>.<ValorDocumentoSacador>.Value
                strValorDescontoSacador = p_xmlEntrada.<Dado>.<ValorDescontoSacador>.Value
                strValorAcrescimoSacador = p_xmlEntrada.<Dado>.<ValorAcrescimoSacador>.Value
                strValorMoraSacador = p_xmlEntrada.<Dado>.<ValorMoraSacador>.Value
                strValorOutrosSacador = p_xmlEntrada.<Dado>.<ValorOutrosSacador>.Value
                strValorCobradoSacador = p_xmlEntrada.<Dado>.<ValorCobradoSacador>.Value
                strLocalPagamento = p_xmlEntrada.<Dado>.<LocalPagamento>.Value
                strDataDocumentoSacador = p_xmlEntrada.<Dado>.<DataDocumentoSacador>.Value
                strNumeroDocumentoSacador = p_xmlEntrada.<Dado>.<NumeroDocumentoSacador>.Value
                strEspecieDocumentoSacador = p_xmlEntrada.<Dado>.<EspecieDocumentoSacador>.Value
                strAceiteSacador = p_xmlEntrada.<Dado>.<AceiteSacador>.Value
                strDataProcesamentoSacador = p_xmlEntrada.<Dado>.<DataProcesamentoSacador>.Value
                strCarteiraSacador = p_xmlEntrada.<Dado>.<CarteiraSacador>.Value
                strEspecieSacador = p_xmlEntrada.<Dado>.<EspecieSacador>.Value
                strQuantidadeSacador = p_xmlEntrada.<Dado>.<QuantidadeSacador>.Value
                strValorUnitarioSacador = p_xmlEntrada.<Dado>.<ValorUnitarioSacador>.Value
                strInstrucoesSacador = p_xmlEntrada.<Dado>.<InstrucoesSacador>.Value
                strInstrucoesPagador = p_xmlEntrada.<Dado>.<InstrucoesPagador>.Value
                strPagadorPagador = p_xmlEntrada.<Dado>.<PagadorPagador>.Value
                strPagadorSacador = p_xmlEntrada.<Dado>.<PagadorSacador>.Value
                strCodigoDeBarras0 = p_xmlEntrada.<Dado>.<CodigoDeBarras0>.Value
                strEnderecoPagador = p_xmlEntrada.<Dado>.<EnderecoPagador>.Value
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Builds a new document with a Dado root and appends one child per field in the declared
        ''' field order, so the output always has the same thirty-three elements whatever the field
        ''' values are. A field holding Nothing becomes an empty element, and reading that element
        ''' back gives an empty string. For example, an instance built from XML that lacks
        ''' LinhaDigitavel has LinhaDigitavel = Nothing, but after a round trip through this method
        ''' it holds an empty string.
        ''' </summary>
        Public Function fnToXml() As XDocument
            Try
                ' The root is created here and looked up again with xml.<Dado>.First for each Add;
                ' First cannot fail because this document always has exactly that one root.
                Dim xml As XDocument = New XDocument(<Dado></Dado>)
                ' The field text is stored as a text node, so characters such as < and & need no
                ' escaping here and come back unchanged through sbMontaPorXml.
                xml.<Dado>.First.Add(<CodigoBanco><%= strCodigoBanco %></CodigoBanco>)
                xml.<Dado>.First.Add(<VencimentoRecibo><%= strVencimentoRecibo %></VencimentoRecibo>)
                xml.<Dado>.First.Add(<NossoNumeroRecibo><%= strNossoNumeroRecibo %></NossoNumeroRecibo>)
                xml.<Dado>.First.Add(<NumeroDocumentoRecibo><%= strNumeroDocumentoRecibo %></NumeroDocumentoRecibo>)
                xml.<Dado>.First.Add(<AgenciaCodigoBeneficiarioRecibo><%= strAgenciaCodigoBeneficiarioRecibo %></AgenciaCodigoBeneficiarioRecibo>)
                xml.<Dado>.First.Add(<ValorDocumentoRecibo><%= strValorDocumentoRecibo %></ValorDocumentoRecibo>)
                xml.<Dado>.First.Add(<CodigoBanco2><%= strCodigoBanco2 %></CodigoBanco2>)
                xml.<Dado>.First.Add(<LinhaDigitavel><%= strLinhaDigitavel %></LinhaDigitavel>)
                xml.<Dado>.First.Add(<VencimentoSacador><%= strVencimentoSacador %></VencimentoSacador>)
                xml.<Dado>.First.Add(<AgenciaCodigoBeneficiarioSacador><%= strAgenciaCodigoBeneficiarioSacador %></AgenciaCodigoBeneficiarioSacador>)
                xml.<Dado>.First.Add(<NossoNumeroSacador><%= strNossoNumeroSacador %></NossoNumeroSacador>)
                xml.<Dado>.First.Add(<ValorDocumentoSacador><%= strValorDocumentoSacador %></ValorDocumentoSacador>)
                xml.<Dado>.First.Add(<ValorDescontoSacador><%= strValorDescontoSacador %></ValorDescontoSacador>)
                xml.<Dado>.First.Add(<ValorAcrescimoSacador><%= strValorAcrescimoSacador %></ValorAcrescimoSacador>)
                xml.<Dado>.First.Add(<ValorMoraSacador><%= strValorMoraSacador %></ValorMoraSacador>)
                xml.<Dado>.First.Add(<ValorOutrosSacador><%= strValorOutrosSacador %></ValorOutrosSacador>)
                xml.<Dado>.First.Add(<ValorCobradoSacador><%= strValorCobradoSacador %></ValorCobradoSacador>)
                xml.<Dado>.First.Add(<LocalPagamento><%= strLocalPagamento %></LocalPagamento>)
                xml.<Dado>.First.Add(<DataDocumentoSacador><%= strDataDocumentoSacador %></DataDocumentoSacador>)
                xml.<Dado>.First.Add(<NumeroDocumentoSacador><%= strNumeroDocumentoSacador %></NumeroDocumentoSacador>)
                xml.<Dado>.First.Add(<EspecieDocumentoSacador><%= strEspecieDocumentoSacador %></EspecieDocumentoSacador>)
                xml.<Dado>.First.Add(<AceiteSacador><%= strAceiteSacador %></AceiteSacador>)
                xml.<Dado>.First.Add(<DataProcesamentoSacador><%= strDataProcesamentoSacador %></DataProcesamentoSacador>)
                xml.<Dado>.First.Add(<CarteiraSacador><%= strCarteiraSacador %></CarteiraSacador>)
                xml.<Dado>.First.Add(<EspecieSacador><%= strEspecieSacador %></EspecieSacador>)
                xml.<Dado>.First.Add(<QuantidadeSacador><%= strQuantidadeSacador %></QuantidadeSacador>)
                xml.<Dado>.First.Add(<ValorUnitarioSacador><%= strValorUnitarioSacador %></ValorUnitarioSacador>)
                xml.<Dado>.First.Add(<InstrucoesSacador><%= strInstrucoesSacador %></InstrucoesSacador>)
                xml.<Dado>.First.Add(<InstrucoesPagador><%= strInstrucoesPagador %></InstrucoesPagador>)
                xml.<Dado>.First.Add(<PagadorPagador><%= strPagadorPagador %></PagadorPagador>)
                xml.<Dado>.First.Add(<PagadorSacador><%= strPagadorSacador %></PagadorSacador>)
                xml.<Dado>.First.Add(<CodigoDeBarras0><%= strCodigoDeBarras0 %></CodigoDeBarras0>)
                xml.<Dado>.First.Add(<EnderecoPagador><%= strEnderecoPagador %></EnderecoPagador>)
                ' The returned document is built fresh on each call and holds copies of the field
                ' text, so later edits to it do not change this instance.
                Return xml
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Copies the instance by writing it to XML and parsing that document into a new object, so
        ''' the copy shares no state with the original. Every field passes through the same name
        ''' mapping as fnToXml and sbMontaPorXml. Fields that were Nothing come out as empty
        ''' strings, so a clone is not always equal field for field to its source.
        ''' </summary>
        Public Function Clone() As basDadosBoletoSimples
            Try
                ' Because fnToXml creates a new document each time, the clone never shares XML
                ' nodes with anything the caller holds.
                Return New basDadosBoletoSimples(Me.fnToXml)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Each property below is a plain pass-through to its backing field, with no validation,
        ''' trimming or formatting. Setting Nothing is allowed, and fnToXml later writes it as an
        ''' empty element.
        ''' </summary>
        Public Property CodigoBanco() As String
            Get
                Return strCodigoBanco
            End Get
            Set(ByVal Value As String)
                strCodigoBanco = Value
            End Set
        End Property
        Public Property VencimentoRecibo() As String
            Get
                Return strVencimentoRecibo
            End Get
            Set(ByVal Value As String)
                strVencimentoRecibo = Value
            End Set
        End Property
        Public Property NossoNumeroRecibo() As String
            Get
                Return strNossoNumeroRecibo
            End Get
            Set(ByVal Value As String)
                strNossoNumeroRecibo = Value
            End Set
        End Property
        Public Property NumeroDocumentoRecibo() As String
            Get
                Return strNumeroDocumentoRecibo
            End Get
            Set(ByVal Value As String)
                strNumeroDocumentoRecibo = Value
            End Set
        End Property
        Public Property AgenciaCodigoBeneficiarioRecibo() As String
            Get
                Return strAgenciaCodigoBeneficiarioRecibo
            End Get
            Set(ByVal Value As String)
                strAgenciaCodigoBeneficiarioRecibo = Value
            End Set
        End Property
        Public Property ValorDocumentoRecibo() As String
            Get
                Return strValorDocumentoRecibo
            End Get
            Set(ByVal Value As String)
                strValorDocumentoRecibo = Value
            End Set
        End Property
        ''' <summary>
        ''' CodigoBanco2 is stored independently of CodigoBanco; nothing in this class copies one to
        ''' the other or checks that they agree.
        ''' </summary>
        Public Property CodigoBanco2() As String
            Get
                Return strCodigoBanco2
            End Get
            Set(ByVal Value As String)
                strCodigoBanco2 = Value
            End Set
        End Property
        Public Property LinhaDigitavel() As String
            Get
                Return strLinhaDigitavel
            End Get
            Set(ByVal Value As String)
                strLinhaDigitavel = Value
            End Set
        End Property
        ''' <summary>
        ''' VencimentoSacador, AgenciaCodigoBeneficiarioSacador, NossoNumeroSacador and
        ''' ValorDocumentoSacador are separate from their Recibo counterparts. Setting one leaves
        ''' the other unchanged, so a caller that needs the two to match must set both.
        ''' </summary>
        Public Property VencimentoSacador() As String
            Get
                Return strVencimentoSacador
            End Get
            Set(ByVal Value As String)
                strVencimentoSacador = Value
            End Set
        End Property
        Public Property AgenciaCodigoBeneficiarioSacador() As String
            Get
                Return strAgenciaCodigoBeneficiarioSacador
            End Get
            Set(ByVal Value As String)
                strAgenciaCodigoBeneficiarioSacador = Value
            End Set
        End Property
        Public Property NossoNumeroSacador() As String
            Get
                Return strNossoNumeroSacador
            End Get
            Set(ByVal Value As String)
                strNossoNumeroSacador = Value
            End Set
        End Property
        ''' <summary>
        ''' Amounts are held as text, so no arithmetic links ValorDocumentoSacador with
        ''' ValorDescontoSacador, ValorAcrescimoSacador, ValorMoraSacador, ValorOutrosSacador or
        ''' ValorCobradoSacador. Any total must be computed and formatted by the caller before it is
        ''' stored here.
        ''' </summary>
        Public Property ValorDocumentoSacador() As String
            Get
                Return strValorDocumentoSacador
            End Get
            Set(ByVal Value As String)
                strValorDocumentoSacador = Value
            End Set
        End Property
        Public Property ValorDescontoSacador() As String
            Get
                Return strValorDescontoSacador
            End Get
            Set(ByVal Value As String)
                strValorDescontoSacador = Value
            End Set
        End Property
        Public Property ValorAcrescimoSacador() As String
            Get
                Return strValorAcrescimoSacador
            End Get
            Set(ByVal Value As String)
                strValorAcrescimoSacador = Value
            End Set
        End Property
        Public Property ValorMoraSacador() As String
            Get
                Return strValorMoraSacador
            End Get
            Set(ByVal Value As String)
                strValorMoraSacador = Value
            End Set
        End Property
        Public Property ValorOutrosSacador() As String
            Get
                Return strValorOutrosSacador
            End Get
            Set(ByVal Value As String)
                strValorOutrosSacador = Value
            End Set
        End Property
        Public Property ValorCobradoSacador() As String
            Get
                Return strValorCobradoSacador
            End Get
            Set(ByVal Value As String)
                strValorCobradoSacador = Value
            End Set
        End Property
        Public Property LocalPagamento() As String
            Get
                Return strLocalPagamento
            End Get
            Set(ByVal Value As String)
                strLocalPagamento = Value
            End Set
        End Property
        ''' <summary>
        ''' Dates are strings too, and the class never parses them. Their format is whatever the
        ''' caller or the input XML supplied, and fnToXml writes it back unchanged.
        ''' </summary>
        Public Property DataDocumentoSacador() As String
            Get
                Return strDataDocumentoSacador
            End Get
            Set(ByVal Value As String)
                strDataDocumentoSacador = Value
            End Set
        End Property
        Public Property NumeroDocumentoSacador() As String
            Get
                Return strNumeroDocumentoSacador
            End Get
            Set(ByVal Value As String)
                strNumeroDocumentoSacador = Value
            End Set
        End Property
        Public Property EspecieDocumentoSacador() As String
            Get
                Return strEspecieDocumentoSacador
            End Get
            Set(ByVal Value As String)
                strEspecieDocumentoSacador = Value
            End Set
        End Property
        Public Property AceiteSacador() As String
            Get
                Return strAceiteSacador
            End Get
            Set(ByVal Value As String)
                strAceiteSacador = Value
            End Set
        End Property
        Public Property DataProcesamentoSacador() As String
            Get
                Return strDataProcesamentoSacador
            End Get
            Set(ByVal Value As String)
                strDataProcesamentoSacador = Value
            End Set
        End Property
        Public Property CarteiraSacador() As String
            Get
                Return strCarteiraSacador
            End Get
            Set(ByVal Value As String)
                strCarteiraSacador = Value
            End Set
        End Property
        Public Property EspecieSacador() As String
            Get
                Return strEspecieSacador
            End Get
            Set(ByVal Value As String)
                strEspecieSacador = Value
            End Set
        End Property
        ''' <summary>
        ''' QuantidadeSacador and ValorUnitarioSacador are independent text values; no product or
        ''' total is derived from them here.
        ''' </summary>
        Public Property QuantidadeSacador() As String
            Get
                Return strQuantidadeSacador
            End Get
            Set(ByVal Value As String)
                strQuantidadeSacador = Value
            End Set
        End Property
        Public Property ValorUnitarioSacador() As String
            Get
                Return strValorUnitarioSacador
            End Get
            Set(ByVal Value As String)
                strValorUnitarioSacador = Value
            End Set
        End Property
        Public Property InstrucoesSacador() As String
            Get
                Return strInstrucoesSacador
            End Get
            Set(ByVal Value As String)
                strInstrucoesSacador = Value
            End Set
        End Property
        Public Property InstrucoesPagador() As String
            Get
                Return strInstrucoesPagador
            End Get
            Set(ByVal Value As String)
                strInstrucoesPagador = Value
            End Set
        End Property
        ''' <summary>
        ''' PagadorPagador and PagadorSacador are separate fields; setting one does not fill the
        ''' other.
        ''' </summary>
        Public Property PagadorPagador() As String
            Get
                Return strPagadorPagador
            End Get
            Set(ByVal Value As String)
                strPagadorPagador = Value
            End Set
        End Property
        Public Property PagadorSacador() As String
            Get
                Return strPagadorSacador
            End Get
            Set(ByVal Value As String)
                strPagadorSacador = Value
            End Set
        End Property
        ''' <summary>
        ''' CodigoDeBarras0 is kept as given and is not derived from LinhaDigitavel or any other
        ''' field, so the two can disagree unless the caller sets both consistently.
        ''' </summary>
        Public Property CodigoDeBarras0() As String
            Get
                Return strCodigoDeBarras0
            End Get
            Set(ByVal Value As String)
                strCodigoDeBarras0 = Value
            End Set
        End Property
        ''' <summary>
        ''' EnderecoPagador is the last field that sbMontaPorXml reads and fnToXml writes. A field
        ''' added after it should follow the same pattern in both methods and in the default
        ''' constructor.
        ''' </summary>
        Public Property EnderecoPagador() As String
            Get
                Return strEnderecoPagador
            End Get
            Set(ByVal Value As String)
                strEnderecoPagador = Value
            End Set
        End Property
    End Class
