' Builds the fixed page layout for a Safra boleto as an Impressao.basEstrutura: ruled lines plus
' small caption texts, and no filled-in values. The same form is stamped three times down the
' page. The second copy is shifted 99 units below the first, and the third is shifted 100 units
' below the second. Every caption is placed a small fixed offset inside the rule or divider it
' labels, so rules and captions must move together. Each caption is added in two steps that must
' stay adjacent: sbAdicionaTexto creates the entry, then Textos.Last.sbAdicionaValor sets its
' text.
Imports sa_glo_FuncoesGlobais.basGlobal
Imports sa_glo_FuncoesGlobais
Imports System.Math
Imports System.Drawing

Partial Friend Class negBoleto

#Region " Safra "

    ''' <summary>
    ''' Returns a new structure holding every rule and caption of the three form copies. Horizontal
    ''' rules run the full width from x 0 to 187. Sub-rows of the right column start at x 132.5. All
    ''' coordinates are literal, so a layout change means editing the matching numbers in all three
    ''' copies.
    ''' </summary>
    Private Function fnMontaEstruturaSafra(p_objBoleto As basBoleto) As Impressao.basEstrutura

        Try

            ' A new structure is created on every call, so two calls never share or append to the
            ' same list of lines and texts.
            Dim objEstrutura As New Impressao.basEstrutura

            ' First copy, top rule at y 8. The last four arguments read as start x, start y, end
            ' x, end y: y stays fixed here, so the rule is horizontal. The two verticals at x 36
            ' and 57.5 rise from y 0 to 8, marking off cells above the grid.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 8, 187, 8)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 36, 0, 36, 8)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 57.5, 0, 57.5, 8)
            ' Full-width rows are 6.5 apart: 8, 14.5, 21, 27.5 and 34. The left area below 34
            ' stays open down to 66.5 as one tall block.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 14.5, 187, 14.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 21, 187, 21)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 27.5, 187, 27.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 34, 187, 34)
            ' The vertical at x 132.5 runs from 8 to 66.5 and splits the left body from the right
            ' value column. Right-column captions sit at x 133, just past it.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 8, 132.5, 66.5)
            ' Bottom rule of the first grid; the area from 66.5 down to 82.5 is left for the
            ' Sacado caption.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 66.5, 187, 66.5)
            ' These four rules exist only in the right column (132.5 to 187). They continue the
            ' 6.5 step below 34 (40.5, 47, 53.5, 60), so that column has nine rows in total while
            ' the left side stays undivided.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 40.5, 187, 40.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 47, 187, 47)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 53.5, 187, 53.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 60, 187, 60)
            ' Inner dividers of the two rows between y 21 and 34. The ones at x 32, 59 and 98.5
            ' cross both rows. The one at 46 covers only the lower row (27.5 to 34), and the one
            ' at 80 only the upper row (21 to 27.5). Caption x positions below are these values
            ' plus 0.5, for example 32 becomes 32.5.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 32, 21, 32, 34)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 59, 21, 59, 34)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 98.5, 21, 98.5, 34)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 46, 27.5, 46, 34)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 80, 21, 80, 27.5)

            ' The rule at 82.5 closes the first copy's Sacado area. The next rules belong to the
            ' second copy, which is the first copy moved down 99: 8 becomes 107, and 66.5 becomes
            ' 165.5.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 82.5, 187, 82.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 107, 187, 107)
            ' Header verticals for the second copy, running from 99 to 107. This is 0 to 8 moved
            ' by 99, the same cells as above the first grid.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 36, 99, 36, 107)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 57.5, 99, 57.5, 107)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 113.5, 187, 113.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 120, 187, 120)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 126.5, 187, 126.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 133, 187, 133)
            ' The second copy's column divider: 8 to 66.5 in the first copy becomes 107 to 165.5.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 107, 132.5, 165.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 165.5, 187, 165.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 139.5, 187, 139.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 146, 187, 146)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 152.5, 187, 152.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 159, 187, 159)
            ' Same inner divider pattern as the first copy, with each y moved by 99: 21 to 34
            ' becomes 120 to 133.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 32, 120, 32, 133)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 59, 120, 59, 133)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 98.5, 120, 98.5, 133)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 46, 126.5, 46, 133)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 80, 120, 80, 126.5)

            ' 181.5 closes the second copy's Sacado area (82.5 plus 99). The third copy starts at
            ' 207, which is 100 below the second copy's top of 107, so spacing between copies
            ' isn't uniform. Shift each copy by its own offset.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 181.5, 187, 181.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 207, 187, 207)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 36, 199, 36, 207)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 57.5, 199, 57.5, 207)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 213.5, 187, 213.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 220, 187, 220)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 226.5, 187, 226.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 233, 187, 233)
            ' The third copy's divider from 207 to 265.5 keeps the 58.5 height of the first copy's
            ' 8 to 66.5.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 207, 132.5, 265.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 265.5, 187, 265.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 239.5, 187, 239.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 246, 187, 246)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 252.5, 187, 252.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 132.5, 259, 187, 259)
            ' Inner dividers of the third copy: the first copy's 21 to 34 moved by 200, giving 220
            ' to 233.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 32, 220, 32, 233)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 59, 220, 59, 233)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 98.5, 220, 98.5, 233)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 46, 226.5, 46, 233)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 80, 220, 80, 226.5)

            ' Closing rule for the third copy's Sacado area. The third copy gets no Sacador
            ' Avalista or authentication captions and no dashed separator below it.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 280.5, 187, 280.5)

            ' Captions start here. Textos.Last refers to the entry just created, so a new
            ' sbAdicionaTexto slipped between these two calls would give this text to the wrong
            ' entry. The y value is the row's top rule plus a small offset: 8 + 1.25 = 9.25 for
            ' the first row and 14.5 + 1.3 = 15.8 for the next. With top alignment the caption
            ' sits just under its rule.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 9.25, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Local de pagamento até o vencimento em qualquer banco")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 15.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Cedente/Sacador")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 22.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 28.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data da Operação")

            ' This caption heads the open left area under the 34 rule (34 + 1.3 = 35.3), which
            ' runs down to 66.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 35.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Instruções")

            ' Right-column captions at x 133, which is 0.5 past the 132.5 divider. Nine captions
            ' run from 9.25 to 61.3 in 6.5 steps, one per right-column row. The last one is 60 +
            ' 1.3 = 61.3, inside the 60 to 66.5 row.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 9.25, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Vencimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 15.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Agência/Código Cedente")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 22.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Nosso Número")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 28.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 35.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 41.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(-) Outras Deduções")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 48.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Mora/Multa")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 54.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Outros Acrescimos")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 61.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor Cobrado")

            ' Captions of the upper inner row (21 to 27.5), each 0.5 right of its divider. The row
            ' uses dividers 32, 59, 80 and 98.5, giving 32.5, 59.5, 80.5 and 99.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 22.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Número do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 22.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie do Doc.")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 80.5, 22.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Aceite")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 22.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Movimento")

            ' Captions of the lower inner row (27.5 to 34). This row has the 46 divider, giving
            ' 46.5, but lacks the 80 one. So 59.5 and 99 are the only captions right of 46.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 28.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Carteira")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 46.5, 28.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 28.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 28.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Valor")

            ' Sacado caption at 66.5 + 1.3 = 67.8, just below the grid's bottom rule.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 67.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Sacado")

            ' Placed at 83.8, just below the 82.5 rule, starting at the right-column x. The run of
            ' spaces inside the string sets the gap between its two phrases, so editing the spaces
            ' moves the second phrase.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 83.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Autenticação Mecânica            Recibo do Sacado")

            ' At 80.8 this caption sits above the 82.5 rule, at the bottom of the Sacado area
            ' rather than below a rule like the other captions.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 80.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Sacador Avalista")

            ' A 12-point dashed string at y 94, between the 82.5 rule and the second copy's 107
            ' top, acts as the separator between the first two copies. Its reach across the page
            ' depends on the dash count and font size, not on a coordinate.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 12, 0, 94, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("-----------------------------------------------------------------------------------------------------------------------------------")

            ' The larger 8-point caption sits at x 2, y 12.5, inside the first row (8 to 14.5),
            ' below that row's 6-point caption at 9.25.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 12.5, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("PAGAVEL EM QUALQUER BANCO ATÉ O VENCIMENTO")

            ' Second-copy captions: every y is its first-copy value plus 99, so 9.25 becomes
            ' 108.25 and 15.8 becomes 114.8. The x values are unchanged.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 108.25, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Local de pagamento até o vencimento em qualquer banco")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 114.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Cedente/Sacador")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 121.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 127.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data da Operação")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 134.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Instruções")

            ' Right column of the second copy, running from 108.25 to 160.3 in 6.5 steps, one per
            ' row between 107 and 165.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 108.25, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Vencimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 114.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Agência/Código Cedente")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 121.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Nosso Número")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 127.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 134.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 140.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(-) Outras Deduções")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 147.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Mora/Multa")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 153.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Outros Acrescimos")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 160.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor Cobrado")

            ' Inner-row captions of the second copy, moved by 99: 22.3 becomes 121.3 and 28.8
            ' becomes 127.8, with the same x offsets from the dividers.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 121.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Número do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 121.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie do Doc.")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 80.5, 121.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Aceite")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 121.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Movimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 127.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Carteira")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 46.5, 127.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 127.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 127.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Valor")

            ' 67.8 plus 99 gives 166.8, just below the 165.5 rule.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 166.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Sacado")

            ' 83.8 plus 99 gives 182.8, just below the 181.5 rule. The Sacador Avalista caption
            ' below it sits at 179.8, above that rule, as in the first copy.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 182.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Autenticação Mecânica            Recibo do Sacado")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 179.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Sacador Avalista")

            ' Separator between the second and third copies: 94 plus 99 gives 193, which falls
            ' between the 181.5 rule and the 207 top.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 12, 0, 193, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("-----------------------------------------------------------------------------------------------------------------------------------")

            ' 12.5 plus 99 gives 111.5, inside the second copy's first row from 107 to 113.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 111.5, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("PAGAVEL EM QUALQUER BANCO ATÉ O VENCIMENTO")

            ' Third-copy captions are moved 100 from the second copy (108.25 becomes 208.25),
            ' matching the 100 step used for its rules.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 208.25, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Local de pagamento até o vencimento em qualquer banco")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 214.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Cedente/Sacador")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 221.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 227.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data da Operação")

            ' This is the only caption whose text differs between copies. The longer wording sits
            ' in the third copy's open left area that starts at the 233 rule.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 234.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Instruções (Todas as informações deste bloqueto são de exclusiva responsabilidade do cedente.)")

            ' Right column of the third copy, from 208.25 to 260.3, one caption per row between
            ' 207 and 265.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 208.25, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Vencimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 214.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Agência/Código Cedente")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 221.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Nosso Número")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 227.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 234.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 240.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(-) Outras Deduções")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 247.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Mora/Multa")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 253.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Outros Acrescimos")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 260.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor Cobrado")

            ' Inner-row captions of the third copy: 121.3 plus 100 gives 221.3, and 127.8 plus 100
            ' gives 227.8.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 221.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Número do Documento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 221.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie do Doc.")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 80.5, 221.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Aceite")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 221.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Movimento")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 227.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Carteira")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 46.5, 227.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 227.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 227.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Valor")

            ' 166.8 plus 100 gives 266.8, below the 265.5 rule. This is the third copy's last
            ' area, closed by the 280.5 rule.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 266.8, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("Sacado")

            ' 111.5 plus 100 gives 211.5, inside the third copy's first row from 207 to 213.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 211.5, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Topo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0, False)
            objEstrutura.Textos.Last.sbAdicionaValor("PAGAVEL EM QUALQUER BANCO ATÉ O VENCIMENTO")

            ' The structure is handed back only after all rules and captions are added; nothing is
            ' drawn here.
            Return objEstrutura

        Catch ex As Exception
            ' Any failure while building goes to the caller, so a half-built structure is never
            ' returned.
            Throw ex
        End Try

    End Function

#End Region

End Class
