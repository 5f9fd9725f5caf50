' Turns a basBoleto's list of titles into printable page data, with one basDadoPagina for each
' entry of Dados. fnMontaDadosSafra builds the first page from Dados.First through
' fnMontaPaginaSafra. It then walks Dados in order, opening a new page before every entry after
' the first and always writing into objPaginas.Last. Each entry's fields are written three times,
' under column names ending _P1, _P2 and _P3. Optional amounts and dates are left unset when
' blank, the payer's CPF/CNPJ is formatted when the formatter accepts it, and an enmI25 barcode is
' attached when a barcode string is present.
Imports Impressao
Imports elvivik_FuncoesGlobais
Imports elvivik_Componentes

Imports System.Windows.Forms
Partial Friend Class negBoleto

    ''' <summary>
    ''' Returns pages in the same order as p_objBoleto.Dados: page n carries the data of Dados(n-1)
    ''' and was created with page number n. Dados must hold at least one entry, because the first
    ''' page is built from Dados.First before the loop is entered.
    ''' </summary>
    Private Function fnMontaDadosSafra(p_objBoleto As basBoleto) As List(Of basDadoPagina)
        Try
            'não paginar em safra
            'há um boleto para cada titulo em safra.
            Dim objPaginas As New List(Of basDadoPagina)
            ' Number passed to fnMontaPaginaSafra. It starts at 1 for the page built before the
            ' loop and grows by one for each page added inside it, so it always equals
            ' objPaginas.Count.
            Dim intContadorDePagina As Integer = 1
            ' Counts entries written to the current page. It is 0 only while the pre-built first
            ' page is still empty, and 1 after each entry has been written.
            Dim intContadorDeLinhas As Integer = 0

            ' Built before the loop so that the first iteration, seeing intContadorDeLinhas = 0,
            ' fills this page instead of adding another. Example with three entries: t=0 fills
            ' page 1 and sets the counter to 1. At t=1 the counter is 1, so page 2 is added from
            ' Dados(1), the counter is reset to 0 and the page is filled. t=2 does the same for
            ' page 3, giving three pages.
            objPaginas.Add(fnMontaPaginaSafra(p_objBoleto.Dados.First, intContadorDePagina))
            'há uma pagina para os dados, outra para demonstrativo 1 e outra para demonstrativo 2
            For t As Integer = 0 To p_objBoleto.Dados.Count - 1
                ' The threshold of 1 is what keeps each page to a single entry. Raising it would
                ' send several entries' values to the same page under the same column names.
                If intContadorDeLinhas >= 1 Then
                    intContadorDePagina += 1
                    ' The new page is built from the entry about to be written, Dados(t), with the
                    ' page number already incremented. It stays objPaginas.Last for the rest of
                    ' this iteration.
                    objPaginas.Add(fnMontaPaginaSafra(p_objBoleto.Dados(t), intContadorDePagina))
                    ' Reset so that the increment at the end of the iteration brings the count
                    ' back to 1, which forces the next entry onto a fresh page.
                    intContadorDeLinhas = 0
                End If

                ' Every write in this iteration goes to objPaginas.Last, so these columns belong
                ' to the page for Dados(t). The _P1 names hold the first of three copies of the
                ' same data on that page.
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIAL_P1", p_objBoleto.Dados(t).RazaoSocial)
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOCNPJ_P1", p_objBoleto.Dados(t).CnpjBeneFiciario)
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOENDERECO_P1", p_objBoleto.Dados(t).EnderecoBeneficiario)
                ' DataVencimento is passed to fnFormatarData even when blank. The document and
                ' processing dates below are skipped when their trimmed text is empty.
                objPaginas.Last.sbAdicionaValorAColuna("DATAVENCIMENTO_P1", Globais.fnFormatarData(p_objBoleto.Dados(t).DataVencimento))

                objPaginas.Last.sbAdicionaValorAColuna("CODIGOCEDENTE_P1", p_objBoleto.Dados(t).CodigoCedente)
                objPaginas.Last.sbAdicionaValorAColuna("NOSSONUMERO_P1", p_objBoleto.Dados(t).NossoNumero)
                ' ValorDocumento always goes through fnFormataValorMonetario. The other amounts
                ' below are formatted only when their trimmed text is not empty.
                objPaginas.Last.sbAdicionaValorAColuna("VALORDOCUMENTO_P1", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorDocumento, False, False))
                ' A blank or whitespace-only Desconto leaves DESCONTO_P1 unset on this page
                ' instead of passing blank text to the formatter. Each optional field calls Trim
                ' on its value, so a field holding Nothing instead of a string raises an exception
                ' that the outer Catch passes on.
                If p_objBoleto.Dados(t).Desconto.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DESCONTO_P1", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).Desconto, False, False))
                End If
                If p_objBoleto.Dados(t).MoraMulta.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("MORAMULTA_P1", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).MoraMulta, False, False))
                End If
                If p_objBoleto.Dados(t).ValorCobrado.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORCOBRADO_P1", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorCobrado, False, False))

                End If
                If p_objBoleto.Dados(t).DataDocumento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATADOCUMENTO_P1", Globais.fnFormatarData(p_objBoleto.Dados(t).DataDocumento))
                End If

                ' Text fields such as these are copied as they stand, with no trimming or
                ' formatting.
                objPaginas.Last.sbAdicionaValorAColuna("NUMERODOCUMENTO_P1", p_objBoleto.Dados(t).NumeroDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIEDOCUMENTO_P1", p_objBoleto.Dados(t).EspecieDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ACEITE_P1", p_objBoleto.Dados(t).Aceite)
                If p_objBoleto.Dados(t).DataProcessamento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATAPROCESSAMENTO_P1", Globais.fnFormatarData(p_objBoleto.Dados(t).DataProcessamento))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("CARTEIRA_P1", p_objBoleto.Dados(t).Carteira)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIE_P1", p_objBoleto.Dados(t).Especie)
                If p_objBoleto.Dados(t).Quantidade.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE_P1", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).Quantidade, False, False))
                End If

                If p_objBoleto.Dados(t).ValorUnitario.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORUNITARIO_P1", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorUnitario, False, False))
                End If

                ' The same LinhaDigitavel goes into all three copies. For _P3 it is written after
                ' the CPF/CNPJ and CODIGODEBAIXA columns, not inside the _P3 block.
                objPaginas.Last.sbAdicionaValorAColuna("LINHADIGITAVEL_P1", p_objBoleto.Dados(t).LinhaDigitavel)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO01_P1", p_objBoleto.Dados(t).Instrucao01)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO02_P1", p_objBoleto.Dados(t).Instrucao02)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO03_P1", p_objBoleto.Dados(t).Instrucao03)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO04_P1", p_objBoleto.Dados(t).Instrucao04)
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIALSACADO_P1", p_objBoleto.Dados(t).RazaoSocialSacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO1SACADO_P1", p_objBoleto.Dados(t).Endereco1Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO2SACADO_P1", p_objBoleto.Dados(t).Endereco2Sacado)

                ' CodBanco is copied unformatted; the _P2 and _P3 blocks repeat it for their
                ' copies.
                objPaginas.Last.sbAdicionaValorAColuna("CODBANCO_P1", p_objBoleto.Dados(t).CodBanco)


                'página 2
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIAL_P2", p_objBoleto.Dados(t).RazaoSocial)
                ' Same fields and same blank checks as the _P1 block, repeated under _P2 names for
                ' the second copy on the page. A change to one block needs the matching change in
                ' the other two to keep the copies alike.
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOCNPJ_P2", p_objBoleto.Dados(t).CnpjBeneFiciario)
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOENDERECO_P2", p_objBoleto.Dados(t).EnderecoBeneficiario)
                objPaginas.Last.sbAdicionaValorAColuna("DATAVENCIMENTO_P2", Globais.fnFormatarData(p_objBoleto.Dados(t).DataVencimento))

                objPaginas.Last.sbAdicionaValorAColuna("CODIGOCEDENTE_P2", p_objBoleto.Dados(t).CodigoCedente)
                objPaginas.Last.sbAdicionaValorAColuna("NOSSONUMERO_P2", p_objBoleto.Dados(t).NossoNumero)
                ' As in _P1, the document value is always formatted, while discount, mora/multa,
                ' charged value, quantity and unit value are set only when non-blank.
                objPaginas.Last.sbAdicionaValorAColuna("VALORDOCUMENTO_P2", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorDocumento, False, False))
                If p_objBoleto.Dados(t).Desconto.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DESCONTO_P2", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).Desconto, False, False))
                End If
                If p_objBoleto.Dados(t).MoraMulta.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("MORAMULTA_P2", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).MoraMulta, False, False))
                End If
                If p_objBoleto.Dados(t).ValorCobrado.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORCOBRADO_P2", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorCobrado, False, False))
                End If
                If p_objBoleto.Dados(t).DataDocumento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATADOCUMENTO_P2", Globais.fnFormatarData(p_objBoleto.Dados(t).DataDocumento))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("NUMERODOCUMENTO_P2", p_objBoleto.Dados(t).NumeroDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIEDOCUMENTO_P2", p_objBoleto.Dados(t).EspecieDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ACEITE_P2", p_objBoleto.Dados(t).Aceite)
                If p_objBoleto.Dados(t).DataProcessamento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATAPROCESSAMENTO_P2", Globais.fnFormatarData(p_objBoleto.Dados(t).DataProcessamento))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("CARTEIRA_P2", p_objBoleto.Dados(t).Carteira)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIE_P2", p_objBoleto.Dados(t).Especie)
                If p_objBoleto.Dados(t).Quantidade.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE_P2", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).Quantidade, False, False))
                End If
                If p_objBoleto.Dados(t).ValorUnitario.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORUNITARIO_P2", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorUnitario, False, False))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("LINHADIGITAVEL_P2", p_objBoleto.Dados(t).LinhaDigitavel)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO01_P2", p_objBoleto.Dados(t).Instrucao01)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO02_P2", p_objBoleto.Dados(t).Instrucao02)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO03_P2", p_objBoleto.Dados(t).Instrucao03)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO04_P2", p_objBoleto.Dados(t).Instrucao04)
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIALSACADO_P2", p_objBoleto.Dados(t).RazaoSocialSacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO1SACADO_P2", p_objBoleto.Dados(t).Endereco1Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO2SACADO_P2", p_objBoleto.Dados(t).Endereco2Sacado)

                objPaginas.Last.sbAdicionaValorAColuna("CODBANCO_P2", p_objBoleto.Dados(t).CodBanco)



                'página 3
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIAL_P3", p_objBoleto.Dados(t).RazaoSocial)
                ' Third copy, under _P3 names. It matches the other two blocks, except that
                ' LINHADIGITAVEL_P3 is set further down, next to the barcode.
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOCNPJ_P3", p_objBoleto.Dados(t).CnpjBeneFiciario)
                objPaginas.Last.sbAdicionaValorAColuna("BENEFICIARIOENDERECO_P3", p_objBoleto.Dados(t).EnderecoBeneficiario)
                objPaginas.Last.sbAdicionaValorAColuna("DATAVENCIMENTO_P3", Globais.fnFormatarData(p_objBoleto.Dados(t).DataVencimento))

                objPaginas.Last.sbAdicionaValorAColuna("CODIGOCEDENTE_P3", p_objBoleto.Dados(t).CodigoCedente)
                objPaginas.Last.sbAdicionaValorAColuna("NOSSONUMERO_P3", p_objBoleto.Dados(t).NossoNumero)
                objPaginas.Last.sbAdicionaValorAColuna("VALORDOCUMENTO_P3", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorDocumento, False, False))
                If p_objBoleto.Dados(t).Desconto.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DESCONTO_P3", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).Desconto, False, False))
                End If
                If p_objBoleto.Dados(t).MoraMulta.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("MORAMULTA_P3", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).MoraMulta, False, False))
                End If
                If p_objBoleto.Dados(t).ValorCobrado.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORCOBRADO_P3", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorCobrado, False, False))
                End If
                If p_objBoleto.Dados(t).DataDocumento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATADOCUMENTO_P3", Globais.fnFormatarData(p_objBoleto.Dados(t).DataDocumento))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("NUMERODOCUMENTO_P3", p_objBoleto.Dados(t).NumeroDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIEDOCUMENTO_P3", p_objBoleto.Dados(t).EspecieDocumento)
                objPaginas.Last.sbAdicionaValorAColuna("ACEITE_P3", p_objBoleto.Dados(t).Aceite)
                If p_objBoleto.Dados(t).DataProcessamento.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("DATAPROCESSAMENTO_P3", Globais.fnFormatarData(p_objBoleto.Dados(t).DataProcessamento))
                End If

                objPaginas.Last.sbAdicionaValorAColuna("CARTEIRA_P3", p_objBoleto.Dados(t).Carteira)
                objPaginas.Last.sbAdicionaValorAColuna("ESPECIE_P3", p_objBoleto.Dados(t).Especie)
                If p_objBoleto.Dados(t).Quantidade.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE_P3", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).Quantidade, False, False))
                End If
                If p_objBoleto.Dados(t).ValorUnitario.Trim <> "" Then
                    objPaginas.Last.sbAdicionaValorAColuna("VALORUNITARIO_P3", Globais.fnFormataValorMonetario(p_objBoleto.Dados(t).ValorUnitario, False, False))
                End If
                ' Instruction lines are copied even when blank, unlike the optional amounts and
                ' dates.
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO01_P3", p_objBoleto.Dados(t).Instrucao01)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO02_P3", p_objBoleto.Dados(t).Instrucao02)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO03_P3", p_objBoleto.Dados(t).Instrucao03)
                objPaginas.Last.sbAdicionaValorAColuna("INSTRUCAO04_P3", p_objBoleto.Dados(t).Instrucao04)
                objPaginas.Last.sbAdicionaValorAColuna("RAZAOSOCIALSACADO_P3", p_objBoleto.Dados(t).RazaoSocialSacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO1SACADO_P3", p_objBoleto.Dados(t).Endereco1Sacado)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO2SACADO_P3", p_objBoleto.Dados(t).Endereco2Sacado)

                objPaginas.Last.sbAdicionaValorAColuna("CODBANCO_P3", p_objBoleto.Dados(t).CodBanco)

                ' If fnFormataCPFouCNPJ throws for this value, the Catch writes the raw
                ' CPfCNPJSacado instead. A value the formatter rejects still reaches the page,
                ' unformatted, and does not end the whole run.
                Try
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P1", Globais.fnFormataCPFouCNPJ(p_objBoleto.Dados(t).CPfCNPJSacado))
                Catch ex As Exception
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P1", p_objBoleto.Dados(t).CPfCNPJSacado)
                End Try

                ' CodigoDeBaixa is copied unformatted into all three copies, each placed after
                ' that copy's CPF/CNPJ column.
                objPaginas.Last.sbAdicionaValorAColuna("CODIGODEBAIXA_P1", p_objBoleto.Dados(t).CodigoDeBaixa)

                'página2
                Try
                    ' Same fallback as for _P1: the value is formatted when fnFormataCPFouCNPJ
                    ' succeeds and written raw otherwise. Each copy calls the formatter again
                    ' instead of reusing the first result, so all three copies follow the same
                    ' path for the same input.
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P2", Globais.fnFormataCPFouCNPJ(p_objBoleto.Dados(t).CPfCNPJSacado))
                Catch ex As Exception
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P2", p_objBoleto.Dados(t).CPfCNPJSacado)
                End Try
                objPaginas.Last.sbAdicionaValorAColuna("CODIGODEBAIXA_P2", p_objBoleto.Dados(t).CodigoDeBaixa)

                'página3
                Try
                    ' Third CPF/CNPJ copy, with the same raw-value fallback as the first two.
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P3", Globais.fnFormataCPFouCNPJ(p_objBoleto.Dados(t).CPfCNPJSacado))
                Catch ex As Exception
                    objPaginas.Last.sbAdicionaValorAColuna("CPFCNPJSACADO_P3", p_objBoleto.Dados(t).CPfCNPJSacado)
                End Try

                objPaginas.Last.sbAdicionaValorAColuna("CODIGODEBAIXA_P3", p_objBoleto.Dados(t).CodigoDeBaixa)

                'codigo de barra aqui
                objPaginas.Last.sbAdicionaValorAColuna("LINHADIGITAVEL_P3", p_objBoleto.Dados(t).LinhaDigitavel)

                ' The barcode and its caption are added only when CodigoDeBarras has non-blank
                ' text; otherwise the page has neither. LINHADIGITAVEL_P3 is set before this
                ' check, so it is written either way.
                If p_objBoleto.Dados(t).CodigoDeBarras.Trim <> "" Then
                    ' Attaches CodigoDeBarras as an enmI25 barcode to this entry's page. The same
                    ' numeric arguments and False flag are used for every page.
                    objPaginas.Last.sbAdicionaCodigoDeBarra(basCodigoDeBarra.enmTipoCodigo.enmI25, p_objBoleto.Dados(t).CodigoDeBarras, 12, 101, 0, 281, False)
                    ' The FIXACOMPENCACAO caption is fixed text and appears only on pages that
                    ' also carry a barcode.
                    objPaginas.Last.sbAdicionaValorAColuna("FIXACOMPENCACAO", "Autenticação Mecânica - Ficha de Compensação")
                End If
                ' Marks the current page as holding one entry, which makes the next iteration open
                ' a new page.
                intContadorDeLinhas += 1
            Next
            ' Holds exactly one page per entry of Dados, in the same order.
            Return objPaginas
        Catch ex As Exception
            ' Any exception from building pages, formatting values or adding the barcode goes to
            ' the caller, and no partial list is returned. The only exceptions handled locally are
            ' those from fnFormataCPFouCNPJ.
            Throw ex
        End Try


    End Function


End Class
