' Builds and outputs a debris-collection service-order printout. Each entry in the order's Dados
' list becomes one page: a fixed form template plus that entry's client fields. When the entry
' asks for it, a second copy of the form is drawn lower on the same page. sbImprimir and
' sbGerarPDF both call fnMontaImpressao, which pairs a fixed portrait page configuration with the
' page list from fnMontaDados; fnMontaDados asks fnMontaPagina for each blank page and then fills
' its named columns. Values are attached by name to columns the template declares, so both sides
' must use the same names, and the engine objects live in class fields shared by every call on the
' instance.
Imports System.Drawing
Imports Impressao.Impressao
Imports Impressao

Public Class negRelatorioOrdemServico

    ''' <summary>
    ''' Holds the last document built by fnMontaImpressao; every print or PDF call overwrites it,
    ''' and it stays referenced after the call ends.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    ''' <summary>
    ''' A new engine is assigned at the start of each output call and cleared to Nothing only after
    ''' output returns; if building or output throws, the reference stays set until the next call
    ''' replaces it.
    ''' </summary>
    Private objNegImpressao As Impressao.NegImprimir
    ''' <summary>
    ''' Reset to False for every entry in fnMontaDados and set to True when that entry has a
    ''' non-blank second client name, so after the loop it reflects only the last entry processed.
    ''' </summary>
    Private glo_DuasVias As Boolean
    ''' <summary>
    ''' Entries allowed per page before fnMontaDados opens a new one; at 1, every entry after the
    ''' first starts its own page.
    ''' </summary>
    Const CONST_IntQtdLinhas As Integer = 1
    ''' <summary>
    ''' Margin values of 5; fnMontaImpressao writes the literal 5 into the configuration instead, so
    ''' changing these does not move the page margins, while the top value does feed the logo
    ''' position in fnMontaPagina.
    ''' </summary>
    Const CONST_BordaEsquerda As Single = 5
    Const CONST_BordaSuperior As Single = 5

    ''' <summary>
    ''' Builds the document and sends it to the print routine of the engine; p_blnVisualizar becomes
    ''' the configuration's Preview flag, and any exception from building or printing is rethrown to
    ''' the caller.
    ''' </summary>
    Friend Sub sbImprimir(p_objOrdemServico As basOrdemServico, p_blnVisualizar As Boolean)
        Try

            ' The engine is created first, but the whole document is built before anything is sent
            ' to it, so a failure while building (such as an empty Dados list) reaches the caller
            ' with nothing output.
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objOrdemServico, p_blnVisualizar)
            objNegImpressao.sbImprimir(objImpressao)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Builds the same document as sbImprimir with Preview forced to False and passes it, with the
    ''' destination p_strCaminho, to the engine's PDF routine.
    ''' </summary>
    Friend Sub sbGerarPDF(p_objOrdemServico As basOrdemServico, p_strCaminho As String)
        Try


            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objOrdemServico, False)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the page list in a document ready for either output path; the configuration is the
    ''' same for printing and PDF apart from the Preview flag.
    ''' </summary>
    Private Function fnMontaImpressao(p_objOrdemServico As basOrdemServico, p_blnVisualizar As Boolean) As Impressao.basImpressao
        Try

            ' Portrait, 210 wide by 297 high (the A4 proportions), left and top margins of 5, and
            ' ExibeDialogo set to True whatever the caller asks; the pages come from fnMontaDados,
            ' so any exception there surfaces here.
            Return New Impressao.basImpressao With {
                                .Configuracao = New basConfiguracao With {.Preview = p_blnVisualizar,
                                                                          .ExibeDialogo = True,
                                                                          .Orientacao = basConfiguracao.enmOrientacao.Retrato,
                                                                          .Tamanho = New basConfiguracao.basTamanho With {.Altura = 297, .Largura = 210},
                                                                          .BordaEsquerda = 5,
                                                                          .BordaSuperior = 5
                                                                          },
                                .Dados = fnMontaDados(p_objOrdemServico)}


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a new, empty structure object; neither the order nor the duasVias argument is read.
    ''' </summary>
    Private Function fnMontaEstrutura(p_objOrdemServico As basOrdemServico, duasVias As Boolean) As Impressao.basEstrutura

        Try

            Return New Impressao.basEstrutura

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Turns the order's entries into pages: the first page is made before the loop from entry 0,
    ''' and the loop opens a new page whenever the entry counter reaches CONST_IntQtdLinhas, then
    ''' writes that entry into the last page. With three entries, entry 0 fills page 1 and sets the
    ''' counter to 1; entry 1 finds 1 &gt;= 1, creates page 2 from its own colocar values, resets
    ''' the counter and fills it; entry 2 repeats this for page 3, giving three pages.
    ''' </summary>
    Private Function fnMontaDados(p_objOrdemServico As basOrdemServico) As List(Of Impressao.basDadoPagina)

        Try

            Dim LstDados As New List(Of Impressao.basDadoPagina)

            ' Page numbers start at 1 and rise by one per new page; fnMontaPagina receives the
            ' number but does not place it on the page.
            Dim intNumPagina As Integer = 1
            Dim intcont As Integer = 0
            ' Dados(0) is read before the loop, so Dados must contain at least one entry; the
            ' first page takes its Colocar/Retirar marks and second-copy layout from entry 0,
            ' which is also the entry written onto it.
            LstDados.Add(fnMontaPagina(p_objOrdemServico, intNumPagina, p_objOrdemServico.Dados(0).colocar, p_objOrdemServico.Dados(0).colocar2))

            For i = 0 To p_objOrdemServico.Dados.Count - 1
                ' Cleared per entry so the flag describes the current entry only.
                glo_DuasVias = False

                ' The counter starts at 0, so entry 0 never opens a page here; the check runs
                ' before the fields are written, so the new page already exists when this entry's
                ' values are added.
                If intcont >= CONST_IntQtdLinhas Then
                    intNumPagina = intNumPagina + 1
                    ' Each new page is built from the colocar and colocar2 of the entry that will
                    ' be written on it, so its marks and lower-copy layout match that entry.
                    LstDados.Add(fnMontaPagina(p_objOrdemServico, intNumPagina, p_objOrdemServico.Dados(i).colocar, p_objOrdemServico.Dados(i).colocar2))
                    intcont = 0
                End If

                ' Values go to the last page in the list: the page just created or, for entry 0,
                ' the one made before the loop. Each key must match a column name declared in
                ' fnMontaPagina, including the TXCPNJ spelling.
                LstDados.Last.sbAdicionaValorAColuna("TXCLIENTE", p_objOrdemServico.Dados(i).txCliente)
                LstDados.Last.sbAdicionaValorAColuna("TXTELEFONE", p_objOrdemServico.Dados(i).txTelefone)
                LstDados.Last.sbAdicionaValorAColuna("TXCONTATO", p_objOrdemServico.Dados(i).txContato)
                LstDados.Last.sbAdicionaValorAColuna("TXCOLETA", p_objOrdemServico.Dados(i).txColeta)
                LstDados.Last.sbAdicionaValorAColuna("TXROTEIRO", p_objOrdemServico.Dados(i).txRoteiro)
                LstDados.Last.sbAdicionaValorAColuna("TXCPNJ", p_objOrdemServico.Dados(i).txCpnj)
                LstDados.Last.sbAdicionaValorAColuna("TXOS", p_objOrdemServico.Dados(i).txOs)

                ' Second-copy values are added only when txCliente2 has non-blank text, and
                ' txCliente2 must not be Nothing because Trim is called on it. This test is
                ' separate from the colocar2 test in fnMontaPagina that draws the lower form and
                ' declares the TX...2 columns, so both fields must be filled for the lower copy to
                ' show its frame and its data together.
                If p_objOrdemServico.Dados(i).txCliente2.Trim() <> "" Then
                    glo_DuasVias = True
                    LstDados.Last.sbAdicionaValorAColuna("TXCLIENTE2", p_objOrdemServico.Dados(i).txCliente2)
                    LstDados.Last.sbAdicionaValorAColuna("TXTELEFONE2", p_objOrdemServico.Dados(i).txTelefone2)
                    LstDados.Last.sbAdicionaValorAColuna("TXCONTATO2", p_objOrdemServico.Dados(i).txContato2)
                    LstDados.Last.sbAdicionaValorAColuna("TXCOLETA2", p_objOrdemServico.Dados(i).txColeta2)
                    LstDados.Last.sbAdicionaValorAColuna("TXROTEIRO2", p_objOrdemServico.Dados(i).txRoteiro2)
                    LstDados.Last.sbAdicionaValorAColuna("TXCPNJ2", p_objOrdemServico.Dados(i).txCpnj2)
                    LstDados.Last.sbAdicionaValorAColuna("TXOS2", p_objOrdemServico.Dados(i).txOs2)
                End If

                ' Counts entries written to the current page; it is reset to 0 whenever a new page
                ' opens.
                intcont = intcont + 1
            Next

            ' Pages are returned in creation order, one per entry while CONST_IntQtdLinhas is 1.
            Return LstDados

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds one page with no entry data yet: logo, frame rectangles, underline lines, fixed
    ''' labels and the terms text for the upper copy, then declares the named columns that
    ''' fnMontaDados fills. When p_colocar2 is not blank, the whole layout is repeated lower on the
    ''' page as a second copy whose column names end in 2. p_intNumPagina and p_objOrdemServico are
    ''' not read here.
    ''' </summary>
    Private Function fnMontaPagina(p_objOrdemServico As basOrdemServico, p_intNumPagina As Integer, p_colocar As String, p_colocar2 As String) As Impressao.basDadoPagina

        Try

            Dim LstPagina = New Impressao.basDadoPagina

            'Adiciona imagens
            With LstPagina

                ' The logo's vertical argument is the top-border constant plus 0.5; the last
                ' argument, 0 here, becomes 136 for the lower copy's logo.
                .sbAdicionaImagem("C:\inetpub\wwwroot\ada2000\arquivo\IMAGENS\" & "" & "LogoNordevo.bmp", 20, 50, CONST_BordaSuperior + 0.5, 0)

                ' These two rectangles share their first four numbers and differ only in the last
                ' (64 and 69.2); the lower copy repeats both, and the one below, with that last
                ' value raised by 135.
                .sbAdicionaRetangulo(Color.Black, 0, 5, 5, 160, 64)
                .sbAdicionaRetangulo(Color.Black, 0, 5, 5, 160, 69.2)

                .sbAdicionaRetangulo(Color.Black, 0, 5, 15, 187, 69)
                ' Each line call gives the same second coordinate at both ends (27 and 27, 32 and
                ' 32), which is 2 below the label rows at 25 and 30, so the lines sit under the
                ' Cliente and Solicitante rows.
                .sbAdicionaLinha(Color.Black, 0, 30, 27, 120, 27)
                .sbAdicionaLinha(Color.Black, 0, 30, 32, 120, 32)

                .sbAdicionaLinha(Color.Black, 0, 150, 27, 190, 27)
                .sbAdicionaLinha(Color.Black, 0, 150, 32, 190, 32)

                .sbAdicionaLinha(Color.Black, 0, 35, 37, 190, 37)

                .sbAdicionaLinha(Color.Black, 0, 35, 52, 90, 52)
                .sbAdicionaLinha(Color.Black, 0, 35, 57, 90, 57)

                .sbAdicionaLinha(Color.Black, 0, 107, 52, 130, 52)
                .sbAdicionaLinha(Color.Black, 0, 107, 57, 130, 57)

                .sbAdicionaLinha(Color.Black, 0, 155, 52, 203, 52)
                .sbAdicionaLinha(Color.Black, 0, 155, 57, 203, 57)

                .sbAdicionaLinha(Color.Black, 0, 47, 69, 80, 69)
                .sbAdicionaLinha(Color.Black, 0, 47, 74, 80, 74)

                .sbAdicionaLinha(Color.Black, 0, 105, 69, 138, 69)
                .sbAdicionaLinha(Color.Black, 0, 105, 74, 138, 74)

                .sbAdicionaLinha(Color.Black, 0, 25, 42, 190, 42)
                .sbAdicionaLinha(Color.Black, 0, 25, 47, 60, 47)

                ' Each sbAdicionaTexto call appends a text entry and the next statement sets its
                ' content through Textos.Last, so the two calls must stay adjacent; another text
                ' added between them would receive the value instead.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 14, FontStyle.Regular)
                LstPagina.Textos.Last.sbAdicionaValor("Coleta de Entulho")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 160, 25, FontStyle.Regular)
                LstPagina.Textos.Last.sbAdicionaValor("OS:")

                ' Left-column labels use x 10 and step 5 units per row from y 25 (Cliente) to 55
                ' (Saída), each passing vertical centring and left alignment explicitly.
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 25, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Cliente:")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 30, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Solicitante:")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 35, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Local da Coleta:")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 40, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Roteiro:")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 45, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("CNPJ:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 50, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Chegada:")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 55, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Saída:")

                ' Data, Hora and Ass labels are repeated on the Chegada (y 50) and Saída (y 55)
                ' rows at x 25, 97 and 145.
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 25, 50, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Data")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 25, 55, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Data")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 97, 50, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Hora")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 97, 55, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Hora")


                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 50, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Ass")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 55, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Ass")

                ' Truck block: arrival labels sit at x 30 to 40 and departure labels at x 90, with
                ' Placa on y 67 and Motorista on y 72.
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 40, 62, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Caminhão Chegada")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 90, 62, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Caminhão Saída")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 30, 67, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Placa")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 30, 72, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Motorista")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 90, 67, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Placa")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 90, 72, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Motorista")

                ' Colocar and Retirar labels sit at y 67 and 72; the X mark added further down for
                ' p_colocar is placed at y 66.5 or 71.5 to line up with them.
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 67, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Colocar")
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 72, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Retirar")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 172, 72, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Caixa Nº")


                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 80, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("OBSERVAÇÕES:")


                ' The terms text is bold; numbered lines start at x 37 and their continuation
                ' lines at x 41, so the wrapped second half of a sentence appears indented.
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 80, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("1. A caçamba fica disponível no local da obra pelo prazo de 7 dias corridos. ")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 83, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("Se ultrapassado esse prazo, será cobrada uma nova caçamba e a mesma ficará por mais 7 dias.")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 87, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("2. A escolha do local de colocação da caçamba é de responsabilidade do contratante.")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 90, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("E não deve ser mudada após colocação.")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 94, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("3. Eventuais danos a caçamba são de total responsabilidade do contratante.")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 98, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("4. Os entulhos colocados dentro da caçamba são de total responsabilidade do contratante.")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 102, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("5. O contratante se responsabiliza por informar a Nordevo assim que a caçamba estiver cheia na altura")


                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 105, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("limitada à borda, sem qualquer coroamento, mesmo que antes do prazo de 7 dias.")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 109, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("6. O não respeito as regras acima pode gerar advertência, notificação e/ou autuação dos órgãos competentes, ")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 112, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("com posterior multa, multa essa que será de total responsabilidade do cliente.")

                ' Footer row at y 121 holds three bold texts at x 10, 115 and 153.
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 121, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("NORDEVO - End - Rua Exemplo - 100 - Centro - Cidade - UF")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 115, 121, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("FONE (fax): 55550000")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 153, 121, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                LstPagina.Textos.Last.sbAdicionaValor("1º Via CLIENTE - 2º Via NORDEVO")


                ' p_colocar "1" puts a right-aligned X beside Colocar (y 66.5) and "2" beside
                ' Retirar (y 71.5); any other value, including blank, leaves both unmarked. This
                ' overload takes the text directly, so no Textos.Last call follows it.
                If p_colocar = "1" Then
                    .sbAdicionaTexto(Color.Black, "ARIAL", 12, 163.7, 66.5, "X", FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita)

                ElseIf p_colocar = "2" Then
                    .sbAdicionaTexto(Color.Black, "ARIAL", 12, 163.7, 71.5, "X", FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita)

                End If

                'Adiciona colunas
                .sbAdicionaColuna("TXCLIENTE", Color.Black, "ARIAL", 10, 35, 25, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, )
                ' TXTELEFONE omits the alignment arguments and so takes whatever defaults
                ' sbAdicionaColuna applies, unlike the other columns.
                .sbAdicionaColuna("TXTELEFONE", Color.Black, "ARIAL", 10, 170, 30, FontStyle.Bold)
                .sbAdicionaColuna("TXCONTATO", Color.Black, "ARIAL", 10, 35, 30, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCOLETA", Color.Black, "ARIAL", 10, 40, 35, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXROTEIRO", Color.Black, "ARIAL", 10, 32, 40, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCPNJ", Color.Black, "ARIAL", 10, 25, 45, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                ' TXOS sits at x 166, y 25, just right of the OS: label at x 160; every name
                ' declared in this block is a key fnMontaDados writes to.
                .sbAdicionaColuna("TXOS", Color.Black, "ARIAL", 10, 166, 25, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)


                ' The lower copy is drawn only when p_colocar2 has non-blank text, regardless of
                ' whether the entry has second-copy client data; p_colocar2 must not be Nothing
                ' because Trim is called on it.
                If p_colocar2.Trim <> "" Then
                    'Se informou segunda via crie outra ordem de serviço
                    .sbAdicionaTexto(Color.Black, "ARIAL", 20, -4, 130, "- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -", FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)

                    ' A dashed text at y 130, size 20, starting at x -4, separates the two copies;
                    ' this logo repeats the upper one with its last argument set to 136.
                    .sbAdicionaImagem("C:\inetpub\wwwroot\ada2000\arquivo\IMAGENS\" & "" & "LogoNordevo.bmp", 20, 50, CONST_BordaSuperior + 0.5, 136)

                    ' Lower-copy positions are the upper ones shifted down, by two different
                    ' amounts: rectangles, the Motorista/Retirar/Caixa row, the terms and the
                    ' footer move by 135, while the header, the other label rows, the lines, the
                    ' Placa/Colocar row and the columns move by 136. Keep both offsets in mind
                    ' when moving anything in either copy.
                    .sbAdicionaRetangulo(Color.Black, 0, 5, 5, 160, 199)
                    .sbAdicionaRetangulo(Color.Black, 0, 5, 5, 160, 204.2)

                    .sbAdicionaRetangulo(Color.Black, 0, 5, 15, 187, 204)
                    ' Underlines keep their upper x ranges and move from y 27 and 32 to 163 and
                    ' 168, again 2 below the label rows at 161 and 166.
                    .sbAdicionaLinha(Color.Black, 0, 30, 163, 120, 163)
                    .sbAdicionaLinha(Color.Black, 0, 30, 168, 120, 168)

                    .sbAdicionaLinha(Color.Black, 0, 150, 163, 190, 163)
                    .sbAdicionaLinha(Color.Black, 0, 150, 168, 190, 168)

                    .sbAdicionaLinha(Color.Black, 0, 35, 173, 190, 173)

                    .sbAdicionaLinha(Color.Black, 0, 35, 188, 90, 188)
                    .sbAdicionaLinha(Color.Black, 0, 35, 193, 90, 193)

                    .sbAdicionaLinha(Color.Black, 0, 107, 188, 130, 188)
                    .sbAdicionaLinha(Color.Black, 0, 107, 193, 130, 193)

                    .sbAdicionaLinha(Color.Black, 0, 155, 188, 203, 188)
                    .sbAdicionaLinha(Color.Black, 0, 155, 193, 203, 193)

                    .sbAdicionaLinha(Color.Black, 0, 47, 205, 80, 205)
                    .sbAdicionaLinha(Color.Black, 0, 47, 210, 80, 210)

                    .sbAdicionaLinha(Color.Black, 0, 105, 205, 138, 205)
                    .sbAdicionaLinha(Color.Black, 0, 105, 210, 138, 210)

                    .sbAdicionaLinha(Color.Black, 0, 25, 178, 190, 178)
                    .sbAdicionaLinha(Color.Black, 0, 25, 183, 60, 183)

                    ' Header at y 150 and OS label at y 161, each 136 below its upper counterpart;
                    ' each value is again set through Textos.Last straight after its
                    ' sbAdicionaTexto.
                    .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 150, FontStyle.Regular)
                    LstPagina.Textos.Last.sbAdicionaValor("Coleta de Entulho")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 11, 160, 161, FontStyle.Regular)
                    LstPagina.Textos.Last.sbAdicionaValor("OS:")

                    ' Lower left-column labels step 5 units per row from y 161 to 191, matching
                    ' the upper rows 25 to 55.
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 161, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Cliente:")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 166, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Solicitante:")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 171, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Local da Coleta:")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 176, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Roteiro:")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 181, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("CNPJ:")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 186, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Chegada:")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 191, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Saída:")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 25, 186, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Data")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 25, 191, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Data")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 97, 186, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Hora")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 97, 191, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Hora")


                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 186, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Ass")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 191, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Ass")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 40, 198, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Caminhão Chegada")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 90, 198, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Caminhão Saída")

                    ' Placa moves to y 203 (136 lower) but Motorista to y 207 (135 lower), so the
                    ' gap between these two rows is 4 here instead of 5.
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 30, 203, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Placa")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 30, 207, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Motorista")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 90, 203, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Placa")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 90, 207, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Motorista")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 203, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Colocar")
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 145, 207, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Retirar")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 172, 207, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Caixa Nº")


                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 215, FontStyle.Regular, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("OBSERVAÇÕES:")


                    ' The lower terms start at y 215, 135 below the upper copy and one less than
                    ' the label rows above them.
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 215, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("1. A caçamba fica disponível no local da obra pelo prazo de 7 dias corridos. ")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 218, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("Se ultrapassado esse prazo, será cobrada uma nova caçamba e a mesma ficará por mais 7 dias.")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 222, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("2. A escolha do local de colocação da caçamba é de responsabilidade do contratante.")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 225, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("E não deve ser mudada após colocação.")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 229, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("3. Eventuais danos a caçamba são de total responsabilidade do contratante.")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 233, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("4. Os entulhos colocados dentro da caçamba são de total responsabilidade do contratante.")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 237, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("5. O contratante se responsabiliza por informar a Nordevo assim que a caçamba estiver cheia na altura")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 240, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("limitada à borda, sem qualquer coroamento, mesmo que antes do prazo de 7 dias.")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 37, 244, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("6. O não respeito as regras acima pode gerar advertência, notificação e/ou autuação dos órgãos competentes, ")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 41, 247, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("com posterior multa, multa essa que será de total responsabilidade do cliente.")

                    ' Lower footer row at y 256, 135 below the upper footer, with the same three x
                    ' positions.
                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 256, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("NORDEVO - End - Rua Exemplo - 100 - Centro - Cidade - UF")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 115, 256, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("FONE (fax): 55550000")

                    .sbAdicionaTexto(Color.Black, "ARIAL", 9, 153, 256, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    LstPagina.Textos.Last.sbAdicionaValor("1º Via CLIENTE - 2º Via NORDEVO")

                    ' p_colocar2 picks the lower copy's mark: "1" at y 201.5 beside Colocar, "2"
                    ' at 206.5 beside Retirar, each 135 below its upper mark; any other non-blank
                    ' value draws the form without a mark.
                    If p_colocar2 = "1" Then
                        .sbAdicionaTexto(Color.Black, "ARIAL", 12, 163.7, 201.5, "X", FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita)

                    ElseIf p_colocar2 = "2" Then
                        .sbAdicionaTexto(Color.Black, "ARIAL", 12, 163.7, 206.5, "X", FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita)

                    End If

                    'Adiciona colunas
                    .sbAdicionaColuna("TXCLIENTE2", Color.Black, "ARIAL", 10, 35, 161, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, )
                    ' Second-copy column names end in 2 and must match the keys fnMontaDados
                    ' writes when txCliente2 is non-blank; TXTELEFONE2, like TXTELEFONE, uses the
                    ' default alignment.
                    .sbAdicionaColuna("TXTELEFONE2", Color.Black, "ARIAL", 10, 170, 166, FontStyle.Bold)
                    .sbAdicionaColuna("TXCONTATO2", Color.Black, "ARIAL", 10, 35, 166, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    .sbAdicionaColuna("TXCOLETA2", Color.Black, "ARIAL", 10, 40, 171, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    .sbAdicionaColuna("TXROTEIRO2", Color.Black, "ARIAL", 10, 32, 176, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    .sbAdicionaColuna("TXCPNJ2", Color.Black, "ARIAL", 10, 25, 181, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)
                    ' TXOS2 at y 161 lines up with the lower OS: label, 136 below TXOS.
                    .sbAdicionaColuna("TXOS2", Color.Black, "ARIAL", 10, 166, 161, FontStyle.Bold, , , basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda)

                End If

            End With
            ' The page goes back with static content and empty columns; fnMontaDados adds the
            ' entry's values afterwards through the same column names.
            Return LstPagina

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
