' Builds the fixed drawing layout of a three-part payment slip page as a basEstrutura: rules and
' caption texts placed by explicit coordinates, with x running from 0 to 187. The one function
' creates the structure and fills it through two kinds of calls: sbAdicionaLinha for rules, and
' sbAdicionaTexto followed by sbAdicionaValor on Textos.Last for captions. The three parts share
' one grid. It is shifted down by 99 for the second stub and by 199 for the body, so a change to
' one part's geometry usually needs the same change, with the matching offset, in the others. The
' finished structure is returned to the caller within negBoleto.
Imports System.Drawing
Imports Impressao

Partial Friend Class negBoleto
	
#Region "Funções Privadas"
	
	''' <summary>
	''' Returns a new basEstrutura holding every rule and caption of the page. Each sbAdicionaLinha
	''' call passes a colour, a 0 in the second position, then a start point (x, y) and an end point
	''' (x, y). A rule is horizontal when both y values match and vertical when both x values match;
	''' for example (0, 8, 187, 8) spans the full width at y 8.
	''' </summary>
	Private Function fnMontaEstrutura(p_objBoleto As basBoleto) As basEstrutura
		
		'Retorno da Função
		'************************************************************************
		Try
			' Assigning to the function name sets the VB return value up front, so the With block
			' below fills the very object the caller receives. If any add call throws, the Catch
			' rethrows it, so the caller gets the exception instead of a partly built structure.
			fnMontaEstrutura = New basEstrutura
			With fnMontaEstrutura
				'Cria as linhas da estrutura
				'Primeiro canhoto
				.sbAdicionaLinha(Color.Black, 0, 0, 8, 187, 8)
				' Vertical dividers at x 36 and 57.5 run from y 0 to 8, the band above the first
				' full-width rule. The full-width rules at 8, 14.5, 21, 27.5 and 34 are spaced 6.5
				' apart and form the rows of the first stub.
				.sbAdicionaLinha(Color.Black, 0, 36, 0, 36, 8)
				.sbAdicionaLinha(Color.Black, 0, 57.5, 0, 57.5, 8)
				.sbAdicionaLinha(Color.Black, 0, 0, 14.5, 187, 14.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 21.0, 187, 21.0)
				.sbAdicionaLinha(Color.Black, 0, 0, 27.5, 187, 27.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 34, 187, 34)
				' The column divider at x 132.5 runs from y 8 to 66.5 and splits every row into a
				' wide left area and a right column 54.5 wide (187 - 132.5). The short rules from
				' 132.5 to 187 below subdivide only that right column.
				.sbAdicionaLinha(Color.Black, 0, 132.5, 8, 132.5, 66.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 66.5, 187, 66.5)
				' The right-column rules continue the 6.5 step from y 34 (40.5, 47, 53.5, 60),
				' while the left side stays one tall cell from 34 down to 66.5.
				.sbAdicionaLinha(Color.Black, 0, 132.5, 40.5, 187, 40.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 47, 187, 47)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 53.5, 187, 53.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 60, 187, 60)
				' Short verticals split the two rows between y 21 and 34 into sub-cells. Dividers
				' at x 32, 59 and 98.5 cross both rows, x 46 crosses only the lower one (27.5 to
				' 34), and x 80 crosses only the upper one (21 to 27.5).
				.sbAdicionaLinha(Color.Black, 0, 32, 21, 32, 34)
				.sbAdicionaLinha(Color.Black, 0, 59, 21, 59, 34)
				.sbAdicionaLinha(Color.Black, 0, 98.5, 21, 98.5, 34)
				.sbAdicionaLinha(Color.Black, 0, 46, 27.5, 46, 34)
				.sbAdicionaLinha(Color.Black, 0, 80, 21, 80, 27.5)
				'----------------------------------------------------------------
				'Segundo Canhoto
				.sbAdicionaLinha(Color.Black, 0, 0, 82.5, 187, 82.5)
				' Each rule from here to the next group is the first stub's rule moved down by 99,
				' e.g. 8 + 99 = 107 and 66.5 + 99 = 165.5. The rule at 82.5 just above is grouped
				' here, but it lies 1.3 above the first stub's Autenticação Mecânica caption at
				' 83.8.
				.sbAdicionaLinha(Color.Black, 0, 0, 107, 187, 107)
				.sbAdicionaLinha(Color.Black, 0, 36, 99, 36, 107)
				.sbAdicionaLinha(Color.Black, 0, 57.5, 99, 57.5, 107)
				.sbAdicionaLinha(Color.Black, 0, 0, 113.5, 187, 113.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 120, 187, 120)
				.sbAdicionaLinha(Color.Black, 0, 0, 126.5, 187, 126.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 133, 187, 133)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 107, 132.5, 165.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 165.5, 187, 165.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 139.5, 187, 139.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 146, 187, 146)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 152.5, 187, 152.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 159, 187, 159)
				' These sub-cell verticals keep the first stub's x values (32, 59, 98.5, 46, 80);
				' only their y ranges move by 99.
				.sbAdicionaLinha(Color.Black, 0, 32, 120, 32, 133)
				.sbAdicionaLinha(Color.Black, 0, 59, 120, 59, 133)
				.sbAdicionaLinha(Color.Black, 0, 98.5, 120, 98.5, 133)
				.sbAdicionaLinha(Color.Black, 0, 46, 126.5, 46, 133)
				.sbAdicionaLinha(Color.Black, 0, 80, 120, 80, 126.5)
				'----------------------------------------------------------------
				'Corpo do boleto
				.sbAdicionaLinha(Color.Black, 0, 0, 181.5, 187, 181.5)
				' The body repeats the first stub's grid moved down by 199 (8 + 199 = 207, 66.5 +
				' 199 = 265.5). As with 82.5, the rule at 181.5 above lies 1.3 above the second
				' stub's Autenticação Mecânica caption at 182.8.
				.sbAdicionaLinha(Color.Black, 0, 0, 207, 187, 207)
				.sbAdicionaLinha(Color.Black, 0, 36, 199, 36, 207)
				.sbAdicionaLinha(Color.Black, 0, 57.5, 199, 57.5, 207)
				.sbAdicionaLinha(Color.Black, 0, 0, 213.5, 187, 213.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 220, 187, 220)
				.sbAdicionaLinha(Color.Black, 0, 0, 226.5, 187, 226.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 233, 187, 233)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 207, 132.5, 265.5)
				.sbAdicionaLinha(Color.Black, 0, 0, 265.5, 187, 265.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 239.5, 187, 239.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 246, 187, 246)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 252.5, 187, 252.5)
				.sbAdicionaLinha(Color.Black, 0, 132.5, 259, 187, 259)
				.sbAdicionaLinha(Color.Black, 0, 32, 220, 32, 233)
				.sbAdicionaLinha(Color.Black, 0, 59, 220, 59, 233)
				.sbAdicionaLinha(Color.Black, 0, 98.5, 220, 98.5, 233)
				.sbAdicionaLinha(Color.Black, 0, 46, 226.5, 46, 233)
				.sbAdicionaLinha(Color.Black, 0, 80, 220, 80, 226.5)
				
				'Adiciona a linha tracejada
				.sbAdicionaLinha(Color.Black, 0, 0, 280.5, 187, 280.5)
				
				'Adiciona o texto do primeiro canhoto
				.sbAdicionaTexto(Color.Black, "ARIAL", 12, 183, 4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Right, 0, False)
				' Textos.Last is the caption just created by the preceding sbAdicionaTexto. Each
				' sbAdicionaValor must therefore come directly after its own sbAdicionaTexto;
				' putting another call between the two would attach the text to the wrong caption.
				' This heading is size 12, right aligned at x 183, 4 units inside the 187 edge.
				.Textos.Last.sbAdicionaValor("Recibo do Sacado")
				' Field captions use size 6 with bottom-baseline alignment, and each y sits 1.25
				' to 1.3 below the rule that opens its row (8 → 9.25, 14.5 → 15.8, 21 → 22.3).
				' Moving a rule means moving its caption by the same amount.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 9.25, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Local de Pagamento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 15.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Cedente")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 22.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Data do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 28.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Uso do Banco")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 35.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Instruções (Todas as informações deste bloqueto são de exclusiva responsabilidade do cedente.)")
				' Right-column captions start at x 133, 0.5 past the divider at 132.5, and reuse
				' the y values of the left-side captions.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 9.25, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Vencimento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 15.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Agência/Código Cedente")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 22.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Nosso Número")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 28.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(=) Valor do Documento")
				' Desconto/Abatimento, Mora/Multa and Valor Cobrado sit under the rules at 34, 47
				' and 60 (35.3, 48.3, 61.3). The cells opened by the 40.5 and 53.5 rules get no
				' caption.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 35.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 48.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(+) Mora/Multa")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 61.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(=) Valor Cobrado")
				
				' Sub-cell captions use the divider x plus 0.5: 32 → 32.5, 59 → 59.5, 80 → 80.5
				' and 98.5 → 99.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 22.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Número do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 22.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Espécie do Doc.")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 80.5, 22.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Aceite")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 22.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Data do Processamento")
				' The lower sub-row has its own divider at 46, so Carteira (32.5 to 46) and
				' Espécie (46.5 to 59) share the span that Número do Documento fills alone in the
				' row above.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 28.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Carteira")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 46.5, 28.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Espécie")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 28.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Quantidade")
				' Valor and Data do Processamento both start at 99 because the 98.5 divider
				' crosses both rows. Aceite's divider at 80 stops at 27.5, so the lower row has no
				' cell there.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 28.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Valor")
				
				' Sacado is captioned 1.3 below the full-width rule at 66.5 that closes the grid.
				' The CPF/CNPJ and Código de Baixa captions stack 8 apart (67.8, 75.8) in the
				' right column, with no rule between them.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 67.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Sacado")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 67.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("CPF/CNPJ do Sacado")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 75.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Código de Baixa")
				'----------------------------------------------------------------
				'Autenticação Mecânica
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 83.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				' At y 83.8 this caption sits 1.3 under the 82.5 rule that is drawn with the
				' second stub's group, so the two must move together.
				.Textos.Last.sbAdicionaValor("Autenticação Mecânica")
				'----------------------------------------------------------------
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 80.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				' Sacador/Avalista and the three cheque lines run down the left side at 80.8,
				' 84.3, 87 and 89.5. These are fixed y values, not offsets from any rule.
				.Textos.Last.sbAdicionaValor("Sacador/Avalista")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 84.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				' The run of spaces inside this string makes the gap between the two phrases on
				' the printed line. Its width comes from the character count at size 6, not from a
				' coordinate.
				.Textos.Last.sbAdicionaValor("Recebimento através do cheque num.                             do banco")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 87.0, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Esta quitação só terá validade após o pagamento do cheque pelo")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 89.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("banco sacado.")
				
				' A size-12 string of hyphens at y 94 separates the first stub from the second.
				' How far it reaches across the 187 width depends on its length in characters.
				.sbAdicionaTexto(Color.Black, "ARIAL", 12, 0, 94, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("-----------------------------------------------------------------------------------------------------------------------------------")
				' The size-8 payment-place text at x 2, y 12.5 falls inside the Local de Pagamento
				' row, between the rules at 8 and 14.5.
				.sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 12.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("PAGAVEL EM QUALQUER BANCO ATÉ O VENCIMENTO")
				
				' The second stub's heading matches Recibo do Sacado in size, alignment and x. Its
				' y is 4 + 99 = 103, in the band above the 107 rule.
				.sbAdicionaTexto(Color.Black, "ARIAL", 12, 183, 103, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Right, 0, False)
				.Textos.Last.sbAdicionaValor("Ficha de Caixa")
				
				' From here the second stub's captions repeat the first stub's set in the same
				' order, each y plus 99 (9.25 → 108.25, 35.3 → 134.3, 61.3 → 160.3). Keep the two
				' lists in step when editing either one.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 108.25, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Local de Pagamento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 114.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Cedente")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 121.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Data do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 127.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Uso do Banco")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 134.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Instruções (Todas as informações deste bloqueto são de exclusiva responsabilidade do cedente.)")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 108.25, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Vencimento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 114.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Agência/Código Cedente")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 121.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Nosso Número")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 127.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(=) Valor do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 134.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")
				' As in the first stub, only the rows under 133, 146 and 159 are captioned; the
				' 139.5 and 152.5 rows stay empty.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 147.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(+) Mora/Multa")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 160.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(=) Valor Cobrado")
				
				' The sub-cell x values match the first stub exactly; only y moves by 99 (22.3 →
				' 121.3, 28.8 → 127.8).
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 121.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Número do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 121.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Espécie do Doc.")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 80.5, 121.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Aceite")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 121.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Data do Processamento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 127.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Carteira")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 46.5, 127.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Espécie")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 127.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Quantidade")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 127.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Valor")
				
				' Lower block of the second stub: Sacado at 67.8 + 99 = 166.8, with the
				' right-column captions below it at 174.8 and 182.8.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 166.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Sacado")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 166.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("CPF/CNPJ do Sacado")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 174.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Código de Baixa")
				'----------------------------------------------------------------
				'Autenticação Mecânica
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 182.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Autenticação Mecânica")
				'----------------------------------------------------------------
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 179.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				' Sacador/Avalista and the cheque lines shift by 99 as well (80.8 → 179.8, 89.5 →
				' 188.5).
				.Textos.Last.sbAdicionaValor("Sacador/Avalista")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 183.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Recebimento através do cheque num.                             do banco")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 186, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Esta quitação só terá validade após o pagamento do cheque pelo")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 188.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("banco sacado.")
				
				' The second hyphen separator at 193 = 94 + 99 sits between the second stub and
				' the body.
				.sbAdicionaTexto(Color.Black, "ARIAL", 12, 0, 193, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("-----------------------------------------------------------------------------------------------------------------------------------")
				
				' The second stub's payment-place text (12.5 + 99 = 111.5) is added after its
				' separator. As a result, the order of entries in Textos does not follow the page
				' from top to bottom.
				.sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 111.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("PAGAVEL EM QUALQUER BANCO ATÉ O VENCIMENTO")
				
				' Body captions repeat the stub captions plus 199 (9.25 → 208.25), but the set is
				' shorter. Its Instruções caption has no parenthetical note, and the body has no
				' heading, Autenticação Mecânica, Sacador/Avalista, cheque text or separator.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 208.25, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Local de Pagamento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 214.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Cedente")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 221.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Data do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 227.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Uso do Banco")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 234.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Instruções")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 208.25, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Vencimento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 214.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Agência/Código Cedente")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 221.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Nosso Número")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 227.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(=) Valor do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 234.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(-) Desconto/Abatimento")
				' Mora/Multa and Valor Cobrado at 247.3 and 260.3 follow the 246 and 259 rules. As
				' in the stubs, the 239.5 and 252.5 rows are left uncaptioned.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 247.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(+) Mora/Multa")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 260.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("(=) Valor Cobrado")
				
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 221.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Número do Documento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 221.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Espécie do Doc.")
				'----------------------------------------------------------------
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 80.5, 221.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Aceite")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 221.3, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Data do Processamento")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 32.5, 227.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Carteira")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 46.5, 227.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Espécie")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 59.5, 227.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Quantidade")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 99, 227.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Valor")
				
				' The body's Sacado caption is at 266.8 = 67.8 + 199, under the 265.5 rule. Código
				' de Baixa at 274.8 is the lowest caption, above the 280.5 rule added at the end
				' of the rule section.
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 0, 266.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Sacado")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 266.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("CPF/CNPJ do Sacado")
				.sbAdicionaTexto(Color.Black, "ARIAL", 6, 133, 274.8, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				.Textos.Last.sbAdicionaValor("Código de Baixa")
				'----------------------------------------------------------------
				.sbAdicionaTexto(Color.Black, "ARIAL", 8, 2, 211.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.BottomBaseLine, basAlinhamento.enmAlinHorizontal.Left, 0, False)
				' The body's payment-place text at 211.5 = 12.5 + 199 is the last entry added.
				' After it the With block ends, and the function returns the object assigned at
				' the start.
				.Textos.Last.sbAdicionaValor("PAGAVEL EM QUALQUER BANCO ATÉ O VENCIMENTO")
				'----------------------------------------------------------------
				
			End With
			
		Catch ex As Exception
			'Repassa o erro
			Throw ex
			
		End Try
		
	End Function
	
#End Region
	
End Class
