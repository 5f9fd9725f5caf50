' Builds the fixed drawing of a bank slip page as a new basEstrutura holding straight rules and
' caption texts. The page has three stacked blocks with the same grid. The second block repeats
' the first one's y values plus 99, and the third plus 199. Most coordinates are written as 4
' times a value, and the full width is 11 * 17 = 187. Each caption is added in two steps:
' sbAdicionaTexto creates a text, then Textos.Last.sbAdicionaValor attaches its string. That
' pairing ties correctness to call order.
Option Strict Off
Option Explicit On

Imports Impressao
Imports Impressao.basAlinhamento
Imports System.Drawing

Partial Friend Class negBoleto

    ''' <summary>
    ''' Returns a freshly built structure on every call, so two slips never share lines or texts.
    ''' The work is one long sequence of builder calls with literal coordinates. To move a field
    ''' consistently, change its receipt value and the matching values 99 and 199 further down.
    ''' </summary>
    Private Function fnMontaEstruturaBradesco(ByVal p_objBoleto As basBoleto) As basEstrutura
        ' Any exception raised by a builder call leaves the half-built structure behind and
        ' reaches the caller through the Catch below, so a partial layout is never returned.
        Try

            ' Created locally and owned by the caller once returned; nothing in this method keeps
            ' a reference to it.
            Dim objEstrutura As New basEstrutura

            ' Every dot-prefixed call below targets objEstrutura, including .Textos.Last, which
            ' reads the text list of this same structure.
            With objEstrutura

                'Linhas do Recibo
                .sbAdicionaLinha(Color.Black, 0, 0, 8, 11 * 17, 8)
                ' The last four numbers of sbAdicionaLinha read as two points. Horizontal rules
                ' repeat the y value, and vertical ones like this repeat the x. Here x = 36 and,
                ' next, x = 57.5 (4 * 14.375) run from y 0 to 8, splitting the strip above the
                ' full-width rule at y = 8 into three cells.
                .sbAdicionaLinha(Color.Black, 0, 4 * 9, 0, 4 * 9, 8)
                .sbAdicionaLinha(Color.Black, 0, 4 * 14.375, 0, 4 * 14.375, 8)
                ' Full-width row rules at y 14.5, 21, 27.5 and 34 step by 6.5 (4 * 1.625). The
                ' captions added later sit about 1.3 below each of these.
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 3.625, 11 * 17, 4 * 3.625)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 5.25, 11 * 17, 4 * 5.25)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 6.875, 11 * 17, 4 * 6.875)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 8.5, 11 * 17, 4 * 8.5)
                ' The column divider at x = 132.5 (4 * 33.125) runs from y 8 to 66.5. It separates
                ' the left fields from the right column, whose captions start at x = 133.
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 8, 4 * 33.125, 4 * 16.625)
                ' The rule at y = 66.5 closes the receipt grid; the payer caption is placed 1.3
                ' below it.
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 16.625, 11 * 17, 4 * 16.625)
                ' Right-column rules at y 40.5, 47, 53.5 and 60 start at the divider (132.5)
                ' rather than 0. This leaves the left side open from y 34 to 66.5 for the
                ' instructions area.
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 10.125, 11 * 17, 4 * 10.125)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 11.75, 11 * 17, 4 * 11.75)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 13.375, 11 * 17, 4 * 13.375)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 15, 11 * 17, 4 * 15)
                ' Dividers inside the rows from y 21 to 34: x = 32, 59 and 98.5 cross both rows, x
                ' = 46 only the lower one (27.5 to 34), and x = 80 only the upper one (21 to
                ' 27.5). Captions in these cells start 0.5 to the right of a divider.
                .sbAdicionaLinha(Color.Black, 0, 4 * 8, 4 * 5.25, 4 * 8, 4 * 8.5)
                .sbAdicionaLinha(Color.Black, 0, 4 * 14.75, 4 * 5.25, 4 * 14.75, 4 * 8.5)
                .sbAdicionaLinha(Color.Black, 0, 4 * 24.625, 4 * 5.25, 4 * 24.625, 4 * 8.5)
                .sbAdicionaLinha(Color.Black, 0, 4 * 11.5, 4 * 6.875, 4 * 11.5, 4 * 8.5)
                .sbAdicionaLinha(Color.Black, 0, 4 * 20, 4 * 5.25, 4 * 20, 4 * 6.875)

                'Linhas do Boleto
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 20.625, 11 * 17, 4 * 20.625)
                ' The rule at y = 82.5 falls in the receipt's lower text area, between the
                ' payer/guarantor caption (80.8) and the cheque wording (84.3). From here the
                ' rules are the receipt's plus 99, for example 4 * 26.75 = 107 = 8 + 99.
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 26.75, 11 * 17, 4 * 26.75)
                ' The header strip of the middle block: x = 36 and 57.5 span y 99 to 107, the
                ' receipt's 0 to 8 shifted by 99.
                .sbAdicionaLinha(Color.Black, 0, 4 * 9, 4 * 24.75, 4 * 9, 4 * 26.75)
                .sbAdicionaLinha(Color.Black, 0, 4 * 14.375, 4 * 24.75, 4 * 14.375, 4 * 26.75)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 28.375, 11 * 17, 4 * 28.375)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 30, 11 * 17, 4 * 30)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 31.625, 11 * 17, 4 * 31.625)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 33.25, 11 * 17, 4 * 33.25)
                ' The middle block's column divider spans y 107 to 165.5, which is the receipt's 8
                ' to 66.5 plus 99.
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 26.75, 4 * 33.125, 4 * 41.375)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 41.375, 11 * 17, 4 * 41.375)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 34.875, 11 * 17, 4 * 34.875)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 36.5, 11 * 17, 4 * 36.5)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 38.125, 11 * 17, 4 * 38.125)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 39.75, 11 * 17, 4 * 39.75)
                ' These are the same row dividers as the receipt (x 32, 59, 98.5, 46, 80), shifted
                ' to y 129 to 142.
                .sbAdicionaLinha(Color.Black, 0, 4 * 8, 4 * 30, 4 * 8, 4 * 33.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 14.75, 4 * 30, 4 * 14.75, 4 * 33.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 24.625, 4 * 30, 4 * 24.625, 4 * 33.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 11.5, 4 * 31.625, 4 * 11.5, 4 * 33.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 20, 4 * 30, 4 * 20, 4 * 31.625)
                'Linhas da ficha de compensacao
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 45.375, 11 * 17, 4 * 45.375)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 51.75, 11 * 17, 4 * 51.75)
                ' The header strip of the last block spans y 199 to 207, directly below the middle
                ' block's dashed line at y 193.
                .sbAdicionaLinha(Color.Black, 0, 4 * 9, 4 * 49.75, 4 * 9, 4 * 51.75)
                .sbAdicionaLinha(Color.Black, 0, 4 * 14.375, 4 * 49.75, 4 * 14.375, 4 * 51.75)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 53.375, 11 * 17, 4 * 53.375)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 55, 11 * 17, 4 * 55)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 56.625, 11 * 17, 4 * 56.625)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 58.25, 11 * 17, 4 * 58.25)
                ' The last block's column divider spans y 207 to 265.5, the receipt's 8 to 66.5
                ' plus 199.
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 51.75, 4 * 33.125, 4 * 66.375)
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 66.375, 11 * 17, 4 * 66.375)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 59.875, 11 * 17, 4 * 59.875)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 61.5, 11 * 17, 4 * 61.5)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 63.125, 11 * 17, 4 * 63.125)
                .sbAdicionaLinha(Color.Black, 0, 4 * 33.125, 4 * 64.75, 11 * 17, 4 * 64.75)
                .sbAdicionaLinha(Color.Black, 0, 4 * 8, 4 * 55, 4 * 8, 4 * 58.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 14.75, 4 * 55, 4 * 14.75, 4 * 58.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 24.625, 4 * 55, 4 * 24.625, 4 * 58.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 11.5, 4 * 56.625, 4 * 11.5, 4 * 58.25)
                .sbAdicionaLinha(Color.Black, 0, 4 * 20, 4 * 55, 4 * 20, 4 * 56.625)
                ' The final rule at y = 280.5 closes the page below the last block's lowest
                ' caption, which sits at 274.8.
                .sbAdicionaLinha(Color.Black, 0, 0, 4 * 70.125, 11 * 17, 4 * 70.125)

                '---------------------------- Textos do Recibo ----------------------------'
                .sbAdicionaTexto(Color.Black, "ARIAL", 12, 183, 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Direita, 0, False)
                ' sbAdicionaValor goes to whatever text was added last, so each pair must stay
                ' adjacent. A text call inserted between the two would receive this string, and
                ' this text would stay without one. This caption is size 12, right-aligned at x =
                ' 183 and y = 4, inside the top strip.
                .Textos.Last.sbAdicionaValor("Recibo do Pagador")

                ' Size-6 captions at x = 0 and y 9.25, 15.8, 22.3, 28.8 and 35.3. Each sits just
                ' under the rule that opens its row: 8 + 1.25 = 9.25, then 14.5 + 1.3 = 15.8, and
                ' so on in steps of 6.5.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 9.25, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Local de Pagamento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 15.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Beneficiário")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 22.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Data do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 28.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Uso do Banco")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 35.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                ' This caption at y = 35.3 heads the open left area between y 34 and 66.5, which
                ' has no row rules on that side.
                .Textos.Last.sbAdicionaValor("Instruções (Todas as informações deste bloqueto são de exclusiva responsabilidade do beneficiário.)")

                ' Right-column captions sit at x = 133 (4 * 33.25), 0.5 past the 132.5 divider.
                ' For the first five rows they share the y values of the left captions.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 9.25, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Vencimento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 15.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Agência/Código Beneficiário")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 22.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Nosso Número")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 28.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(=) Valor do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 35.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")
                ' Mora/Multa at 48.3 = 47 + 1.3 and Valor Cobrado at 61.3 = 60 + 1.3. The
                ' right-column rows opening at y 40.5 and 53.5 get no caption here.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 48.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(+) Mora/Multa")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 61.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(=) Valor Cobrado")

                ' Captions at x 32.5, 59.5, 80.5 and 99 each sit 0.5 right of the dividers at 32,
                ' 59, 80 and 98.5 within the row from y 21 to 27.5.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 8.125, 22.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Número do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 14.875, 22.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Espécie do Doc.")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 20.125, 22.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Aceite")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 24.75, 22.3, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Data do Processamento")

                ' Espécie at x = 46.5 belongs to the cell opened by the x = 46 divider, which
                ' exists only in this lower row. The upper row has Aceite at 80.5 instead.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 8.125, 28.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Carteira")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 11.625, 28.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Espécie")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 14.875, 28.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Quantidade")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 24.75, 28.8, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Valor")

                ' y = 67.8 (4 * 16.95) is 1.3 below the closing rule at 66.5, starting the payer
                ' area under the grid.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 16.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Pagador")

                ' Writing 33.25 * 4 instead of 4 * 33.25 gives the same x of 133. The three
                ' right-side captions step down by 8, to y 67.8, 75.8 and 83.8.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 33.25 * 4, 16.95 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("CPF/CNPJ do Pagador")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 33.25 * 4, 18.95 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Código de Baixa")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 33.25 * 4, 20.95 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Autenticação Mecânica")

                ' Pagador/Avalista at 80.8 lies above the 82.5 rule. The three cheque lines below
                ' it sit at 84.3, 87 and 89.5.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 20.2, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Pagador/Avalista")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 21.075 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                ' The run of spaces inside the string is part of the printed text and leaves a gap
                ' between the two phrases; trimming it closes that gap.
                .Textos.Last.sbAdicionaValor("Recebimento através do cheque num.                             do banco")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 21.75 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Esta quitação só terá validade após o pagamento do cheque pelo")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 22.375 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("banco Pagador.")
                ' The row of dashes at size 12 and y = 94 is drawn as characters. Its reach across
                ' the page comes from the character count, not from a coordinate.
                .sbAdicionaTexto(Color.Black, "ARIAL", 12, 0, 23.5 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("-----------------------------------------------------------------------------------------------------------------------------------")

                ' Size 8 at x = 2 and y = 12.5, inside the first row (8 to 14.5) under the Local
                ' de Pagamento caption at 9.25.
                .sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 4 * 3.125, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Pagável preferencialmente na Rede Bradesco ou Bradesco Expresso")

                ' From here the captions repeat the receipt's with y plus 99. This one is at 4 *
                ' 25.75 = 103 = 4 + 99, right-aligned at 183 in the middle header strip.
                .sbAdicionaTexto(Color.Black, "ARIAL", 12, 183, 4 * 25.75, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Direita, 0, False)
                .Textos.Last.sbAdicionaValor("Ficha de Caixa")

                ' 27.0625 * 4 = 108.25 = 9.25 + 99, and the following captions continue at 114.8,
                ' 121.3, 127.8 and 134.3.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 27.0625 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Local de Pagamento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 28.7 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Beneficiário")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 30.325 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Data do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 31.95 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Uso do Banco")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 33.575 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                ' The instructions caption at 134.3 heads the open left area of the middle block,
                ' between y 133 and 165.5.
                .Textos.Last.sbAdicionaValor("Instruções (Todas as informações deste bloqueto são de exclusiva responsabilidade do beneficiário.)")

                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 27.0625 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Vencimento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 28.7 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Agência/Código Beneficiário")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 30.325 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Nosso Número")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 31.95 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(=) Valor do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 33.575 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")
                ' 36.825 * 4 = 147.3 = 48.3 + 99 and 40.075 * 4 = 160.3 = 61.3 + 99, matching the
                ' receipt's two labelled right-column rows.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 36.825 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(+) Mora/Multa")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 40.075 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(=) Valor Cobrado")

                ' 4 * 30.325 = 121.3 = 22.3 + 99. The x values match the receipt's, since only y
                ' is shifted between blocks.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 8.125, 4 * 30.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Número do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 14.875, 4 * 30.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Espécie do Doc.")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 20.125, 4 * 30.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Aceite")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 24.75, 4 * 30.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Data do Processamento")

                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 8.125, 4 * 31.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Carteira")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 11.625, 4 * 31.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Espécie")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 14.875, 4 * 31.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Quantidade")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 24.75, 4 * 31.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Valor")

                ' 4 * 41.7 = 166.8 = 67.8 + 99, just under the middle block's closing rule at
                ' 165.5.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 41.7, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Pagador")

                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 4 * 41.7, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("CPF/CNPJ do Pagador")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 4 * 43.7, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Código de Baixa")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 4 * 45.7, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Autenticação Mecânica")

                ' Pagador/Avalista at 179.8 sits above the 181.5 rule, and the cheque lines at
                ' 183.3, 186 and 188.5 sit below it.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 44.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Pagador/Avalista")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 45.825, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Recebimento através do cheque num.                             do banco")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 46.5, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Esta quitação só terá validade após o pagamento do cheque pelo")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 47.125 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("banco Pagador.")
                ' The dashed row at 48.25 * 4 = 193 = 94 + 99 lies between the middle block's
                ' cheque text and the last block's header strip starting at 199.
                .sbAdicionaTexto(Color.Black, "ARIAL", 12, 0, 48.25 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("-----------------------------------------------------------------------------------------------------------------------------------")

                '---------------------------- Textos da ficha de compensação ----------------------------'
                .sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 4 * 27.875, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                ' The text just added sits at y = 111.5 = 12.5 + 99. That puts it in the middle
                ' block's first row (107 to 113.5), not in the last block, despite the heading
                ' above it.
                .Textos.Last.sbAdicionaValor("Pagável preferencialmente na Rede Bradesco ou Bradesco Expresso")
                ' From here y is the receipt's plus 199, for example 4 * 52.0625 = 208.25 = 9.25 +
                ' 199, then 214.8, 221.3, 227.8 and 234.3.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 52.0625, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Local de Pagamento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 53.7 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Beneficiário")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 55.325 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Data do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 56.95 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Uso do Banco")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 58.575 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Instruções (Todas as informações deste bloqueto são de exclusiva responsabilidade do beneficiário.)")

                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 4 * 52.0625, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Vencimento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 53.7 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Agência/Código Beneficiário")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 55.325 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Nosso Número")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 56.95 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(=) Valor do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 58.575 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")
                ' 61.825 * 4 = 247.3 = 48.3 + 199 and 65.075 * 4 = 260.3 = 61.3 + 199, under the
                ' right-column rules at 247 and 260.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 61.825 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(+) Mora/Multa")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 65.075 * 4, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("(=) Valor Cobrado")

                ' 4 * 55.325 = 221.3 = 22.3 + 199, with the same x values as in the other two
                ' blocks.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 8.125, 4 * 55.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Número do Documento")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 14.875, 4 * 55.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Espécie do Doc.")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 20.125, 4 * 55.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Aceite")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 24.75, 4 * 55.325, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Data do Processamento")

                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 8.125, 4 * 56.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Carteira")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 11.625, 4 * 56.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Espécie")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 14.875, 4 * 56.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Quantidade")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 24.75, 4 * 56.95, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Valor")

                ' The last block's payer area goes only as far as Código de Baixa at 274.8. It has
                ' no Autenticação, guarantor, cheque or dashed captions, and the 280.5 rule closes
                ' it.
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 4 * 66.7, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Pagador")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 4 * 66.7, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("CPF/CNPJ do Pagador")
                .sbAdicionaTexto(Color.Black, "ARIAL", 6, 4 * 33.25, 4 * 68.7, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Código de Baixa")

                ' y = 4 * 52.875 = 211.5 = 12.5 + 199, inside the last block's first row (207 to
                ' 213.5) under its Local de Pagamento caption.
                .sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 4 * 52.875, FontStyle.Regular, 0, 0, enmAlinVertical.Nenhum, enmAlinHorizontal.Esquerda, 0, False)
                .Textos.Last.sbAdicionaValor("Pagável preferencialmente na Rede Bradesco ou Bradesco Expresso")

            End With

            ' Reached only when every builder call above has finished without an exception, so the
            ' caller gets the complete set of rules and captions.
            Return objEstrutura

        Catch ex As Exception
            ' Sends the caught exception on to the caller without building any fallback structure.
            Throw ex
        End Try
    End Function

End Class
