' Turns a collection declaration record into a printable A4 job and sends it to the printer, to a
' viewer loaded from a separate library, or to a PDF file. Both public entry points call
' fnMontaImpressao, which combines page settings, a table of placeholder keys with header values,
' a fixed structure (watermark, logo, title) and a list of pages. fnMontaDados spreads the item
' rows over pages and decides which page each of the four closing text blocks goes on. It passes
' these decisions to fnMontaPagina through class fields, not parameters. Because the layout state
' lives in fields, fnMontaDados resets it on every build, and fnMontaPagina must only run after
' those fields are set for the page it builds.
Imports System.Drawing
Imports sa_glo_FuncoesGlobais

Public Class negDeclaracaoColeta
    ''' <summary>
    ''' Print job built by the last call to fnMontaImpressao, handed on unchanged to the printer,
    ''' viewer or PDF path.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    Private objNegImpressao As Impressao.NegImprimir
    Private Const CONST_IntQtdLinhas As Integer = 2
    Private Const CONST_BordaEsquerda As Single = 5.0
    Private Const CONST_BordaSuperior As Single = 5.0
    ''' <summary>
    ''' Height given to one item row when fnMontaDados measures the list: n rows take 4.5 * n + 1,
    ''' so 10 rows take 46.
    ''' </summary>
    Private Const CONST_ReferenciaLinha As Single = 4.5
    ''' <summary>
    ''' Rows allowed on the page being filled: 45 on the first page and 53 on each later page, where
    ''' the list starts higher up.
    ''' </summary>
    Private intMaxQtdLinhas As Integer
    ''' <summary>
    ''' Vertical start of the ITENS column on the next page fnMontaPagina builds: 82 on the first
    ''' page, 40 on continuation pages and 0 on a closing page that has no items.
    ''' </summary>
    Private dblBaseDados As Single
    ''' <summary>
    ''' Running vertical position for the closing blocks. fnMontaPagina moves it down after each
    ''' text or image it places, so each block starts below the one before it.
    ''' </summary>
    Private dblBaseBlocos As Single
    ''' <summary>
    ''' Height of the items still to be listed from the current page on. It is compared with the
    ''' thresholds that decide which blocks fit beneath the list.
    ''' </summary>
    Private dblTamanhoDados As Single
    ''' <summary>
    ''' State of each closing block: 0 not yet placed, 1 to be drawn on the next page fnMontaPagina
    ''' builds, 2 already drawn. Blocks 1 to 4 are the service bullet points, the certificate note,
    ''' the place and date line, and the signature area.
    ''' </summary>
    Private intBloco1 As Integer
    Private intBloco2 As Integer
    Private intBloco3 As Integer
    Private intBloco4 As Integer

    ''' <summary>
    ''' Builds the job and prints it directly. When p_blnVisualizar is true it instead opens the job
    ''' in the negVisualizacao class from Danfe.dll, through a late-bound call to sbVisualizar.
    ''' </summary>
    Friend Sub sbImprimir(p_objDeclaracaoColeta As basDeclaracaoColeta,
                          p_blnVisualizar As Boolean)

        Try
            objNegImpressao = New Impressao.NegImprimir()
            objImpressao = fnMontaImpressao(p_objDeclaracaoColeta)
            If Not p_blnVisualizar Then
                objNegImpressao.sbImprimir(objImpressao)
            Else
                ' The viewer is installed in the program's own folder.
                Dim strDiretorio As String = AppDomain.CurrentDomain.BaseDirectory
                With Globais.fnChamaDll(strDiretorio, "Danfe.dll", "negVisualizacao")
                    .sbVisualizar(objImpressao)
                End With
            End If
            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds the same job as sbImprimir and writes it to a PDF at p_strCaminho instead of a
    ''' printer.
    ''' </summary>
    Friend Sub sbGerarPDF(p_objDeclaracaoColeta As basDeclaracaoColeta,
                          p_strCaminho As String)

        Try
            objNegImpressao = New Impressao.NegImprimir()
            objImpressao = fnMontaImpressao(p_objDeclaracaoColeta)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Assembles the complete job from separately built parts. The page texts contain keys such as
    ''' #ClienteNome that match entries of the substitution table attached here.
    ''' </summary>
    Private Function fnMontaImpressao(p_objDeclaracaoColeta As basDeclaracaoColeta) As Impressao.basImpressao

        Try
            Dim objImpressao As New Impressao.basImpressao()

            With objImpressao.Configuracao
                .Preview = False
                .ExibeDialogo = True
                .Orientacao = Impressao.basConfiguracao.enmOrientacao.Retrato
                ' 297 by 210 in portrait is the A4 sheet, and the coordinates used by the other
                ' methods lie within it.
                .Tamanho.Altura = 297
                .Tamanho.Largura = 210
                .BordaEsquerda = 5
                .BordaSuperior = 5
                .PadroesDeSubstituicao = fnMontaMatrizDeSubstituicao(p_objDeclaracaoColeta)
            End With
            objImpressao.Estrutura = fnMontaEstrutura(p_objDeclaracaoColeta)
            objImpressao.Dados = fnMontaDados(p_objDeclaracaoColeta)

            Return objImpressao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Pairs each placeholder key used in the page texts with its value from the header. Each entry
    ''' is added empty and then filled through Padrao.Last, so every Add must come before the two
    ''' assignments after it. Moving an assignment above its Add would overwrite the previous entry.
    ''' </summary>
    Private Function fnMontaMatrizDeSubstituicao(p_objDeclaracaoColeta As basDeclaracaoColeta) As Impressao.basPadroesDeSubstituicao

        Try

            Dim objPadroesDeSubstituicao As New Impressao.basPadroesDeSubstituicao()
            objPadroesDeSubstituicao.Padrao.Add(New Impressao.basPadrao())

            With objPadroesDeSubstituicao
                .Padrao.Last.Chave = "#ClienteNome"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.ClienteNome
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteEndereco"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.ClienteEndereco
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteNumero"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.ClienteNumero
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteBairro"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.ClienteBairro
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteCidade"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.ClienteCidade
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteUF"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.ClienteUF
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteCEP"
                ' CEP and CNPJ arrive unformatted and are formatted here by the global helpers
                ' before they reach the page.
                .Padrao.Last.Valor = Globais.fnFormataCEP(p_objDeclaracaoColeta.Cabecalho.ClienteCEP)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteCNPJ"
                .Padrao.Last.Valor = Globais.fnFormataCPFouCNPJ(p_objDeclaracaoColeta.Cabecalho.ClienteCNPJ)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteDesdeMes"
                ' The client-since date is split into a month written out in words and a
                ' four-digit year, to fill the two placeholders of the introductory paragraph.
                .Padrao.Last.Valor = Globais.fnMesPorExtenso(Globais.fnConverterData(p_objDeclaracaoColeta.Cabecalho.ClienteDesdeData).Month)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#ClienteDesdeAno"
                ' PadLeft keeps the year at four digits: year 987 would print as 0987.
                .Padrao.Last.Valor = Globais.fnConverterData(p_objDeclaracaoColeta.Cabecalho.ClienteDesdeData).Year.ToString.PadLeft(4, "0"c)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#NumeroContrato"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.NumeroContrato
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#Periodicidade"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.Periodicidade
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#DeclaracaoCidade"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.DeclaracaoCidade
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#DeclaracaoDia"
                ' The day is padded to two digits, so the 5th prints as 05 in the date line of
                ' block 3.
                .Padrao.Last.Valor = Globais.fnConverterData(p_objDeclaracaoColeta.Cabecalho.DeclaracaoData).Day.ToString.PadLeft(2, "0"c)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#DeclaracaoMes"
                .Padrao.Last.Valor = Globais.fnMesPorExtenso(Globais.fnConverterData(p_objDeclaracaoColeta.Cabecalho.DeclaracaoData).Month)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#DeclaracaoAno"
                .Padrao.Last.Valor = Globais.fnConverterData(p_objDeclaracaoColeta.Cabecalho.DeclaracaoData).Year.ToString.PadLeft(4, "0"c)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#EmpresaCNPJ"
                .Padrao.Last.Valor = Globais.fnFormataCPFouCNPJ(p_objDeclaracaoColeta.Cabecalho.EmpresaCNPJ)
                .Padrao.Add(New Impressao.basPadrao())
                .Padrao.Last.Chave = "#EmpresaEnderecoCompleto"
                .Padrao.Last.Valor = p_objDeclaracaoColeta.Cabecalho.EmpresaEnderecoCompleto
            End With

            Return objPadroesDeSubstituicao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds the part of the job kept apart from the per-page data: an optional watermark, the
    ''' logo and the title text.
    ''' </summary>
    Private Function fnMontaEstrutura(p_objDeclaracaoColeta As basDeclaracaoColeta) As Impressao.basEstrutura

        Try

            Dim objEstrutura As New Impressao.basEstrutura()

            ' The watermark is added only when a path is given. A path that is blank or only
            ' spaces skips it.
            If p_objDeclaracaoColeta.Cabecalho.CaminhoMarcaDAgua.Trim() <> "" Then
                objEstrutura.sbAdicionaImagem(p_objDeclaracaoColeta.Cabecalho.CaminhoMarcaDAgua.Trim(),
                               70, 200, 0, 105, 30, False)
            End If

            Dim imgImagem As Image = Nothing
            ' A logo file named in the header replaces the built-in resource image.
            If p_objDeclaracaoColeta.Cabecalho.CaminhoLogo.Trim() <> "" Then
                imgImagem = Image.FromFile(p_objDeclaracaoColeta.Cabecalho.CaminhoLogo)
            Else
                imgImagem = My.Resources.LogoEldetia
            End If
            If imgImagem IsNot Nothing Then
                ' The height is fixed at 25 and the width is scaled to keep the aspect ratio: a
                ' 400 by 200 image gets width 400 * (25 / 200) = 50.
                objEstrutura.sbAdicionaImagem(imgImagem,
                               25, imgImagem.Width * (25 / imgImagem.Height), 5, 1, 100, False)
            End If

            ' The title is set in bold at size 16, placed at 100, 28 and aligned left.
            objEstrutura.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              16,
                              100,
                              28,
                              FontStyle.Bold,
                              0, 0,
                              Impressao.basAlinhamento.enmAlinVertical.Superior,
                              Impressao.basAlinhamento.enmAlinHorizontal.Esquerda,
                              0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Declaração")

            Return objEstrutura

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Splits the item rows into pages and schedules the four closing blocks. A block is marked 1
    ''' just before the page it should appear on is built, when the height of the remaining items is
    ''' at or below that block's threshold. Later blocks have lower thresholds because they sit
    ''' further down and need more free space. fnMontaPagina draws each block marked 1 and then
    ''' marks it 2, so the tests for 0 never schedule a block twice.
    ''' </summary>
    Private Function fnMontaDados(p_objDeclaracaoColeta As basDeclaracaoColeta) As List(Of Impressao.basDadoPagina)

        Try

            Dim objDadosPagina As New List(Of Impressao.basDadoPagina)
            Dim intNumeroPagina As Integer = 1
            Dim intCont As Integer = 0
            dblBaseDados = 82
            Dim intCont2 As Integer = 0
            intMaxQtdLinhas = 45
            intBloco1 = 0
            intBloco2 = 0
            intBloco3 = 0
            intBloco4 = 0

            ' Example: 20 items give 4.5 * 20 + 1 = 91. That is within the limits of block 1
            ' (163), block 2 (136) and block 3 (100), but not block 4 (46), so block 4 waits for a
            ' later page.
            dblTamanhoDados = (CONST_ReferenciaLinha * p_objDeclaracaoColeta.Dados.Count) + 1

            If dblTamanhoDados <= 136 + 27 AndAlso intBloco1 = 0 Then
                intBloco1 = 1
            End If

            If dblTamanhoDados <= 136 AndAlso intBloco2 = 0 Then
                intBloco2 = 1
            End If

            If dblTamanhoDados <= 100 AndAlso intBloco3 = 0 Then
                intBloco3 = 1
            End If

            If dblTamanhoDados <= 46 AndAlso intBloco4 = 0 Then
                intBloco4 = 1
            End If

            ' Blocks start 3 below the end of the list, which begins at 82 and takes
            ' dblTamanhoDados.
            dblBaseBlocos = 85 + dblTamanhoDados

            ' The first page is built before any row is added so the rows can be appended to its
            ' ITENS column. The block flags and positions must already be set at this point,
            ' because fnMontaPagina reads them.
            objDadosPagina.Add(fnMontaPagina(p_objDeclaracaoColeta, intNumeroPagina))

            For i As Integer = 0 To p_objDeclaracaoColeta.Dados.Count - 1
                ' The page is full, so the next row goes to a new page whose list starts at 40 and
                ' holds up to 53 rows.
                If intCont >= intMaxQtdLinhas Then

                    dblBaseDados = 40
                    intMaxQtdLinhas = 53
                    ' intCont2 counts the rows already placed, so only the remaining rows are
                    ' measured. Example: with 60 items, page 1 takes 45 rows and 15 remain, giving
                    ' 4.5 * 15 + 1 = 68.5. That is within all four continuation thresholds, so
                    ' every pending block is drawn on page 2.
                    dblTamanhoDados = (CONST_ReferenciaLinha * (p_objDeclaracaoColeta.Dados.Count - intCont2)) + 1

                    If dblTamanhoDados <= 203.5 AndAlso intBloco1 = 0 Then
                        intBloco1 = 1
                    End If

                    If dblTamanhoDados <= 176.5 AndAlso intBloco2 = 0 Then
                        intBloco2 = 1
                    End If

                    If dblTamanhoDados <= 131.5 AndAlso intBloco3 = 0 Then
                        intBloco3 = 1
                    End If

                    If dblTamanhoDados <= 77.5 AndAlso intBloco4 = 0 Then
                        intBloco4 = 1
                    End If

                    ' On continuation pages blocks start 3 below the end of the list, which begins
                    ' at 40.
                    dblBaseBlocos = 43 + dblTamanhoDados
                    intNumeroPagina += 1
                    objDadosPagina.Add(fnMontaPagina(p_objDeclaracaoColeta, intNumeroPagina))

                    intCont = 0
                End If

                ' Each row goes to the ITENS column of the newest page. That column's start
                ' position was fixed when the page was built.
                objDadosPagina.Last.sbAdicionaValorAColuna("ITENS", _
                                                          p_objDeclaracaoColeta.Dados(i).Itens)
                intCont += 1
                intCont2 += 1

            Next

            ' Any block that did not fit after the last rows gets a page of its own, with blocks
            ' starting at 40 and an empty list. All pending blocks are marked together, so they
            ' share this one page. Example: with 20 items only block 4 is pending, so page 2 holds
            ' just the signature area.
            If (intBloco1 = 0 Or intBloco2 = 0 Or intBloco3 = 0 Or intBloco4 = 0) Then
                If intBloco1 = 0 Then intBloco1 = 1
                If intBloco2 = 0 Then intBloco2 = 1
                If intBloco3 = 0 Then intBloco3 = 1
                If intBloco4 = 0 Then intBloco4 = 1

                intNumeroPagina += 1
                dblBaseBlocos = 40
                dblBaseDados = 0
                dblTamanhoDados = 0

                objDadosPagina.Add(fnMontaPagina(p_objDeclaracaoColeta, intNumeroPagina))

            End If

            Return objDadosPagina

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds one page from the shared layout fields. It draws only the blocks marked 1, marks each
    ''' of them 2, and always adds the ITENS column at dblBaseDados.
    ''' </summary>
    Private Function fnMontaPagina(p_objDeclaracaoColeta As basDeclaracaoColeta, p_intNumPagina As Integer) As Impressao.basDadoPagina

        Try

            Dim objDadoPagina As New Impressao.basDadoPagina()

            ' Only the first page carries the introductory paragraph and the lead-in line for the
            ' bullet points. Their placeholders match keys of the substitution table.
            If p_intNumPagina = 1 Then
                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              5,
                              42,
                              "Declaramos para os devidos fins que #ClienteNome, com sua sede #ClienteEndereco, #ClienteNumero - #ClienteBairro - #ClienteCidade/#ClienteUF CEP:#ClienteCEP, " + _
                                            "inscrita no CNPJ sob o nº #ClienteCNPJ, é o nosso cliente desde #ClienteDesdeMes de #ClienteDesdeAno conforme contrato nº #NumeroContrato, " +
                                            "onde realizamos os serviço de coleta, transporte, tratamento e destinação final dos resíduos tratados, no período abaixo, cumprindo as " +
                                            "condicionantes da licença de op. n° 05.11.09.005263-8 exp. pela CPRH, em conformidade com a resolução CONAMA 358/05, como descrevemos a seguir:",
                              FontStyle.Regular,
                              0, 0,
                              Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                              190, True, 20)

                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              25,
                              75,
                              "* É disponibilizado para o cliente :",
                              FontStyle.Regular,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                              0, False, 0)
            End If

            ' Service bullet points. The steps after each text, 7, 11 and 22, grow with the length
            ' of the text above them and total 40.
            If intBloco1 = 1 Then
                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              25,
                              dblBaseBlocos,
                              "* A coleta dos resíduos sólidos é feita #Periodicidade",
                              FontStyle.Regular,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior,
                              Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva, 170, False, 0)

                dblBaseBlocos += 7

                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              25,
                              dblBaseBlocos,
                              "* O tratamento dos resíduos será realizado através de termo-destruição e as cinzas oriundas desse tratamento serão destinadas em aterro industrial Classe II a, licenciado pela CPRH;",
                              FontStyle.Regular,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior,
                              Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva, 170, False, 0)
                dblBaseBlocos += 11

                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              25,
                              dblBaseBlocos,
                              "* O transporte é feito através de caminhão tipo baú, hermeticamente fechado e vedado, apropriado para transporte de produtos perigosos de cargas fracionadas, através de bombonas de polietileno de alta densidade.",
                              FontStyle.Regular,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior,
                              Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva, 170, False, 0)
                dblBaseBlocos += 22

                intBloco1 = 2
            End If

            ' The certificate note moves the next block down by 50.
            If intBloco2 = 1 Then
                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              5,
                              dblBaseBlocos,
                              "Oportunamente, esclarecemos e declaramos que o presente documento não substitui o Certificado de Tratamento, emitido por essa Instituição, que em observância aos termos legais, garante que os resíduos gerados em determinado período, tenham sido recolhidos, tratados e descartados adequadamente.",
                              FontStyle.Regular,
                              0, 0,
                              Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                              190, True, 20)

                dblBaseBlocos += 50
                intBloco2 = 2

            End If

            ' Place and date line, aligned right at 195. Its text is made only of placeholders
            ' taken from the city and date in the header.
            If intBloco3 = 1 Then
                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              195,
                              dblBaseBlocos,
                              "#DeclaracaoCidade, #DeclaracaoDia de #DeclaracaoMes de #DeclaracaoAno",
                              FontStyle.Regular,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior,
                              Impressao.basAlinhamento.enmAlinHorizontal.Direita, 0, False, 0)
                dblBaseBlocos += 20
                intBloco3 = 2

            End If

            ' Signature area: closing word, signature image, company name, CNPJ and address, 39
            ' tall in total.
            If intBloco4 = 1 Then
                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              5,
                              dblBaseBlocos,
                              "Atenciosamente",
                              FontStyle.Regular,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                              0, False, 0)
                dblBaseBlocos += 1

                ' A signature file from the header is used when a path is set; otherwise the
                ' built-in signature resource is used.
                If p_objDeclaracaoColeta.Cabecalho.CaminhoAssinatura.Trim() <> "" Then
                    objDadoPagina.sbAdicionaImagem(p_objDeclaracaoColeta.Cabecalho.CaminhoAssinatura.Trim(),
                           20, 60, 5, dblBaseBlocos)
                Else
                    objDadoPagina.sbAdicionaImagem(My.Resources.AssinaturaFenvetro,
                               20, 60, 5, dblBaseBlocos)
                End If
                dblBaseBlocos += 24


                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              5,
                              dblBaseBlocos,
                              p_objDeclaracaoColeta.Cabecalho.EmpresaRazaoSocial,
                              FontStyle.Bold,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                              0, False, 0)
                dblBaseBlocos += 7

                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              5,
                              dblBaseBlocos,
                              "CNPJ - #EmpresaCNPJ",
                              FontStyle.Bold,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                              0, False, 0)
                dblBaseBlocos += 7

                objDadoPagina.sbAdicionaTexto(Color.Black,
                              "MICROSOFT SANS SERIF",
                              10,
                              5,
                              dblBaseBlocos,
                              "Endereço: #EmpresaEnderecoCompleto",
                              FontStyle.Bold,
                              0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                              0, False, 0)

                intBloco4 = 2
            End If

            ' Every page gets the ITENS column, so fnMontaDados can append rows to the last page
            ' without checking whether the column exists.
            objDadoPagina.sbAdicionaColuna("ITENS",
                                  Color.Black,
                                  "MICROSOFT SANS SERIF",
                                  10,
                                  30,
                                  dblBaseDados,
                                  FontStyle.Regular,
                                  0, 0, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.JustificadoPreserva,
                                  0)

            Return objDadoPagina

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
