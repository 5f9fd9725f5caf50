''' <summary>
''' Routes each report request for collection letters, boletos, certificates, labels, work orders,
''' debit notes and similar documents to its own business object, as PDF generation, direct printing
''' or preview. Every public method follows the same pattern: it creates a fresh business object in
''' one of the private fields, makes one call on it and then sets the field back to Nothing, so no
''' state carries over between calls. Several methods share a field, such as every boleto method
''' using objNegocioBoleto. No call order between methods is required. Only
''' sbImprimirEqtiquetaEldetia transforms its input: it reshapes each label into a fixed-width Zebra
''' record before sending the batch on.
''' </summary>
Public Class negImpressaoServer
    ''' <summary>
    ''' Each field holds a business object only while the method that assigned it is running. If
    ''' that call throws, the field keeps the instance until a later call overwrites it.
    ''' </summary>
    Private objNegocioCartaDeCobranca As negCartaCobranca
    Private objNegocioCartaDeCobrancaPadrao As negCartaCobrancaPadrao
    Private objNegocioEtiquetaEldetia As negRelatorioEtiquetasEldetia
    Private objNegocioBoleto As negBoleto
    Private objNegocioDeclaracaoColeta As negDeclaracaoColeta
    Private objNegocioCertificadoGarbebex As negCertificadoGarbebex
    Private objNegocioCertificadoCTR As negRelatorioCertificadoCTR
    Private objNegocioCertificadoGarbebexCompleto As negRelatorioCertificadoGarbebexCompleto
    Private objNegocioCertificadoIncineracao As negCertificadoIncineracao
    Private objNegocioCertificadoResiduos As negRelatorioCertificadoResiduos
    Private objNegocioEtiquetaEldetiaZebra As negRelatorioEtiquetaEldetiaZebra
    Private objNegocioTermoDevolucao As negTermodeDevolucao
    Private objNegocioOrdemServico As negRelatorioOrdemServico
    Private objNegocioOrdemServicoRota As negRelatorioOrdemServicoRota
    Private objNegocioCacambasRetiradas As negRelatorioCacambasRetiradas
    Private objNegocioTransporteResidios As negRelatorioTransporteResiduos
    Private objNegocioRelatorioDeOs As negRelatorioRelatorioDeOs
    Private objNegocioNotaDeDebito As negRelatorioNotaDebito

    ''' <summary>
    ''' Passes the output path and the model string through unchanged, so any choice of layout
    ''' happens inside negCartaCobranca.
    ''' </summary>
    Public Sub sbGerarPDFCartaCobranca(ByVal p_objCartadeCobranca As basCartaCobranca, ByVal p_strCaminho As String, ByVal p_strModelo As String)
        Try
            ' A new instance on every call means a failed or partial earlier run cannot leave data
            ' behind for this one.
            objNegocioCartaDeCobranca = New negCartaCobranca
            objNegocioCartaDeCobranca.sbGerarPDF(p_objCartadeCobranca, p_strCaminho, p_strModelo)
            objNegocioCartaDeCobranca = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' When the caller omits p_enmTipo, Normal is sent. sbImprimirCartaCobrancaPadrao uses the same
    ''' default, so PDF and print output match unless a type is given.
    ''' </summary>
    Public Sub sbGerarPDFCartaCobrancaPadrao(ByVal p_objCartadeCobrancaPadrao As basCartaCobrancaPadrao, ByVal p_strCaminho As String, Optional ByVal p_enmTipo As enmTipoCartaCobrancaPadrao = enmTipoCartaCobrancaPadrao.Normal)
        Try
            objNegocioCartaDeCobrancaPadrao = New negCartaCobrancaPadrao
            objNegocioCartaDeCobrancaPadrao.sbGerarPDF(p_objCartadeCobrancaPadrao, p_strCaminho, p_enmTipo)
            objNegocioCartaDeCobrancaPadrao = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub


    ''' <summary>
    ''' Hands the labels on in their original form for PDF output. The Zebra reshaping done in
    ''' sbImprimirEqtiquetaEldetia is not applied on this path.
    ''' </summary>
    Public Sub sbGerarPDFEtiquetaEldetia(ByVal p_objEtiquetas As basEtiquetasEldetia, ByVal p_strCaminho As String)
        Try
            objNegocioEtiquetaEldetia = New negRelatorioEtiquetasEldetia
            objNegocioEtiquetaEldetia.sbGerarPDF(p_objEtiquetas, p_strCaminho)
            objNegocioEtiquetaEldetia = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFOrdemServico(ByVal p_objOrdemServico As basOrdemServico, ByVal p_strCaminho As String)
        Try
            objNegocioOrdemServico = New negRelatorioOrdemServico
            objNegocioOrdemServico.sbGerarPDF(p_objOrdemServico, p_strCaminho)
            objNegocioOrdemServico = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFOrdemServicoRota(ByVal p_objOrdemServicoRota As basOrdemServicoRota, ByVal p_strCaminho As String)
        Try
            objNegocioOrdemServicoRota = New negRelatorioOrdemServicoRota
            objNegocioOrdemServicoRota.sbGerarPDF(p_objOrdemServicoRota, p_strCaminho)
            objNegocioOrdemServicoRota = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' This overload shares its name with the route work-order method and is told apart only by its
    ''' parameter type. A basCacambasRetiradas argument produces the removed-dumpsters report, not a
    ''' route work order.
    ''' </summary>
    Public Sub sbGerarPDFOrdemServicoRota(ByVal p_objCacambasRetiradas As basCacambasRetiradas, ByVal p_strCaminho As String)
        Try
            objNegocioCacambasRetiradas = New negRelatorioCacambasRetiradas
            objNegocioCacambasRetiradas.sbGerarPDF(p_objCacambasRetiradas, p_strCaminho)
            objNegocioCacambasRetiradas = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFTransporteResiduos(ByVal p_objTransporteResiduos As basTransporteResiduos, ByVal p_strCaminho As String)
        Try
            objNegocioTransporteResidios = New negRelatorioTransporteResiduos
            objNegocioTransporteResidios.sbGerarPDF(p_objTransporteResiduos, p_strCaminho)
            objNegocioTransporteResidios = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFRelatorioDeOs(ByVal p_objRelatorioDeOs As basRelatorioDeOs, ByVal p_strCaminho As String)
        Try
            objNegocioRelatorioDeOs = New negRelatorioRelatorioDeOs
            objNegocioRelatorioDeOs.sbGerarPDF(p_objRelatorioDeOs, p_strCaminho)
            objNegocioRelatorioDeOs = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same create, call and release pattern as the other PDF methods, with the
    ''' debit-note business object.
    ''' </summary>
    Public Sub sbGerarPDFNotaDebito(ByVal p_objRelatorioNotaDebito As basNotaDebito, ByVal p_strCaminho As String)
        Try
            objNegocioNotaDeDebito = New negRelatorioNotaDebito
            objNegocioNotaDeDebito.sbGerarPDF(p_objRelatorioNotaDebito, p_strCaminho)
            objNegocioNotaDeDebito = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' p_blnVisualizar is forwarded as given, so this single entry point both prints and previews,
    ''' depending on the flag.
    ''' </summary>
    Public Sub sbImprimirCartaCobranca(ByVal p_objCartadeCobranca As basCartaCobranca, ByVal p_blnVisualizar As Boolean, ByVal p_strModelo As String)
        Try
            objNegocioCartaDeCobranca = New negCartaCobranca
            objNegocioCartaDeCobranca.sbImprimir(p_objCartadeCobranca, p_blnVisualizar, p_strModelo)
            objNegocioCartaDeCobranca = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbImprimirCartaCobrancaPadrao(ByVal p_objCartadeCobrancaPadrao As basCartaCobrancaPadrao, ByVal p_blnVisualizar As Boolean, Optional ByVal p_enmTipo As enmTipoCartaCobrancaPadrao = enmTipoCartaCobrancaPadrao.Normal)
        Try
            objNegocioCartaDeCobrancaPadrao = New negCartaCobrancaPadrao
            objNegocioCartaDeCobrancaPadrao.sbImprimir(p_objCartadeCobrancaPadrao, p_blnVisualizar, p_enmTipo)
            objNegocioCartaDeCobrancaPadrao = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Converts each label into a record for negRelatorioEtiquetaEldetiaZebra and sends the whole
    ''' batch in one call. Cliente, Endereco and Item must not be Nothing, or ToUpper throws. An
    ''' empty Dados list still reaches the printer, with no labels.
    ''' </summary>
    Public Sub sbImprimirEqtiquetaEldetia(ByVal p_objEtiquetas As basEtiquetasEldetia, ByVal p_blnVisualizar As Boolean)
        Try
            Dim objNewEtiquetas As New basEtiquetaEldetiaZebra
            For Each dadosEtiquetas As basDadosEtiquetasEldetia In p_objEtiquetas.Dados
                objNewEtiquetas.Dados.Add(New basDadosEtiquetaEldetiaZebra)
                ' Joins the four identifiers with " - ". For example, Contrato 123, IdRota 7, the
                ' formatted date and IdColeta 55 become "123 - 7 - <formatted date> - 55".
                objNewEtiquetas.Dados.Last.InfoPrincipal = dadosEtiquetas.Contrato & " - " & _
                                                         dadosEtiquetas.IdRota & " - " & _
                                                         sa_glo_FuncoesGlobais.Globais.fnFormatarData(dadosEtiquetas.Data) & " - " & _
                                                         dadosEtiquetas.IdColeta

                ' The same barcode value fills both the barcode field and the plain-number field,
                ' so the printed digits always match the bars.
                objNewEtiquetas.Dados.Last.CodigoDeBarras0 = dadosEtiquetas.CodigoDeBarras
                objNewEtiquetas.Dados.Last.NumCodBarra = dadosEtiquetas.CodigoDeBarras

                ' The uppercase values are written back into the caller's label objects, so
                ' p_objEtiquetas stays changed after the call. This step runs before the length
                ' checks, so every split piece is already uppercase.
                dadosEtiquetas.Cliente = dadosEtiquetas.Cliente.ToUpper()
                dadosEtiquetas.Endereco = dadosEtiquetas.Endereco.ToUpper
                dadosEtiquetas.Item = dadosEtiquetas.Item.ToUpper

                ' The name is cut into up to three 20-character lines, and anything past 60
                ' characters is dropped. A 45-character name gives 20, 20 and 5 characters, while
                ' a 30-character name gives 20, 10 and an empty third line. The test uses the
                ' trimmed length but the cut uses the untrimmed string. So a space-padded name
                ' whose trimmed length is 20 or less goes whole into RazSocialP1, spaces included.
                If dadosEtiquetas.Cliente.Trim.Length > 20 Then
                    objNewEtiquetas.Dados.Last.RazSocialP1 = dadosEtiquetas.Cliente.Substring(0, 20)
                    If dadosEtiquetas.Cliente.Trim.Length > 40 Then
                        objNewEtiquetas.Dados.Last.RazSocialP2 = dadosEtiquetas.Cliente.Substring(20, 20)
                        ' Left caps the third piece at 20 characters without throwing when fewer
                        ' remain. A 48-character name leaves 8.
                        objNewEtiquetas.Dados.Last.RazSocialP3 = Left(dadosEtiquetas.Cliente.Substring(40), 20)
                    Else
                        objNewEtiquetas.Dados.Last.RazSocialP2 = dadosEtiquetas.Cliente.Substring(20)
                        objNewEtiquetas.Dados.Last.RazSocialP3 = ""
                    End If
                Else
                    objNewEtiquetas.Dados.Last.RazSocialP1 = dadosEtiquetas.Cliente
                    objNewEtiquetas.Dados.Last.RazSocialP2 = ""
                    objNewEtiquetas.Dados.Last.RazSocialP3 = ""
                End If

                ' Same scheme as the name, but with 22-character lines and thresholds of 22 and
                ' 44, so at most 66 characters are kept. A 50-character address gives 22, 22 and
                ' 6.
                If dadosEtiquetas.Endereco.Trim.Length > 22 Then
                    objNewEtiquetas.Dados.Last.EnderecoP1 = dadosEtiquetas.Endereco.Substring(0, 22)
                    If dadosEtiquetas.Endereco.Trim.Length > 44 Then
                        objNewEtiquetas.Dados.Last.EnderecoP2 = dadosEtiquetas.Endereco.Substring(22, 22)
                        objNewEtiquetas.Dados.Last.EnderecoP3 = Left(dadosEtiquetas.Endereco.Substring(44), 22)
                    Else
                        objNewEtiquetas.Dados.Last.EnderecoP2 = dadosEtiquetas.Endereco.Substring(22)
                        objNewEtiquetas.Dados.Last.EnderecoP3 = ""
                    End If
                Else
                    objNewEtiquetas.Dados.Last.EnderecoP1 = dadosEtiquetas.Endereco
                    objNewEtiquetas.Dados.Last.EnderecoP2 = ""
                    objNewEtiquetas.Dados.Last.EnderecoP3 = ""
                End If

                ' The item description gets only two 22-character lines. An item of 30 characters
                ' gives 22 and 8, and text beyond 44 characters is dropped.
                If dadosEtiquetas.Item.Trim.Length > 22 Then
                    objNewEtiquetas.Dados.Last.ItemDescricaoP1 = dadosEtiquetas.Item.Substring(0, 22)
                    objNewEtiquetas.Dados.Last.ItemDescricaoP2 = Left(dadosEtiquetas.Item.Substring(22), 22)
                Else
                    objNewEtiquetas.Dados.Last.ItemDescricaoP1 = dadosEtiquetas.Item
                    objNewEtiquetas.Dados.Last.ItemDescricaoP2 = ""
                End If

                ' Now is read once per label, so a batch printed across midnight can carry two
                ' different dates.
                objNewEtiquetas.Dados.Last.DataImpressao = "impresso dia " & Format(Now, "dd/MM/yyyy")
            Next

            ' The printer object is created only after every label has been converted. If an
            ' exception occurs during conversion, nothing is sent to the printer, although labels
            ' already processed keep their uppercase values.
            objNegocioEtiquetaEldetiaZebra = New negRelatorioEtiquetaEldetiaZebra
            objNegocioEtiquetaEldetiaZebra.sbImprimir(objNewEtiquetas, p_blnVisualizar)
            objNegocioEtiquetaEldetiaZebra = Nothing

        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Preview only. The model string is passed on just as in the print and PDF letter methods.
    ''' </summary>
    Public Sub sbVisualizarCartaCobranca(ByVal p_objCartadeCobranca As basCartaCobranca, ByVal p_strModelo As String)
        Try
            objNegocioCartaDeCobranca = New negCartaCobranca
            objNegocioCartaDeCobranca.sbVisualizar(p_objCartadeCobranca, p_strModelo)
            objNegocioCartaDeCobranca = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub


    Public Sub sbGerarPDFBoleto(ByVal p_objBoleto As basBoleto, ByVal p_strCaminho As String)
        Try
            objNegocioBoleto = New negBoleto
            objNegocioBoleto.sbGerarPDF(p_objBoleto, p_strCaminho)
            objNegocioBoleto = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Despite the PDF name, this calls sbImprimirSafra and passes it the file path.
    ''' </summary>
    Public Sub sbGerarPDFBoletoSafra(ByVal p_objBoleto As basBoleto, ByVal p_strCaminho As String)
        Try
            objNegocioBoleto = New negBoleto
            objNegocioBoleto.sbImprimirSafra(p_objBoleto, p_strCaminho)
            objNegocioBoleto = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Each boleto method below replaces objNegocioBoleto with a new instance, so a call never
    ''' depends on an earlier one, even though all of them share the field.
    ''' </summary>
    Public Sub sbImprimirBoleto(ByVal p_objBoleto As basBoleto)
        Try
            objNegocioBoleto = New negBoleto
            objNegocioBoleto.sbImprimir(p_objBoleto)
            objNegocioBoleto = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbImprimirBoletoBradesco(ByVal p_objBoleto As basBoleto)
        Try
            objNegocioBoleto = New negBoleto
            objNegocioBoleto.sbImprimirBradesco(p_objBoleto)
            objNegocioBoleto = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' The second parameter is a file path, passed to the Bradesco-specific PDF routine.
    ''' </summary>
    Public Sub sbImprimirPdfBoletoBradesco(ByVal p_objBoleto As basBoleto, ByVal caminhoArquivo As String)
        Try
            objNegocioBoleto = New negBoleto
            objNegocioBoleto.sbImprimirPdfBradesco(p_objBoleto, caminhoArquivo)
            objNegocioBoleto = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbVisualizarBoleto(ByVal p_objBoleto As basBoleto)
        Try
            objNegocioBoleto = New negBoleto
            objNegocioBoleto.sbVisualizar(p_objBoleto)
            objNegocioBoleto = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFCertificadoGarbebex(ByVal p_objCertificadoGarbebex As basCertificadoGarbebex, ByVal p_strCaminho As String)
        Try
            objNegocioCertificadoGarbebex = New negCertificadoGarbebex
            objNegocioCertificadoGarbebex.sbGerarPDF(p_objCertificadoGarbebex, p_strCaminho)
            objNegocioCertificadoGarbebex = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFCertificadoCTR(ByVal p_objCertificadoCtr As basCertificadoCTR, ByVal p_strCaminho As String)
        Try
            objNegocioCertificadoCTR = New negRelatorioCertificadoCTR
            objNegocioCertificadoCTR.sbGerarPDF(p_objCertificadoCtr, p_strCaminho)
            objNegocioCertificadoCTR = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Uses a separate business class from sbGerarPDFCertificadoGarbebex, so the complete and basic
    ''' certificates come from different report objects.
    ''' </summary>
    Public Sub sbGerarPDFCertificadoGarbebexCompleto(ByVal p_objCertificadoGarbebexCompleto As basCertificadoGarbebexCompleto,
                                                    ByVal p_strCaminho As String)
        Try
            objNegocioCertificadoGarbebexCompleto = New negRelatorioCertificadoGarbebexCompleto
            objNegocioCertificadoGarbebexCompleto.sbGerarPDF(p_objCertificadoGarbebexCompleto, p_strCaminho)
            objNegocioCertificadoGarbebexCompleto = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbImprimirCertificadoGarbebex(ByVal p_objCertificadoGarbebex As basCertificadoGarbebex)
        Try
            objNegocioCertificadoGarbebex = New negCertificadoGarbebex
            objNegocioCertificadoGarbebex.sbImprimir(p_objCertificadoGarbebex)
            objNegocioCertificadoGarbebex = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' The second argument is fixed at True, so callers cannot choose it here, unlike
    ''' sbImprimirCertificadoIncineracao, which forwards the caller's flag.
    ''' </summary>
    Public Sub sbImprimirCertificadoCTR(ByVal p_objCertificadoCtr As basCertificadoCTR)
        Try
            objNegocioCertificadoCTR = New negRelatorioCertificadoCTR
            objNegocioCertificadoCTR.sbImprimir(p_objCertificadoCtr, True)
            objNegocioCertificadoCTR = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbVisualizarCertificadoGarbebex(ByVal p_objCertificadoGarbebex As basCertificadoGarbebex)
        Try
            objNegocioCertificadoGarbebex = New negCertificadoGarbebex
            objNegocioCertificadoGarbebex.sbVisualizar(p_objCertificadoGarbebex)
            objNegocioCertificadoGarbebex = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFCertificadoIncineracao(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao, ByVal p_strCaminho As String)
        Try
            objNegocioCertificadoIncineracao = New negCertificadoIncineracao
            objNegocioCertificadoIncineracao.sbGerarPDF(p_objCertificadoIncineracao, p_strCaminho)
            objNegocioCertificadoIncineracao = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFCertificadoResiduos(ByVal p_objCertificadoResiduos As basCertificadoResiduos, ByVal p_strCaminho As String)
        Try
            objNegocioCertificadoResiduos = New negRelatorioCertificadoResiduos
            objNegocioCertificadoResiduos.sbGerarPDF(p_objCertificadoResiduos, p_strCaminho)
            objNegocioCertificadoResiduos = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' p_blnVisualizar is forwarded to the business object, which decides whether to print or
    ''' preview.
    ''' </summary>
    Public Sub sbImprimirCertificadoIncineracao(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao, ByVal p_blnVisualizar As Boolean)
        Try
            objNegocioCertificadoIncineracao = New negCertificadoIncineracao
            objNegocioCertificadoIncineracao.sbImprimir(p_objCertificadoIncineracao, p_blnVisualizar)
            objNegocioCertificadoIncineracao = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbGerarPDFDeclaracaoColeta(ByVal p_objDeclaracaoColeta As basDeclaracaoColeta, ByVal p_strCaminho As String)
        Try
            objNegocioDeclaracaoColeta = New negDeclaracaoColeta
            objNegocioDeclaracaoColeta.sbGerarPDF(p_objDeclaracaoColeta, p_strCaminho)
            objNegocioDeclaracaoColeta = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Printing and previewing the collection declaration call the same sbImprimir. They differ
    ''' only in the boolean: False here, True in sbVisualizarDeclaracaoColeta.
    ''' </summary>
    Public Sub sbImprimirDeclaracaoColeta(ByVal p_objDeclaracaoColeta As basDeclaracaoColeta)
        Try
            objNegocioDeclaracaoColeta = New negDeclaracaoColeta
            objNegocioDeclaracaoColeta.sbImprimir(p_objDeclaracaoColeta, False)
            objNegocioDeclaracaoColeta = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    Public Sub sbVisualizarDeclaracaoColeta(ByVal p_objDeclaracaoColeta As basDeclaracaoColeta)
        Try
            objNegocioDeclaracaoColeta = New negDeclaracaoColeta
            objNegocioDeclaracaoColeta.sbImprimir(p_objDeclaracaoColeta, True)
            objNegocioDeclaracaoColeta = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

    ''' <summary>
    ''' Takes a list of return terms and hands the whole list to one call, so every term ends up
    ''' under the same p_strCaminho.
    ''' </summary>
    Public Sub sbGerarPDFTermodeDevolucao(ByVal p_objTermoDevolucao As List(Of basTermodeDevolucao), ByVal p_strCaminho As String)
        Try
            objNegocioTermoDevolucao = New negTermodeDevolucao
            objNegocioTermoDevolucao.sbGerarPDF(p_objTermoDevolucao, p_strCaminho)
            objNegocioTermoDevolucao = Nothing
        Catch EX As Exception
            Throw EX
        End Try
    End Sub

End Class
