Imports System.Diagnostics
Imports System.IO
Imports Xunit

''' <summary>
''' Cada relatório do ImpressaoServer a partir de um XML de entrada (exemplo/entradas), conferindo o que vai parar nas
''' páginas do PDF (texto extraído com o pdftotext do pacote poppler-utils).
''' </summary>
Public Class ImpressaoServerTests

    ''' <summary>
    ''' Every PDF of these tests goes into one folder under the system temp directory. Each test
    ''' creates the folder before writing, because the tests can run in any order.
    ''' </summary>
    Private Shared ReadOnly strPasta As String = Path.Combine(Path.GetTempPath, "quasaRel.Tests")

    ''' <summary>
    ''' The input XMLs are read from an "entradas" folder next to the test assembly. The caller
    ''' gives the file name without the .xml extension.
    ''' </summary>
    Private Shared Function fnEntrada(ByVal p_strArquivo As String) As String
        Return File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "entradas", p_strArquivo & ".xml"))
    End Function

    ''' <summary>
    ''' Runs pdftotext with "-" as the output file, so the text comes back on standard output in
    ''' UTF-8. p_strOpcoes adds flags such as -bbox. The output is read to the end before
    ''' WaitForExit, so a full pipe cannot leave the child process blocked.
    ''' </summary>
    Private Shared Function fnTextoPdf(ByVal p_strPdf As String, Optional ByVal p_strOpcoes As String = "") As String
        Using objProcesso = Process.Start(New ProcessStartInfo("pdftotext", "-enc UTF-8 " & p_strOpcoes & " """ & p_strPdf & """ -") With {
                                              .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
            Dim strTexto = objProcesso.StandardOutput.ReadToEnd
            objProcesso.WaitForExit()
            Return strTexto
        End Using
    End Function

    ''' <summary>
    ''' Each row gives the report name, the input file, whether page 1 must be landscape, and any
    ''' number of texts that must appear in the extracted text.
    ''' </summary>
    <Theory>
    <InlineData("CARTA_COBRANCA_MODELO1", "CartaCobranca", False, "ACME Comércio Ltda", "NF 1002", "R$ 230,40", "Negativação no banco de dados da SERASA", "fone (82) 3333-1000", "Fone (82) 3333-2000 | Fax", "Pagina 1 de 1")>
    <InlineData("CARTA_COBRANCA_MODELO2", "CartaCobranca", False, "NF 1001", "Decreto nº 18.480")>
    <InlineData("CARTA_COBRANCA_MODELO3", "CartaCobranca", False, "NF 1001", "sem prejuízo da prerrogativa de suspensão")>
    <InlineData("CARTA_COBRANCA_MODELO4", "CartaCobranca", False, "NF 1001", "da Lei nº 8.666/93.")>
    <InlineData("CARTA_COBRANCA_MODELO5", "CartaCobranca", False, "NF 1001", "cadastro da SERASA.")>
    <InlineData("CARTA_COBRANCA_MODELO6", "CartaCobranca", False, "NF 1001", "destinação final dos seus resíduos.")>
    <InlineData("CARTA_COBRANCA_PADRAO", "CartaCobrancaPadrao", False, "Prefeitura Municipal de Exemplo", "NF 1003", "1.500,00", "R$ 1.830,30 (mil oitocentos")>
    <InlineData("CARTA_COBRANCA_GARBEBEX", "CartaCobrancaPadrao", False, "Maceió, 20 de março de 2024.", "Comunicamos que o valor em aberto")>
    <InlineData("CARTA_COBRANCA_GARBEBEX_PREFEITURA", "CartaCobrancaPadrao", False, "NF 1002", "Comunicamos que o valor em aberto", "na SUSPENSÃO DOS SERVIÇOS.")>
    <InlineData("CARTA_COBRANCA_GARBEBEX_PREFEITURA_2", "CartaCobrancaPadrao", False, "NF 1002", "SUSPENSÃO DOS SERVIÇOS")>
    <InlineData("BOLETO", "Boleto", False, "Banco Itaú S.A.", "Construtora Alfa S.A.", "Padaria Pão Quente", "1.500,00", "230,40", "34191.09008 01234.567890", "23790.12345 60000.054321")>
    <InlineData("BOLETO_SAFRA", "Boleto", False, "Padaria Pão Quente", "230,40", "23790.12345 60000.054321")>
    <InlineData("CERTIFICADO_GARBEBEX", "CertificadoGarbebex", True, "Hospital São Lucas", "98.765.432/0001-10", "4455")>
    <InlineData("CERTIFICADO_GARBEBEX_COMPLETO", "CertificadoGarbebexCompleto", True, "CERT-2024-0042", "Hospital São Lucas", "12345678901234", "22345678901234")>
    <InlineData("CERTIFICADO_CTR", "CertificadoCTR", True, "CTR 555", "Lâmpadas fluorescentes", "Óleo lubrificante usado", "200 L")>
    <InlineData("CERTIFICADO_INCINERACAO", "CertificadoIncineracao", True, "Clínica Boa Saúde", "Laboratório Vida", "INC-0102", "Maria Souza")>
    <InlineData("DECLARACAO_COLETA", "DeclaracaoColeta", False, "Supermercado Bom Preço", "Bombona 200 L resíduo orgânico", "Contêiner 1000 L recicláveis", "Maceió, 10 de abril de 2024", "licenciado pela CPRH;", "cargas fracionadas")>
    <InlineData("ETIQUETA_ELDETIA", "EtiquetasEldetia", False, "778 - 12 - 12/04/2024 - 3301", "7780012330100", "7780012330200", "Brasil, 500")>
    <InlineData("TERMO_DEVOLUCAO", "TermodeDevolucao", False, "Padaria Pão Quente", "Construtora Alfa S.A.", "Caixa coletora 13 L", "Tampa de contêiner")>
    <InlineData("ORDEM_SERVICO", "OrdemServico", False, "OS-5001", "OS-5002", "Padaria Pão Quente", "Rota Sul")>
    <InlineData("ORDEM_SERVICO_ROTA", "OrdemServicoRota", False, "Carlos Lima", "OS-5001", "OS-5002", "Em frente à praça")>
    <InlineData("CACAMBAS_RETIRADAS", "CacambasRetiradas", True, "Nordevo Locações", "OS-5002", "Rua B, 20", "05/04/2024")>
    <InlineData("TRANSPORTE_RESIDUOS", "TransporteResiduos", False, "Residencial Mar Azul", "Edifício Sol", "Madeira", "T-3")>
    <InlineData("RELATORIO_DE_OS", "RelatorioDeOs", True, "CT-778", "CT-779", "Rio Largo", "Concluída")>
    <InlineData("NOTA_DEBITO", "NotaDebito", False, "ND-0042", "Caçamba 7 m³", "16/03/2024", "700,00")>
    Public Sub GerarPDF_PoeOsDadosDaEntradaNaPagina(ByVal p_strRelatorio As String, ByVal p_strEntrada As String, ByVal p_blnPaisagem As Boolean,
                                                    ByVal ParamArray p_arrEsperados As String())
        Directory.CreateDirectory(strPasta)
        Dim strPdf = Path.Combine(strPasta, p_strRelatorio & ".pdf")
        ' Deleting the old file first means the checks below read a PDF made by this run, not one
        ' left by an earlier run.
        File.Delete(strPdf)

        Dim strRetorno = New ImpressaoServer().fnGerarPDF(p_strRelatorio, fnEntrada(p_strEntrada), strPdf)

        ' SITUACAO 00 in the returned XML marks success. RelatorioDesconhecido shows that a
        ' failure returns 99.
        Assert.Contains("<SITUACAO>00</SITUACAO>", strRetorno)
        Dim strTexto = fnTextoPdf(strPdf)
        For Each strEsperado In p_arrEsperados
            Assert.Contains(strEsperado, strTexto)
        Next
        ' The word "Teste" must not appear anywhere in any of the reports listed above.
        Assert.DoesNotContain("Teste", strTexto)
        Using objPdf = PdfSharp.Pdf.IO.PdfReader.Open(strPdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            ' Orientation is judged on page 1 only: the page is landscape when its width in points
            ' is greater than its height.
            Assert.Equal(p_blnPaisagem, objPdf.Pages(0).Width.Point > objPdf.Pages(0).Height.Point)
        End Using
    End Sub

    ''' <summary>Na página 1, o rótulo (ou a coluna da esquerda) e o valor ficam dentro da página, um depois do outro.</summary>
    <Theory>
    <InlineData("ORDEM_SERVICO", "OrdemServico", "Cliente:", "Construtora")>
    <InlineData("RELATORIO_DE_OS", "RelatorioDeOs", "OS-5001", "Construtora")>
    <InlineData("ETIQUETA_ELDETIA", "EtiquetasEldetia", "End.:", "Rua")>
    <InlineData("CERTIFICADO_GARBEBEX_COMPLETO", "CertificadoGarbebexCompleto", "Cliente:", "Hospital")>
    Public Sub GerarPDF_PoeORotuloAntesDoValorNaPagina(ByVal p_strRelatorio As String, ByVal p_strEntrada As String,
                                                        ByVal p_strRotulo As String, ByVal p_strValor As String)
        Directory.CreateDirectory(strPasta)
        Dim strPdf = Path.Combine(strPasta, p_strRelatorio & "-posicoes.pdf")
        Call New ImpressaoServer().fnGerarPDF(p_strRelatorio, fnEntrada(p_strEntrada), strPdf)

        ' With -bbox, pdftotext writes each word with its box (xMin, yMin, xMax, yMax) as HTML.
        ' The flags -f 1 -l 1 limit the output to page 1.
        Dim strCaixas = fnTextoPdf(strPdf, "-bbox -f 1 -l 1")
        ' fnX finds the first word that equals p_strPalavra exactly, since the pattern needs the
        ' closing tag right after it. Group 1 gives its left edge (xMin) and group 2 its right
        ' edge (xMax). Both are parsed with the invariant culture because the output uses a dot.
        Dim fnX = Function(p_strPalavra As String, p_intLado As Integer) Double.Parse(Regex.Match(strCaixas,
                      "xMin=""([-\d.]+)"" yMin=""[-\d.]+"" xMax=""([-\d.]+)"" yMax=""[-\d.]+"">" & p_strPalavra & "<").Groups(p_intLado).Value,
                      CultureInfo.InvariantCulture)
        Dim dblLargura = Double.Parse(Regex.Match(strCaixas, "<page width=""([\d.]+)""").Groups(1).Value, CultureInfo.InvariantCulture)
        ' The three ranges require that the label starts inside the page, the value starts at or
        ' after the label's right edge, and the value ends within the page width. For example, a
        ' label at 40..80 and a value at 85..200 on a page 595 wide pass; a value starting at 70
        ' fails.
        Assert.InRange(fnX(p_strRotulo, 1), 0, fnX(p_strRotulo, 2))
        Assert.InRange(fnX(p_strValor, 1), fnX(p_strRotulo, 2), fnX(p_strValor, 2))
        Assert.InRange(fnX(p_strValor, 2), 0, dblLargura)
    End Sub

    ''' <summary>
    ''' ORDEM_SERVICO com as duas vias: o valor do Cliente fica logo acima do traço da sua linha, o X de "1" na caixa Colocar
    ''' (via de cima) e o de "2" na caixa Retirar (via de baixo). Posições lidas do conteúdo da página 1 (y para cima).
    ''' </summary>
    <Fact>
    Public Sub GerarPDF_OrdemServicoPoeOValorSobreOTracoEOXNaCaixa()
        Directory.CreateDirectory(strPasta)
        Dim strPdf = Path.Combine(strPasta, "ORDEM_SERVICO-vias.pdf")
        ' The empty second-copy client and colocar2 elements of the input are filled in, so both
        ' copies of the order print a client and an X.
        Dim strEntrada = fnEntrada("OrdemServico").Replace("<txCliente2 />", "<txCliente2>Segunda Via Ltda</txCliente2>").Replace("<colocar2 />", "<colocar2>2</colocar2>")
        Call New ImpressaoServer().fnGerarPDF("ORDEM_SERVICO", strEntrada, strPdf)

        Dim strConteudo As String
        Using objPdf = PdfSharp.Pdf.IO.PdfReader.Open(strPdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            ' Page 1's content streams are merged into one and read unfiltered as ASCII, so the
            ' drawing operators can be matched with regular expressions.
            strConteudo = Text.Encoding.ASCII.GetString(objPdf.Pages(0).Contents.CreateSingleContent().Stream.UnfilteredValue)
        End Using
        ' For each match, fnNumeros returns the captured groups in order, parsed as invariant
        ' doubles.
        Dim fnNumeros = Function(p_strPadrao As String) Regex.Matches(strConteudo, p_strPadrao).Cast(Of Match).Select(Function(m) m.Groups.Cast(Of Group).Skip(1).
                            Select(Function(g) Double.Parse(g.Value, CultureInfo.InvariantCulture)).ToArray).ToList
        ' A horizontal line is a moveto "x y m" followed by a lineto "x2 y l". The \2
        ' back-reference requires both points to have the same y.
        Dim lstTracos = fnNumeros("([-\d.]+) ([-\d.]+) m\s+([-\d.]+) \2 l")   ' x inicial, y, x final
        ' Rectangles are "x y w h re". Only y and h are kept, so a box spans y to y+h vertically.
        ' The list follows the order of the stream.
        Dim lstCaixas = fnNumeros("[-\d.]+ ([-\d.]+) [-\d.]+ ([-\d.]+) re")    ' y de baixo, altura
        ' x e linha de base de um texto: a translação (cm) mais o deslocamento (Td).
        Dim fnTexto = Function(p_strTexto As String) fnNumeros("1 0 0 1 ([-\d.]+) ([-\d.]+) cm[^()]*?([-\d.]+) ([-\d.]+) Td\s+\(" & Regex.Escape(p_strTexto) & "\)").
                          Select(Function(n) {n(0) + n(2), n(1) + n(3)}).ToList
        For Each strValor In {"Construtora Alfa S.A.", "Segunda Via Ltda"}
            ' Single requires each client value to be drawn exactly once.
            Dim arrValor = fnTexto(strValor).Single
            ' Among the lines whose x range covers the text's start, the line chosen is the one
            ' whose y is nearest to the text's baseline.
            Dim arrTraco = lstTracos.Where(Function(t) t(0) <= arrValor(0) AndAlso arrValor(0) <= t(2)).OrderBy(Function(t) Math.Abs(t(1) - arrValor(1))).First
            ' The baseline must sit 0.5 to 5 points above the line. For example, a line at y=400
            ' with a baseline at 402 passes, while a baseline below the line, or 10 points above
            ' it, fails.
            Assert.InRange(arrValor(1) - arrTraco(1), 0.5, 5)
        Next
        ' The X's are taken in stream order. The first must fall in the first rectangle (Colocar,
        ' upper copy) and the second in the fifth (Retirar, lower copy), so these indexes depend
        ' on the order in which the report draws its boxes.
        Dim lstX = fnTexto("X")
        Assert.InRange(lstX(0)(1), lstCaixas(0)(0), lstCaixas(0)(0) + lstCaixas(0)(1))
        Assert.InRange(lstX(1)(1), lstCaixas(4)(0), lstCaixas(4)(0) + lstCaixas(4)(1))
    End Sub

    ''' <summary>SIM abre a visualização (Danfe.dll, instalada junto do programa), que aqui é fechada assim que aparece.</summary>
    <Fact>
    Public Sub ImprimirCartaCobranca_ComSIMAbreAVisualizacao()
        ' While fnImprimir runs, every Application.Idle closes each visible form and keeps its
        ' caption. This lets the viewer window close as soon as it appears, so the call can
        ' return.
        Dim strJanela As String = Nothing
        Dim objFechar As EventHandler = Sub()
                                            For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
                                                strJanela = frm.Text
                                                frm.Close()
                                            Next
                                        End Sub
        AddHandler Application.Idle, objFechar
        Try
            Assert.Contains("<SITUACAO>00</SITUACAO>", New ImpressaoServer().fnImprimir("CARTA_COBRANCA_MODELO1", fnEntrada("CartaCobranca"), "SIM"))
        Finally
            ' The handler is removed in the Finally, so it cannot close forms of later tests even
            ' if fnImprimir throws.
            RemoveHandler Application.Idle, objFechar
        End Try
        ' The last window closed must have been the viewer, shown by its caption.
        Assert.Equal("Visualização", strJanela)
    End Sub

    <Fact>
    Public Sub ChamaImpressao_DecodificaOEnvelopeEGeraOPdf()
        Dim strPdf = Path.Combine(strPasta, "envelope.pdf")
        Directory.CreateDirectory(strPasta)
        File.Delete(strPdf)
        ' The angle brackets of the inner XML are replaced by marker sequences, so it travels as
        ' plain text inside xmlentrada. The PDF check below only passes if fnChamaImpressao turns
        ' the markers back into XML.
        Dim strEntrada = fnEntrada("NotaDebito").Replace("<", "»gt").Replace(">", "»lt")
        ' This is a VB XML literal. The embedded expressions put the escaped input and the PDF
        ' path in as element text.
        Dim xmlEnvelope = <ENTRADA><CHAVES><REG><relatorio>NOTA_DEBITO</relatorio><xmlentrada><%= strEntrada %></xmlentrada>
                              <caminho><%= strPdf %></caminho></REG></CHAVES></ENTRADA>

        Dim strRetorno = New ImpressaoServer().fnChamaImpressao(xmlEnvelope.ToString)

        ' The answer starts with the code and a slash, and also carries the same SITUACAO XML that
        ' fnGerarPDF returns.
        Assert.StartsWith("00/", strRetorno)
        Assert.Contains("<SITUACAO>00</SITUACAO>", strRetorno)
        Assert.Contains("Construtora Alfa S.A.", fnTextoPdf(strPdf))
    End Sub

    ''' <summary>Uma marca d'água configurada sem assinatura entra na página, como uma imagem a mais.</summary>
    <Fact>
    Public Sub GerarPDF_DeclaracaoComMarcaDAguaESemAssinatura()
        Directory.CreateDirectory(strPasta)
        Dim strMarca = Path.Combine(strPasta, "marca.png")
        ' A 60x20 PNG with one red pixel is enough to give the watermark path a real image file.
        Using bmpMarca As New Drawing.Bitmap(60, 20)
            bmpMarca.SetPixel(1, 1, Drawing.Color.Red)
            bmpMarca.Save(strMarca, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' fnImagens generates the declaration into the same file on each call and counts the
        ' XObject resources of page 1, which hold the page's images.
        Dim fnImagens = Function(p_strEntrada As String) As Integer
                            Dim strPdf = Path.Combine(strPasta, "declaracao.pdf")
                            Assert.Contains("<SITUACAO>00</SITUACAO>", New ImpressaoServer().fnGerarPDF("DECLARACAO_COLETA", p_strEntrada, strPdf))
                            Using objPdf = PdfSharp.Pdf.IO.PdfReader.Open(strPdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                                Return objPdf.Pages(0).Resources.Elements.GetDictionary("/XObject").Elements.Count
                            End Using
                        End Function

        Dim intSemMarca = fnImagens(fnEntrada("DeclaracaoColeta"))
        Dim intComMarca = fnImagens(fnEntrada("DeclaracaoColeta").Replace("<CaminhoMarcaDAgua />", "<CaminhoMarcaDAgua>" & strMarca & "</CaminhoMarcaDAgua>"))

        ' The two inputs differ only in the watermark path, so the image count must grow by
        ' exactly one.
        Assert.Equal(intSemMarca + 1, intComMarca)
    End Sub

    ''' <summary>A linha de local e data da nota de débito traz o ano corrente.</summary>
    <Fact>
    Public Sub GerarPDF_NotaDebitoDataComOAnoCorrente()
        Directory.CreateDirectory(strPasta)
        Dim strPdf = Path.Combine(strPasta, "nota-debito-ano.pdf")

        Assert.Contains("<SITUACAO>00</SITUACAO>", New ImpressaoServer().fnGerarPDF("NOTA_DEBITO", fnEntrada("NotaDebito"), strPdf))

        ' The year comes from the clock, so the test holds in any year. The pattern allows one or
        ' more spaces after "de".
        Assert.Matches("de +" & Date.Today.Year, fnTextoPdf(strPdf))
    End Sub

    ''' <summary>Uma quantidade positiva abaixo de meia etiqueta ainda imprime uma etiqueta.</summary>
    <Fact>
    Public Sub GerarPDF_EtiquetaComQuantidadeFracionadaSai()
        Directory.CreateDirectory(strPasta)
        Dim strPdf = Path.Combine(strPasta, "etiqueta-fracao.pdf")
        ' 0.4 is positive but below half, so simply rounding the quantity would give zero labels.
        ' The test expects the barcode text seen in the full run to still be printed.
        Dim strEntrada = fnEntrada("EtiquetasEldetia").Replace("<Quantidade>2</Quantidade>", "<Quantidade>0.4</Quantidade>")

        Assert.Contains("<SITUACAO>00</SITUACAO>", New ImpressaoServer().fnGerarPDF("ETIQUETA_ELDETIA", strEntrada, strPdf))

        Assert.Contains("7780012330200", fnTextoPdf(strPdf))
    End Sub

    <Fact>
    Public Sub RelatorioDesconhecido_DevolveErro99()
        ' An unknown report name returns 99 together with a message naming the report.
        Dim strRetorno = New ImpressaoServer().fnGerarPDF("RELATORIO_X", "<x/>", Path.Combine(strPasta, "x.pdf"))

        Assert.Contains("<SITUACAO>99</SITUACAO>", strRetorno)
        Assert.Contains("Relatório RELATORIO_X não encontrado.", strRetorno)
    End Sub

    ''' <summary>Onde não há impressora (aqui), imprimir a OS chega à impressora e não grava um PDF.</summary>
    <Fact>
    Public Sub ImprimirOrdemServico_VaiParaAImpressoraENaoParaUmArquivo()
        ' The check only means something on a machine with no printers. Where a printer exists,
        ' the test returns at once and passes.
        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then Return

        ' "NAO" sends the order straight to the printing path. With no printer installed, that
        ' path's error text comes back inside a SITUACAO 99 answer, instead of a PDF being
        ' written.
        Dim strRetorno = New ImpressaoServer().fnImprimir("ORDEM_SERVICO", fnEntrada("OrdemServico"), "NAO")

        Assert.Contains("<SITUACAO>99</SITUACAO>", strRetorno)
        Assert.Contains("No printers are installed.", strRetorno)
    End Sub

End Class
