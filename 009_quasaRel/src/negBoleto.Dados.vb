' Builds the printable pages for a boleto, with one page for each entry in its Dados list. Every
' entry's fields are written three times, with the suffixes _P1, _P2 and _P3, into the receipt,
' payment and delivery-proof columns of the same page. Each write goes to the last page in the
' list, so a page has to be added before its entry's values are written. Optional values are
' written only when they are not blank. The bar code and its caption are added only when the entry
' has bar code digits.
Imports sa_glo_FuncoesGlobais.Globais
Imports Impressao

Partial Friend Class negBoleto

    ''' <summary>
    ''' Walks Dados in order and returns the filled pages in that same order. For example, with
    ''' three entries, index 0 fills the page built before the loop. Index 1 and index 2 each open a
    ''' new page first. The result is pages 1, 2 and 3. Dados must hold at least one entry, because
    ''' the first page is built from its first item before the loop runs.
    ''' </summary>
    Private Function fnMontaDados(p_objBoleto As basBoleto) As List(Of basDadoPagina)

        Try

            Dim objPaginas As New List(Of basDadoPagina)
            ' Page number handed to fnMontaPagina. It starts at 1 because the first page is built
            ' outside the loop and is numbered 1.
            Dim intContPagina As Integer = 1
            ' Counts the entries already written to the current page. Starting at 0 lets entry 0
            ' reuse the page built above instead of opening a second one.
            Dim intContador As Integer = 0
            ' Builds page 1 from the first entry. Because of this, the loop does not open a page
            ' on its first pass.
            objPaginas.Add(fnMontaPagina(p_objBoleto.Dados.First, intContPagina))

            ' Each pass writes every column for one entry onto objPaginas.Last, so the whole body
            ' depends on the current page being the last one added.
            For intIndice As Integer = 0 To p_objBoleto.Dados.Count - 1
                'Cada boleto ocupa uma nova página
                If intContador >= 1 Then
                    ' Reached on every pass after the first, since the counter is 1 at the end of
                    ' each pass. The page number therefore rises by one for each entry.
                    intContPagina = intContPagina + 1
                    ' The new page is built from the current entry and appended before any values
                    ' are written. This ensures the writes below land on it and not on the
                    ' previous entry's page.
                    objPaginas.Add(fnMontaPagina(p_objBoleto.Dados(intIndice), intContPagina))
                    ' Resetting here, together with the increment at the end of the pass, keeps
                    ' the counter at exactly one entry per page.
                    intContador = 0
                End If

                'Coluna de recibo
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIAL_P1", p_objBoleto.Dados(intIndice).RazaoSocial)
                ' The "CNPJ:" label is joined to the raw value here. No other formatting is
                ' applied to the CNPJ.
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOCNPJ_P1", "CNPJ:" + p_objBoleto.Dados(intIndice).CnpjBeneFiciario)
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOENDERECO_P1", p_objBoleto.Dados(intIndice).EnderecoBeneficiario)
                ' The due date is always formatted, with no blank check, unlike the document and
                ' processing dates further down.
                objPaginas.Last.sbAdicionaValorAColuna("DATAVENCIMENTO_P1", fnFormatarData(p_objBoleto.Dados(intIndice).DataVencimento))
                objPaginas.Last.sbAdicionaValorAColuna("CODIGOCEDENTE_P1", p_objBoleto.Dados(intIndice).CodigoCedente)
                objPaginas.Last.sbAdicionaValorAColuna("NOSSONUMERO_P1", p_objBoleto.Dados(intIndice).NossoNumero)
                ' Every monetary field in all three column sets goes through
                ' fnFormataValorMonetario with the same two False flags. This keeps the three
                ' copies printed identically.
                objPaginas.Last.sbAdicionaValorAColuna("VALORDOCUMENTO_P1", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorDocumento, False, False))
                ' Optional amounts are written only when the value is non-blank after Trim, so a
                ' value of spaces only is treated as absent. In that case no value is added for
                ' that column on the page.
                If p_objBoleto.Dados(intIndice).Desconto.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DESCONTO_P1", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).Desconto, False, False))
                End If
                If p_objBoleto.Dados(intIndice).MoraMulta.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("MORAMULTA_P1", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).MoraMulta, False, False))
                End If
                If p_objBoleto.Dados(intIndice).ValorCobrado.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORCOBRADO_P1", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorCobrado, False, False))
                End If

                'Esquerda
                If p_objBoleto.Dados(intIndice).DataDocumento.Trim <> "" Then
                    ' Written only when present, for the same reason as the optional amounts
                    ' above.
                    objPaginas.Last.sbAdicionaValorAColuna("DATADOCUMENTO_P1", fnFormatarData(p_objBoleto.Dados(intIndice).DataDocumento))
                End If

                ' Document number, document kind and acceptance are copied as given, even when
                ' blank.
                objPaginas.Last.sbAdicionaValorAColuna("NUMERODOCUMENTO_P1", p_objBoleto.Dados(intIndice).NumeroDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIEDOCUMENTO_P1", p_objBoleto.Dados(intIndice).EspecieDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ACEITE_P1", p_objBoleto.Dados(intIndice).Aceite)

                If p_objBoleto.Dados(intIndice).DataProcessamento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATAPROCESSAMENTO_P1", fnFormatarData(p_objBoleto.Dados(intIndice).DataProcessamento))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("CARTEIRA_P1", p_objBoleto.Dados(intIndice).Carteira)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIE_P1", p_objBoleto.Dados(intIndice).Especie)

                If p_objBoleto.Dados(intIndice).Quantidade.Trim <> "" Then
                    ' Quantity is passed through the monetary formatter, so it prints in the same
                    ' number format as the amounts.
                    objPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE_P1", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).Quantidade, False, False))
                End If
                If p_objBoleto.Dados(intIndice).ValorUnitario.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORUNITARIO_P1", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorUnitario, False, False))
                End If

                ' All four instruction lines are written unconditionally, so a blank instruction
                ' still sets its column.
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO01_P1", p_objBoleto.Dados(intIndice).Instrucao01)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO02_P1", p_objBoleto.Dados(intIndice).Instrucao02)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO03_P1", p_objBoleto.Dados(intIndice).Instrucao03)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO04_P1", p_objBoleto.Dados(intIndice).Instrucao04)

                ' The payer's name, both address lines and the bank code are copied unformatted.
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIALSACADO_P1", p_objBoleto.Dados(intIndice).RazaoSocialSacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO1SACADO_P1", p_objBoleto.Dados(intIndice).Endereco1Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO2SACADO_P1", p_objBoleto.Dados(intIndice).Endereco2Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("CODBANCO_P1", p_objBoleto.Dados(intIndice).CodBanco)

                'Coluna de pagamento
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIAL_P2", p_objBoleto.Dados(intIndice).RazaoSocial)
                ' The payment column repeats the receipt column field by field. Any change to one
                ' column set must be repeated in the other two, or the three copies on the page
                ' will differ.
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOCNPJ_P2", "CNPJ:" + p_objBoleto.Dados(intIndice).CnpjBeneFiciario)
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOENDERECO_P2", p_objBoleto.Dados(intIndice).EnderecoBeneficiario)
                objPaginas.Last.sbAdicionaValorAColuna("DATAVENCIMENTO_P2", fnFormatarData(p_objBoleto.Dados(intIndice).DataVencimento))
                objPaginas.Last.sbAdicionaValorAColuna("CODIGOCEDENTE_P2", p_objBoleto.Dados(intIndice).CodigoCedente)
                objPaginas.Last.sbAdicionaValorAColuna("NOSSONUMERO_P2", p_objBoleto.Dados(intIndice).NossoNumero)
                objPaginas.Last.sbAdicionaValorAColuna("VALORDOCUMENTO_P2", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorDocumento, False, False))
                If p_objBoleto.Dados(intIndice).Desconto.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DESCONTO_P2", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).Desconto, False, False))
                End If
                If p_objBoleto.Dados(intIndice).MoraMulta.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("MORAMULTA_P2", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).MoraMulta, False, False))
                End If
                If p_objBoleto.Dados(intIndice).ValorCobrado.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORCOBRADO_P2", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorCobrado, False, False))
                End If
                ' In this column the document date follows the charged value directly. The blank
                ' checks are the same as in the _P1 block.
                If p_objBoleto.Dados(intIndice).DataDocumento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATADOCUMENTO_P2", fnFormatarData(p_objBoleto.Dados(intIndice).DataDocumento))
                End If
                objPaginas.Last.sbAdicionaValorAColuna("NUMERODOCUMENTO_P2", p_objBoleto.Dados(intIndice).NumeroDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIEDOCUMENTO_P2", p_objBoleto.Dados(intIndice).EspecieDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ACEITE_P2", p_objBoleto.Dados(intIndice).Aceite)
                If p_objBoleto.Dados(intIndice).DataProcessamento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATAPROCESSAMENTO_P2", fnFormatarData(p_objBoleto.Dados(intIndice).DataProcessamento))
                End If
                objPaginas.Last.sbAdicionaValorAColuna("CARTEIRA_P2", p_objBoleto.Dados(intIndice).Carteira)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIE_P2", p_objBoleto.Dados(intIndice).Especie)

                If p_objBoleto.Dados(intIndice).Quantidade.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE_P2", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).Quantidade, False, False))
                End If

                If p_objBoleto.Dados(intIndice).ValorUnitario.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORUNITARIO_P2", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorUnitario, False, False))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO01_P2", p_objBoleto.Dados(intIndice).Instrucao01)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO02_P2", p_objBoleto.Dados(intIndice).Instrucao02)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO03_P2", p_objBoleto.Dados(intIndice).Instrucao03)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO04_P2", p_objBoleto.Dados(intIndice).Instrucao04)

                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIALSACADO_P2", p_objBoleto.Dados(intIndice).RazaoSocialSacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO1SACADO_P2", p_objBoleto.Dados(intIndice).Endereco1Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO2SACADO_P2", p_objBoleto.Dados(intIndice).Endereco2Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("CODBANCO_P2", p_objBoleto.Dados(intIndice).CodBanco)

                'Coluna de comprovante de entrega
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIAL_P3", p_objBoleto.Dados(intIndice).RazaoSocial)
                ' The delivery-proof column is a third identical copy, with the same
                ' optional-field rules as _P1 and _P2.
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOCNPJ_P3", "CNPJ:" + p_objBoleto.Dados(intIndice).CnpjBeneFiciario)
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOENDERECO_P3", p_objBoleto.Dados(intIndice).EnderecoBeneficiario)
                objPaginas.Last.sbAdicionaValorAColuna("DATAVENCIMENTO_P3", fnFormatarData(p_objBoleto.Dados(intIndice).DataVencimento))
                objPaginas.Last.sbAdicionaValorAColuna("CODIGOCEDENTE_P3", p_objBoleto.Dados(intIndice).CodigoCedente)
                objPaginas.Last.sbAdicionaValorAColuna("NOSSONUMERO_P3", p_objBoleto.Dados(intIndice).NossoNumero)
                objPaginas.Last.sbAdicionaValorAColuna("VALORDOCUMENTO_P3", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorDocumento, False, False))
                If p_objBoleto.Dados(intIndice).Desconto.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DESCONTO_P3", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).Desconto, False, False))
                End If
                If p_objBoleto.Dados(intIndice).MoraMulta.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("MORAMULTA_P3", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).MoraMulta, False, False))
                End If
                If p_objBoleto.Dados(intIndice).ValorCobrado.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORCOBRADO_P3", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorCobrado, False, False))
                End If
                If p_objBoleto.Dados(intIndice).DataDocumento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATADOCUMENTO_P3", fnFormatarData(p_objBoleto.Dados(intIndice).DataDocumento))
                End If
                objPaginas.Last.sbAdicionaValorAColuna("NUMERODOCUMENTO_P3", p_objBoleto.Dados(intIndice).NumeroDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIEDOCUMENTO_P3", p_objBoleto.Dados(intIndice).EspecieDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ACEITE_P3", p_objBoleto.Dados(intIndice).Aceite)
                If p_objBoleto.Dados(intIndice).DataProcessamento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATAPROCESSAMENTO_P3", fnFormatarData(p_objBoleto.Dados(intIndice).DataProcessamento))
                End If
                objPaginas.Last.sbAdicionaValorAColuna("CARTEIRA_P3", p_objBoleto.Dados(intIndice).Carteira)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIE_P3", p_objBoleto.Dados(intIndice).Especie)

                If p_objBoleto.Dados(intIndice).Quantidade.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE_P3", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).Quantidade, False, False))
                End If

                If p_objBoleto.Dados(intIndice).ValorUnitario.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORUNITARIO_P3", fnFormataValorMonetario(p_objBoleto.Dados(intIndice).ValorUnitario, False, False))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO01_P3", p_objBoleto.Dados(intIndice).Instrucao01)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO02_P3", p_objBoleto.Dados(intIndice).Instrucao02)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO03_P3", p_objBoleto.Dados(intIndice).Instrucao03)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO04_P3", p_objBoleto.Dados(intIndice).Instrucao04)

                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIALSACADO_P3", p_objBoleto.Dados(intIndice).RazaoSocialSacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO1SACADO_P3", p_objBoleto.Dados(intIndice).Endereco1Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO2SACADO_P3", p_objBoleto.Dados(intIndice).Endereco2Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("CODBANCO_P3", p_objBoleto.Dados(intIndice).CodBanco)

                'Talão de conferencia
                'Popula dados do talão de conferencia

                Try
                    ' If fnFormataCPFouCNPJ throws for any reason, the catch writes the raw
                    ' document number instead. An unformattable value is still printed rather than
                    ' stopping the whole run.
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P1", fnFormataCPFouCNPJ(p_objBoleto.Dados(intIndice).CPfCNPJSacado))
                Catch ex As Exception
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P1", p_objBoleto.Dados(intIndice).CPfCNPJSacado)
                End Try
                ' The write-off code is written only in this block, next to the payer's document
                ' number, for each of the three columns.
                objPaginas.Last.sbAdicionaValorAColuna("CODIGODEBAIXA_P1", p_objBoleto.Dados(intIndice).CodigoDeBaixa)

                Try
                    ' Each column has its own try, so every copy falls back to the raw value on
                    ' its own if formatting fails.
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P2", fnFormataCPFouCNPJ(p_objBoleto.Dados(intIndice).CPfCNPJSacado))
                Catch ex As Exception
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P2", p_objBoleto.Dados(intIndice).CPfCNPJSacado)
                End Try
                objPaginas.Last.sbAdicionaValorAColuna("CODIGODEBAIXA_P2", p_objBoleto.Dados(intIndice).CodigoDeBaixa)

                Try
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P3", fnFormataCPFouCNPJ(p_objBoleto.Dados(intIndice).CPfCNPJSacado))
                Catch ex As Exception
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P3", p_objBoleto.Dados(intIndice).CPfCNPJSacado)
                End Try
                objPaginas.Last.sbAdicionaValorAColuna("CODIGODEBAIXA_P3", p_objBoleto.Dados(intIndice).CodigoDeBaixa)

                'Popular demais campos
                objPaginas.Last.sbAdicionaValorAColuna("LINHADIGITAVEL", p_objBoleto.Dados(intIndice).LinhaDigitavel)
                ' The digitable line above is written even when it is blank. The bar code and its
                ' caption below are added only when bar code digits are present.
                If p_objBoleto.Dados(intIndice).CodigoDeBarras.Trim <> "" Then

                    'Acrescento o Código de Barra
                    objPaginas.Last().sbAdicionaCodigoDeBarra(basCodigoDeBarra.enmTipoCodigo.InterleavedDoisDeCinco,
                                                                   p_objBoleto.Dados(intIndice).CodigoDeBarras, 12, 101, 0, 281, False)
                    ' This caption appears only on pages that received a bar code.
                    objPaginas.Last.sbAdicionaValorAColuna("FIXACOMPENCACAO", "Autenticação Mecânica - Ficha de Compensação")
                End If

                ' Sets the counter to 1, so the next pass opens a new page before writing its
                ' entry.
                intContador = intContador + 1
            Next

            ' The list is returned only after every entry has been written. A failure at any entry
            ' returns no pages.
            fnMontaDados = objPaginas

        Catch ex As Exception
            ' Any error from building or filling a page is passed on to the caller.
            Throw ex
        End Try

    End Function

End Class
