' Builds a landscape report from a basRelatorioDeOs object and sends it to a printer, to a PDF
' file or to a delimited text file. The print and PDF paths both call fnMontaImpressao. It fills
' the page settings, asks fnMontaEstrutura for the fixed layout (logo, frame, rules, title, column
' headers and Cabecalho values) and asks fnMontaDados for the rows. fnMontaDados splits the rows
' into pages of CONST_IntQtdLinhas, and each page gets its column definitions from fnMontaPagina.
' The finished object is kept in objImpressao and handed to a new NegImprimir. The text path
' writes the Dados rows directly and never builds the layout.
Imports System.Drawing
Imports Impressao
Public Class negRelatorioRelatorioDeOs
#Region "Atributos"

    ''' <summary>
    ''' Holds the last print object built by sbImprimir or sbGerarPDF; each call replaces it, and it
    ''' is not cleared afterwards.
    ''' </summary>
    Private objImpressao As basImpressao
    ''' <summary>
    ''' Each print or PDF call creates a new instance and sets it to Nothing only after success, so
    ''' after an exception it still refers to the failed instance.
    ''' </summary>
    Private objNegImpressao As NegImprimir

    ''' <summary>
    ''' Row limit per page: fnMontaDados opens a new page once the current page already holds this
    ''' many rows.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 25
    Private Const CONST_BordaEsquerda As Single = 5
    Private Const CONST_BordaSuperior As Single = 5
#End Region

#Region "Métodos"

    ''' <summary>
    ''' Chama o mótodo de montagem do script da impressão e executa a impressão
    ''' </summary>
    ''' <param name="p_objRelatorioDeOs">Objeto com a lista de linhas a imprimir</param>
    Friend Sub sbImprimir(ByVal p_objRelatorioDeOs As basRelatorioDeOs,
                          ByVal p_blnVisualizar As Boolean)
        Try

            objNegImpressao = New NegImprimir
            ' The caller's flag only sets Configuracao.Preview; the dialog flag is always True
            ' from fnMontaImpressao.
            objImpressao = fnMontaImpressao(p_objRelatorioDeOs, p_blnVisualizar)

            objNegImpressao.sbImprimir(objImpressao)

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Chama o mótodo de montagem do script da impressão e gera o PDF
    ''' </summary>
    ''' <param name="p_objRelatorioDeOs">Objeto com a lista de linhas a imprimir</param>
    Friend Sub sbGerarPDF(ByVal p_objRelatorioDeOs As basRelatorioDeOs,
                          ByVal p_strCaminho As String)
        Try

            objNegImpressao = New NegImprimir

            ' PDF output always builds the report with Preview False; the remaining settings are
            ' the same as for printing.
            objImpressao = fnMontaImpressao(p_objRelatorioDeOs, False)

            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Gera saída de dados em TXT
    ''' </summary>
    ''' <param name="p_objRelatorioDeOs">Objeto com a lista de linhas a imprimir</param>
    Friend Sub sbGerarTXT(ByVal p_objRelatorioDeOs As basRelatorioDeOs,
                          ByVal p_strCaminho As String,
                          ByVal p_chrSeparador As Char)
        Try
            ' False means an existing file at the path is overwritten, not appended to;
            ' Encoding.Unicode writes UTF-16 text. Using disposes the writer even if a write
            ' throws.
            Using objArquivoSaida As New System.IO.StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)

            ' The header row uses the field names themselves, in the same order as the values
            ' below. That order differs from the left-to-right order of the printed columns.
            Dim txLinha As String = "txCliente" & p_chrSeparador &
                                    "txNOs" & p_chrSeparador &
                                    "txPontoColeta" & p_chrSeparador &
                                    "txCidade" & p_chrSeparador &
                                    "txStatus" & p_chrSeparador &
                                    "txContrato"

            ' Escreve o header
            objArquivoSaida.WriteLine(txLinha)

            ' One output line per row in Dados; with no rows the file holds only the header line.
            For i As Integer = 0 To p_objRelatorioDeOs.Dados.Count - 1
                ' Monta a linha de saída dos dados
                txLinha = p_objRelatorioDeOs.Dados(i).txCliente & p_chrSeparador

                txLinha &= p_objRelatorioDeOs.Dados(i).txNOs & p_chrSeparador

                txLinha &= p_objRelatorioDeOs.Dados(i).txPontoColeta & p_chrSeparador

                txLinha &= p_objRelatorioDeOs.Dados(i).txCidade & p_chrSeparador

                txLinha &= p_objRelatorioDeOs.Dados(i).txStatus & p_chrSeparador

                ' The last field gets no trailing separator, so each line has exactly five
                ' separators.
                txLinha &= p_objRelatorioDeOs.Dados(i).txContrato
                objArquivoSaida.WriteLine(txLinha)

            Next i

            ' Disposal at End Using would also close the writer; closing here just ends the file
            ' before the block exits.
            objArquivoSaida.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Private"
    ''' <summary>
    ''' Monta o objeto completo (estrutura e dados) a enviar para impressão
    ''' </summary>
    ''' <param name="p_objRelatorioDeOs">Objeto que guarda a lista de linhas de detalhe para impressão</param>
    ''' <returns>Objeto completo para impressão </returns>
    Private Function fnMontaImpressao(ByVal p_objRelatorioDeOs As basRelatorioDeOs,
                                      ByVal p_blnVisualizar As Boolean) As basImpressao
        Try
            Dim objRtn As New basImpressao

            With objRtn.Configuracao
                .Preview = p_blnVisualizar
                .ExibeDialogo = True
                ' The coordinates used by fnMontaEstrutura reach x 287 and y 201; with the 5-unit
                ' left and top borders they end at 292 and 206, inside the 297 by 210 size.
                .Orientacao = basConfiguracao.enmOrientacao.Paisagem
                .Tamanho.Altura = 297
                .Tamanho.Largura = 210
                .BordaEsquerda = CONST_BordaEsquerda
                .BordaSuperior = CONST_BordaSuperior
            End With

            ' The fixed layout and the paged data are built separately and joined only in this
            ' object.
            objRtn.Estrutura = fnMontaEstrutura(p_objRelatorioDeOs)
            objRtn.Dados = fnMontaDados(p_objRelatorioDeOs)

            Return objRtn
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Configura a estrutura a imprimir
    ''' </summary>
    ''' <param name="p_objRelatorioDeOs">Objeto que guarda a lista de linhas de detalhe para impressão</param>
    ''' <returns>Objeto com a estrutura montada</returns>
    Private Function fnMontaEstrutura(ByVal p_objRelatorioDeOs As basRelatorioDeOs) As basEstrutura
        Try
            Dim objEstr As New basEstrutura

            objEstr.ImagemFundo = New basImagem
            With objEstr.ImagemFundo
                ' Absolute path, so the image must exist at that exact location on the machine
                ' that renders the report.
                .Caminho = "C:\inetpub\wwwroot\ada2000\arquivo\IMAGENS\LogoEmpresa.bmp"
                .Posicao.X = 4
                .Posicao.Y = 4
                .Tamanho.Altura = 15
                .Tamanho.Largura = 40
                .Opacidade = 100
                .TonsDeCinza = False
            End With

            ' The 201 and 287 match the lowest and rightmost extents of the lines drawn below, so
            ' the frame encloses them.
            objEstr.sbAdicionaRetangulo(System.Drawing.Color.Black, 0.25, 201.0, 287.0)

            ' Full-width rules at y 22, 29 and 34. The title text at y 26 sits between the first
            ' two, the headers at y 32 sit between the last two, and data rows start at y 38.
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0.25, 0, 22, 287, 22)
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0.25, 0, 29, 287, 29)
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0.25, 0, 34, 287, 34)


            'Títulos
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0, 20, 29, 20, 201)
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0, 100, 29, 100, 201)
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0, 80, 29, 80, 201)
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0, 255, 29, 255, 201)
            objEstr.sbAdicionaLinha(System.Drawing.Color.Black, 0, 220, 29, 220, 201)



            ' Each sbAdicionaValor goes to Textos.Last, so it must directly follow its own
            ' sbAdicionaTexto. These x values sit near each band's middle: 143.5 is half of 287,
            ' and 160 is halfway between 100 and 220.
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 11, 143.5, 26, FontStyle.Bold)
            objEstr.Textos.Last.sbAdicionaValor("RELATÓRIO DE OS")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 47, 32, FontStyle.Bold)
            objEstr.Textos.Last.sbAdicionaValor("CLIENTE")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 10, 32, FontStyle.Bold)
            objEstr.Textos.Last.sbAdicionaValor("N. OS")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 160, 32, FontStyle.Bold)
            objEstr.Textos.Last.sbAdicionaValor("PONTO DE COLETA")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 237.5, 32, FontStyle.Bold)
            objEstr.Textos.Last.sbAdicionaValor("CIDADE")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 270, 32, FontStyle.Bold)
            objEstr.Textos.Last.sbAdicionaValor("STATUS")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 90, 32, FontStyle.Bold)
            objEstr.Textos.Last.sbAdicionaValor("CONTRATO")


            ' The header block sits above the rule at y 22. Labels are left-aligned at x 100 and x
            ' 197, and each value's x is set by hand to clear its label.
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 11, 100, 3, FontStyle.Bold, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor("Empresa:")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 11, 117, 3, FontStyle.Regular, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            ' Cabecalho strings are printed exactly as given; nothing here trims or checks their
            ' length.
            objEstr.Textos.Last.sbAdicionaValor(p_objRelatorioDeOs.Cabecalho.txEmpresa)

            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 100, 11, FontStyle.Bold, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor("Número do Contrato:")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 100, 15, FontStyle.Bold, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor("Código do Cliente:")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 100, 19, FontStyle.Bold, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor("Código do Ponto de Coleta:")

            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 197, 11, FontStyle.Bold, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor("Número da OS:")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 197, 15, FontStyle.Bold, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor("Data da Inclusão:")
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 197, 19, FontStyle.Bold, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor("Status:")


            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 133, 11, FontStyle.Regular, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            ' The value x positions differ per line (133, 130, 142) because each label has a
            ' different length; a longer label needs a larger offset.
            objEstr.Textos.Last.sbAdicionaValor(p_objRelatorioDeOs.Cabecalho.txNumeroContrato)
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 130, 15, FontStyle.Regular, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor(p_objRelatorioDeOs.Cabecalho.txCodigoCliente)
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 142, 19, FontStyle.Regular, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor(p_objRelatorioDeOs.Cabecalho.txCodPontoColeta)

            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 222, 11, FontStyle.Regular, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            ' The right-hand header values follow the same scheme, offset from the labels at x
            ' 197.
            objEstr.Textos.Last.sbAdicionaValor(p_objRelatorioDeOs.Cabecalho.txNumeroOs)
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 225, 15, FontStyle.Regular, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor(p_objRelatorioDeOs.Cabecalho.txDataInclusao)
            objEstr.sbAdicionaTexto(Color.Black, "ARIAL", 9, 209, 19, FontStyle.Regular, , , , basAlinhamento.enmAlinHorizontal.Esquerdo)
            objEstr.Textos.Last.sbAdicionaValor(p_objRelatorioDeOs.Cabecalho.txStatusUsados)


            Return objEstr
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Monta o objeto com a lista de dados que é enviada para as colunas
    ''' </summary>
    ''' <param name="p_objRelatorioDeOs">Objeto que guarda a lista de linhas de detalhe para impressão</param>
    ''' <returns>Objeto lista de dados que é enviada para as colunas</returns>
    Private Function fnMontaDados(ByVal p_objRelatorioDeOs As basRelatorioDeOs) As List(Of basDadoPagina)
        Try
            Dim objDtPag As New List(Of basDadoPagina)

            ' intLinha counts rows already placed on the current page, and intPagina numbers pages
            ' from 1.
            Dim intPagina As Integer = 1
            Dim intLinha As Integer = 0

            ' The first page is added before the loop, so an empty Dados still yields one page.
            objDtPag.Add(fnMontaPagina(p_objRelatorioDeOs, intPagina))

            For i As Integer = 0 To p_objRelatorioDeOs.Dados.Count - 1
                ' The check runs before a row is added, so no empty trailing page is made. For
                ' example, 25 rows give one page, 26 rows give two, and 60 rows give three pages
                ' of 25, 25 and 10.
                If intLinha >= CONST_IntQtdLinhas Then
                    intPagina += 1
                    objDtPag.Add(fnMontaPagina(p_objRelatorioDeOs, intPagina))
                    intLinha = 0
                End If

                ' The keys must match the column names registered in fnMontaPagina, or the value
                ' has no column to go to.
                objDtPag.Last.sbAdicionaValorAColuna("TXCLIENTE", p_objRelatorioDeOs.Dados(i).txCliente)
                objDtPag.Last.sbAdicionaValorAColuna("TXNOS", p_objRelatorioDeOs.Dados(i).txNOs)
                objDtPag.Last.sbAdicionaValorAColuna("TXPONTOCOLETA", p_objRelatorioDeOs.Dados(i).txPontoColeta)
                objDtPag.Last.sbAdicionaValorAColuna("TXCIDADE", p_objRelatorioDeOs.Dados(i).txCidade)
                objDtPag.Last.sbAdicionaValorAColuna("TXSTATUS", p_objRelatorioDeOs.Dados(i).txStatus)
                objDtPag.Last.sbAdicionaValorAColuna("TXCONTRATO", p_objRelatorioDeOs.Dados(i).txContrato)
                intLinha += 1
            Next i

            Return objDtPag
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Monta a coluna para o objeto com a lista de dados de cada página
    ''' </summary>
    Private Function fnMontaPagina(ByVal p_objRelatorioDeOs As basRelatorioDeOs,
                                   ByVal p_intNumPagina As Integer) As basDadoPagina
        Try
            ' Each page gets its own new set of the six column definitions.
            Dim objRtn As New basDadoPagina

            'Coluna Cliente
            objRtn.sbAdicionaColuna("TXCLIENTE", Color.Black, "ARIAL", 9, 22, 38, FontStyle.Regular, , 3, , basAlinhamento.enmAlinHorizontal.Esquerdo)

            'Coluna N OS
            objRtn.sbAdicionaColuna("TXNOS", Color.Black, "ARIAL", 9, 2, 38, FontStyle.Regular, , 3, , basAlinhamento.enmAlinHorizontal.Esquerdo)

            'Coluna Ponto Coleta
            objRtn.sbAdicionaColuna("TXPONTOCOLETA", Color.Black, "ARIAL", 9, 102, 38, FontStyle.Regular, , 3, , basAlinhamento.enmAlinHorizontal.Esquerdo)

            'Coluna Cidade
            objRtn.sbAdicionaColuna("TXCIDADE", Color.Black, "ARIAL", 9, 222, 38, FontStyle.Regular, , 3, , basAlinhamento.enmAlinHorizontal.Esquerdo)

            'Coluna Status
            objRtn.sbAdicionaColuna("TXSTATUS", Color.Black, "ARIAL", 9, 257, 38, FontStyle.Regular, , 3, , basAlinhamento.enmAlinHorizontal.Esquerdo)

            'Coluna Contrato
            objRtn.sbAdicionaColuna("TXCONTRATO", Color.Black, "ARIAL", 9, 82, 38, FontStyle.Regular, , 3, , basAlinhamento.enmAlinHorizontal.Esquerdo)

            ' The page is returned with columns but no values; fnMontaDados fills them afterwards.
            Return objRtn
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region
End Class
