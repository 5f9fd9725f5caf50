Imports System.Drawing
Imports Impressao

Partial Friend Class negBoleto

    ''' <summary>
    ''' Builds one page holding three stacked copies of the slip. The copies sit about 100 units
    ''' apart: logos at 0/99/199 and bank names and codes at 4/103/203. Anything added for one
    ''' section must be added again for the other two with the matching offset. Throws if
    ''' CaminhoImagem is Nothing.
    ''' </summary>
    Private Function fnMontaPagina(p_objBoleto As basDadosBoleto, p_intNumPagina As Integer) As basDadoPagina

        ' Any failure in here, such as trimming a Nothing CaminhoImagem or NomeBanco, reaches the
        ' Catch and is thrown again. fnMontaDados calls this function outside its own inner Try
        ' blocks and also rethrows, so one bad slip stops the whole batch and no page list is
        ' returned.
        Try
            ' A new page object is created on each call, and fnMontaDados calls this function once
            ' per slip. So every page in the returned list holds its own images, texts and
            ' columns, laid out below.
            Dim objDadoPagina As New basDadoPagina

            ' A built-in logo is chosen only when no image path is given and the trimmed bank code
            ' has at least three characters. Because of AndAlso, CodBanco is never read when a
            ' path is supplied, so it may be Nothing then. A blank path with a code shorter than
            ' three characters falls into the Else branch.
            If p_objBoleto.CaminhoImagem.Trim = "" AndAlso _
               p_objBoleto.CodBanco.Trim.Length >= 3 Then
                ' Only the first three characters are compared, so a code such as "341-7" still
                ' matches "341". A code not listed here adds no logo and no bank name to the page.
                Select Case p_objBoleto.CodBanco.Trim.Substring(0, 3)
                    ' Itaú is the only built-in bank that also gets a printed name. The other
                    ' built-in banks show the logo alone.
                    Case "341" '=== Itau ============================================================
                        ' These three calls differ only in the argument that takes 0, 99 and 199.
                        ' That argument is the section height: the first copy goes with the
                        ' receipt fields, the second with payment and the third with the delivery
                        ' proof.
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoItau, 7, 7, 0, 0, 100, False)
                        ' The steps are uneven. From 0 to 99 is 99, but from 99 to 199 is 100.
                        ' This matches the field offsets used below: section 2 is section 1 + 99
                        ' and section 3 is section 1 + 199.
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoItau, 7, 7, 0, 99, 100, False)
                        ' The second numeric argument is 7 for Itaú and for a supplied image path.
                        ' It is 31 for Bradesco, 27 for Santander and 34 for HSBC, Banco do Brasil
                        ' and Caixa. Nothing else in the image calls differs between banks.
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoItau, 7, 7, 0, 199, 100, False)
                        'Aviso de nome
                        objDadoPagina.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 10, 4, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                        ' Textos.Last is the text added by the call just above, so each
                        ' sbAdicionaTexto and its sbAdicionaValor must stay adjacent and in this
                        ' order.
                        objDadoPagina.Textos.Last.sbAdicionaValor("Banco Itaú S.A.")
                        ' At height 103 the label is level with CODBANCO_P2, so the bank name and
                        ' the printed bank code share section 2's header row, as they do at 4 in
                        ' section 1.
                        objDadoPagina.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 10, 103, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                        ' The name is a literal repeated for each section, so changing the printed
                        ' Itaú name means editing all three sbAdicionaValor calls in this case.
                        objDadoPagina.Textos.Last.sbAdicionaValor("Banco Itaú S.A.")
                        ' Height 203 is also used by CODBANCO_P3 and LINHADIGITAVEL. So the third
                        ' section's header row carries the name, the bank code and the digitable
                        ' line together.
                        objDadoPagina.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 10, 203, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                        objDadoPagina.Textos.Last.sbAdicionaValor("Banco Itaú S.A.")
                    ' Bradesco and every case after it make no sbAdicionaTexto call. For these
                    ' banks the page gets no bank-name text, and NomeBanco is never read, because
                    ' only the Else branch reads it.
                    Case "237" '=== Bradesco ========================================================
                        ' As in every case, keep the three copies identical except for the section
                        ' height, so all three sections show the same logo.
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoBradesco, 7, 31, 0, 0, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoBradesco, 7, 31, 0, 99, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoBradesco, 7, 31, 0, 199, 100, False)
                    ' Santander's code must keep its leading zero. "033" matches here, but a
                    ' stored "33" is only two characters long, fails the length check above and
                    ' goes to the Else branch instead.
                    Case "033" '=== Santander ======================================================
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoSantander, 7, 27, 0, 0, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoSantander, 7, 27, 0, 99, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoSantander, 7, 27, 0, 199, 100, False)
                    ' HSBC, Banco do Brasil and Caixa all pass 34 for the argument that varies by
                    ' bank, so these three cases differ only in the embedded resource they place.
                    Case "399" '=== HSBC ==========================================================
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoHSBC, 7, 34, 0, 0, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoHSBC, 7, 34, 0, 99, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoHSBC, 7, 34, 0, 199, 100, False)
                    ' "001" needs both leading zeros. A code such as "1" or "01" is shorter than
                    ' three characters and never reaches this Select Case.
                    Case "001" '=== Bando do Brasil ================================================
                        objDadoPagina.sbAdicionaImagem(My.Resources.logoBB, 7, 34, 0, 0, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.logoBB, 7, 34, 0, 99, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.logoBB, 7, 34, 0, 199, 100, False)
                    ' Caixa is the last built-in case. A three-character code outside the six
                    ' listed here, say "756", matches nothing: the page gets no image and no name
                    ' label, but every column below is still added.
                    Case "104" '=== Caixa ==========================================================
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoCaixa, 7, 34, 0, 0, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoCaixa, 7, 34, 0, 99, 100, False)
                        objDadoPagina.sbAdicionaImagem(My.Resources.LogoCaixa, 7, 34, 0, 199, 100, False)
                End Select
            Else
                ' The supplied path is passed as text, where the built-in cases pass an embedded
                ' resource. It is placed at the same three offsets as the built-in logos.
                objDadoPagina.sbAdicionaImagem(p_objBoleto.CaminhoImagem.Trim, 7, 7, 0, 0, 100, False)
                ' The Else branch also runs whenever CaminhoImagem is non-blank, so a supplied
                ' path wins even for a listed bank code. A slip with code "341" and a path gets
                ' the path's image and NomeBanco, not the Itaú resource and label.
                objDadoPagina.sbAdicionaImagem(p_objBoleto.CaminhoImagem.Trim, 7, 7, 0, 99, 100, False)
                ' Trim is applied on each of the three calls. Every copy therefore receives the
                ' same trimmed string, and surrounding spaces in the stored path never reach
                ' sbAdicionaImagem.
                objDadoPagina.sbAdicionaImagem(p_objBoleto.CaminhoImagem.Trim, 7, 7, 0, 199, 100, False)
                'Aviso de nome
                objDadoPagina.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 10, 4, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                ' The name comes from NomeBanco, which is trimmed and so must not be Nothing on
                ' this branch.
                objDadoPagina.Textos.Last.sbAdicionaValor(p_objBoleto.NomeBanco.Trim)
                ' The label heights 4, 103 and 203 are the same as the built-in Itaú labels.
                ' Moving a slip between a built-in bank and a supplied path leaves the header text
                ' in the same place.
                objDadoPagina.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 10, 103, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                ' If NomeBanco is Nothing, the first Trim on it throws after the three images have
                ' already been added. The partly built page is never returned, because the
                ' exception leaves through the Catch.
                objDadoPagina.Textos.Last.sbAdicionaValor(p_objBoleto.NomeBanco.Trim)
                objDadoPagina.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 10, 203, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                objDadoPagina.Textos.Last.sbAdicionaValor(p_objBoleto.NomeBanco.Trim)
            End If
            'PARTE 1
            'Sacado
            objDadoPagina.sbAdicionaColuna("RAZAOSOCIAL_P1", Drawing.Color.Black, "ARIAL", 9, 14, 16.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' Beneficiary rows do not follow the plain +99/+199 rule. This row is at 16.4 here and
            ' at 115.2 and 215.2 in the other sections. The address row is at 19.7, then 118.4 and
            ' 218.4. Set these three rows on their own when moving a section.
            objDadoPagina.sbAdicionaColuna("BENEFICIARIOCNPJ_P1", Drawing.Color.Black, "ARIAL", 6, 105, 16.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' The address starts at 2, the left margin shared with the instruction and payer rows.
            ' At 6 pt it matches the size of the CNPJ line placed at 105.
            objDadoPagina.sbAdicionaColuna("BENEFICIARIOENDERECO_P1", Drawing.Color.Black, "ARIAL", 6, 2, 19.7, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' The right-hand value column shares x = 177 and the same alignment argument, 2. Rows
            ' step by 6.5 from 12.5: 19, 25.5, 32, 38.5. Mora/multa skips to 51.5 and the charged
            ' value to 64.5.
            objDadoPagina.sbAdicionaColuna("DATAVENCIMENTO_P1", Drawing.Color.Black, "ARIAL", 8, 177, 12.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            ' The code and our-number rows receive the slip's text unformatted from fnMontaDados.
            ' The due date and the amounts in this column pass through fnFormatarData or
            ' fnFormataValorMonetario first.
            objDadoPagina.sbAdicionaColuna("CODIGOCEDENTE_P1", Drawing.Color.Black, "ARIAL", 8, 177, 19, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("NOSSONUMERO_P1", Drawing.Color.Black, "ARIAL", 8, 177, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            ' fnMontaDados always writes VALORDOCUMENTO, so this row is filled on every page.
            ' DESCONTO, MORAMULTA and VALORCOBRADO get a value only when the slip's field is
            ' non-blank.
            objDadoPagina.sbAdicionaColuna("VALORDOCUMENTO_P1", Drawing.Color.Black, "ARIAL", 8, 177, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            ' The gap from 38.5 to 51.5 is 13, two rows of 6.5, which leaves one row height empty
            ' between discount and interest/fine. The same 13 separates 51.5 from 64.5.
            objDadoPagina.sbAdicionaColuna("DESCONTO_P1", Drawing.Color.Black, "ARIAL", 8, 177, 38.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("MORAMULTA_P1", Drawing.Color.Black, "ARIAL", 8, 177, 51.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            ' Only two entries in this column are bold: the due date at the top and the charged
            ' value at the bottom. The rows between them are regular.
            objDadoPagina.sbAdicionaColuna("VALORCOBRADO_P1", Drawing.Color.Black, "ARIAL", 8, 177, 64.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)

            ' The document data row sits at 25.5, the same height as NOSSONUMERO in the right
            ' column, so both print on one line of the slip.
            objDadoPagina.sbAdicionaColuna("DATADOCUMENTO_P1", Drawing.Color.Black, "ARIAL", 8, 14, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' Each column name here must be spelled exactly as in fnMontaDados, which writes its
            ' value by that name. On this row the number, document species and accept fields are
            ' centred, and the two dates at 14 and 114 are left-aligned.
            objDadoPagina.sbAdicionaColuna("NUMERODOCUMENTO_P1", Drawing.Color.Black, "ARIAL", 8, 45, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ESPECIEDOCUMENTO_P1", Drawing.Color.Black, "ARIAL", 8, 69, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ACEITE_P1", Drawing.Color.Black, "ARIAL", 8, 89, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            ' This column stays without a value when the slip's processing date is blank, because
            ' fnMontaDados skips the write in that case rather than passing a blank string.
            objDadoPagina.sbAdicionaColuna("DATAPROCESSAMENTO_P1", Drawing.Color.Black, "ARIAL", 8, 114, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            ' This row shares height 32 with VALORDOCUMENTO in the right column. Portfolio and
            ' species are centred at 39 and 53.
            objDadoPagina.sbAdicionaColuna("CARTEIRA_P1", Drawing.Color.Black, "ARIAL", 8, 39, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ESPECIE_P1", Drawing.Color.Black, "ARIAL", 8, 53, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            ' Quantity and unit value are right-aligned like the amounts in the right column. When
            ' they are non-blank, fnMontaDados formats both with fnFormataValorMonetario.
            objDadoPagina.sbAdicionaColuna("QUANTIDADE_P1", Drawing.Color.Black, "ARIAL", 8, 98, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("VALORUNITARIO_P1", Drawing.Color.Black, "ARIAL", 8, 131, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)

            'Instrucao
            objDadoPagina.sbAdicionaColuna("INSTRUCAO01_P1", Drawing.Color.Black, "ARIAL", 8, 2, 40, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            ' The last argument is 130 only for the four instruction rows in each section. Every
            ' other column on the page passes 0 there.
            objDadoPagina.sbAdicionaColuna("INSTRUCAO02_P1", Drawing.Color.Black, "ARIAL", 8, 2, 45, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            ' The instruction rows step by 5, from 40 to 55, so the last one sits well above the
            ' payer block that starts at 70.5.
            objDadoPagina.sbAdicionaColuna("INSTRUCAO03_P1", Drawing.Color.Black, "ARIAL", 8, 2, 50, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            ' fnMontaDados writes all four instruction columns for every slip with no blank check,
            ' so each of these rows receives whatever text the slip holds, even an empty one.
            objDadoPagina.sbAdicionaColuna("INSTRUCAO04_P1", Drawing.Color.Black, "ARIAL", 8, 2, 55, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)

            'Sacado
            objDadoPagina.sbAdicionaColuna("RAZAOSOCIALSACADO_P1", Drawing.Color.Black, "ARIAL", 8, 2, 70.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' Payer rows step by 3.5: 70.5, 74, 77.5. The CPF/CNPJ and write-off code, placed
            ' further right at 135, sit at 71.5 and 79.5, one unit below the first row and two
            ' below the last.
            objDadoPagina.sbAdicionaColuna("ENDERECO1SACADO_P1", Drawing.Color.Black, "ARIAL", 8, 2, 74, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' fnMontaDados passes both address lines through unconditionally, so a blank
            ' Endereco2Sacado is still written here as an empty string.
            objDadoPagina.sbAdicionaColuna("ENDERECO2SACADO_P1", Drawing.Color.Black, "ARIAL", 8, 2, 77.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            'Codigo banco
            objDadoPagina.sbAdicionaColuna("CODBANCO_P1", Drawing.Color.Black, "ARIAL", 18, 37.5, 4, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            'PARTE 2
            'Sacado
            objDadoPagina.sbAdicionaColuna("RAZAOSOCIAL_P2", Drawing.Color.Black, "ARIAL", 8, 14, 115.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' In section 2, fields other than the beneficiary rows sit exactly 99 below their
            ' section 1 twin, e.g. DATAVENCIMENTO 12.5 → 111.5. Section 1 uses 9 pt for
            ' RAZAOSOCIAL, and sections 2 and 3 use 8 pt.
            objDadoPagina.sbAdicionaColuna("BENEFICIARIOCNPJ_P2", Drawing.Color.Black, "ARIAL", 6, 105, 115.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' The _P2 names carry the same slip values that fnMontaDados writes under _P1 and _P3.
            ' Renaming a column here needs the same change to its write there. The CNPJ line keeps
            ' 105 and 6 pt in every section, and only its height changes.
            objDadoPagina.sbAdicionaColuna("BENEFICIARIOENDERECO_P2", Drawing.Color.Black, "ARIAL", 6, 2, 118.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' 111.5 is 12.5 + 99. The right column below keeps the 6.5 step: 118, 124.5, 131,
            ' 137.5, then 150.5 and 163.5.
            objDadoPagina.sbAdicionaColuna("DATAVENCIMENTO_P2", Drawing.Color.Black, "ARIAL", 8, 177, 111.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("CODIGOCEDENTE_P2", Drawing.Color.Black, "ARIAL", 8, 177, 118, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("NOSSONUMERO_P2", Drawing.Color.Black, "ARIAL", 8, 177, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("VALORDOCUMENTO_P2", Drawing.Color.Black, "ARIAL", 8, 177, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("DESCONTO_P2", Drawing.Color.Black, "ARIAL", 8, 177, 137.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("MORAMULTA_P2", Drawing.Color.Black, "ARIAL", 8, 177, 150.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            ' VALORCOBRADO stays bold in every section. Here 163.5 is 64.5 + 99.
            objDadoPagina.sbAdicionaColuna("VALORCOBRADO_P2", Drawing.Color.Black, "ARIAL", 8, 177, 163.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)

            ' 124.5 is 25.5 + 99, level with NOSSONUMERO_P2. The positions 14, 45, 69, 89 and 114
            ' are unchanged from section 1.
            objDadoPagina.sbAdicionaColuna("DATADOCUMENTO_P2", Drawing.Color.Black, "ARIAL", 8, 14, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            objDadoPagina.sbAdicionaColuna("NUMERODOCUMENTO_P2", Drawing.Color.Black, "ARIAL", 8, 45, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ESPECIEDOCUMENTO_P2", Drawing.Color.Black, "ARIAL", 8, 69, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ACEITE_P2", Drawing.Color.Black, "ARIAL", 8, 89, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("DATAPROCESSAMENTO_P2", Drawing.Color.Black, "ARIAL", 8, 114, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            ' Height 131 matches VALORDOCUMENTO_P2, as 32 matched VALORDOCUMENTO_P1.
            objDadoPagina.sbAdicionaColuna("CARTEIRA_P2", Drawing.Color.Black, "ARIAL", 8, 39, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ESPECIE_P2", Drawing.Color.Black, "ARIAL", 8, 53, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("QUANTIDADE_P2", Drawing.Color.Black, "ARIAL", 8, 98, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            ' 131 appears twice here. The first is the position shared with VALORUNITARIO_P1, and
            ' the second is this section's row height.
            objDadoPagina.sbAdicionaColuna("VALORUNITARIO_P2", Drawing.Color.Black, "ARIAL", 8, 131, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)

            'Instrucao
            objDadoPagina.sbAdicionaColuna("INSTRUCAO01_P2", Drawing.Color.Black, "ARIAL", 8, 2, 140, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            ' 140 to 155 is section 1's 40 to 55 plus 100, not 99. In section 2 the instruction
            ' rows therefore sit one unit lower, relative to the other fields, than they do in
            ' section 1.
            objDadoPagina.sbAdicionaColuna("INSTRUCAO02_P2", Drawing.Color.Black, "ARIAL", 8, 2, 145, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            objDadoPagina.sbAdicionaColuna("INSTRUCAO03_P2", Drawing.Color.Black, "ARIAL", 8, 2, 150, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            objDadoPagina.sbAdicionaColuna("INSTRUCAO04_P2", Drawing.Color.Black, "ARIAL", 8, 2, 155, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)

            'Sacado
            objDadoPagina.sbAdicionaColuna("RAZAOSOCIALSACADO_P2", Drawing.Color.Black, "ARIAL", 8, 2, 169.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' The payer rows 169.5, 173 and 176.5 are each section 1 row + 99, with the same 3.5
            ' step.
            objDadoPagina.sbAdicionaColuna("ENDERECO1SACADO_P2", Drawing.Color.Black, "ARIAL", 8, 2, 173, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            objDadoPagina.sbAdicionaColuna("ENDERECO2SACADO_P2", Drawing.Color.Black, "ARIAL", 8, 2, 176.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            'Codigo banco
            objDadoPagina.sbAdicionaColuna("CODBANCO_P2", Drawing.Color.Black, "ARIAL", 18, 37.5, 103, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            'PARTE 3
            'Sacado
            objDadoPagina.sbAdicionaColuna("RAZAOSOCIAL_P3", Drawing.Color.Black, "ARIAL", 8, 14, 215.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' Section 3 fields other than the beneficiary rows sit 199 below section 1, e.g.
            ' VALORCOBRADO 64.5 → 263.5.
            objDadoPagina.sbAdicionaColuna("BENEFICIARIOCNPJ_P3", Drawing.Color.Black, "ARIAL", 6, 105, 215.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' Section 3 beneficiary rows are 198.8 and 198.7 below section 1 (16.4 to 215.2, 19.7
            ' to 218.4), so adding 199 would misplace them slightly.
            objDadoPagina.sbAdicionaColuna("BENEFICIARIOENDERECO_P3", Drawing.Color.Black, "ARIAL", 6, 2, 218.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' 211.5 is 12.5 + 199. For these rows section 3 is 100 below section 2, e.g. 111.5 to
            ' 211.5.
            objDadoPagina.sbAdicionaColuna("DATAVENCIMENTO_P3", Drawing.Color.Black, "ARIAL", 8, 177, 211.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("CODIGOCEDENTE_P3", Drawing.Color.Black, "ARIAL", 8, 177, 218, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("NOSSONUMERO_P3", Drawing.Color.Black, "ARIAL", 8, 177, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("VALORDOCUMENTO_P3", Drawing.Color.Black, "ARIAL", 8, 177, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("DESCONTO_P3", Drawing.Color.Black, "ARIAL", 8, 177, 237.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("MORAMULTA_P3", Drawing.Color.Black, "ARIAL", 8, 177, 250.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("VALORCOBRADO_P3", Drawing.Color.Black, "ARIAL", 8, 177, 263.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)

            ' 224.5 is 25.5 + 199, the same height as NOSSONUMERO_P3, which keeps the document row
            ' level with the our-number row.
            objDadoPagina.sbAdicionaColuna("DATADOCUMENTO_P3", Drawing.Color.Black, "ARIAL", 8, 14, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            objDadoPagina.sbAdicionaColuna("NUMERODOCUMENTO_P3", Drawing.Color.Black, "ARIAL", 8, 45, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ESPECIEDOCUMENTO_P3", Drawing.Color.Black, "ARIAL", 8, 69, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ACEITE_P3", Drawing.Color.Black, "ARIAL", 8, 89, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("DATAPROCESSAMENTO_P3", Drawing.Color.Black, "ARIAL", 8, 114, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            ' Row 231 is 32 + 199, shared with VALORDOCUMENTO_P3.
            objDadoPagina.sbAdicionaColuna("CARTEIRA_P3", Drawing.Color.Black, "ARIAL", 8, 39, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("ESPECIE_P3", Drawing.Color.Black, "ARIAL", 8, 53, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0)
            objDadoPagina.sbAdicionaColuna("QUANTIDADE_P3", Drawing.Color.Black, "ARIAL", 8, 98, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)
            objDadoPagina.sbAdicionaColuna("VALORUNITARIO_P3", Drawing.Color.Black, "ARIAL", 8, 131, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Direita, 0)

            'Instrucao
            objDadoPagina.sbAdicionaColuna("INSTRUCAO01_P3", Drawing.Color.Black, "ARIAL", 8, 2, 240, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            ' The section 3 instructions run 240 to 255, which is section 1 + 200. They carry the
            ' same extra unit over the field offset that the section 2 instructions do.
            objDadoPagina.sbAdicionaColuna("INSTRUCAO02_P3", Drawing.Color.Black, "ARIAL", 8, 2, 245, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            objDadoPagina.sbAdicionaColuna("INSTRUCAO03_P3", Drawing.Color.Black, "ARIAL", 8, 2, 250, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)
            objDadoPagina.sbAdicionaColuna("INSTRUCAO04_P3", Drawing.Color.Black, "ARIAL", 8, 2, 255, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 130)

            'Sacado
            objDadoPagina.sbAdicionaColuna("RAZAOSOCIALSACADO_P3", Drawing.Color.Black, "ARIAL", 8, 2, 269.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' 273 is 74 + 199, and 276.5 is 77.5 + 199. These keep the 3.5 step of the payer
            ' block.
            objDadoPagina.sbAdicionaColuna("ENDERECO1SACADO_P3", Drawing.Color.Black, "ARIAL", 8, 2, 273, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            objDadoPagina.sbAdicionaColuna("ENDERECO2SACADO_P3", Drawing.Color.Black, "ARIAL", 8, 2, 276.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            'Codigo banco
            objDadoPagina.sbAdicionaColuna("CODBANCO_P3", Drawing.Color.Black, "ARIAL", 18, 37.5, 203, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            ' Payer CPF/CNPJ and the write-off code are added after all three sections but still
            ' follow the offsets. 71.5/170.5/270.5 and 79.5/178.5/278.5 are section 1 + 0, +99 and
            ' +199.
            objDadoPagina.sbAdicionaColuna("CPFCNPJSACADO_P1", Drawing.Color.Black, "ARIAL", 9, 135, 71.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' CODIGODEBAIXA always receives the slip's value as given. CPFCNPJSACADO holds either
            ' the formatted ID or the raw one, depending on whether fnFormataCPFouCNPJ threw in
            ' fnMontaDados.
            objDadoPagina.sbAdicionaColuna("CODIGODEBAIXA_P1", Drawing.Color.Black, "ARIAL", 9, 135, 79.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' 170.5 is 71.5 + 99, and 178.5 is 79.5 + 99. All six of these columns share 135 and 9
            ' pt, and only the height changes.
            objDadoPagina.sbAdicionaColuna("CPFCNPJSACADO_P2", Drawing.Color.Black, "ARIAL", 9, 135, 170.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            objDadoPagina.sbAdicionaColuna("CODIGODEBAIXA_P2", Drawing.Color.Black, "ARIAL", 9, 135, 178.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' 270.5 is 71.5 + 199. The third pair ends at 278.5, which leaves 4.5 units before the
            ' fixed caption at 283.
            objDadoPagina.sbAdicionaColuna("CPFCNPJSACADO_P3", Drawing.Color.Black, "ARIAL", 9, 135, 270.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            objDadoPagina.sbAdicionaColuna("CODIGODEBAIXA_P3", Drawing.Color.Black, "ARIAL", 9, 135, 278.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' The typeable line is added once, not per section. It sits at height 203 in the third
            ' section's header band, to the right of CODBANCO_P3 (x 37.5).
            objDadoPagina.sbAdicionaColuna("LINHADIGITAVEL", Drawing.Color.Black, "ARIAL", 12, 59, 203, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            ' This field has no section suffix. It is placed once at the bottom of the page, below
            ' the last section's payer rows at 276.5–278.5.
            objDadoPagina.sbAdicionaColuna("FIXACOMPENCACAO", Drawing.Color.Black, "ARIAL", 6, 134, 283, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            ' The page is returned with layout only. Any value placed in a column comes from
            ' elsewhere, matched by the column names above.
            Return objDadoPagina
        Catch ex As Exception
            ' The same exception object is thrown again, so callers see the type raised inside.
            ' For example, trimming a Nothing CaminhoImagem surfaces as a NullReferenceException.
            Throw ex
        End Try
    End Function

End Class
