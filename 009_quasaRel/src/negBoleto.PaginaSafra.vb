' Builds the print layout for one sheet that carries three stacked copies of the same slip, each
' placed about 100 units further down the page. fnMontaPaginaSafra fills a single
' Impressao.basDadoPagina in a fixed order. First it adds a bank logo and a bank-name text to each
' copy, chosen from CodBanco or replaced by the image at CaminhoImagem. Then it adds named columns
' whose names end in _P1, _P2 or _P3 to mark the copy they belong to. Columns are only positioned
' and styled here and receive no values, so anything that fills the page must use these exact
' names.
Imports sa_glo_FuncoesGlobais
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Impressao

Partial Friend Class negBoleto

#Region "Funções Internas"

#Region "Pagina"
    ''' <summary>
    ''' Returns a new layout on each call. From p_objBoleto it reads only CaminhoImagem, CodBanco
    ''' and, on the custom-image path, NomeBanco; every position is a fixed literal. Vertical
    ''' positions step by roughly 100 between copies, so moving a field in all three slips means
    ''' shifting its _P1, _P2 and _P3 lines together. For example, DATAVENCIMENTO sits at 12.5,
    ''' 111.5 and 211.5, a step of 99 and then 100.
    ''' </summary>
    Private Function fnMontaPaginaSafra(ByVal p_objBoleto As basDadosBoleto, ByVal p_intNumPagina As Integer) As Impressao.basDadoPagina
        ' objRetorno starts empty and collects images, texts and columns in the order they are
        ' added below; it is the only object the method builds.
        Dim objRetorno As New Impressao.basDadoPagina

        ' Any exception raised by a resource, a path or a layout call leaves the Try and is thrown
        ' on to the caller, so a partly built layout is never returned.
        Try
            ''Pagina 1 (PAGINA TOPO)

            'Carrega a logo do banco
            If p_objBoleto.CaminhoImagem.Trim = "" AndAlso p_objBoleto.CodBanco.Trim.Length >= 3 Then
                ' Reached only when CaminhoImagem is blank after trimming and the trimmed CodBanco
                ' has at least three characters, so Substring(0, 3) cannot fail. Only the first
                ' three characters decide the case, so " 4220 " trims to "4220" and selects "422".
                ' A code that matches no case adds neither a logo nor a bank name, because there
                ' is no Case Else. If either property is Nothing, Trim throws and the exception
                ' reaches the caller.
                Select Case p_objBoleto.CodBanco.Trim.Substring(0, 3)

                    ' Among the built-in cases, only 341 adds both an image and a name text for
                    ' each copy; 422 adds only text and the others add only images.
                    Case "341"

                        ' One image is placed per copy with the same arguments except the fifth,
                        ' which is 0, 99 and 199 and follows the spacing between slips.
                        objRetorno.sbAdicionaImagem(My.Resources.LogoItau, 7, 7, 0, 0, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoItau, 7, 7, 0, 99, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoItau, 7, 7, 0, 199, 100, False)

                        ' Each name text starts at x 10 beside the logo. Its top rows are 4, 103
                        ' and 203, the same rows used by each copy's CODBANCO and LINHADIGITAVEL
                        ' columns.
                        objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 4, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                        ' Textos.Last is used as the text just created, so each value call must
                        ' come straight after its own sbAdicionaTexto. Another text call placed in
                        ' between would give the value to the wrong entry.
                        objRetorno.Textos.Last.sbAdicionaValor("Banco Itaú S.A.")
                        objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 103, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                        objRetorno.Textos.Last.sbAdicionaValor("Banco Itaú S.A.")
                        objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 203, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                        objRetorno.Textos.Last.sbAdicionaValor("Banco Itaú S.A.")

                    Case "237"
                        ' The cases for 237, 033, 399, 001 and 104 differ from 341 only in the
                        ' image resource and the second argument, which is 31, 27 or 34 instead of
                        ' 7. None of them adds a name text.
                        objRetorno.sbAdicionaImagem(My.Resources.LogoBradesco, 7, 31, 0, 0, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoBradesco, 7, 31, 0, 99, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoBradesco, 7, 31, 0, 199, 100, False)

                    Case "033"
                        objRetorno.sbAdicionaImagem(My.Resources.LogoSantander, 7, 27, 0, 0, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoSantander, 7, 27, 0, 99, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoSantander, 7, 27, 0, 199, 100, False)

                    Case "399"
                        objRetorno.sbAdicionaImagem(My.Resources.LogoHSBC, 7, 34, 0, 0, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoHSBC, 7, 34, 0, 99, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoHSBC, 7, 34, 0, 199, 100, False)

                    Case "001"
                        objRetorno.sbAdicionaImagem(My.Resources.logoBB, 7, 34, 0, 0, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.logoBB, 7, 34, 0, 99, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.logoBB, 7, 34, 0, 199, 100, False)

                    Case "104"
                        objRetorno.sbAdicionaImagem(My.Resources.LogoCaixa, 7, 34, 0, 0, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoCaixa, 7, 34, 0, 99, 100, False)
                        objRetorno.sbAdicionaImagem(My.Resources.LogoCaixa, 7, 34, 0, 199, 100, False)
                    ' Case 422 places no image at all. The bank name alone is written at size 13
                    ' from x 0, larger than the size 9 at x 10 used beside a logo, so the name
                    ' fills the left of each copy's header row.
                    Case "422"
                        objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 13, 0, 4, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                        objRetorno.Textos.Last.sbAdicionaValor("Banco Safra SA")
                        objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 13, 0, 103, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                        objRetorno.Textos.Last.sbAdicionaValor("Banco Safra SA")
                        objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 13, 0, 203, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                        objRetorno.Textos.Last.sbAdicionaValor("Banco Safra SA")

                End Select
            Else
                ' This branch runs when CaminhoImagem has text. It also runs when CaminhoImagem is
                ' blank but CodBanco has fewer than three characters, and then the trimmed blank
                ' path is passed on as it is. The image uses the same arguments and the same
                ' offsets 0, 99 and 199 as case 341.
                objRetorno.sbAdicionaImagem(p_objBoleto.CaminhoImagem.Trim, 7, 7, 0, 0, 100, False)
                objRetorno.sbAdicionaImagem(p_objBoleto.CaminhoImagem.Trim, 7, 7, 0, 99, 100, False)
                objRetorno.sbAdicionaImagem(p_objBoleto.CaminhoImagem.Trim, 7, 7, 0, 199, 100, False)


                ' With a custom image, the printed name comes from NomeBanco rather than a
                ' literal, at the same size, x and rows as in case 341. NomeBanco must not be
                ' Nothing, or Trim throws.
                objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 4, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                objRetorno.Textos.Last.sbAdicionaValor(p_objBoleto.NomeBanco.Trim)
                objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 103, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                objRetorno.Textos.Last.sbAdicionaValor(p_objBoleto.NomeBanco.Trim)
                objRetorno.sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 203, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0, False)
                objRetorno.Textos.Last.sbAdicionaValor(p_objBoleto.NomeBanco.Trim)
            End If

            ''Adicionando as colunas textos
            ' ''''---------------------- razao social beneficiario --------------------------------------
            objRetorno.sbAdicionaColuna("RAZAOSOCIAL_P1", Color.Black, "ARIAL", 9, 14, 16.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' The beneficiary CNPJ shares row 16.4 with RAZAOSOCIAL_P1 but uses size 6 from x 105.
            ' The address sits 3.3 lower at 19.7 and starts at x 2.
            objRetorno.sbAdicionaColuna("BENEFICIARIOCNPJ_P1", Color.Black, "ARIAL", 6, 105, 16.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("BENEFICIARIOENDERECO_P1", Color.Black, "ARIAL", 6, 2, 19.7, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            '''-----------------------------------------------------------------------------------------

            ''Demonstrativo
            objRetorno.sbAdicionaColuna("DATAVENCIMENTO_P1", Color.Black, "ARIAL", 8, 177, 12.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            ' Every field in this block uses x 177 with right alignment, so due date, codes and
            ' amounts line up on one right edge. Rows step by 6.5 from 12.5 to 38.5, then by 13 to
            ' 51.5 and 64.5.
            objRetorno.sbAdicionaColuna("CODIGOCEDENTE_P1", Color.Black, "ARIAL", 8, 177, 19, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("NOSSONUMERO_P1", Color.Black, "ARIAL", 8, 177, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORDOCUMENTO_P1", Color.Black, "ARIAL", 8, 177, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("DESCONTO_P1", Color.Black, "ARIAL", 8, 177, 38.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("MORAMULTA_P1", Color.Black, "ARIAL", 8, 177, 51.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            ' VALORCOBRADO is bold, like DATAVENCIMENTO, while the rows between them are regular.
            objRetorno.sbAdicionaColuna("VALORCOBRADO_P1", Color.Black, "ARIAL", 8, 177, 64.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)

            'Dados do Boleto para Pagamento
            objRetorno.sbAdicionaColuna("DATADOCUMENTO_P1", Color.Black, "ARIAL", 8, 14, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' Row 25.5 holds five document fields between x 14 and 114. The ones at 45, 69 and 89
            ' are centred, while the date columns at 14 and 114 are left-aligned.
            objRetorno.sbAdicionaColuna("NUMERODOCUMENTO_P1", Color.Black, "ARIAL", 8, 45, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ESPECIEDOCUMENTO_P1", Color.Black, "ARIAL", 8, 69, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ACEITE_P1", Color.Black, "ARIAL", 8, 89, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("DATAPROCESSAMENTO_P1", Color.Black, "ARIAL", 8, 114, 25.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' Row 32 mixes centred fields at x 39 and 53 with right-aligned quantity and unit
            ' value at x 98 and 131.
            objRetorno.sbAdicionaColuna("CARTEIRA_P1", Color.Black, "ARIAL", 8, 39, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ESPECIE_P1", Color.Black, "ARIAL", 8, 53, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("QUANTIDADE_P1", Color.Black, "ARIAL", 8, 98, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORUNITARIO_P1", Color.Black, "ARIAL", 8, 131, 32, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            ' The four instruction lines are 5 apart, from 40 to 55. Within the copy, only these
            ' lines pass a final argument of 130 to sbAdicionaColuna; CODBANCO passes 0 there, and
            ' the other columns leave it out.
            objRetorno.sbAdicionaColuna("INSTRUCAO01_P1", Color.Black, "ARIAL", 8, 2, 40, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO02_P1", Color.Black, "ARIAL", 8, 2, 45, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO03_P1", Color.Black, "ARIAL", 8, 2, 50, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO04_P1", Color.Black, "ARIAL", 8, 2, 55, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            ' The payer block starts at row 70.5, and each of the two address lines follows 3.5
            ' lower.
            objRetorno.sbAdicionaColuna("RAZAOSOCIALSACADO_P1", Color.Black, "ARIAL", 8, 2, 70.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("ENDERECO1SACADO_P1", Color.Black, "ARIAL", 8, 2, 74, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("ENDERECO2SACADO_P1", Color.Black, "ARIAL", 8, 2, 77.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' CODBANCO is the largest text in the copy, size 18 bold at x 37.5. It sits on header
            ' row 4, shared with the bank name and LINHADIGITAVEL_P1.
            objRetorno.sbAdicionaColuna("CODBANCO_P1", Color.Black, "ARIAL", 18, 37.5, 4, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0)


            ''Pagina 2 (Projeto 1)
            'Recibo do pagador
            objRetorno.sbAdicionaColuna("RAZAOSOCIAL_P2", Color.Black, "ARIAL", 8, 14, 115.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' The second copy repeats the first with the suffix _P2. RAZAOSOCIAL_P2 uses size 8
            ' where RAZAOSOCIAL_P1 uses 9, and its row 115.2 is 98.8 below 16.4. The address gap
            ' here is 3.2, against 3.3 in the first copy.
            objRetorno.sbAdicionaColuna("BENEFICIARIOCNPJ_P2", Color.Black, "ARIAL", 6, 105, 115.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("BENEFICIARIOENDERECO_P2", Color.Black, "ARIAL", 6, 2, 118.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)

            ''Demonstrativo
            objRetorno.sbAdicionaColuna("DATAVENCIMENTO_P2", Color.Black, "ARIAL", 8, 177, 111.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            ' Demonstrativo rows are the first copy's plus 99, so 12.5 becomes 111.5 and 64.5
            ' becomes 163.5; x and alignment are unchanged.
            objRetorno.sbAdicionaColuna("CODIGOCEDENTE_P2", Color.Black, "ARIAL", 8, 177, 118, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("NOSSONUMERO_P2", Color.Black, "ARIAL", 8, 177, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORDOCUMENTO_P2", Color.Black, "ARIAL", 8, 177, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("DESCONTO_P2", Color.Black, "ARIAL", 8, 177, 137.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("MORAMULTA_P2", Color.Black, "ARIAL", 8, 177, 150.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORCOBRADO_P2", Color.Black, "ARIAL", 8, 177, 163.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)

            'Dados do Boleto para Pagamento
            objRetorno.sbAdicionaColuna("DATADOCUMENTO_P2", Color.Black, "ARIAL", 8, 14, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' Document rows are the first copy's plus 99, so 25.5 becomes 124.5 and 32 becomes
            ' 131, with the same x positions and alignments.
            objRetorno.sbAdicionaColuna("NUMERODOCUMENTO_P2", Color.Black, "ARIAL", 8, 45, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ESPECIEDOCUMENTO_P2", Color.Black, "ARIAL", 8, 69, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ACEITE_P2", Color.Black, "ARIAL", 8, 89, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("DATAPROCESSAMENTO_P2", Color.Black, "ARIAL", 8, 114, 124.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("CARTEIRA_P2", Color.Black, "ARIAL", 8, 39, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ESPECIE_P2", Color.Black, "ARIAL", 8, 53, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("QUANTIDADE_P2", Color.Black, "ARIAL", 8, 98, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORUNITARIO_P2", Color.Black, "ARIAL", 8, 131, 131, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            ' Instruction rows are the first copy's plus 100, not 99, so 40 becomes 140. The gap
            ' between row 131 and the first instruction is therefore 9 here, against 8 in the
            ' first copy.
            objRetorno.sbAdicionaColuna("INSTRUCAO01_P2", Color.Black, "ARIAL", 8, 2, 140, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO02_P2", Color.Black, "ARIAL", 8, 2, 145, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO03_P2", Color.Black, "ARIAL", 8, 2, 150, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO04_P2", Color.Black, "ARIAL", 8, 2, 155, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            ' Payer rows go back to the first copy's plus 99: 70.5 becomes 169.5, and the address
            ' lines become 173 and 176.5.
            objRetorno.sbAdicionaColuna("RAZAOSOCIALSACADO_P2", Color.Black, "ARIAL", 8, 2, 169.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("ENDERECO1SACADO_P2", Color.Black, "ARIAL", 8, 2, 173, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("ENDERECO2SACADO_P2", Color.Black, "ARIAL", 8, 2, 176.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' CODBANCO_P2 at row 103 lines up with the second bank name and LINHADIGITAVEL_P2.
            objRetorno.sbAdicionaColuna("CODBANCO_P2", Color.Black, "ARIAL", 18, 37.5, 103, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0)

            ''Pagina 3
            'Recibo do pagador
            objRetorno.sbAdicionaColuna("RAZAOSOCIAL_P3", Color.Black, "ARIAL", 8, 14, 215.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' The third copy is the second moved down by 100 throughout, for example 115.2 to
            ' 215.2 and 124.5 to 224.5. It keeps size 8 for RAZAOSOCIAL_P3.
            objRetorno.sbAdicionaColuna("BENEFICIARIOCNPJ_P3", Color.Black, "ARIAL", 6, 105, 215.2, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("BENEFICIARIOENDERECO_P3", Color.Black, "ARIAL", 6, 2, 218.4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)

            ''Demonstrativo
            objRetorno.sbAdicionaColuna("DATAVENCIMENTO_P3", Color.Black, "ARIAL", 8, 177, 211.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            ' Rows 211.5 to 263.5 are the second copy's rows plus 100, still right-aligned at x
            ' 177.
            objRetorno.sbAdicionaColuna("CODIGOCEDENTE_P3", Color.Black, "ARIAL", 8, 177, 218, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("NOSSONUMERO_P3", Color.Black, "ARIAL", 8, 177, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORDOCUMENTO_P3", Color.Black, "ARIAL", 8, 177, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("DESCONTO_P3", Color.Black, "ARIAL", 8, 177, 237.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("MORAMULTA_P3", Color.Black, "ARIAL", 8, 177, 250.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORCOBRADO_P3", Color.Black, "ARIAL", 8, 177, 263.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)

            'Dados do Boleto para Pagamento
            objRetorno.sbAdicionaColuna("DATADOCUMENTO_P3", Color.Black, "ARIAL", 8, 14, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("NUMERODOCUMENTO_P3", Color.Black, "ARIAL", 8, 45, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ESPECIEDOCUMENTO_P3", Color.Black, "ARIAL", 8, 69, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ACEITE_P3", Color.Black, "ARIAL", 8, 89, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("DATAPROCESSAMENTO_P3", Color.Black, "ARIAL", 8, 114, 224.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("CARTEIRA_P3", Color.Black, "ARIAL", 8, 39, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("ESPECIE_P3", Color.Black, "ARIAL", 8, 53, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Center)
            objRetorno.sbAdicionaColuna("QUANTIDADE_P3", Color.Black, "ARIAL", 8, 98, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            objRetorno.sbAdicionaColuna("VALORUNITARIO_P3", Color.Black, "ARIAL", 8, 131, 231, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Right)
            ' Instruction rows 240 to 255 keep the same final argument of 130 as in the other two
            ' copies.
            objRetorno.sbAdicionaColuna("INSTRUCAO01_P3", Color.Black, "ARIAL", 8, 2, 240, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO02_P3", Color.Black, "ARIAL", 8, 2, 245, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO03_P3", Color.Black, "ARIAL", 8, 2, 250, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("INSTRUCAO04_P3", Color.Black, "ARIAL", 8, 2, 255, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 130)
            objRetorno.sbAdicionaColuna("RAZAOSOCIALSACADO_P3", Color.Black, "ARIAL", 8, 2, 269.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("ENDERECO1SACADO_P3", Color.Black, "ARIAL", 8, 2, 273, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("ENDERECO2SACADO_P3", Color.Black, "ARIAL", 8, 2, 276.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' CODBANCO_P3 at row 203 matches the third bank name and LINHADIGITAVEL_P3.
            objRetorno.sbAdicionaColuna("CODBANCO_P3", Color.Black, "ARIAL", 18, 37.5, 203, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0)

            'CPF/CNPJ e CODIGO DE BAIXA
            objRetorno.sbAdicionaColuna("CPFCNPJSACADO_P1", Color.Black, "ARIAL", 9, 135, 71.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' The CPF/CNPJ and CODIGODEBAIXA columns are added for all three copies only after the
            ' copies' own blocks, at x 135 in size 9. Within each copy, CPFCNPJSACADO sits 1 below
            ' the payer name row (71.5 against 70.5), and CODIGODEBAIXA sits 8 below that.
            objRetorno.sbAdicionaColuna("CODIGODEBAIXA_P1", Color.Black, "ARIAL", 9, 135, 79.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)

            ' The second copy uses the first copy's rows plus 99, giving 170.5 and 178.5.
            objRetorno.sbAdicionaColuna("CPFCNPJSACADO_P2", Color.Black, "ARIAL", 9, 135, 170.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("CODIGODEBAIXA_P2", Color.Black, "ARIAL", 9, 135, 178.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)

            ' The third copy adds another 100, giving 270.5 and 278.5.
            objRetorno.sbAdicionaColuna("CPFCNPJSACADO_P3", Color.Black, "ARIAL", 9, 135, 270.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            objRetorno.sbAdicionaColuna("CODIGODEBAIXA_P3", Color.Black, "ARIAL", 9, 135, 278.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)

            'Numeração digitável
            objRetorno.sbAdicionaColuna("LINHADIGITAVEL_P1", Color.Black, "ARIAL", 12, 59, 4, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' Each copy's typeable line starts at x 59, to the right of CODBANCO at 37.5, on rows
            ' 4, 103 and 203.
            objRetorno.sbAdicionaColuna("LINHADIGITAVEL_P2", Color.Black, "ARIAL", 12, 59, 103, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)
            ' The FIXACOMPENCACAO column that follows is added only once, at row 283 below the
            ' third copy's last field at 278.5. It has no counterpart in the first two copies and
            ' passes the same final 0 as CODBANCO.
            objRetorno.sbAdicionaColuna("LINHADIGITAVEL_P3", Color.Black, "ARIAL", 12, 59, 203, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left)

            'Fixa
            objRetorno.sbAdicionaColuna("FIXACOMPENCACAO", Color.Black, "ARIAL", 6, 134, 283, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Top, basAlinhamento.enmAlinHorizontal.Left, 0)

        Catch ex As Exception
            Throw ex
        End Try

        ' Only reached if every add call succeeded. The layout holds positions, fonts and
        ' alignments, but no field values yet.
        Return objRetorno
    End Function
#End Region

#End Region

End Class
