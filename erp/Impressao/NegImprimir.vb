Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

''' <summary>
''' Põe as páginas de um basImpressao na impressora (sbImprimir) ou num arquivo PDF (sbImprimirPdf). A visualização
''' (Danfe) desenha as mesmas páginas com fnQuantidadePaginas, fnTamanhoPagina e sbDesenharPagina.
''' </summary>
Public Class NegImprimir

    ''' <summary>Um ponto em milímetros.</summary>
    Private Const CONST_MmPorPonto As Double = 25.4 / 72
    ''' <summary>Folga entre duas linhas de texto, além da altura da fonte.</summary>
    Private Const CONST_FolgaLinha As Double = 0.5

    ''' <summary>
    ''' Registers the DejaVu-based resolver for PDFsharp once, before any instance is used. The
    ''' global setting is left alone if another resolver was already installed.
    ''' </summary>
    Shared Sub New()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New resFontes
    End Sub

#Region " Saídas "

    ''' <summary>
    ''' Imprime na impressora padrão. Com Preview abre a visualização de impressão; com ExibeDialogo pergunta a
    ''' impressora antes. Sem impressora instalada, gera InvalidPrinterException.
    ''' </summary>
    Public Sub sbImprimir(ByVal p_objImpressao As basImpressao)
        ' The page counter is shared by the PrintPage and BeginPrint handlers below. It lives
        ' outside them so that it survives from one PrintPage call to the next.
        Dim intPagina As Integer = 0
        Using objDocumento As New PrintDocument
            ' With no printer installed, PrinterSettings is not valid. The method fails here,
            ' before any dialog opens.
            If Not objDocumento.PrinterSettings.IsValid Then Throw New InvalidPrinterException(objDocumento.PrinterSettings)
            Dim objTamanho = fnTamanhoPagina(p_objImpressao)
            objDocumento.DefaultPageSettings.Landscape = objTamanho.Width > objTamanho.Height
            ' PaperSize takes hundredths of an inch, and mm / 0.254 converts to that. The smaller
            ' side is always passed as width and the Landscape flag turns it. For example, 210 ×
            ' 297 mm becomes 827 × 1169.
            objDocumento.DefaultPageSettings.PaperSize = New PaperSize("Relatorio", CInt(Math.Min(objTamanho.Width, objTamanho.Height) / 0.254),
                                                                       CInt(Math.Max(objTamanho.Width, objTamanho.Height) / 0.254))
            ' Draws the current page, then advances the counter. HasMorePages stops the run once
            ' the counter reaches the page count. With 3 pages, after page index 2 the counter is
            ' 3 and printing ends.
            AddHandler objDocumento.PrintPage, Sub(sender, e)
                                                   sbDesenharPagina(p_objImpressao, intPagina, e.Graphics)
                                                   intPagina += 1
                                                   e.HasMorePages = intPagina < fnQuantidadePaginas(p_objImpressao)
                                               End Sub
            ' Resets the counter whenever a print run starts. The preview renders the document
            ' once and may print it again; without the reset, the second run would start past the
            ' last page.
            AddHandler objDocumento.BeginPrint, Sub() intPagina = 0
            If p_objImpressao.Configuracao.Preview Then
                Using objDialogo As New PrintPreviewDialog With {.Document = objDocumento}
                    objDialogo.ShowDialog()
                End Using
            ElseIf p_objImpressao.Configuracao.ExibeDialogo Then
                Using objDialogo As New PrintDialog With {.Document = objDocumento}
                    If objDialogo.ShowDialog() = DialogResult.OK Then objDocumento.Print()
                End Using
            Else
                objDocumento.Print()
            End If
        End Using
    End Sub

    ''' <summary>Grava as páginas no PDF p_strCaminho (substitui o arquivo).</summary>
    Public Sub sbImprimirPdf(ByVal p_objImpressao As basImpressao, ByVal p_strCaminho As String)
        Dim objTamanho = fnTamanhoPagina(p_objImpressao)
        ' The image cache is shared by every page's supPdf. An image used on several pages is
        ' embedded only once.
        Dim dicImagens As New Dictionary(Of Image, XImage)
        Using objPdf As New PdfDocument
            For intPagina = 0 To fnQuantidadePaginas(p_objImpressao) - 1
                Dim objPagina = objPdf.AddPage()
                objPagina.Width = XUnit.FromMillimeter(objTamanho.Width)
                objPagina.Height = XUnit.FromMillimeter(objTamanho.Height)
                Using objGraphics = XGraphics.FromPdfPage(objPagina)
                    ' Each page gets a fresh supPdf over its own XGraphics, but they all share the
                    ' same image cache.
                    sbDesenhar(p_objImpressao, intPagina, New supPdf(objGraphics, dicImagens))
                End Using
            Next
            objPdf.Save(p_strCaminho)
        End Using
    End Sub

#End Region

#Region " Páginas "

    ''' <summary>Uma página por basDadoPagina; sem dados, uma página só com a estrutura.</summary>
    Public Function fnQuantidadePaginas(ByVal p_objImpressao As basImpressao) As Integer
        ' Null or empty Dados still gives one page, so the structure alone is printed.
        Return Math.Max(1, If(p_objImpressao.Dados Is Nothing, 0, p_objImpressao.Dados.Count))
    End Function

    ''' <summary>Largura e altura da página em milímetros, já na orientação pedida.</summary>
    Public Function fnTamanhoPagina(ByVal p_objImpressao As basImpressao) As SizeF
        With p_objImpressao.Configuracao.Tamanho
            Dim sngMaior = CSng(Math.Max(.Largura, .Altura)), sngMenor = CSng(Math.Min(.Largura, .Altura))
            ' Paisagem forces the larger side to be the width. Any other orientation keeps Largura
            ' and Altura as configured, without swapping.
            If p_objImpressao.Configuracao.Orientacao = basConfiguracao.enmOrientacao.Paisagem Then Return New SizeF(sngMaior, sngMenor)
            Return New SizeF(CSng(.Largura), CSng(.Altura))
        End With
    End Function

    ''' <summary>Desenha a página p_intPagina (a partir de 0) num Graphics, em qualquer unidade de página.</summary>
    Public Sub sbDesenharPagina(ByVal p_objImpressao As basImpressao, ByVal p_intPagina As Integer, ByVal p_objGraphics As Graphics)
        ' supGraphics sets the Graphics' PageUnit to Point. The caller's unit is overwritten,
        ' which is why any unit is accepted.
        sbDesenhar(p_objImpressao, p_intPagina, New supGraphics(p_objGraphics))
    End Sub

    Private Sub sbDesenhar(ByVal p_objImpressao As basImpressao, ByVal p_intPagina As Integer, ByVal p_objSuperficie As absSuperficie)
        ' Every position is shifted by the left and top borders. The substitution patterns are
        ' applied to all text drawn on this page.
        Dim objDesenho As New clsDesenho With {.objSuperficie = p_objSuperficie,
                                               .objPadroes = p_objImpressao.Configuracao.PadroesDeSubstituicao,
                                               .dblX = p_objImpressao.Configuracao.BordaEsquerda,
                                               .dblY = p_objImpressao.Configuracao.BordaSuperior}
        ' Drawing order sets what covers what. The background image comes first, then the
        ' structure, then the page data, so later items are painted over earlier ones.
        If p_objImpressao.Estrutura IsNot Nothing Then
            If p_objImpressao.Estrutura.ImagemFundo IsNot Nothing Then objDesenho.sbImagem(p_objImpressao.Estrutura.ImagemFundo)
            objDesenho.sbElementos(p_objImpressao.Estrutura)
        End If
        ' A page index past the end of Dados draws only the structure. This happens for the single
        ' page produced when there is no data.
        If p_objImpressao.Dados IsNot Nothing AndAlso p_intPagina < p_objImpressao.Dados.Count Then
            Dim objPagina = p_objImpressao.Dados(p_intPagina)
            objDesenho.sbElementos(objPagina)
            For Each objColuna In objPagina.Colunas
                objDesenho.sbColuna(objColuna)
            Next
            For Each objBarras In objPagina.CodigosDeBarra
                objDesenho.sbCodigoDeBarra(objBarras)
            Next
            For Each objIcone In objPagina.Icones
                ' An icon is drawn as one centered character in Arial. The point size is chosen so
                ' that the line height, without the gap, equals the icon's height. For example,
                ' Altura 5 mm gives 5 / 0.3528 / 1.15 ≈ 12.3 pt. The alignments stay at their zero
                ' defaults, which the enums name Centro.
                objDesenho.sbTexto(New basTexto With {.Fonte = "ARIAL", .Tamanho = objIcone.Altura / CONST_MmPorPonto / 1.15,
                                                      .X = objIcone.X + objIcone.Largura / 2, .Y = objIcone.Y + objIcone.Altura / 2, .Angulo = objIcone.Angulo}, {New basValor With {.Texto = ChrW(&H2702)}})
            Next
        End If
    End Sub

    ''' <summary>Altura de uma linha de texto (e de uma linha de coluna) na fonte de p_dblTamanho pontos.</summary>
    Friend Shared Function fnAlturaLinha(ByVal p_dblTamanho As Double) As Double
        ' Font height in millimetres times 1.15, plus the fixed gap. For 10 pt: 10 × 0.3528 × 1.15
        ' ≈ 4.06 mm, plus 0.5, gives about 4.56 mm.
        Return p_dblTamanho * CONST_MmPorPonto * 1.15 + CONST_FolgaLinha
    End Function

    ''' <summary>Desenho de uma página: soma as bordas às posições e troca os padrões #Chave em todo texto.</summary>
    Private Class clsDesenho
        ''' <summary>
        ''' The border offsets dblX and dblY are added to every coordinate before it reaches the
        ''' surface.
        ''' </summary>
        Public objSuperficie As absSuperficie
        Public objPadroes As basPadroesDeSubstituicao
        Public dblX, dblY As Double
        ''' <summary>
        ''' The file cache is shared by all drawings and keyed by path. A file is loaded on first
        ''' use and reused afterwards, so access is locked.
        ''' </summary>
        Private Shared ReadOnly dicArquivos As New Dictionary(Of String, Image)

        Public Sub sbElementos(ByVal p_objElementos As basElementos)
            For Each objImagem In p_objElementos.Imagens
                sbImagem(objImagem)
            Next
            For Each objRetangulo In p_objElementos.Retangulos
                ' Rectangles are drawn as outlines only. Circulo draws the ellipse inscribed in
                ' the same box.
                objSuperficie.sbRetangulo(objRetangulo.Traco, dblX + objRetangulo.Posicao.X, dblY + objRetangulo.Posicao.Y, objRetangulo.Tamanho.Largura,
                                          objRetangulo.Tamanho.Altura, False, objRetangulo.Circulo)
            Next
            For Each objLinha In p_objElementos.Linhas
                ' Structure lines use base Y 0. Column rows pass their own Y instead.
                sbLinha(objLinha, 0)
            Next
            For Each objTexto In p_objElementos.Textos
                sbTexto(objTexto, objTexto.Valores)
            Next
        End Sub

        Public Sub sbLinha(ByVal p_objLinha As basLinha, ByVal p_dblBaseY As Double)
            objSuperficie.sbLinha(p_objLinha.Traco, dblX + p_objLinha.PontoA.X, dblY + p_dblBaseY + p_objLinha.PontoA.Y,
                                  dblX + p_objLinha.PontoB.X, dblY + p_dblBaseY + p_objLinha.PontoB.Y)
        End Sub

        ''' <summary>Imagem de Imagem ou do arquivo Caminho; um arquivo que não existe fica fora da página.</summary>
        Public Sub sbImagem(ByVal p_objImagem As basImagem)
            Dim objImagem As Image = p_objImagem.Imagem
            If objImagem Is Nothing Then
                ' An empty path or a missing file draws nothing and raises no error.
                If String.IsNullOrWhiteSpace(p_objImagem.Caminho) OrElse Not System.IO.File.Exists(p_objImagem.Caminho) Then Exit Sub
                SyncLock dicArquivos
                    If Not dicArquivos.ContainsKey(p_objImagem.Caminho) Then dicArquivos(p_objImagem.Caminho) = Image.FromFile(p_objImagem.Caminho)
                    objImagem = dicArquivos(p_objImagem.Caminho)
                End SyncLock
            End If
            ' Opacity or grayscale produces a new adjusted bitmap on every call. The cached or
            ' supplied image is never modified.
            If p_objImagem.Opacidade < 100 OrElse p_objImagem.TonsDeCinza Then objImagem = fnAjustarImagem(objImagem, p_objImagem)
            objSuperficie.sbImagem(objImagem, dblX + p_objImagem.Posicao.X, dblY + p_objImagem.Posicao.Y, p_objImagem.Tamanho.Largura, p_objImagem.Tamanho.Altura)
        End Sub

        Private Shared Function fnAjustarImagem(ByVal p_objImagem As Image, ByVal p_objAjuste As basImagem) As Image
            ' Opacidade is a percentage, clamped at 0 from below. For example, 40 becomes an alpha
            ' factor of 0.4.
            Dim sngA = CSng(Math.Max(0, p_objAjuste.Opacidade) / 100)
            Dim objMatriz As ColorMatrix
            If p_objAjuste.TonsDeCinza Then
                ' Each output R, G and B channel gets the same weighted sum of the source channels
                ' (0.3 R + 0.59 G + 0.11 B), which turns the image gray. The alpha row scales
                ' transparency by sngA.
                objMatriz = New ColorMatrix({New Single() {0.3, 0.3, 0.3, 0, 0}, New Single() {0.59, 0.59, 0.59, 0, 0},
                                             New Single() {0.11, 0.11, 0.11, 0, 0}, New Single() {0, 0, 0, sngA, 0}, New Single() {0, 0, 0, 0, 1}})
            Else
                ' A new ColorMatrix starts as the identity. Only alpha is scaled here, so the
                ' colours are unchanged.
                objMatriz = New ColorMatrix With {.Matrix33 = sngA}
            End If
            ' ARGB keeps the reduced alpha that the matrix produces.
            Dim objNova As New Bitmap(p_objImagem.Width, p_objImagem.Height, PixelFormat.Format32bppArgb)
            Using objGraphics = Graphics.FromImage(objNova), objAtributos As New ImageAttributes
                objAtributos.SetColorMatrix(objMatriz)
                objGraphics.DrawImage(p_objImagem, New Rectangle(0, 0, objNova.Width, objNova.Height), 0, 0, p_objImagem.Width, p_objImagem.Height,
                                      GraphicsUnit.Pixel, objAtributos)
            End Using
            Return objNova
        End Function

        ''' <summary>Cada valor é uma linha da coluna, uma altura de linha (mais o Espacamento) abaixo da anterior.</summary>
        Public Sub sbColuna(ByVal p_objColuna As basColuna)
            ' Row step example: Tamanho 8 and Espacamento 1 give 8 × 0.3528 × 1.15 + 0.5 + 1 ≈
            ' 4.75 mm.
            Dim dblPasso = fnAlturaLinha(p_objColuna.Tamanho) + p_objColuna.Espacamento
            For intI = 0 To p_objColuna.Valores.Count - 1
                Dim dblLinhaY = p_objColuna.Y + intI * dblPasso
                sbTexto(p_objColuna, {p_objColuna.Valores(intI)}, dblLinhaY)
                ' Linhas is read in parallel with Valores, by the same index. It needs an entry
                ' for every value; a Nothing entry draws no line for that row.
                If p_objColuna.Linhas(intI) IsNot Nothing Then sbLinha(p_objColuna.Linhas(intI), dblLinhaY)
            Next
        End Sub

        Public Sub sbCodigoDeBarra(ByVal p_objBarras As basBarras)
            ' An empty value draws no bars and no text.
            If String.IsNullOrEmpty(p_objBarras.Valor) Then Exit Sub
            Dim lstModulos = basCodigoDeBarra.fnModulos(p_objBarras.Tipo, p_objBarras.Valor)
            ' Module width is the total width divided by the module count. An I2of5 code "12" has
            ' 4 + 18 + 5 = 27 modules, so a 27 mm width gives 1 mm per module.
            Dim dblModulo = p_objBarras.Largura / lstModulos.Sum()
            ' Showing the text reserves one text line at the bottom, which shortens the bars.
            Dim dblAltura = p_objBarras.Altura - If(p_objBarras.ExibeTexto, fnAlturaLinha(p_objBarras.Texto.Tamanho), 0)
            Dim dblPosicao = dblX + p_objBarras.X
            Dim objTraco As New basTraco With {.Cor = p_objBarras.Texto.Cor}
            For intI = 0 To lstModulos.Count - 1
                ' Even indexes are bars and are filled. Odd indexes are spaces and only move the
                ' position forward.
                If intI Mod 2 = 0 Then objSuperficie.sbRetangulo(objTraco, dblPosicao, dblY + p_objBarras.Y, lstModulos(intI) * dblModulo, dblAltura, True, False)
                dblPosicao += lstModulos(intI) * dblModulo
            Next
            If p_objBarras.ExibeTexto Then
                ' The barcode's own Texto object is overwritten. Its X, Y and alignment always
                ' become centered under the bars.
                With p_objBarras.Texto
                    .X = p_objBarras.X + p_objBarras.Largura / 2
                    .Y = p_objBarras.Y + dblAltura
                    .AlinhamentoHorizontal = basAlinhamento.enmAlinHorizontal.Centro
                    .AlinhamentoVertical = basAlinhamento.enmAlinVertical.Topo
                End With
                sbTexto(p_objBarras.Texto, {New basValor With {.Texto = p_objBarras.Valor}})
            End If
        End Sub

        ''' <summary>Desenha os valores de um texto, uma linha abaixo da outra, com quebra, recuo, alinhamento e ângulo.</summary>
        Public Sub sbTexto(ByVal p_objTexto As basTexto, ByVal p_lstValores As IEnumerable(Of basValor), Optional ByVal p_dblY As Double? = Nothing)
            ' The optional Y replaces the text's own Y. Column rows use it to place each value.
            Dim dblAncoraX = dblX + p_objTexto.X, dblAncoraY = dblY + If(p_dblY, p_objTexto.Y)
            Dim dblPasso = fnAlturaLinha(p_objTexto.Tamanho) + p_objTexto.Espacamento
            Dim dblFonte = p_objTexto.Tamanho * CONST_MmPorPonto
            ' Vertical offset by enum value: Centro shifts by half the line box (0.575 = 1.15 /
            ' 2), Topo by 0, Baixo by the full box, and Baseline by 0.93 of the font height. At 10
            ' pt (3.53 mm), Centro shifts up about 2.03 mm.
            Dim dblDy As Double = Choose(CInt(p_objTexto.AlinhamentoVertical) + 1, -dblFonte * 0.575, 0, -dblFonte * 1.15, -dblFonte * 0.93)
            Dim dblRecuo = p_objTexto.Recuo
            For Each objValor In p_lstValores
                ' A value's own Estilo, when set, overrides the text's style.
                Dim enmEstilo = If(objValor.Estilo, p_objTexto.Estilo)
                ' Patterns are substituted and each tab becomes four spaces before wrapping, so
                ' widths are measured on the final text.
                Dim lstLinhas = fnQuebrarLinhas(objPadroes.fnSubstituir(objValor.Texto).Replace(vbTab, "    "), p_objTexto, enmEstilo, dblRecuo)
                For intI = 0 To lstLinhas.Count - 1
                    Dim strLinha = lstLinhas(intI)
                    Dim dblLargura = objSuperficie.fnLargura(strLinha, p_objTexto, enmEstilo)
                    Dim dblDx As Double
                    Select Case CInt(p_objTexto.AlinhamentoHorizontal)
                        Case basAlinhamento.enmAlinHorizontal.Direita : dblDx = -dblLargura
                        Case basAlinhamento.enmAlinHorizontal.Centro
                            ' Centro centers inside X..X+Largura only when wrapping is on with a
                            ' width. For example, Largura 50 and a 30 mm line give dx = 10.
                            ' Otherwise the line is centered on X itself.
                            dblDx = If(p_objTexto.Quebra AndAlso p_objTexto.Largura > 0, (p_objTexto.Largura - dblLargura) / 2, -dblLargura / 2)
                        ' MeioDaArea centers in the area whenever Largura > 0, whether or not
                        ' Quebra is set. Without a width it behaves like Esquerda.
                        Case basAlinhamento.enmAlinHorizontal.MeioDaArea : dblDx = If(p_objTexto.Largura > 0, (p_objTexto.Largura - dblLargura) / 2, 0)
                        ' Esquerda and JustificadoPreserva land here. The indent applies only to
                        ' the first line.
                        Case Else : dblDx = If(intI = 0, dblRecuo, 0)
                    End Select
                    ' Every line of the value except its last is spread to the width. A 0 dx from
                    ' an indent also reduces the width passed.
                    If p_objTexto.AlinhamentoHorizontal = basAlinhamento.enmAlinHorizontal.JustificadoPreserva AndAlso intI < lstLinhas.Count - 1 Then
                        sbLinhaJustificada(strLinha, p_objTexto, enmEstilo, If(objValor.Cor, p_objTexto.Cor), dblAncoraX, dblAncoraY, dblDx, dblDy,
                                           p_objTexto.Largura - dblDx)
                    Else
                        objSuperficie.sbTexto(strLinha, p_objTexto, enmEstilo, If(objValor.Cor, p_objTexto.Cor), dblAncoraX, dblAncoraY, dblDx, dblDy)
                    End If
                    ' dblDy keeps growing across values, so each value starts one line below the
                    ' previous value's last line.
                    dblDy += dblPasso
                    ' Clearing the indent confines it to the very first line of the first value.
                    dblRecuo = 0
                Next
            Next
        End Sub

        ''' <summary>Espalha as palavras da linha pela largura, da margem esquerda à direita.</summary>
        Private Sub sbLinhaJustificada(ByVal p_strLinha As String, ByVal p_objTexto As basTexto, ByVal p_enmEstilo As FontStyle, ByVal p_objCor As Color,
                                       ByVal p_dblX As Double, ByVal p_dblY As Double, ByVal p_dblDx As Double, ByVal p_dblDy As Double, ByVal p_dblLargura As Double)
            ' Empty entries are dropped, so runs of spaces do not make extra gaps.
            Dim arrPalavras = p_strLinha.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim dblOcupado = arrPalavras.Sum(Function(p) objSuperficie.fnLargura(p, p_objTexto, p_enmEstilo))
            ' With one word the gap is 0, so that word is left-aligned. Example: width 50, four
            ' words that occupy 38 give a gap of 4.
            Dim dblVao = If(arrPalavras.Length > 1, (p_dblLargura - dblOcupado) / (arrPalavras.Length - 1), 0)
            For Each strPalavra In arrPalavras
                objSuperficie.sbTexto(strPalavra, p_objTexto, p_enmEstilo, p_objCor, p_dblX, p_dblY, p_dblDx, p_dblDy)
                p_dblDx += objSuperficie.fnLargura(strPalavra, p_objTexto, p_enmEstilo) + dblVao
            Next
        End Sub

        ''' <summary>Linhas do valor: quebra nas mudanças de linha e, com Largura e Quebra (ou justificado), nas palavras.</summary>
        Private Function fnQuebrarLinhas(ByVal p_strTexto As String, ByVal p_objTexto As basTexto, ByVal p_enmEstilo As FontStyle,
                                         ByVal p_dblRecuo As Double) As List(Of String)
            Dim lstLinhas As New List(Of String)
            ' CRLF is normalized to LF. Every paragraph then starts a new line, and an empty value
            ' yields one empty line.
            For Each strParagrafo In p_strTexto.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
                ' Without wrapping (or justification) or without a positive Largura, each
                ' paragraph is one line of any length.
                If Not (p_objTexto.Quebra OrElse p_objTexto.AlinhamentoHorizontal = basAlinhamento.enmAlinHorizontal.JustificadoPreserva) OrElse p_objTexto.Largura <= 0 Then lstLinhas.Add(strParagrafo) : Continue For
                Dim strLinha As String = ""
                ' Splitting on a single space keeps empty words. Repeated spaces therefore survive
                ' inside a wrapped line.
                For Each strPalavra In strParagrafo.Split(" "c)
                    Dim strNova = If(strLinha = "", strPalavra, strLinha & " " & strPalavra)
                    ' The indent narrows only the first line of the value, that is, while no line
                    ' has been emitted yet.
                    Dim dblDisponivel = p_objTexto.Largura - If(lstLinhas.Count = 0, p_dblRecuo, 0)
                    ' The non-empty check keeps a word wider than the area on its own line, where
                    ' it overflows instead of looping.
                    If strLinha <> "" AndAlso objSuperficie.fnLargura(strNova, p_objTexto, p_enmEstilo) > dblDisponivel Then
                        lstLinhas.Add(strLinha)
                        strLinha = strPalavra
                    Else
                        strLinha = strNova
                    End If
                Next
                lstLinhas.Add(strLinha)
            Next
            Return lstLinhas
        End Function
    End Class

#End Region

End Class
