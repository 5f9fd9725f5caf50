' Holds an incineration certificate in three XML-backed classes: a container with one header and a
' list of data items; the header with company, signer, image paths and a banner flag; and the data
' item with client, certificate, waste, receipt period, quantity and invoice values. Each class is
' built either empty or from an XDocument, and writes itself back with fnToXml. When reading, the
' container wraps the Cabecalho element and each Dado element alone in a new XDocument and hands
' them to the child constructors. When writing, it appends each child's fnToXml root under its own
' root. Clone in each class is a round trip through fnToXml and the XML constructor, so the copy
' gets its own header and list.
Imports System.Xml
Imports System.Xml.Linq
Imports quasaRel.Impressao
Imports elvivik_Componentes

Imports elvivik_FuncoesGlobais.Enumeradores

''' -----------------------------------------------------------------------------
''' Project	 : quasaRel
''' Class	 : basCertificadoIncineracao
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Classe que representa a estrutura do Certificado de Incineracao
''' </summary>
''' -----------------------------------------------------------------------------
Public Class basCertificadoIncineracao

#Region "Objetos da Classe"

    ''' <summary>
    ''' The single header. Rebuilding from XML replaces it rather than editing it, and fnToXml calls
    ''' its fnToXml directly, so it must not be Nothing when the certificate is written.
    ''' </summary>
    Private objCabecalho As basCabecalhoCertificadoIncineracao
    ''' <summary>
    ''' Data items in document order. fnToXml writes one Dado per entry in list order, and an empty
    ''' list yields an empty Dados element.
    ''' </summary>
    Private objDados As List(Of basDadosCertificadoIncineracao)

#End Region

#Region "Construtores"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor padrao, inicializa as variaveis de objeto
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        Try
            ' An empty header and an empty list let fnToXml on a fresh object produce a complete
            ' document: empty header texts, Tarja as FALSE and no Dado entries.
            Me.objCabecalho = New basCabecalhoCertificadoIncineracao

            Me.objDados = New List(Of basDadosCertificadoIncineracao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor que monta o objeto na estrutura padrao passada como parametro
    ''' </summary>
    ''' <param name="p_xmlEntrada">Parametro contendo a estrutura padrao de Certificado de Incineracao em XML</param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        ' The input must have CertificadoIncineracao as its root element, because the header and
        ' items are found by direct child paths from there. Under any other root both queries find
        ' nothing, so the header strings stay Nothing, Tarja is False and the list is empty.
        Try
            ' Monta objeto atraves do XML
            Me.sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Privados"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Rotina de montagem do objeto a partir do XML
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

            ' The child axis selects Cabecalho directly under the root and makes it the root of a
            ' new XDocument. The element already has a parent in the input, so LINQ to XML copies
            ' it and the input stays unchanged. Two Cabecalho elements would give the new document
            ' two roots, which XDocument rejects with an exception. None gives an empty document.
            Me.objCabecalho = New basCabecalhoCertificadoIncineracao( _
                        New XDocument(From p_obj In p_xmlEntrada.<CertificadoIncineracao>.<Cabecalho> _
                                            Select p_obj))

            ' A fresh list is needed because this routine runs from the XML constructor, before
            ' the list field has been set.
            Me.objDados = New List(Of basDadosCertificadoIncineracao)

            Me.objCabecalho = New basCabecalhoCertificadoIncineracao( _
                        New XDocument(From p_obj In p_xmlEntrada.<CertificadoIncineracao>.<Cabecalho> _
                                            Select p_obj))

            ' Loops over the Dado elements under CertificadoIncineracao/Dados. Each pass reruns
            ' the query, takes the element at position intConta and wraps it alone in a new
            ' XDocument, so the item's lookups see only that Dado's fields. For example, three
            ' Dado elements give indexes 0 to 2 and three items in document order. With none, the
            ' upper bound is -1 and the body never runs.
            For intConta = 0 To p_xmlEntrada.<CertificadoIncineracao>.<Dados>.<Dado>.Count - 1

                Me.objDados.Add(New basDadosCertificadoIncineracao( _
                         New XDocument((From p_obj In p_xmlEntrada.<CertificadoIncineracao>.<Dados>.<Dado> _
                                             Select p_obj)(intConta))))

            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Publicos"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Formata o objeto em XML
    ''' </summary>
    ''' <returns>Objeto XML representando o objeto</returns>
    ''' -----------------------------------------------------------------------------
    Public Function fnToXml() As XDocument
        Try
            Dim objXml As XDocument

            'CABECALHO - 1
            objXml = New XDocument( _
                New XElement("CertificadoIncineracao", "")) 'trecho do documento

            ' The header's fnToXml returns a document whose only element is Cabecalho. That
            ' element is added as a child of the root, copied because it already belongs to the
            ' header's document. This step throws if Cabecalho was set to Nothing.
            objXml.Elements("CertificadoIncineracao").First.Add( _
                                                            (objCabecalho.fnToXml.Elements))

            ' Dados is added after Cabecalho, so the header always comes first. It is written even
            ' with no items, giving CertificadoIncineracao with a Cabecalho and an empty Dados.
            objXml.Elements("CertificadoIncineracao").First.Add( _
                                                            New XElement("Dados", ""))

            For intConta = 0 To objDados.Count - 1

                ' Each item's Dado root goes under Dados in list order. This produces exactly the
                ' CertificadoIncineracao/Dados/Dado path that sbMontaPorXml reads back, which is
                ' what lets Clone work. A Nothing entry in the list makes this throw.
                objXml.Elements("CertificadoIncineracao").Elements("Dados").First.Add( _
                                                            (objDados(intConta).fnToXml.Elements))

            Next

            Return objXml
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Clone do objeto
    ''' </summary>
    ''' <returns>Retorna clone do objeto em questao</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Clone() As basCertificadoIncineracao
        Try
            ' Serialises to XML and parses the result, giving a new header and a new list with
            ' equal values. XElement writes a Nothing string as an empty element, so any field
            ' that was Nothing comes back in the copy as an empty string.
            Return New basCertificadoIncineracao(fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Propriedades"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Cabecalho do Certificado de Incineracao
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Cabecalho() As basCabecalhoCertificadoIncineracao
        Get
            Return Me.objCabecalho
        End Get
        Set(ByVal Value As basCabecalhoCertificadoIncineracao)
            ' Stores the reference as given. The caller and this certificate share the same header
            ' object until one of them is cloned.
            Me.objCabecalho = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Dados do Certificado de Incineracao
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Dados() As List(Of basDadosCertificadoIncineracao)
        Get
            ' Returns the live list, so items added or removed through it change this certificate.
            ' The setter keeps the given reference without copying it, and a Nothing list makes
            ' fnToXml fail.
            Return Me.objDados
        End Get
        Set(ByVal Value As List(Of basDadosCertificadoIncineracao))
            Me.objDados = Value
        End Set
    End Property

#End Region

End Class

''' -----------------------------------------------------------------------------
''' Project	 : quasaRel
''' Class	 : basCabecalhoCertificadoIncineracao
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Dados do cabecalho do Certificado de incineracao
''' </summary>
''' -----------------------------------------------------------------------------
Public Class basCabecalhoCertificadoIncineracao

#Region "Objetos da Classe"

    ''' <summary>
    ''' After construction from XML, the header texts hold exactly the element text, or Nothing when
    ''' an element is missing. The default constructor sets them to empty strings instead.
    ''' </summary>
    Private strRazaoSocialEmpresa As String
    Private strResponsavel As String
    Private strTituloResponsavel As String
    ''' <summary>
    ''' Image paths are kept and written back as plain strings; neither reading nor writing touches
    ''' the files they name.
    ''' </summary>
    Private strCaminhoImagemLateral As String
    Private strCaminhoImagemAssinatura As String
    ''' <summary>
    ''' Banner flag. It is read from XML as set when the text is TRUE or SIM in any letter case and
    ''' with any surrounding spaces, and is written back as TRUE or FALSE.
    ''' </summary>
    Private blnTarja As Boolean

#End Region

#Region "Construtores"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor padrao, inicializa as variaveis de objeto
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        Try
            ' Empty strings and False mean fnToXml on a fresh header writes five empty text
            ' elements and Tarja as FALSE.
            Me.strRazaoSocialEmpresa = ""
            Me.strResponsavel = ""
            Me.strTituloResponsavel = ""
            Me.strCaminhoImagemAssinatura = ""
            Me.strCaminhoImagemLateral = ""
            Me.blnTarja = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor que monta o objeto na estrutura padrao passada como parametro
    ''' </summary>
    ''' <param name="p_xmlEntrada">Parametro contendo a estrutura padrao de Certificado de Incineracao em XML</param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        ' Expects a document containing a Cabecalho element, as the container supplies. Fields are
        ' found by descendant search, so Cabecalho may be the root or nested at any depth.
        Try
            ' Monta objeto atraves do XML
            Me.sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Privados"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Rotina de montagem do objeto a partir do XML
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' The descendant axis finds RazaoSocialEmpresa under any Cabecalho, and .Value takes
            ' the first match's text. When there is no match, .Value is Nothing and so is the
            ' field. Each string field below uses the same lookup.
            Me.strRazaoSocialEmpresa = p_xmlEntrada...<Cabecalho>...<RazaoSocialEmpresa>.Value
            Me.strResponsavel = p_xmlEntrada...<Cabecalho>...<Responsavel>.Value
            Me.strTituloResponsavel = p_xmlEntrada...<Cabecalho>...<TituloResponsavel>.Value
            Me.strCaminhoImagemLateral = p_xmlEntrada...<Cabecalho>...<CaminhoImagemLateral>.Value
            Me.strCaminhoImagemAssinatura = p_xmlEntrada...<Cabecalho>...<CaminhoImagemAssinatura>.Value

            ' A missing Tarja element yields Nothing, which maps to False here so that Trim is
            ' never called on Nothing.
            If (p_xmlEntrada...<Cabecalho>...<Tarja>.Value) Is Nothing = False Then
                ' The test runs on the trimmed, upper-cased text. For example, " sim " becomes SIM
                ' and gives True, and "True" becomes TRUE and gives True. "1", "yes" or an empty
                ' element give False. IIf returns an Object, which is converted to Boolean on
                ' assignment.
                Me.blnTarja = IIf((p_xmlEntrada...<Cabecalho>...<Tarja>.Value).Trim.ToUpper = "TRUE" Or (p_xmlEntrada...<Cabecalho>...<Tarja>.Value).Trim.ToUpper = "SIM", True, False)
            Else
                Me.blnTarja = False
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Publicos"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Formata o objeto em XML
    ''' </summary>
    ''' <returns>Objeto XML representando o objeto</returns>
    ''' -----------------------------------------------------------------------------
    Public Function fnToXml() As XDocument
        Try
            Dim objXml As XDocument

            objXml = New XDocument( _
                New XElement("Cabecalho", "")) 'trecho do documento

            ' The children are written in a fixed order under a Cabecalho root. sbMontaPorXml
            ' looks each one up by name, so reading them back does not depend on this order.
            objXml.Elements("Cabecalho").First.Add( _
                                                            New XElement("RazaoSocialEmpresa", Me.strRazaoSocialEmpresa))

            objXml.Elements("Cabecalho").First.Add( _
                                                            New XElement("Responsavel", Me.strResponsavel))

            objXml.Elements("Cabecalho").First.Add( _
                                                            New XElement("TituloResponsavel", Me.strTituloResponsavel))

            objXml.Elements("Cabecalho").First.Add( _
                                                            New XElement("CaminhoImagemLateral", Me.strCaminhoImagemLateral))

            objXml.Elements("Cabecalho").First.Add( _
                                                            New XElement("CaminhoImagemAssinatura", Me.strCaminhoImagemAssinatura))

            ' Boolean.ToString gives True or False, upper-cased here to TRUE or FALSE. TRUE is one
            ' of the two values sbMontaPorXml accepts as set, so the flag survives a round trip
            ' unchanged.
            objXml.Elements("Cabecalho").First.Add( _
                                                            New XElement("Tarja", Me.blnTarja.ToString.Trim.ToUpper))

            Return objXml
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Clone do objeto
    ''' </summary>
    ''' <returns>Retorna clone do objeto em questao</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Clone() As basCabecalhoCertificadoIncineracao
        Try
            ' Copies the header through its own XML, so later changes to either object do not
            ' affect the other. Fields that were Nothing come back as empty strings.
            Return New basCabecalhoCertificadoIncineracao(fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Propriedades"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' RazaoSocialEmpresa
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property RazaoSocialEmpresa() As String
        Get
            Return Me.strRazaoSocialEmpresa
        End Get
        Set(ByVal Value As String)
            Me.strRazaoSocialEmpresa = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Responsavel
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Responsavel() As String
        Get
            Return Me.strResponsavel
        End Get
        Set(ByVal Value As String)
            Me.strResponsavel = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' TituloResponsavel
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property TituloResponsavel() As String
        Get
            Return Me.strTituloResponsavel
        End Get
        Set(ByVal Value As String)
            Me.strTituloResponsavel = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CaminhoImagemLateral
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property CaminhoImagemLateral() As String
        Get
            Return Me.strCaminhoImagemLateral
        End Get
        Set(ByVal Value As String)
            Me.strCaminhoImagemLateral = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CaminhoImagemAssinatura
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property CaminhoImagemAssinatura() As String
        Get
            Return Me.strCaminhoImagemAssinatura
        End Get
        Set(ByVal Value As String)
            Me.strCaminhoImagemAssinatura = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Indicador de Tarja no topo do certificado de imcineracao
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Tarja() As Boolean
        Get
            Return Me.blnTarja
        End Get
        Set(ByVal Value As Boolean)
            Me.blnTarja = Value
        End Set
    End Property

#End Region

End Class

''' -----------------------------------------------------------------------------
''' Project	 : quasaRel
''' Class	 : basDadosCertificadoIncineracao
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Dados do certificado de Incineracao
''' </summary>
''' -----------------------------------------------------------------------------
Public Class basDadosCertificadoIncineracao

#Region "Objetos da Classe"

    ''' <summary>
    ''' Every item value is stored as text, including the quantity, the dates and the invoice
    ''' number. Nothing is parsed or formatted, so the text read from the XML is exactly what
    ''' fnToXml writes back.
    ''' </summary>
    Private strNomeCliente As String
    Private strNumeroCertificado As String
    Private strResiduosLinha1 As String
    Private strResiduosLinha2 As String

    Private strQuantidade As String
    Private strNumeroNF As String
    Private strLocal As String
    Private strDataCertificado As String

    ''' <summary>
    ''' The start and end of the receipt period are two separate text values with no link between
    ''' them in this class.
    ''' </summary>
    Private strPeriodoRecebimentoInicial As String
    Private strPeriodoRecebimentoFinal As String

#End Region

#Region "Construtores"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor padrao, inicializa as variaveis de objeto
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        Try
            ' All ten fields start as empty strings, so a fresh item writes a Dado with ten empty
            ' elements.
            Me.strNomeCliente = ""
            Me.strNumeroCertificado = ""
            Me.strResiduosLinha1 = ""
            Me.strResiduosLinha2 = ""

            Me.strPeriodoRecebimentoInicial = ""
            Me.strPeriodoRecebimentoFinal = ""
            Me.strQuantidade = ""
            Me.strNumeroNF = ""
            Me.strLocal = ""
            Me.strDataCertificado = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor que monta o objeto na estrutura padrao passada como parametro
    ''' </summary>
    ''' <param name="p_xmlEntrada">Parametro contendo a estrutura padrao de Certificado de Incineracao em XML</param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        ' Expects a document containing a Dado element. The container supplies each one as the
        ' root of its own new XDocument.
        Try
            ' Monta objeto atraves do XML
            Me.sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Privados"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Rotina de montagem do objeto a partir do XML
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' Each field is looked up by name among the descendants of Dado, and .Value gives the
            ' first match's text, or Nothing when the element is absent. The container wraps each
            ' Dado in its own document, so a lookup cannot pick up another item's value.
            Me.strNomeCliente = p_xmlEntrada...<Dado>...<NomeCliente>.Value
            Me.strNumeroCertificado = p_xmlEntrada...<Dado>...<NumeroCertificado>.Value
            Me.strResiduosLinha1 = p_xmlEntrada...<Dado>...<ResiduosLinha1>.Value
            Me.strResiduosLinha2 = p_xmlEntrada...<Dado>...<ResiduosLinha2>.Value
            Me.strPeriodoRecebimentoInicial = p_xmlEntrada...<Dado>...<PeriodoRecebimentoInicial>.Value
            Me.strPeriodoRecebimentoFinal = p_xmlEntrada...<Dado>...<PeriodoRecebimentoFinal>.Value
            Me.strQuantidade = p_xmlEntrada...<Dado>...<Quantidade>.Value
            Me.strNumeroNF = p_xmlEntrada...<Dado>...<NumeroNF>.Value
            Me.strLocal = p_xmlEntrada...<Dado>...<Local>.Value
            Me.strDataCertificado = p_xmlEntrada...<Dado>...<DataCertificado>.Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Publicos"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Formata o objeto em XML
    ''' </summary>
    ''' <returns>Objeto XML representando o objeto</returns>
    ''' -----------------------------------------------------------------------------
    Public Function fnToXml() As XDocument
        Try
            Dim objXml As XDocument

            objXml = New XDocument( _
                    New XElement("Dado", "")) 'trecho do documento


            ' The elements are written in a fixed order under a Dado root, and that root is what
            ' the container appends under Dados. Reading goes by element name, so the order is not
            ' needed to read them back.
            objXml.Elements("Dado").First.Add( _
                                                New XElement("NomeCliente", Me.strNomeCliente))
            objXml.Elements("Dado").First.Add( _
                                                New XElement("NumeroCertificado", Me.strNumeroCertificado))
            objXml.Elements("Dado").First.Add( _
                                                New XElement("ResiduosLinha1", Me.strResiduosLinha1))
            objXml.Elements("Dado").First.Add( _
                                                New XElement("ResiduosLinha2", Me.strResiduosLinha2))
            objXml.Elements("Dado").First.Add( _
                                               New XElement("PeriodoRecebimentoInicial", Me.strPeriodoRecebimentoInicial))
            objXml.Elements("Dado").First.Add( _
                                               New XElement("PeriodoRecebimentoFinal", Me.strPeriodoRecebimentoFinal))
            objXml.Elements("Dado").First.Add( _
                                                New XElement("Quantidade", Me.strQuantidade))
            objXml.Elements("Dado").First.Add( _
                                                New XElement("NumeroNF", Me.strNumeroNF))
            objXml.Elements("Dado").First.Add( _
                                                New XElement("Local", Me.strLocal))
            objXml.Elements("Dado").First.Add( _
                                                New XElement("DataCertificado", Me.strDataCertificado))

            Return objXml
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Clone do objeto
    ''' </summary>
    ''' <returns>Retorna clone do objeto em questao</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Clone() As basDadosCertificadoIncineracao
        Try
            ' A round trip through fnToXml and the XML constructor gives an independent item. Any
            ' field that was Nothing is an empty string in the copy.
            Return New basDadosCertificadoIncineracao(fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Propriedades"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' NomeCliente
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property NomeCliente() As String
        Get
            Return Me.strNomeCliente
        End Get
        Set(ByVal Value As String)
            Me.strNomeCliente = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' NumeroCertificado
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property NumeroCertificado() As String
        Get
            Return Me.strNumeroCertificado
        End Get
        Set(ByVal Value As String)
            Me.strNumeroCertificado = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ResiduosLinha1
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property ResiduosLinha1() As String
        Get
            Return Me.strResiduosLinha1
        End Get
        Set(ByVal Value As String)
            Me.strResiduosLinha1 = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ResiduosLinha2
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property ResiduosLinha2() As String
        Get
            Return Me.strResiduosLinha2
        End Get
        Set(ByVal Value As String)
            Me.strResiduosLinha2 = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Quantidade
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Quantidade() As String
        Get
            Return Me.strQuantidade
        End Get
        Set(ByVal Value As String)
            Me.strQuantidade = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' NumeroNF
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property NumeroNF() As String
        Get
            Return Me.strNumeroNF
        End Get
        Set(ByVal Value As String)
            Me.strNumeroNF = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Local
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Local() As String
        Get
            Return Me.strLocal
        End Get
        Set(ByVal Value As String)
            Me.strLocal = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DataCertificado
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property DataCertificado() As String
        Get
            Return Me.strDataCertificado
        End Get
        Set(ByVal Value As String)
            Me.strDataCertificado = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Data de Recebimento Inicial
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property PeriodoRecebimentoInicial() As String
        Get
            Return Me.strPeriodoRecebimentoInicial
        End Get
        Set(ByVal Value As String)
            Me.strPeriodoRecebimentoInicial = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Data de Recebimento Final
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property PeriodoRecebimentoFinal() As String
        Get
            Return Me.strPeriodoRecebimentoFinal
        End Get
        Set(ByVal Value As String)
            Me.strPeriodoRecebimentoFinal = Value
        End Set
    End Property

#End Region

End Class
