Imports elvivik_FuncoesGlobais
''' <summary>
''' Exposes string-in, string-out entry points that turn a report name plus an XML payload into a
''' printed, previewed or PDF document. Every answer is an XML text rooted at RETORNO, where
''' SITUACAO "00" means success and "99" means an unknown report or an exception, and MENSAGEM
''' carries the text to show.
''' </summary>
Public Class ImpressaoServer

    ''' <summary>
    ''' Replaced with a new negImpressaoServer at the start of each fnImprimir and fnGerarPDF call,
    ''' before the report name is examined.
    ''' </summary>
    Private objNegocio As negImpressaoServer

    ''' <summary>
    ''' Sends the payload to a physical print or a preview, chosen by p_strVisualizar, and answers
    ''' with RETORNO/SITUACAO/MENSAGEM only. Any exception, such as a null argument or malformed
    ''' p_strXmlEntrada, is caught and becomes a "99" answer carrying ex.Message.
    ''' </summary>
    Public Function fnImprimir(
                   ByVal p_strRelatorio As String,
                   ByVal p_strXmlEntrada As String,
                   ByVal p_strVisualizar As String) As String
        Dim xmlSaida As Xml.Linq.XDocument
        Try

            ' Builds the success template first, so each Case only has to fill in values. The
            ' Catch block replaces the whole document, so values set before a failure are never
            ' returned.
            xmlSaida = New Xml.Linq.XDocument(New Xml.Linq.XElement("RETORNO", _
                                                                  New Xml.Linq.XElement("SITUACAO", ""), _
                                                                  New Xml.Linq.XElement("MENSAGEM", "")))

            Me.objNegocio = New negImpressaoServer

            Dim lngVisualizar As Boolean
            ' Only "SIM" turns preview on, after trimming and in any case, so " sim " previews and
            ' "NAO", "S" or an empty string print. A null p_strVisualizar throws here and ends in
            ' the "99" answer.
            If p_strVisualizar.Trim.ToUpper = "SIM" Then lngVisualizar = True Else lngVisualizar = False

            ' The name is matched after Trim and ToUpper, so " boleto " selects BOLETO. The Case
            ' Else message and the MODELO calls still use the raw p_strRelatorio.
            Select Case p_strRelatorio.Trim.ToUpper
                Case "CARTA_COBRANCA_MODELO1", _
                        "CARTA_COBRANCA_MODELO2", _
                        "CARTA_COBRANCA_MODELO3", _
                        "CARTA_COBRANCA_MODELO4", _
                        "CARTA_COBRANCA_MODELO5", _
                        "CARTA_COBRANCA_MODELO6"
                    ' Parsing happens inside the Try, so invalid payload XML raises an exception
                    ' that becomes a "99" answer before any printing is attempted.
                    Dim objDocumento = New basCartaCobranca(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    If Not lngVisualizar Then
                        ' The untrimmed report name is passed on, so the business layer receives
                        ' the caller's exact spelling of the MODELO name.
                        Me.objNegocio.sbImprimirCartaCobranca(objDocumento,
                                                              False, p_strRelatorio)
                    Else
                        Me.objNegocio.sbVisualizarCartaCobranca(objDocumento, p_strRelatorio)
                    End If

                    ' "00" with "Impressão Ok." is set only after the business call returns
                    ' without throwing.
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "BOLETO"
                    Dim objDocumento = New basBoleto(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    If Not lngVisualizar Then
                        Me.objNegocio.sbImprimirBoleto(objDocumento)
                    Else
                        Me.objNegocio.sbVisualizarBoleto(objDocumento)
                    End If

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "CERTIFICADO_GARBEBEX"
                    Dim objDocumento = New basCertificadoGarbebex(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    If Not lngVisualizar Then
                        Me.objNegocio.sbImprimirCertificadoGarbebex(objDocumento)
                    Else
                        Me.objNegocio.sbVisualizarCertificadoGarbebex(objDocumento)
                    End If

                    ' The dispatch document built above has no DADOS element.
                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "CERTIFICADO_INCINERACAO"
                    Dim objDocumento = New basCertificadoIncineracao(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    ' Incineration certificates take the preview flag as an argument instead of
                    ' using separate print and preview methods.
                    Me.objNegocio.sbImprimirCertificadoIncineracao(objDocumento, lngVisualizar)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "CARTA_COBRANCA_PADRAO", "CARTA_COBRANCA_GARBEBEX",
                     "CARTA_COBRANCA_GARBEBEX_PREFEITURA", "CARTA_COBRANCA_GARBEBEX_PREFEITURA_2"

                    Dim objDocumento = New basCartaCobrancaPadrao(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    ' The four names share one document type and differ only in the enum variant.
                    ' PREFEITURA maps to Prefeitura and PREFEITURA_2 maps to Prefeitura2. PADRAO
                    ' and GARBEBEX both fall to Normal.
                    If p_strRelatorio.Trim.ToUpper = "CARTA_COBRANCA_GARBEBEX_PREFEITURA" Then
                        Me.objNegocio.sbImprimirCartaCobrancaPadrao(objDocumento, lngVisualizar,
                                              enmTipoCartaCobrancaPadrao.Prefeitura)
                    ElseIf p_strRelatorio.Trim.ToUpper = "CARTA_COBRANCA_GARBEBEX_PREFEITURA_2" Then
                        Me.objNegocio.sbImprimirCartaCobrancaPadrao(objDocumento, lngVisualizar,
                                              enmTipoCartaCobrancaPadrao.Prefeitura2)
                    Else
                        Me.objNegocio.sbImprimirCartaCobrancaPadrao(objDocumento, lngVisualizar,
                                              enmTipoCartaCobrancaPadrao.Normal)
                    End If

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "DECLARACAO_COLETA"
                    Dim objDocumento = New basDeclaracaoColeta(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    If Not lngVisualizar Then
                        Me.objNegocio.sbImprimirDeclaracaoColeta(objDocumento)
                    Else
                        Me.objNegocio.sbVisualizarDeclaracaoColeta(objDocumento)
                    End If

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "ETIQUETA_ELDETIA"

                    Dim objEtiqueta As basEtiquetasEldetia
                    objEtiqueta = New basEtiquetasEldetia(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    ' Labels also take the preview flag directly rather than using a separate
                    ' preview method.
                    Me.objNegocio.sbImprimirEqtiquetaEldetia(objEtiqueta, lngVisualizar)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "ORDEM_SERVICO"

                    Dim ordem As basOrdemServico = New basOrdemServico(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    ' Work orders go through a new negRelatorioOrdemServico instance, not through
                    ' objNegocio.
                    Call New negRelatorioOrdemServico().sbImprimir(ordem, lngVisualizar)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case Else
                    ' Unknown names report "99" without throwing. For example, "RECIBO" gives the
                    ' message "Relatório RECIBO não encontrado."
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "99"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value =
                                   "Relatório " & p_strRelatorio & " não encontrado."

            End Select

        Catch ex As Exception
            ' Only the outer exception message is kept here. fnGerarPDF, by contrast, also appends
            ' inner messages and the stack trace.
            xmlSaida = New Xml.Linq.XDocument(New Xml.Linq.XElement("RETORNO", _
                                      New Xml.Linq.XElement("SITUACAO", "99"), _
                                      New Xml.Linq.XElement("MENSAGEM", ex.Message)))
        End Try

        ' The answer is serialized as a string, so callers read it back as XML text.
        Return xmlSaida.ToString

    End Function

    ''' <summary>
    ''' Unwraps an envelope of the form ENTRADA/CHAVES/REG with child elements relatorio, xmlentrada
    ''' and caminho, then delegates to fnGerarPDF. Its answer is a status prefix, "00/" or "99/",
    ''' followed by text.
    ''' </summary>
    Public Function fnChamaImpressao(ByVal xmlEntrada As String) As String

        Try

            ' Malformed envelope XML throws here and is returned as "99/" plus the message.
            Dim xmlDoc As Xml.Linq.XDocument = Xml.Linq.XDocument.Parse(xmlEntrada)

            Dim strRelatorio As String = xmlDoc.<ENTRADA>.<CHAVES>.<REG>.<relatorio>.Value
            ' A missing xmlentrada element yields Nothing, so the Replace on the next line throws
            ' and the answer becomes "99/" with the exception message.
            Dim strXmlEntrada As String = xmlDoc.<ENTRADA>.<CHAVES>.<REG>.<xmlentrada>.Value
            ' The nested payload travels as text with its angle brackets replaced by markers.
            ' These lines map "»gt" to "<" and "»lt" to ">", then strip "Â", so that fnGerarPDF
            ' can parse the result.
            strXmlEntrada = strXmlEntrada.Replace("»gt", "<")
            strXmlEntrada = strXmlEntrada.Replace("»lt", ">")
            strXmlEntrada = strXmlEntrada.Replace("Â", "")

            Dim strCaminho As String = xmlDoc.<ENTRADA>.<CHAVES>.<REG>.<caminho>.Value

            ' fnGerarPDF catches its own exceptions, so once this line is reached the prefix is
            ' always "00/". For example, a missing relatorio element makes fnGerarPDF fail on Trim
            ' and return SITUACAO "99", yet the answer here is still "00/" followed by that XML.
            ' Callers must read the inner SITUACAO.
            Dim xmlR = fnGerarPDF(strRelatorio, strXmlEntrada, strCaminho)

            Return "00/" & xmlR

        Catch ex As Exception
            Return "99/" & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Renders the payload to a PDF at p_strCaminho and answers with RETORNO/DADOS/CAMINHO,
    ''' SITUACAO and MENSAGEM. It covers more report types than fnImprimir, such as BOLETO_SAFRA,
    ''' the CTR and complete certificates, TERMO_DEVOLUCAO, the OS reports and NOTA_DEBITO.
    ''' </summary>
    Public Function fnGerarPDF(
                   ByVal p_strRelatorio As String,
                   ByVal p_strXmlEntrada As String,
                   ByVal p_strCaminho As String) As String

        Dim xmlSaida As Xml.Linq.XDocument

        Try

            ' Unlike the fnImprimir template, this one includes DADOS/CAMINHO so that cases can
            ' echo the output path. Cases that never set it return it empty.
            xmlSaida = New Xml.Linq.XDocument(New Xml.Linq.XElement("RETORNO", _
                                                                   New Xml.Linq.XElement("DADOS", _
                                                                        New Xml.Linq.XElement("CAMINHO", "")), _
                                                                   New Xml.Linq.XElement("SITUACAO", ""), _
                                                                   New Xml.Linq.XElement("MENSAGEM", "")))

            Me.objNegocio = New negImpressaoServer

            Select Case p_strRelatorio.Trim.ToUpper

                Case "CARTA_COBRANCA_MODELO1", _
                        "CARTA_COBRANCA_MODELO2", _
                        "CARTA_COBRANCA_MODELO3", _
                        "CARTA_COBRANCA_MODELO4", _
                        "CARTA_COBRANCA_MODELO5", _
                        "CARTA_COBRANCA_MODELO6"
                    Dim objDocumento = New basCartaCobranca(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    Me.objNegocio.sbGerarPDFCartaCobranca(objDocumento, p_strCaminho, p_strRelatorio)

                    ' Only the MODELO letters, the PADRAO-family letters, DECLARACAO_COLETA and
                    ' TERMO_DEVOLUCAO echo p_strCaminho. Every other case leaves CAMINHO as "", so
                    ' callers that need the path must keep their own copy.
                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = p_strCaminho
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "BOLETO"
                    Dim objDocumento = New basBoleto(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    Me.objNegocio.sbGerarPDFBoleto(objDocumento, p_strCaminho)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "BOLETO_SAFRA"
                    Dim objDocumento = New basBoleto(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    ' BOLETO_SAFRA reuses the basBoleto document type and differs from BOLETO only
                    ' in the business method called.
                    Me.objNegocio.sbGerarPDFBoletoSafra(objDocumento, p_strCaminho)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "CERTIFICADO_GARBEBEX"
                    Dim objDocumento = New basCertificadoGarbebex(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    Me.objNegocio.sbGerarPDFCertificadoGarbebex(objDocumento, p_strCaminho)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "CERTIFICADO_GARBEBEX_COMPLETO"
                    Dim objDocumento = New basCertificadoGarbebexCompleto(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    Me.objNegocio.sbGerarPDFCertificadoGarbebexCompleto(objDocumento, p_strCaminho)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "CERTIFICADO_CTR"
                    Dim objDocumento = New basCertificadoCTR(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    Me.objNegocio.sbGerarPDFCertificadoCTR(objDocumento, p_strCaminho)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "CERTIFICADO_INCINERACAO"
                    Dim objDocumento = New basCertificadoIncineracao(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    Me.objNegocio.sbGerarPDFCertificadoIncineracao(objDocumento, p_strCaminho)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = ""
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "CARTA_COBRANCA_PADRAO", "CARTA_COBRANCA_GARBEBEX",
                     "CARTA_COBRANCA_GARBEBEX_PREFEITURA", "CARTA_COBRANCA_GARBEBEX_PREFEITURA_2"

                    Dim objDocumento = New basCartaCobrancaPadrao(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    ' Uses the same name-to-enum mapping as in fnImprimir: PREFEITURA,
                    ' PREFEITURA_2, or Normal for the other two names.
                    If p_strRelatorio.Trim.ToUpper = "CARTA_COBRANCA_GARBEBEX_PREFEITURA" Then
                        Me.objNegocio.sbGerarPDFCartaCobrancaPadrao(objDocumento, p_strCaminho,
                                               enmTipoCartaCobrancaPadrao.Prefeitura)
                    ElseIf p_strRelatorio.Trim.ToUpper = "CARTA_COBRANCA_GARBEBEX_PREFEITURA_2" Then
                        Me.objNegocio.sbGerarPDFCartaCobrancaPadrao(objDocumento, p_strCaminho,
                                               enmTipoCartaCobrancaPadrao.Prefeitura2)
                    Else
                        Me.objNegocio.sbGerarPDFCartaCobrancaPadrao(objDocumento, p_strCaminho,
                                               enmTipoCartaCobrancaPadrao.Normal)
                    End If

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = p_strCaminho
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "DECLARACAO_COLETA"
                    Dim objDocumento = New basDeclaracaoColeta(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    Me.objNegocio.sbGerarPDFDeclaracaoColeta(objDocumento, p_strCaminho)

                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = p_strCaminho
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Geração Ok."

                Case "ETIQUETA_ELDETIA"

                    Dim objEtiqueta As basEtiquetasEldetia
                    objEtiqueta = New basEtiquetasEldetia(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    Me.objNegocio.sbGerarPDFEtiquetaEldetia(objEtiqueta, p_strCaminho)

                    ' From this case on, success messages read "Impressão Ok." even though a PDF
                    ' was generated, so callers should test SITUACAO rather than MENSAGEM.
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "TERMO_DEVOLUCAO"

                    Dim termosDevolucao As Xml.Linq.XDocument
                    termosDevolucao = Xml.Linq.XDocument.Parse(p_strXmlEntrada)

                    Dim Lista As New List(Of basTermodeDevolucao)()

                    ' The payload root must be DADOS with TermodeDevolucao children. Each child is
                    ' wrapped in its own XDocument for basTermodeDevolucao. If the root has
                    ' another name, or there are no children, the list stays empty and is still
                    ' passed on.
                    For i As Integer = 0 To termosDevolucao.Elements("DADOS").Elements("TermodeDevolucao").Count - 1
                        Lista.Add(New basTermodeDevolucao(New Xml.Linq.XDocument(termosDevolucao.Elements("DADOS").Elements("TermodeDevolucao")(i))))
                    Next

                    ' All terms in the payload are handed over in one call with a single output
                    ' path, and they are kept in document order.
                    Me.objNegocio.sbGerarPDFTermodeDevolucao(Lista, p_strCaminho)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."
                    xmlSaida.<RETORNO>.<DADOS>.<CAMINHO>.Value = p_strCaminho

                Case "ORDEM_SERVICO"

                    Dim ordem As basOrdemServico = New basOrdemServico(Xml.Linq.XDocument.Parse(p_strXmlEntrada))

                    Me.objNegocio.sbGerarPDFOrdemServico(ordem, p_strCaminho)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "ORDEM_SERVICO_ROTA"

                    Dim ordem As basOrdemServicoRota = New basOrdemServicoRota(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    Me.objNegocio.sbGerarPDFOrdemServicoRota(ordem, p_strCaminho)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "CACAMBAS_RETIRADAS"
                    Dim cacambas As basCacambasRetiradas = New basCacambasRetiradas(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    ' CACAMBAS_RETIRADAS calls the same method name as ORDEM_SERVICO_ROTA, but
                    ' passes a basCacambasRetiradas document.
                    Me.objNegocio.sbGerarPDFOrdemServicoRota(cacambas, p_strCaminho)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "TRANSPORTE_RESIDUOS"

                    Dim transporteResiduos As basTransporteResiduos = New basTransporteResiduos(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    Me.objNegocio.sbGerarPDFTransporteResiduos(transporteResiduos, p_strCaminho)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."

                Case "RELATORIO_DE_OS"

                    Dim relatorioDeOs As basRelatorioDeOs = New basRelatorioDeOs(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    Me.objNegocio.sbGerarPDFRelatorioDeOs(relatorioDeOs, p_strCaminho)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."
                Case "NOTA_DEBITO"
                    Dim notaDebito As basNotaDebito = New basNotaDebito(Xml.Linq.XDocument.Parse(p_strXmlEntrada))
                    Me.objNegocio.sbGerarPDFNotaDebito(notaDebito, p_strCaminho)

                    xmlSaida.<RETORNO>.<SITUACAO>.Value = "00"
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value = "Impressão Ok."


                Case Else
                    ' The integer 99 is converted to the text "99", the same failure code used
                    ' elsewhere.
                    xmlSaida.<RETORNO>.<SITUACAO>.Value = 99
                    xmlSaida.<RETORNO>.<MENSAGEM>.Value =
                                   "Relatório " & p_strRelatorio & " não encontrado."

            End Select

        Catch ex As Exception

            ' The stack trace is captured before ex is reassigned in the loop, so the trace shown
            ' is always that of the outermost exception.
            Dim erro As String = ex.Message
            Dim strPilha As String = ex.StackTrace

            ' Every inner message is appended on its own line. For example, an outer "A" wrapping
            ' "B" gives "A", CRLF, "B", then a blank line and the outer stack trace.
            While ex.InnerException IsNot Nothing
                ex = ex.InnerException
                erro &= vbCrLf & ex.Message
            End While

            erro &= vbCrLf & vbCrLf & strPilha


            ' The error document has no DADOS element, so callers reading CAMINHO must handle its
            ' absence on failure.
            xmlSaida = New Xml.Linq.XDocument(New Xml.Linq.XElement("RETORNO", _
                                      New Xml.Linq.XElement("SITUACAO", "99"), _
                                      New Xml.Linq.XElement("MENSAGEM", erro)))

        End Try

        Return xmlSaida.ToString

    End Function

    Public Function fnImprimirBoletosCorporate(ByVal p_strXmlEntrada As String)

        Try

            Me.objNegocio = New negImpressaoServer

        Catch ex As Exception

        End Try

    End Function

End Class
