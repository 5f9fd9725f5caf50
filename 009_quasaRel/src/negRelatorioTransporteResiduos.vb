' Turns a basTransporteResiduos record list into a paginated report that can be printed, saved as
' PDF or written as a delimited text file. Printing and PDF share one path: fnMontaImpressao sets
' an A4 portrait page, takes the fixed page drawing from fnMontaEstrutura and takes the per-page
' values from fnMontaDados. fnMontaDados opens each page through fnMontaPagina, so every page gets
' the same column layout. The text export bypasses that model and writes a header line plus one
' line per record, quoting some free-text fields through fnCampoTXT. Each print or PDF call
' overwrites the two Impressao fields, so calls on one instance must not overlap.
Imports System.IO
Imports sa_glo_FuncoesGlobais.Globais

''' <summary>
''' Keeps no record data between calls; each public routine receives the full basTransporteResiduos
''' and rebuilds its output from it.
''' </summary>
Public Class negRelatorioTransporteResiduos

    ''' <summary>
    ''' Report model built by fnMontaImpressao on each print or PDF call and handed to
    ''' objNegImpressao; it still holds the last model after the call returns.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    ''' <summary>
    ''' Printing engine created fresh for each print or PDF call and set back to Nothing once that
    ''' call has finished.
    ''' </summary>
    Private objNegImpressao As Impressao.NegImprimir

    ''' <summary>
    ''' Maximum detail rows per page: fnMontaDados opens a new page when its row counter reaches 22,
    ''' so 30 records of one site print as 22 rows plus 8.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 22
    ''' <summary>
    ''' Left margin given to the page configuration.
    ''' </summary>
    Private Const CONST_BordaEsquerda As Single = 5
    ''' <summary>
    ''' Top margin for the page configuration, also passed to each header column in fnMontaPagina,
    ''' where the detail columns pass 0 instead.
    ''' </summary>
    Private Const CONST_BordaSuperior As Single = 5

    ''' <summary>
    ''' Prints the report, with p_blnVisualizar copied into the Preview setting; fnMontaImpressao
    ''' sets the dialog flag on every call.
    ''' </summary>
    Friend Sub sbImprimir(p_objTransporteResiduos As basTransporteResiduos, _
                          p_blnVisualizar As Boolean)
        Try

            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objTransporteResiduos, p_blnVisualizar)
            objNegImpressao.sbImprimir(objImpressao)
            ' Reached only when printing succeeds; on an exception the field keeps the engine
            ' until the next call replaces it.
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Renders the same model as sbImprimir but sends it to a PDF file at p_strCaminho.
    ''' </summary>
    Friend Sub sbGerarPDF(p_objTransporteResiduos As basTransporteResiduos, _
                          p_strCaminho As String)
        Try

            objNegImpressao = New Impressao.NegImprimir
            ' Preview is passed as False for PDF output.
            objImpressao = fnMontaImpressao(p_objTransporteResiduos, False)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exports one header line and one line per record to p_strCaminho, with fields joined by
    ''' p_chrSeparador.
    ''' </summary>
    Friend Sub sbGerarTXT(p_objTransporteResiduos As basTransporteResiduos, _
                          p_strCaminho As String, _
                          p_chrSeparador As Char)
        Try
            Dim objSW As StreamWriter
            Dim inti As Integer
            Dim strLinha As String

            ' Append is False, so an existing file is replaced; Encoding.Unicode writes UTF-16
            ' little-endian text, which any reader of the file must expect.
            objSW = New StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)
            Using objSW

            ' Column names follow the same order as the record fields below, so header and data
            ' line up by position; this header is written even when Dados is empty.
            strLinha = "txData" & p_chrSeparador & "txNumeroCacamba" & _
                       p_chrSeparador & "txMaterial" & p_chrSeparador & _
                       "txPeso" & p_chrSeparador & "txCliente" & p_chrSeparador & _
                       "txObra" & p_chrSeparador & "txEndereco" & p_chrSeparador & _
                       "txPeriodo" & p_chrSeparador & "txResiduo" & p_chrSeparador & _
                       "txPlaca" & p_chrSeparador & "txTicket"
            objSW.WriteLine(strLinha)

            ' An empty Dados leaves just the header line in the file.
            For inti = 0 To p_objTransporteResiduos.Dados.Count - 1
                ' Each line holds the eleven fields in header order, separated by p_chrSeparador,
                ' with no separator after txTicket.
                strLinha = p_objTransporteResiduos.Dados(inti).txData & p_chrSeparador

                strLinha = strLinha & p_objTransporteResiduos.Dados(inti).txNumeroCacamba & p_chrSeparador

                ' txMaterial, txCliente, txObra and txEndereco pass through fnCampoTXT; the other
                ' fields are written unchanged.
                strLinha = strLinha & fnCampoTXT(p_objTransporteResiduos.Dados(inti).txMaterial, p_chrSeparador) & p_chrSeparador

                strLinha = strLinha & p_objTransporteResiduos.Dados(inti).txPeso & p_chrSeparador

                strLinha = strLinha & fnCampoTXT(p_objTransporteResiduos.Dados(inti).txCliente, p_chrSeparador) & p_chrSeparador

                strLinha = strLinha & fnCampoTXT(p_objTransporteResiduos.Dados(inti).txObra, p_chrSeparador) & p_chrSeparador

                strLinha = strLinha & fnCampoTXT(p_objTransporteResiduos.Dados(inti).txEndereco, p_chrSeparador) & p_chrSeparador

                strLinha = strLinha & p_objTransporteResiduos.Dados(inti).txPeriodo & p_chrSeparador

                strLinha = strLinha & p_objTransporteResiduos.Dados(inti).txResiduo & p_chrSeparador

                strLinha = strLinha & p_objTransporteResiduos.Dados(inti).txPlaca & p_chrSeparador

                ' The last field ends the line without a trailing separator.
                strLinha = strLinha & p_objTransporteResiduos.Dados(inti).txTicket
                objSW.WriteLine(strLinha)

            Next
            ' Closing inside the Using block flushes the file; the Using then disposes the same
            ' writer.
            objSW.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Encloses a text value in double quotes, doubling inner quotes, when it contains the separator.
    ''' </summary>
    Private Function fnCampoTXT(p_strValor As String, p_chrSeparador As Char) As String
        ' Nothing, empty strings and values without the separator come back unchanged; a value
        ' with quotes but no separator is not quoted either.
        If String.IsNullOrEmpty(p_strValor) OrElse p_strValor.IndexOf(p_chrSeparador) < 0 Then
            Return p_strValor
        End If
        ' With ';' as separator, the value A;"B" becomes "A;""B""": each inner quote is doubled
        ' and the whole value is wrapped in quotes.
        Return """" & p_strValor.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' Assembles the complete print model; called by both sbImprimir and sbGerarPDF, which differ
    ''' only in the preview flag and the output target.
    ''' </summary>
    Private Function fnMontaImpressao(p_objTransporteResiduos As basTransporteResiduos, _
                                      p_blnVisualizar As Boolean) As Impressao.basImpressao
        Try

            Dim objImpressao As New Impressao.basImpressao

            objImpressao.Configuracao.Preview = p_blnVisualizar
            ' The dialog flag is True for every call, PDF generation included.
            objImpressao.Configuracao.ExibeDialogo = True
            objImpressao.Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.Retrato
            ' 297 by 210 in portrait matches the A4 sheet in millimetres; the coordinates in
            ' fnMontaEstrutura and fnMontaPagina stay inside these bounds, e.g. the table frame
            ' ends at 280 and at x 195.
            objImpressao.Configuracao.Tamanho.Altura = 297
            objImpressao.Configuracao.Tamanho.Largura = 210

            objImpressao.Configuracao.BordaEsquerda = CONST_BordaEsquerda
            objImpressao.Configuracao.BordaSuperior = CONST_BordaSuperior

            ' Estrutura holds what repeats on every page; Dados holds the values that change per
            ' page.
            objImpressao.Estrutura = fnMontaEstrutura(p_objTransporteResiduos)

            objImpressao.Dados = fnMontaDados(p_objTransporteResiduos)

            fnMontaImpressao = objImpressao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the drawing shared by every page: logo, table frame and dividers, title, header
    ''' captions and column captions; none of it reads p_objTransporteResiduos.
    ''' </summary>
    Private Function fnMontaEstrutura(p_objTransporteResiduos As basTransporteResiduos) As Impressao.basEstrutura
        Try

            Dim objEstrutura As New Impressao.basEstrutura

            'Imagem de Fundo
            objEstrutura.ImagemFundo = New Impressao.basImagem
            ' The logo is read from a fixed absolute path, independent of the input.
            objEstrutura.ImagemFundo.Caminho = "C:\inetpub\wwwroot\ada2000\arquivo\IMAGENS\LogoExemplo.bmp"

            ' The logo sits at 4,4 with height 20 and width 45, so it ends at x 49, left of the
            ' title, which starts at x 80.
            objEstrutura.ImagemFundo.Posicao.X = 4
            objEstrutura.ImagemFundo.Posicao.Y = 4
            objEstrutura.ImagemFundo.Tamanho.Altura = 20
            objEstrutura.ImagemFundo.Tamanho.Largura = 45
            objEstrutura.ImagemFundo.Opacidade = 100
            objEstrutura.ImagemFundo.TonsDeCinza = False

            ' Outer table frame; its values 5, 80, 190 and 200 fit a box from x 5 to 195 and from
            ' y 80 to 280, the same span the lines below use.
            objEstrutura.sbAdicionaRetangulo(System.Drawing.Color.Black, 0, 200, 190, 5, 80)

            ' Horizontal rule at height 87 under the column captions drawn at 84, then five
            ' vertical dividers from 80 to 280 at x 28, 55, 125, 147 and 170, giving six columns
            ' between 5 and 195.
            objEstrutura.sbAdicionaLinha(System.Drawing.Color.Black, 0, 5, 87, 195, 87)
            objEstrutura.sbAdicionaLinha(System.Drawing.Color.Black, 0, 28, 80, 28, 280)
            objEstrutura.sbAdicionaLinha(System.Drawing.Color.Black, 0, 55, 80, 55, 280)
            objEstrutura.sbAdicionaLinha(System.Drawing.Color.Black, 0, 125, 80, 125, 280)
            objEstrutura.sbAdicionaLinha(System.Drawing.Color.Black, 0, 147, 80, 147, 280)
            objEstrutura.sbAdicionaLinha(System.Drawing.Color.Black, 0, 170, 80, 170, 280)

            ' Report title, bold size 14, at 80,20.
            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 14, 80, 20, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Relatório de Transporte de Resíduos")

            ' Header captions sit at x 5 and heights 40, 45, 50, 65 and 70; fnMontaPagina places
            ' the TXCLIENTE, TXOBRA, TXENDERECO, TXPERIODO and TXRESIDUO values at the same
            ' heights further right.
            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 10, 5, 40, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Cliente:")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 10, 5, 45, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Obra:")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 10, 5, 50, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Endereço:")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 10, 5, 65, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Período:")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 10, 5, 70, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, _
                                         0, False, 0)
            ' This caption at height 70 carries an empty value; TXRESIDUO prints at the same
            ' height.
            objEstrutura.Textos.Last.sbAdicionaValor("")

            ' Column captions sit at height 84, between the frame top at 80 and the rule at 87;
            ' each x falls inside its column, e.g. Data at 15 between the edge at 5 and the
            ' divider at 28, and Ticket at 182 between 170 and 195.
            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 9, 15, 84, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Data")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 9, 42, 84, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Nº da Caçamba")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 9, 75, 84, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Material Transportado")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 9, 135, 84, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Peso")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 9, 157, 84, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Placa")

            objEstrutura.sbAdicionaTexto(System.Drawing.Color.Black, _
                                         "ARIAL", 9, 182, 84, _
                                         System.Drawing.FontStyle.Bold, 0, 0, _
                                         Impressao.basAlinhamento.enmAlinVertical.Padrao, _
                                         Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, _
                                         0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Ticket")

            fnMontaEstrutura = objEstrutura

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Splits records into pages of at most CONST_IntQtdLinhas detail rows and starts a new page
    ''' whenever txObra differs from the previous record's value; header fields are filled once per
    ''' page from that page's first record.
    ''' </summary>
    Private Function fnMontaDados(p_objTransporteResiduos As basTransporteResiduos) As List(Of Impressao.basDadoPagina)
        Try

            Dim objDadosPagina As New List(Of Impressao.basDadoPagina)
            Dim inti As Integer
            Dim intj As Integer
            Dim intNumPagina As Integer
            Dim intLinha As Integer
            ' After a site change sets it False, the same pass reaches intLinha = 0 and sets it
            ' True again, so it is True at the start of every iteration.
            Dim blnQuebraPagina As Boolean = True 'evita que quando for menor que o Const_IntqtdLinha não reinicie a página 
            Dim strRegAnterior As String
            intNumPagina = 1
            intLinha = 0
            ' Dados(0) is read before the loop, so Dados must hold at least one record.
            strRegAnterior = p_objTransporteResiduos.Dados(0).txObra


            ' The first page is created up front so objDadosPagina.Last always exists inside the
            ' loop.
            objDadosPagina.Add(fnMontaPagina(p_objTransporteResiduos, intNumPagina))

            For inti = 0 To p_objTransporteResiduos.Dados.Count - 1

                ' A site change forces a page break by treating the page as full: intLinha becomes
                ' 22 and the check below opens a new page. Example: five records of site A, then
                ' three of site B, give a page of five rows and a page of three rows, with the
                ' second page headed by site B.
                If strRegAnterior <> p_objTransporteResiduos.Dados(inti).txObra And blnQuebraPagina Then
                    'força quebra a página menor que o Const_IntqtdLinha 
                    strRegAnterior = p_objTransporteResiduos.Dados(inti).txObra
                    intLinha = Const_IntQtdLinhas

                    blnQuebraPagina = False
                End If

                ' Opens the next page when the current one holds 22 rows or a site change forced
                ' the break; 23 records of one site put the 23rd on page 2 as its first row.
                If intLinha >= Const_IntQtdLinhas Then
                    intNumPagina = intNumPagina + 1
                    objDadosPagina.Add(fnMontaPagina(p_objTransporteResiduos, intNumPagina))
                    intLinha = 0
                End If

                ' Header values come only from the first record on each page, so a page shows the
                ' client, site, address, period and residue of its first row.
                If intLinha = 0 Then
                    blnQuebraPagina = True
                    objDadosPagina.Last.sbAdicionaValorAColuna("TXCLIENTE", p_objTransporteResiduos.Dados(inti).txCliente)
                    objDadosPagina.Last.sbAdicionaValorAColuna("TXOBRA", p_objTransporteResiduos.Dados(inti).txObra)
                    objDadosPagina.Last.sbAdicionaValorAColuna("TXENDERECO", p_objTransporteResiduos.Dados(inti).txEndereco)
                    objDadosPagina.Last.sbAdicionaValorAColuna("TXPERIODO", p_objTransporteResiduos.Dados(inti).txPeriodo)
                    objDadosPagina.Last.sbAdicionaValorAColuna("TXRESIDUO", p_objTransporteResiduos.Dados(inti).txResiduo)
                End If

                ' Every record adds one value to each of the six detail columns, in record order;
                ' the date passes through fnConverterData and then fnFormatarData.
                objDadosPagina.Last.sbAdicionaValorAColuna("TXDATA", _
                                                            fnFormatarData(fnConverterData(p_objTransporteResiduos.Dados(inti).txData)))
                objDadosPagina.Last.sbAdicionaValorAColuna("TXNUMEROCACAMBA", p_objTransporteResiduos.Dados(inti).txNumeroCacamba)

                ' Material is cut to its first 30 characters, so a 45-character description prints
                ' only its first 30 while the text export writes it in full; .Length is read, so
                ' txMaterial must not be Nothing.
                If p_objTransporteResiduos.Dados(inti).txMaterial.Length > 30 Then
                    objDadosPagina.Last.sbAdicionaValorAColuna("TXMATERIAL", p_objTransporteResiduos.Dados(inti).txMaterial.Substring(0, 30))
                Else
                    objDadosPagina.Last.sbAdicionaValorAColuna("TXMATERIAL", p_objTransporteResiduos.Dados(inti).txMaterial)
                End If

                objDadosPagina.Last.sbAdicionaValorAColuna("TXPESO", p_objTransporteResiduos.Dados(inti).txPeso)
                objDadosPagina.Last.sbAdicionaValorAColuna("TXPLACA", p_objTransporteResiduos.Dados(inti).txPlaca)
                objDadosPagina.Last.sbAdicionaValorAColuna("TXTICKET", p_objTransporteResiduos.Dados(inti).txTicket)

                ' Counts rows on the current page only; it is reset to 0 whenever a page is
                ' opened.
                intLinha = intLinha + 1
            Next

            fnMontaDados = objDadosPagina

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates a page with the eleven named columns that fnMontaDados fills; it is called once per
    ''' page, so every page repeats the same positions, and the column names must match those used
    ''' in fnMontaDados exactly.
    ''' </summary>
    Private Function fnMontaPagina(p_objTransporteResiduos As basTransporteResiduos, _
                                   p_intNumPagina As Integer) As Impressao.basDadoPagina
        Try

            Dim objDadosPagina As New Impressao.basDadoPagina

            ' Header columns sit right of their captions at the caption heights 40 to 70 and pass
            ' CONST_BordaSuperior where the detail columns pass 0.
            objDadosPagina.sbAdicionaColuna("TXCLIENTE", System.Drawing.Color.Black, "ARIAL", 9, 20, 40, _
                                            System.Drawing.FontStyle.Regular, 0, CONST_BordaSuperior, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, 0)
            objDadosPagina.sbAdicionaColuna("TXOBRA", System.Drawing.Color.Black, "ARIAL", 9, 16, 45, _
                                            System.Drawing.FontStyle.Regular, 0, CONST_BordaSuperior, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, 0)
            objDadosPagina.sbAdicionaColuna("TXENDERECO", System.Drawing.Color.Black, "ARIAL", 9, 23, 50, _
                                            System.Drawing.FontStyle.Regular, 0, CONST_BordaSuperior, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, 0)
            objDadosPagina.sbAdicionaColuna("TXPERIODO", System.Drawing.Color.Black, "ARIAL", 9, 20, 65, _
                                            System.Drawing.FontStyle.Regular, 0, CONST_BordaSuperior, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, 0)
            objDadosPagina.sbAdicionaColuna("TXRESIDUO", System.Drawing.Color.Black, "ARIAL", 9, 50, 70, _
                                            System.Drawing.FontStyle.Regular, 0, CONST_BordaSuperior, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, 0)

            ' Detail columns start at height 93, below the rule at 87; their x positions 8, 40,
            ' 57, 135, 158 and 182 fall inside the six table columns drawn by fnMontaEstrutura.
            objDadosPagina.sbAdicionaColuna("TXDATA", System.Drawing.Color.Black, "ARIAL", 9, 8, 93, _
                                            System.Drawing.FontStyle.Regular, 0, 0, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, 0)
            objDadosPagina.sbAdicionaColuna("TXNUMEROCACAMBA", System.Drawing.Color.Black, "ARIAL", 9, 40, 93, _
                                            System.Drawing.FontStyle.Regular, 0, 0, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, 0)
            objDadosPagina.sbAdicionaColuna("TXMATERIAL", System.Drawing.Color.Black, "ARIAL", 9, 57, 93, _
                                            System.Drawing.FontStyle.Regular, 0, 0, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.MeioDaArea, 0)
            objDadosPagina.sbAdicionaColuna("TXPESO", System.Drawing.Color.Black, "ARIAL", 9, 135, 93, _
                                            System.Drawing.FontStyle.Regular, 0, 0, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, 0)
            objDadosPagina.sbAdicionaColuna("TXPLACA", System.Drawing.Color.Black, "ARIAL", 9, 158, 93, _
                                            System.Drawing.FontStyle.Regular, 0, 0, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, 0)
            objDadosPagina.sbAdicionaColuna("TXTICKET", System.Drawing.Color.Black, "ARIAL", 9, 182, 93, _
                                            System.Drawing.FontStyle.Regular, 0, 0, _
                                            Impressao.basAlinhamento.enmAlinVertical.Padrao, Impressao.basAlinhamento.enmAlinHorizontal.AEsquerda, 0)
            fnMontaPagina = objDadosPagina


        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
