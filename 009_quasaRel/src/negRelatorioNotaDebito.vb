' Turns a debit note (basNotaDebito) into printed output, a PDF file or a delimited text file.
' Printing and PDF share one path: fnMontaImpressao sets the page options and combines the layout
' from fnMontaEstrutura with the page list from fnMontaDados, and the result is handed to
' NegImprimir. fnMontaEstrutura builds the fixed layout and also places the note's header values.
' fnMontaDados opens a fresh page from fnMontaPagina every CONST_IntQtdLinhas item rows. The text
' export skips the layout and writes the items straight to disk, while both print paths keep their
' working objects in the two instance fields, so one instance runs one job at a time.
Option Explicit On

Imports System.Drawing
Imports Impressao
Imports sa_glo_FuncoesGlobais.Globais

''' <summary>
''' Serviços de impressão da nota de débito.
''' </summary>
Public Class negRelatorioNotaDebito

#Region "Atributos Privados"

    ''' <summary>
    ''' Layout and data of the job being built. Each print or PDF call sets it, and it stays in
    ''' place after the call returns.
    ''' </summary>
    Private objImpressao As basImpressao
    ''' <summary>
    ''' Printing engine for the current job. It is created at the start of each print or PDF call
    ''' and set to Nothing once the engine call completes; if the engine throws, that step is
    ''' skipped and the field keeps the instance.
    ''' </summary>
    Private objNegImpressao As NegImprimir

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Sends the note to the printer, or to a preview when p_blnVisualizar is True, by building the
    ''' job with fnMontaImpressao and passing it to NegImprimir.sbImprimir. The whole job is built
    ''' before printing starts, so a failure in layout or value formatting stops before anything
    ''' reaches the engine.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objNotaDebito As basNotaDebito,
                          ByVal p_blnVisualizar As Boolean)
        Try
            'Cria o objeto de impressão
            objNegImpressao = New NegImprimir

            'Monta a estrutura e os dados para impressão
            objImpressao = fnMontaImpressao(p_objNotaDebito, p_blnVisualizar)

            'Chama a impressão
            objNegImpressao.sbImprimir(objImpressao)

            'Libera o objeto
            objNegImpressao = Nothing

        Catch f_exc As Exception
            ' Any failure in building or printing propagates to the caller; nothing is handled
            ' here.
            Throw f_exc
        End Try
    End Sub

    ''' <summary>
    ''' GERA UM DOCUMENTO PDF com a nota de débito
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objNotaDebito As basNotaDebito,
                          ByVal p_strCaminho As String)
        ' Writes the same layout to a PDF at p_strCaminho through NegImprimir.sbImprimirPdf.
        ' Preview is forced off, but the dialog flag set in fnMontaImpressao is still True; how
        ' the engine treats that flag for file output is decided inside NegImprimir.
        Try
            'Cria o objeto de impressão
            objNegImpressao = New NegImprimir

            'Monta a estrutura e os dados para impressão, se não for visualização 
            objImpressao = fnMontaImpressao(p_objNotaDebito, False)

            'Chama a impressão
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            'Libera o objeto
            objNegImpressao = Nothing

        Catch f_exc As Exception
            Throw f_exc
        End Try
    End Sub

    ''' <summary>
    ''' Item rows per page used by fnMontaDados: a page is full after 10 items and the next item
    ''' opens a new page.
    ''' </summary>
    Const CONST_IntQtdLinhas As Integer = 10
    ''' <summary>
    ''' Left and top margins passed into the print configuration in fnMontaImpressao, in the same
    ''' units as the page size set there.
    ''' </summary>
    Const CONST_BordaEsquerda As Single = 5
    Const CONST_BordaSuperior As Single = 5

    ''' <summary>
    ''' Exports the items as a delimited text file, with a header row of field names and then one
    ''' row per item in Dados order, independent of the print layout. No Cabecalho field is written.
    ''' Values are written as stored, so txPeriodo keeps its raw start@end form rather than the
    ''' formatted dates shown on the printed page.
    ''' </summary>
    Friend Sub sbGerarTXT(ByVal p_objNotaDebito As basNotaDebito,
                          ByVal p_strCaminho As String,
                          ByVal p_chrSeparador As Char)
        Try
            Dim w_stwArquivo As IO.StreamWriter
            ' Append is False, so an existing file at p_strCaminho is replaced. Encoding.Unicode
            ' writes UTF-16 little-endian with a byte-order mark, and whatever reads the file has
            ' to expect that encoding.
            w_stwArquivo = New IO.StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)
            ' Using disposes the writer, which closes the file even when writing a row throws.
            Using w_stwArquivo

            ' Header names follow the item property names in the same order as the row loop below.
            ' A reader that maps columns by position depends on the two staying aligned.
            Dim w_strLinha As String = "txEquipamento" & p_chrSeparador &
                                       "txPeriodo" & p_chrSeparador &
                                       "txQuantidade" & p_chrSeparador &
                                       "txValUnit" & p_chrSeparador &
                                       "txValorTot"
            w_stwArquivo.WriteLine(w_strLinha)

            ' With an empty Dados list the file holds only the header row.
            For w_iColunas As Integer = 0 To p_objNotaDebito.Dados.Count - 1

                ' Fields are joined with p_chrSeparador and are not quoted. With ';' as separator,
                ' a txEquipamento of "A;B" produces six fields on that row instead of five.
                w_strLinha = p_objNotaDebito.Dados(w_iColunas).txEquipamento & p_chrSeparador
                w_strLinha = w_strLinha & p_objNotaDebito.Dados(w_iColunas).txPeriodo & p_chrSeparador
                w_strLinha = w_strLinha & p_objNotaDebito.Dados(w_iColunas).txQuantidade & p_chrSeparador
                w_strLinha = w_strLinha & p_objNotaDebito.Dados(w_iColunas).txValUnit & p_chrSeparador
                w_strLinha = w_strLinha & p_objNotaDebito.Dados(w_iColunas).txValorTot
                w_stwArquivo.WriteLine(w_strLinha)

            Next
            ' Closes the file explicitly; the dispose at the end of the Using block then finds the
            ' writer already closed.
            w_stwArquivo.Close()
            End Using

        Catch f_exc As Exception
            Throw f_exc
        End Try
    End Sub

#Region "Funções Privadas"

    ''' <summary>
    ''' Builds the complete print job from three parts: the page configuration, the layout from
    ''' fnMontaEstrutura and the per-page data from fnMontaDados. Only Preview depends on the
    ''' caller; every other setting is fixed here.
    ''' </summary>
    Private Function fnMontaImpressao(ByVal p_objNotaDebito As basNotaDebito,
                                      ByVal p_blnVisualizar As Boolean) As basImpressao
        Try
            ' A new job object on every call, so nothing from an earlier job carries over into
            ' this one.
            Dim w_objImpressao As New basImpressao

            With w_objImpressao

                'Configurações da impressão, se será direto para impressora ou se ter o visualizador
                .Configuracao.Preview = p_blnVisualizar
                ' The dialog is requested for printing and for preview alike, and sbGerarPDF also
                ' passes through here with this set to True.
                .Configuracao.ExibeDialogo = True

                'Inidica que é "Em Pé"
                .Configuracao.Orientacao = basConfiguracao.enmOrientacao.EmPe

                'Configura o Tamnho da pagina em centimetros
                .Configuracao.Tamanho.Altura = 297
                ' The page is 297 high by 210 wide in portrait. Every line and text coordinate in
                ' fnMontaEstrutura and fnMontaPagina falls inside it (x up to 195, y up to 276),
                ' so those positions share the unit of these two numbers.
                .Configuracao.Tamanho.Largura = 210

                ' Margins come from the class constants, so every job uses the same offset.
                .Configuracao.BordaEsquerda = CONST_BordaEsquerda
                .Configuracao.BordaSuperior = CONST_BordaSuperior

                'Chama a rotina que fará a montagem da Estrutura
                .Estrutura = fnMontaEstrutura(p_objNotaDebito)

                'Chama a rotina que fará montagem dos Dados
                .Dados = fnMontaDados(p_objNotaDebito)

                'Retorna o objeto impressão.
                Return w_objImpressao
            End With

        Catch f_exc As Exception
            Throw f_exc
        End Try
    End Function

    Private Function fnMontaEstrutura(ByVal p_objNotaDebito As basNotaDebito) As basEstrutura
        Try
            'Cria a estrutura
            Dim w_objEstrutura As New basEstrutura

            With w_objEstrutura

                'Imagem de Fundo
                .ImagemFundo = New basImagem
                ' The logo is read from a fixed absolute path, so it is the same for every note
                ' and every machine that prints.
                .ImagemFundo.Caminho = "C:\Elroro\Imagem\Logo.Png"
                .ImagemFundo.Posicao.X = 4
                .ImagemFundo.Posicao.Y = 4
                ' The logo box is 45 wide by 20 tall, starting at (4, 4) in the top-left corner,
                ' above the company details that fnMontaPagina places from y 35 down.
                .ImagemFundo.Tamanho.Altura = 20
                .ImagemFundo.Tamanho.Largura = 45
                ' Full opacity with grayscale off, so the logo is drawn in its own colours.
                .ImagemFundo.Opacidade = 100
                .ImagemFundo.TonsDeCinza = False

                'FAIXAS
                .sbAdicionaRetangulo(
                        Color.Black,
                        0,
                        290,
                        190,
                        5,
                        0)

                'CNPJ
                .sbAdicionaRetangulo(
                        Color.Silver,
                        5,
                        2.5,
                        184.5,
                        7.8,
                        92)

                'RETANGULO BORDAS
                .sbAdicionaRetangulo(
                        Color.Black,
                        0,
                        5,
                        25,
                        170,
                        220)

                'Retangulo Azul 
                .sbAdicionaRetangulo(
                        Color.Silver,
                        4,
                        0.4,
                        20.5,
                        172,
                        222)

                'Retangulo Equipamento
                .sbAdicionaRetangulo(
                        Color.Silver,
                        4,
                        0.4,
                        20.5,
                        170,
                        20)

                'LINHAS
                .sbAdicionaLinha(
                         Color.Black,
                         0,
                         27,
                         267,
                         70,
                         267)

                'LINHAS
                .sbAdicionaLinha(
                         Color.Black,
                         0,
                         74,
                         267,
                         85,
                         267)
                'LINHAS
                .sbAdicionaLinha(
                         Color.Black,
                         0,
                         92,
                         267,
                         120,
                         267)

                'LINHAS
                .sbAdicionaLinha(
                         Color.Black,
                         0,
                         25,
                         276,
                         80,
                         276)

                'CLIENTE
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         60,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Textos.Last is the text created by the call just above, so this value belongs to
                ' the "Cliente:" label at (7, 60). Every text here follows this two-step pattern,
                ' so each pair must stay adjacent and in order, or values land on the wrong
                ' labels. The client name and address lines follow below this label at y 65, 70
                ' and 75, and the CEP at y 80.
                .Textos.Last.sbAdicionaValor("Cliente:")

                'DATA DE EMISSÃO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         145,
                         35,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Emission date label at (145, 35); its value is added later at (176, 35), on the
                ' same row to the right.
                .Textos.Last.sbAdicionaValor("DATA DE EMISSÃO:")

                'FINALIDADE
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         150,
                         50,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Purpose label at (150, 50), paired with txFinalidade placed later at (170, 50).
                .Textos.Last.sbAdicionaValor("FINALIDADE:")

                'EQUIPAMENTO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         45,
                         94,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Centro,
                         0,
                         False,
                         0)
                ' Column headings share y 94, between the grid lines at 90 and 97 from
                ' fnMontaPagina, and are centred between the vertical lines. For example, PERÍODO
                ' at 105 is the midpoint of 90 and 120, QUANT. at 130 is the midpoint of 120 and
                ' 140, and VALOR UNIT. at 155 is the midpoint of 140 and 170.
                .Textos.Last.sbAdicionaValor("EQUIPAMENTO")

                'PERÍODO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         105,
                         94,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Centro,
                         0,
                         False,
                         0)
                ' This heading sits over the column that fnMontaDados fills with the formatted
                ' start and end dates of each item.
                .Textos.Last.sbAdicionaValor("PERÍODO")

                'QUANTIDADE
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         130,
                         94,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Centro,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("QUANT.")

                'VALOR UNITARIO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         155,
                         94,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Centro,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("VALOR UNIT.")

                'VALOR TOTAL
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         183,
                         94,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Centro,
                         0,
                         False,
                         0)
                ' VALOR at 183 is close to 182.5, the midpoint between the vertical line at 170
                ' and the grid's right end at 195.
                .Textos.Last.sbAdicionaValor("VALOR")

                'TOTAL
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         160,
                         223,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Centro,
                         0,
                         False,
                         0)
                ' The total row sits at y 223, just below the grid's closing line at 220. "TOTAL"
                ' and "R$" are centred at 160 and 173, and the amount follows, left-aligned, at
                ' 176.
                .Textos.Last.sbAdicionaValor("TOTAL")

                'R$
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         173,
                         223,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Centro,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("R$")

                'TEXTO OBSERVAÇÃO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         233,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The two fixed notes at y 233 and 238 fall between the lines that fnMontaPagina
                ' draws at 230 and 242, and they read the same on every note.
                .Textos.Last.sbAdicionaValor("Não se trata de uma nota fiscal. Atividade não sujeita ao ISSQN e a emissão de NF, conforme L/C 116/03-item 3.01")

                'TEXTO OBSERVAÇÃO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         238,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("Se você tem alguma dúvida sobre esta fatura, entre em contato com: (00) 0000-0000 ou contato@empresa.example")


                'RESPONSÁVEL PELO RECEBIMENTO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         250,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Signature block: "Local e Data" at y 265 and "Assinatura" at y 275 sit just
                ' above the short horizontal segments added earlier at y 267 and 276. Those
                ' segments serve as the blanks to fill in.
                .Textos.Last.sbAdicionaValor("RESPONSÁVEL PELO RECEBIMENTO")

                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         265,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("Local e Data")

                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         70,
                         266,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Date template whose runs of spaces leave room over the segments at y 267 to
                ' write place, day and month by hand. Only the year is filled in, taken from the
                ' machine's current date when the layout is built, not from txDtEmissao.
                .Textos.Last.sbAdicionaValor(",                   de                                     de " & Date.Today.Year.ToString())

                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         275,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("Assinatura")

                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         210,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The Obra and Vencimento labels sit at y 210 and 215, inside the item grid that
                ' closes at 220. Their values are placed further down at x 17 and x 26.
                .Textos.Last.sbAdicionaValor("Obra:")

                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         215,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("Vencimento:")

                'NOTA DE DÉBITO
                .sbAdicionaTexto(
                         Color.Silver,
                         "ARIAL",
                         24,
                         120,
                         10,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Title in 24-point silver; every other text on the note uses 9 points.
                .Textos.Last.sbAdicionaValor("NOTA DE DEBITO")

                'CNPJ:
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         90,
                         65,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The client CNPJ, municipal registration and phone labels share x 90 at y 65, 70
                ' and 75, the same rows as the client name and address on the left. Each value is
                ' placed just past its label, at x 100, 110 and 104.
                .Textos.Last.sbAdicionaValor("CNPJ:")

                'IM:
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         90,
                         70,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("Ins Municipal:")

                'TELEFONE:
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         90,
                         75,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor("Telefone:")

                'CEP:
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         80,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' CEP label at (7, 80); its value starts at x 15 on the same row.
                .Textos.Last.sbAdicionaValor("CEP:")

                'TEXTO CLIENTE
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         65,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Name and address lines come straight from Cabecalho and are printed without
                ' formatting.
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txRazaoSocial)

                'TEXTO DE ENÇEREÇO 1
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         70,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txEnderecoCliente1)

                'TEXTO DE ENÇEREÇO 2
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         75,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txEnderecoCliente2)

                'TEXTO CEP
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         15,
                         80,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The third address line is treated as the CEP and goes through fnFormataCEP
                ' before printing.
                .Textos.Last.sbAdicionaValor(fnFormataCEP(p_objNotaDebito.Cabecalho.txEnderecoCliente3))

                'NUMERO DO CNPJ
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         100,
                         65,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The client document number is formatted by fnFormataCPFouCNPJ, while the label
                ' printed before it always reads "CNPJ:".
                .Textos.Last.sbAdicionaValor(fnFormataCPFouCNPJ(p_objNotaDebito.Cabecalho.txCnpjCliente))


                'NUMERO DO IM
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         110,
                         70,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txIncricaoMunicipal)

                'NUMERO DO TELEFONE
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         104,
                         75,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txTelefoneCliente)

                'FINALIDADE
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         170,
                         50,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txFinalidade)

                'DATA DE EMISSÃO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         176,
                         35,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The emission date is printed as stored, while the due date below goes through
                ' fnFormatarData. A change in how the date is stored therefore shows up here
                ' unformatted.
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txDtEmissao)

                'NUMERO DE EMISSÃO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         170,
                         20.5,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' Note number at (170, 20.5), in the top-right area below the title at y 10.
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txNumero)

                'DATA DE VENCIMENTO
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         26,
                         215,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The due date goes through the same fnFormatarData used for the item periods.
                .Textos.Last.sbAdicionaValor(fnFormatarData(p_objNotaDebito.Cabecalho.txVencimento))

                'VALOR TOTAL DO MÊS
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         176,
                         223,
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The total is taken as given from txSomaTotal and is not recomputed from the item
                ' rows, so it matches the printed rows only if the caller keeps it consistent with
                ' Dados.
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txSomaTotal)

                'TEXTO DE OBRA
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         17,
                         210,
                         FontStyle.Bold,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)
                ' The Obra value is bold like its label and starts at x 17, just right of "Obra:".
                .Textos.Last.sbAdicionaValor(p_objNotaDebito.Cabecalho.txObra)


                'Retorna o objeto basEstrutura
                Return w_objEstrutura
            End With

        Catch f_exc As Exception
            Throw f_exc
        End Try
    End Function

    ''' <summary>
    ''' Splits the items into pages of at most CONST_IntQtdLinhas rows each. The first page is added
    ''' before the loop, so an empty Dados still yields one page with its grid and column
    ''' definitions but no rows.
    ''' </summary>
    Private Function fnMontaDados(ByVal p_objNotaDebito As basNotaDebito) As List(Of basDadoPagina)
        Try

            'Cria a lista de páginas
            Dim w_lstPaginas As New List(Of basDadoPagina)

            With w_lstPaginas

                ' w_IntNumPagina counts the pages created so far.
                Dim w_IntNumPagina As Integer = 1
                ' w_IntContador counts the rows on the current page. It is separate from the loop
                ' index w_iContador, which runs over all items.
                Dim w_IntContador As Integer = 0

                .Add(fnMontaPagina(p_objNotaDebito, w_IntNumPagina))
                'Adiciona os dados de efetiva'
                For w_iContador As Integer = 0 To p_objNotaDebito.Dados.Count - 1
                    ' A page break happens only when an item arrives on a full page, so exactly 10
                    ' items stay on one page. With 23 items: indexes 0-9 go on page 1, index 10
                    ' opens page 2 for 10-19, and index 20 opens page 3 for 20-22.
                    If (w_IntContador >= CONST_IntQtdLinhas) Then

                        w_IntNumPagina = w_IntNumPagina + 1
                        .Add(fnMontaPagina(p_objNotaDebito, w_IntNumPagina))

                        ' Reset for the new page; the item that caused the break is then counted
                        ' as its first row.
                        w_IntContador = 0

                    End If

                    'Adiciona as colunas
                    .Last.sbAdicionaValorAColuna("TXEQUIPAMENTO", p_objNotaDebito.Dados(w_iContador).txEquipamento)
                    ' txPeriodo must hold the start and end separated by '@'. Each half is
                    ' formatted by fnFormatarData and the two are joined with three spaces.
                    ' Without an '@', Split returns a single element, index 1 throws and the whole
                    ' job stops; any text after a second '@' is dropped.
                    .Last.sbAdicionaValorAColuna("TXPERIODO", fnFormatarData(p_objNotaDebito.Dados(w_iContador).txPeriodo.Split("@"c)(0)) & "   " & fnFormatarData(p_objNotaDebito.Dados(w_iContador).txPeriodo.Split("@"c)(1)))
                    ' Values go to .Last, the most recently opened page. The keys must match the
                    ' column names given to sbAdicionaColuna in fnMontaPagina.
                    .Last.sbAdicionaValorAColuna("TXQUANTIDADE", p_objNotaDebito.Dados(w_iContador).txQuantidade)
                    .Last.sbAdicionaValorAColuna("TXVALUNIT", p_objNotaDebito.Dados(w_iContador).txValUnit)
                    .Last.sbAdicionaValorAColuna("TXVALORTOT", p_objNotaDebito.Dados(w_iContador).txValorTot)
                    ' Counted after the row is added, so the check at the top of the next pass
                    ' sees the filled count.
                    w_IntContador = w_IntContador + 1

                Next

                Return w_lstPaginas
            End With

        Catch f_exc As Exception
            Throw f_exc
        End Try
    End Function

    Private Function fnMontaPagina(ByVal p_objNotaDebito As basNotaDebito,
                                   ByVal p_intNumPagina As Integer) As basDadoPagina
        Try

            Dim w_objPagina As New basDadoPagina

            ' The grid is built from lines. Horizontal lines at y 90 and 97 frame the heading row,
            ' and vertical lines at x 90, 120, 140 and 170 run from 90 to 220 to split the five
            ' columns. The line at 220 closes the item area, and the lines at 230 and 242 frame
            ' the notes placed by fnMontaEstrutura; every horizontal line spans x 5 to 195.
            With w_objPagina

                'Retangulo da Data
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        5,
                        90,
                        195,
                        90)

                'Retangulos Valor Unitario e Valor Total
                'Horizontal
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        5,
                        97,
                        195,
                        97)

                'LINHAS VERTICAIS CABEÇALHO
                'Retangulo Coluna Equipamento vertical 1
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        90,
                        90,
                        90,
                        220)

                'Retangulo Coluna Equipamento vertical 2
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        120,
                        90,
                        120,
                        220)

                'Retangulo Coluna Equipamento vertical 3
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        140,
                        90,
                        140,
                        220)
                'Retangulo Coluna Equipamento vertical 4
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        170,
                        90,
                        170,
                        220)

                'Retangulo vertical equipamento
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        5,
                        220,
                        195,
                        220)

                'Primeira Linha vazia
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        5,
                        242,
                        195,
                        242)

                'Segunda Linha vazia
                .sbAdicionaLinha(
                        Color.Black,
                        0,
                        5,
                        230,
                        195,
                        230)

                'DETALHES EMPRESA
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         35,
                         "Rua Exemplo, 100 - Centro",
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)

                ' Company address, city, phone and CNPJ stack at x 7 from y 35 to 50 in steps of
                ' 5. Unlike the texts in fnMontaEstrutura, here the content is passed in the call
                ' itself rather than attached afterwards through Textos.Last.
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         40,
                         "Cidade UF CEP 00.000-000",
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)

                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         45,
                         "Telefone: (00) 0000-0000",
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)

                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         7,
                         50,
                         "CNPJ: 00.000.000/0001-00",
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)

                ' The municipal registration shares the CNPJ row at y 50, offset to x 55.
                .sbAdicionaTexto(
                         Color.Black,
                         "ARIAL",
                         9,
                         55,
                         50,
                         "IM: 000.000-0",
                         FontStyle.Regular,
                         0,
                         0,
                         basAlinhamento.enmAlinVertical.Topo,
                         basAlinhamento.enmAlinHorizontal.Esquerda,
                         0,
                         False,
                         0)

                'Equipamento
                .sbAdicionaColuna(
                        "TXEQUIPAMENTO",
                        Color.Black,
                        "ARIAL",
                        9,
                        7,
                        100,
                        FontStyle.Regular,
                        0,
                        3,
                        basAlinhamento.enmAlinVertical.Topo,
                        basAlinhamento.enmAlinHorizontal.Esquerda,
                        0)

                'PERÍODO
                .sbAdicionaColuna(
                        "TXPERIODO",
                        Color.Black,
                        "ARIAL",
                        9,
                        92,
                        100,
                        FontStyle.Regular,
                        0,
                        3,
                        basAlinhamento.enmAlinVertical.Topo,
                        basAlinhamento.enmAlinHorizontal.Esquerda,
                        0)

                'QUANTIDADE
                .sbAdicionaColuna(
                        "TXQUANTIDADE",
                        Color.Black,
                        "ARIAL",
                        9,
                        122,
                        100,
                        FontStyle.Regular,
                        0,
                        3,
                        basAlinhamento.enmAlinVertical.Topo,
                        basAlinhamento.enmAlinHorizontal.Esquerda,
                        0)

                'VALOR UNITÁRIO
                .sbAdicionaColuna(
                        "TXVALUNIT",
                        Color.Black,
                        "ARIAL",
                        9,
                        142,
                        100,
                        FontStyle.Regular,
                        0,
                        3,
                        basAlinhamento.enmAlinVertical.Topo,
                        basAlinhamento.enmAlinHorizontal.Esquerda,
                        0)

                'VALOR TOTAL
                .sbAdicionaColuna(
                        "TXVALORTOT",
                        Color.Black,
                        "ARIAL",
                        9,
                        172,
                        100,
                        FontStyle.Regular,
                        0,
                        3,
                        basAlinhamento.enmAlinVertical.Topo,
                        basAlinhamento.enmAlinHorizontal.Esquerda,
                        0)

                ' Columns start at y 100, each 2 units right of its grid line (x 7, 92, 122, 142
                ' and 172 against lines at 5, 90, 120, 140 and 170), and are left-aligned. Their
                ' names are the keys that fnMontaDados fills through sbAdicionaValorAColuna, and
                ' because this method runs once per page, each page gets its own set of these
                ' columns along with its own grid and company details.
                Return w_objPagina
            End With

        Catch f_exc As Exception
            Throw f_exc
        End Try
    End Function


#End Region

#End Region

End Class
