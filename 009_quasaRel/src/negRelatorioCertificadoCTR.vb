' Builds the residue-disposal certificate from a basCertificadoCTR and sends it to the Impressao
' library for printing or preview, to a PDF, or to a delimited text file. The print and PDF paths
' share fnMontaImpressao, which assembles three parts into one basImpressao: the page
' configuration with the placeholder-to-value table, the fixed layout drawn on every page
' (fnMontaEstrutura), and the per-page rows (fnMontaDados with fnMontaPagina). Text placed by the
' layout and page builders contains keys such as #Site and #DataEmissao, and the substitution
' table pairs those keys with header values. The text export skips the Impressao library and
' writes the rows itself.
Imports System.Drawing

Public Class negRelatorioCertificadoCTR
    ''' <summary>
    ''' Assigned on every print or PDF call. It still holds the last assembled job after the call
    ''' returns, while objNegImpressao is set back to Nothing.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    Private objNegImpressao As Impressao.NegImprimir

    ''' <summary>
    ''' Rows per page. fnMontaDados uses it both to compute the "Página n de total" count and to
    ''' decide when a new page starts.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 30
    Private Const CONST_BordaEsquerda As Single = 0
    Private Const CONST_BordaSuperior As Single = 0
    ''' <summary>
    ''' p_blnVisualizar becomes Configuracao.Preview. The print dialog is always requested, because
    ''' fnMontaImpressao hard-codes ExibeDialogo to True.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objCertificadoCTR As basCertificadoCTR, ByVal p_blnVisualizar As Boolean)

        Try
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objCertificadoCTR, p_blnVisualizar)
            objNegImpressao.sbImprimir(objImpressao)
            objNegImpressao = Nothing
        Catch ex As System.Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Builds the same job as sbImprimir with preview off and hands it to sbImprimirPdf with the
    ''' target path.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objCertificadoCTR As basCertificadoCTR, ByVal p_strCaminho As String)

        Try
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objCertificadoCTR, False)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing
        Catch ex As System.Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Writes one header line, then one line per Dados item in list order. Each line is the residue
    ''' text, the separator, then the quantity. Unlike the printed form, residue text is not cut to
    ''' 80 characters here.
    ''' </summary>
    Friend Sub sbGerarTXT(ByVal p_objCertificadoCTR As basCertificadoCTR, ByVal p_strCaminho As String, ByVal p_chrSeparador As Char)

        Try
            ' Passing False overwrites any existing file. Encoding.Unicode makes the StreamWriter
            ' write UTF-16 text with a byte-order mark, so readers must expect that encoding.
            Using xtwArquivo As New System.IO.StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)
            Dim strLinha As String
            Dim i As Integer

            strLinha = "Residuo" & p_chrSeparador & "Quantidade"
            xtwArquivo.WriteLine(strLinha)

            ' An empty Dados list yields a file containing only the header line.
            For i = 0 To p_objCertificadoCTR.Dados.Count - 1
                strLinha = p_objCertificadoCTR.Dados.Item(i).Residuo & p_chrSeparador
                strLinha = strLinha & p_objCertificadoCTR.Dados.Item(i).Quantidade
                xtwArquivo.WriteLine(strLinha)
            Next

            xtwArquivo.Close()
            End Using

        Catch ex As System.Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' The order of steps does not matter for the result, because each builder reads only the
    ''' certificate. All three must be filled before the job is handed to NegImprimir.
    ''' </summary>
    Private Function fnMontaImpressao(ByVal p_objCertificadoCTR As basCertificadoCTR, ByVal p_blnVisualizar As Boolean) As Impressao.basImpressao
        Try
            Dim objRetorno As New Impressao.basImpressao
            With objRetorno.Configuracao
                .Preview = p_blnVisualizar
                .ExibeDialogo = True
                ' Paper is given as 297 high by 210 wide with landscape orientation. That matches
                ' the 297 by 210 extent at which fnMontaEstrutura draws the background image from
                ' the origin.
                .Orientacao = Impressao.basConfiguracao.enmOrientacao.Paisagem
                .Tamanho.Altura = 297
                .Tamanho.Largura = 210
                .BordaEsquerda = CONST_BordaEsquerda
                .BordaSuperior = CONST_BordaSuperior
                ' Each key here must match a placeholder spelled exactly the same way in the texts
                ' built by fnMontaEstrutura and fnMontaPagina. Renaming one side without the other
                ' leaves the literal key in the output.
                .PadroesDeSubstituicao = fnMontaMatrizDeSubstituicao(p_objCertificadoCTR)
            End With
            objRetorno.Estrutura = fnMontaEstrutura(p_objCertificadoCTR)
            objRetorno.Dados = fnMontaDados(p_objCertificadoCTR)
            Return objRetorno
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds one basPadrao per header field and fills it through Padrao.Last. This works because
    ''' each Add appends the new entry at the end, so Last is always the entry just created.
    ''' </summary>
    Private Function fnMontaMatrizDeSubstituicao(ByVal p_objCertificadoCTR As basCertificadoCTR) As Impressao.basPadroesDeSubstituicao
        Try
            Dim objPadroes As New Impressao.basPadroesDeSubstituicao()
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#DataIni"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsDataIni
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#DataFim"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsDataFim
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#Empresa"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsEmpresa
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#NumNf"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsNumNf
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#DataEmissao"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsDataEmissao
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#Site"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsSite
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#Email"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsEmail
            objPadroes.Padrao.Add(New Impressao.basPadrao)
            objPadroes.Padrao.Last.Chave = "#Telefone"
            objPadroes.Padrao.Last.Valor = p_objCertificadoCTR.Cabecalho.SubsTelefone
            Return objPadroes
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Holds everything drawn identically on every page: background, optional overlay image, frame,
    ''' rules, title block, footer and the column headings. Page-specific content comes from
    ''' fnMontaPagina.
    ''' </summary>
    Private Function fnMontaEstrutura(ByVal p_objCertificadoCTR As basCertificadoCTR) As Impressao.basEstrutura
        Try
            Dim objEstrutura As New Impressao.basEstrutura

            'Imagem de Fundo
            objEstrutura.ImagemFundo = New Impressao.basImagem
            ' The image path comes from the certificate header, so each certificate can use a
            ' different background.
            objEstrutura.ImagemFundo.Caminho = p_objCertificadoCTR.Cabecalho.CaminhoBackground
            objEstrutura.ImagemFundo.Posicao.X = 0
            objEstrutura.ImagemFundo.Posicao.Y = 0
            objEstrutura.ImagemFundo.Tamanho.Altura = 210
            objEstrutura.ImagemFundo.Tamanho.Largura = 297
            objEstrutura.ImagemFundo.TonsDeCinza = False

            'Se tem tarja
            If p_objCertificadoCTR.Cabecalho.Tarja Then
                objEstrutura.Imagens.Add(New Impressao.basImagem)
                objEstrutura.Imagens.First.Imagem = My.Resources.TarjaEldetia
                objEstrutura.Imagens.First.Posicao.X = 50
                objEstrutura.Imagens.First.Posicao.Y = 50
                objEstrutura.Imagens.First.Tamanho.Altura = 147
                objEstrutura.Imagens.First.Tamanho.Largura = 207
                objEstrutura.Imagens.First.TonsDeCinza = True
                objEstrutura.Imagens.First.Opacidade = 30
            End If
            'Retangulo
            objEstrutura.sbAdicionaRetangulo(Color.Black, 0, 130, 160, 125, 75)

            'Retas
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 125, 80, 285, 80)
            ' Vertical divider at x 250 separating the residue column from the quantity column.
            ' The quantity heading starts just right of it, at 253.5.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 250, 75, 250, 205)

            'CABEÇALHO
            objEstrutura.sbAdicionaTexto(Color.Red, "ARIAL", 11, 267, 4, FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Direita, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Nº")
            objEstrutura.sbAdicionaTexto(Color.Red, "ARIAL", 11, 286, 4, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Direita, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoCTR.Cabecalho.txtNumero)

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 26, 148, 25, FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("CERTIFICADO")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 18, 148, 35, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("DE DESTINAÇÃO FINAL DE RESÍDUOS")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 90, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            ' Lines containing # keys are filled at print time from the table built in
            ' fnMontaMatrizDeSubstituicao.
            objEstrutura.Textos.Last.sbAdicionaValor("Certificado emitido em #DataEmissao")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 95, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("EXEMPLO AMBIENTAL S.A.")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 100, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Acesse #Site para verificar a autenticidade.")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 180, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Centro de tratamento de resíduos")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 185, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoCTR.Cabecalho.lblEndereco1)
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 190, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoCTR.Cabecalho.txtEndereco2)
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 195, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("#Site - #Email")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 11, 5, 200, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Fone: #Telefone")

            ' Column headings sit at y 77.5, just above the rule at y 80. The row columns defined
            ' in fnMontaPagina start at y 83.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 9, 175, 77.5, FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Resíduos")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 9, 253.5, 77.5, FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade (Ton)")

            Return objEstrutura

        Catch ex As System.Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Starts with one page and adds another each time the row counter reaches CONST_IntQtdLinhas.
    ''' The next page is created only when a row actually needs it, so an exact multiple of 30 rows
    ''' never leaves an empty trailing page.
    ''' </summary>
    Private Function fnMontaDados(ByVal p_objCertificadoCTR As basCertificadoCTR) As System.Collections.Generic.List(Of Impressao.basDadoPagina)
        Try
            Dim lstPaginas As New System.Collections.Generic.List(Of Impressao.basDadoPagina)
            Dim i As Integer
            Dim intNumPagina As Integer = 1
            ' Integer division plus the adjustment below gives the ceiling of Count / 30, with at
            ' least one page. For example, 65 rows gives 2 with remainder 5, so 3 pages; 60 rows
            ' gives 2 pages; 0 rows gives 0, bumped to 1.
            Dim intNumeroTotalPaginas As Integer = p_objCertificadoCTR.Dados.Count \ CONST_IntQtdLinhas
            Dim intNumLinha As Integer = 0

            If p_objCertificadoCTR.Dados.Count Mod CONST_IntQtdLinhas > 0 OrElse intNumeroTotalPaginas = 0 Then intNumeroTotalPaginas += 1

            ' The first page is added before the loop. Even an empty certificate therefore prints
            ' one page with the introductory text and no rows.
            lstPaginas.Add(fnMontaPagina(p_objCertificadoCTR, intNumPagina, intNumeroTotalPaginas))
            For i = 0 To p_objCertificadoCTR.Dados.Count - 1
                ' Reached on the 31st, 61st and later rows. The new page becomes Last, so the row
                ' values below go onto it, and the counter restarts at 0.
                If intNumLinha >= CONST_IntQtdLinhas Then
                    intNumPagina += 1
                    lstPaginas.Add(fnMontaPagina(p_objCertificadoCTR, intNumPagina, intNumeroTotalPaginas))
                    intNumLinha = 0
                End If

                ' Residue text longer than 80 characters is cut to its first 80, so a 95-character
                ' name prints only characters 0 to 79.
                If p_objCertificadoCTR.Dados.Item(i).Residuo.Length <= 80 Then
                    lstPaginas.Last.sbAdicionaValorAColuna("RESIDUO", p_objCertificadoCTR.Dados.Item(i).Residuo)
                Else
                    lstPaginas.Last.sbAdicionaValorAColuna("RESIDUO", p_objCertificadoCTR.Dados.Item(i).Residuo.Substring(0, 80))
                End If


                ' Every row except the very last of the whole certificate gets a separator line
                ' spanning x 125 to 285. Because the test uses the global index, the last row on a
                ' full intermediate page still gets its line.
                If i <> p_objCertificadoCTR.Dados.Count - 1 Then
                    lstPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE", p_objCertificadoCTR.Dados.Item(i).Quantidade, New Impressao.basLinha With {
                                                               .PontoA = New Impressao.basPosicao With {
                                                                .X = 125,
                                                                .Y = 1.7
                                                               },
                                                               .PontoB = New Impressao.basPosicao With {
                                                                .X = 285,
                                                                .Y = 1.7
                                                               },
                                                               .Traco = New Impressao.basTraco With {
                                                                .Cor = Color.Black
                                                               }
                                                                })
                Else
                    lstPaginas.Last.sbAdicionaValorAColuna("QUANTIDADE", p_objCertificadoCTR.Dados.Item(i).Quantidade)
                End If

                ' A barcode is added only when the code text is non-blank after trimming. The
                ' position and size arguments are fixed and do not depend on the row or page.
                If p_objCertificadoCTR.Dados.Item(i).CodigoDeBarras0.Trim <> "" Then
                    lstPaginas.Last.sbAdicionaCodigoDeBarra(Impressao.basCodigoDeBarra.enmTipoCodigo.I2of5,
                                                        p_objCertificadoCTR.Dados.Item(i).CodigoDeBarras0,
                                                        25,
                                                        25,
                                                        263,
                                                        10,
                                                        False
                                                        )
                End If
                intNumLinha += 1
            Next
            Return lstPaginas
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds a page with its introductory or continuation text, its page label and the two empty
    ''' columns that fnMontaDados fills by the names RESIDUO and QUANTIDADE. Those names must match
    ''' the ones used there.
    ''' </summary>
    Private Function fnMontaPagina(ByVal p_objCertificadoCTR As basCertificadoCTR, ByVal p_intNumPagina As Integer, ByVal p_intTotalPagina As Integer) As Impressao.basDadoPagina
        Try
            Dim objPagina As New Impressao.basDadoPagina

            ' Only page 1 carries the paragraph with #DataIni, #DataFim, #Empresa and #NumNf.
            ' Later pages show a centered "Continuação." at x 148, about half of the 297 page
            ' width.
            If p_intNumPagina = 1 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 48, 50, "No período de #DataIni à #DataFim recebemos da #Empresa referente a Nota Fiscal de Número #NumNf para Destinação Final, conforme legislação em vigor, os resíduos abaixo descriminados:", FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 200, True, 10)
            Else
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 148, 50, "Continuação.", FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Centro, 200, True, 0)
            End If

            objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 275, 40, FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            ' With the counts from fnMontaDados, the third of 65 rows' pages reads "Página 3 de
            ' 3".
            objPagina.Textos.Last.sbAdicionaValor("Página " & p_intNumPagina & " de " & p_intTotalPagina)

            ' Residue values align left from x 126, and quantities align right against x 280. Both
            ' columns start at y 83, below the heading rule at y 80.
            objPagina.sbAdicionaColuna("RESIDUO", Color.Black, "ARIAL", 9, 126, 83, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            objPagina.sbAdicionaColuna("QUANTIDADE", Color.Black, "ARIAL", 9, 280, 83, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Direita, 0)

            Return objPagina
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
End Class
