Imports System.Drawing

''' <summary>
''' Builds the dumpster route sheet for one basOrdemServicoRota. fnMontaEstrutura draws the fixed
''' frame of six order blocks, fnMontaPagina places the value columns and fnMontaDados fills them.
''' The result goes to Impressao.NegImprimir for print, preview or PDF, and sbGerarTXT writes the
''' same fields to a delimited text file.
''' </summary>
Public Class negRelatorioOrdemServicoRota

    ''' <summary>
    ''' Holds the layout of the last build. Each sbImprimir or sbGerarPDF call replaces it with a
    ''' freshly built one, so nothing from an earlier sheet is reused.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    ''' <summary>
    ''' Printer front end used by sbImprimir and sbGerarPDF. Each of those calls creates a new
    ''' instance, uses it for exactly one print or PDF job, and sets the field back to Nothing once
    ''' that job has returned without an exception.
    ''' </summary>
    Private objNegImpressao As Impressao.NegImprimir
    ''' <summary>
    ''' Number of Dados items per page. At 1, every item of Dados gets its own page, so three items
    ''' give pages 1, 2 and 3. Each item carries six orders (the unsuffixed fields plus suffixes 1
    ''' to 5), and these fill the six blocks of its page.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 1

    ''' <summary>
    ''' Margins for the page setup. All coordinates in this class are laid out against the 210 by
    ''' 297 A4 size, so they read as millimetres.
    ''' </summary>
    Private Const CONST_BordaEsquerda As Single = 5
    ''' <summary>
    ''' Both margins are 5 and reach the printing layer only through Configuracao in
    ''' fnMontaImpressao. The coordinates written in fnMontaEstrutura and fnMontaPagina are plain
    ''' numbers and never add these margins themselves, so changing a margin does not require
    ''' editing any X or Y in this class.
    ''' </summary>
    Private Const CONST_BordaSuperior As Single = 5
    ''' <summary>
    ''' One flag per numbered order block, set from whether txOs1 to txOs5 hold text after trimming.
    ''' fnMontaImpressao sets them all back to True before every build.
    ''' </summary>
    Private blnOs1 As Boolean
    ''' <summary>
    ''' Covers the third block on the page, whose header box is at Y 113. The unsuffixed fields fill
    ''' the first block and txOs1 the second, so suffix 2 lands one block further down.
    ''' </summary>
    Private blnOs2 As Boolean
    ''' <summary>
    ''' Covers the fourth block, whose header box is at Y 156, where TXOS3 prints at Y 160.
    ''' </summary>
    Private blnOs3 As Boolean
    ''' <summary>
    ''' Covers the fifth block, whose header box is at Y 199, where TXOS4 prints at Y 203.
    ''' </summary>
    Private blnOs4 As Boolean
    ''' <summary>
    ''' Covers the sixth and lowest block, whose header box is at Y 242, where TXOS5 prints at Y
    ''' 246.
    ''' </summary>
    Private blnOs5 As Boolean

    ''' <summary>
    ''' True only until fnMontaEstrutura has run once in the current build. fnMontaImpressao sets it
    ''' back to True each time.
    ''' </summary>
    Private primeiraPagina As Boolean

    ''' <summary>
    ''' Builds the sheet and hands it to NegImprimir.sbImprimir. p_blnVisualizar becomes
    ''' Configuracao.Preview. Dados must hold at least one item, because fnMontaEstrutura reads
    ''' Dados.Item(0).
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objOrdemServicoRota As basOrdemServicoRota, ByVal p_blnVisualizar As Boolean)
        ' The Catch below only rethrows the same exception object. A failure while building the
        ' layout or while printing therefore reaches the caller with its original type and
        ' message.
        Try
            ' A new NegImprimir is created for every call instead of being kept in the field
            ' between calls, so each print job starts from its own instance.
            objNegImpressao = New Impressao.NegImprimir

            ' The whole layout is built before anything is sent to the printer. If the build
            ' throws, for example on an empty Dados or on a txTipo value that CDbl cannot convert,
            ' NegImprimir.sbImprimir is never reached and nothing prints.
            objImpressao = fnMontaImpressao(p_objOrdemServicoRota, p_blnVisualizar)

            ' The complete basImpressao is handed over in one call. Whether a preview or a printer
            ' dialog appears is decided by Configuracao.Preview and Configuracao.ExibeDialogo,
            ' both set in fnMontaImpressao.
            objNegImpressao.sbImprimir(objImpressao)

            ' Runs only when sbImprimir has returned normally. After an exception the Catch runs
            ' instead, and this assignment is skipped.
            objNegImpressao = Nothing
        Catch excErro As Exception
            ' Rethrows to the caller. Nothing is logged, retried or cleaned up here.
            Throw excErro
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same layout as sbImprimir and writes it to p_strCaminho as PDF. Preview is always
    ''' False here. Dados must hold at least one item, as in sbImprimir.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objOrdemServicoRota As basOrdemServicoRota, ByVal p_strCaminho As String)
        ' Same structure as sbImprimir: build first, then output, then release the printer object.
        ' Any exception reaches the caller through the rethrow below.
        Try
            ' A fresh instance per PDF, just as for printing, so no instance is shared between a
            ' print job and a PDF job.
            objNegImpressao = New Impressao.NegImprimir

            ' False is passed for preview regardless of the caller, so a PDF build never sets
            ' Configuracao.Preview to True. ExibeDialogo is still set to True by fnMontaImpressao
            ' on this path.
            objImpressao = fnMontaImpressao(p_objOrdemServicoRota, False)

            ' p_strCaminho is handed on exactly as received. This class checks neither the folder
            ' nor the file extension before writing.
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            ' Reached only after sbImprimirPdf returns without error. On an exception control
            ' jumps to the Catch first.
            objNegImpressao = Nothing
        Catch excErro As Exception
            ' Rethrows the original exception unchanged, so a caller sees the same error whether
            ' it came from the layout build or from writing the PDF.
            Throw excErro
        End Try
    End Sub

    ''' <summary>
    ''' Writes one header line of field names, then the values of each Dados item, with fields
    ''' joined by p_chrSeparador. Values are written as they are, with no quoting or escaping, so a
    ''' reader that splits on the separator must not expect it inside a value.
    ''' </summary>
    Friend Sub sbGerarTXT(ByVal p_objOrdemServicoRota As basOrdemServicoRota, ByVal p_strCaminho As String, ByVal p_chrSeparador As Char)
        ' Opening the file happens inside this Try. An invalid, missing or locked path therefore
        ' surfaces as the exception raised by the StreamWriter constructor, rethrown unchanged to
        ' the caller.
        Try

            ' False overwrites any existing file at p_strCaminho instead of appending.
            ' Encoding.Unicode writes UTF-16 little-endian with a byte order mark, so the reading
            ' side must open the file as UTF-16.
            Using streamWrite As New IO.StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)

            ' Reused first for the header and then once per Dados item. Each line is assembled
            ' completely in memory and written with a single WriteLine call.
            Dim strTexto As String

            ' These names must stay in the same order as the values appended in the loop below, or
            ' every column after the first mismatch is misaligned. The order follows field kind,
            ' not the page: after txTelefone1 come txTelefone2 to 5, then txOs2 to 5, and so on.
            strTexto = "txPlaca" & p_chrSeparador
            ' The first five columns hold the page-level fields (txPlaca, txQuilometragem, txRota,
            ' txData, txMotorista). On the printed sheet these appear once per page in the header
            ' row at Y 23.
            strTexto += "txQuilometragem" & p_chrSeparador
            strTexto += "txRota" & p_chrSeparador
            strTexto += "txData" & p_chrSeparador
            strTexto += "txMotorista" & p_chrSeparador
            ' Columns 6 to 12 hold the order printed in the top block: txOs, txNCacamba,
            ' txCliente, txLocalColeta, txReferencia, txContato and txTelefone, in that order.
            strTexto += "txOs" & p_chrSeparador
            strTexto += "txNCacamba" & p_chrSeparador
            strTexto += "txCliente" & p_chrSeparador
            strTexto += "txLocalColeta" & p_chrSeparador
            strTexto += "txReferencia" & p_chrSeparador
            strTexto += "txContato" & p_chrSeparador
            strTexto += "txTelefone" & p_chrSeparador
            ' Columns 13 to 19 hold the second block's order with suffix 1, in the same field
            ' order as the top block's columns 6 to 12.
            strTexto += "txOs1" & p_chrSeparador
            strTexto += "txNCacamba1" & p_chrSeparador
            strTexto += "txCliente1" & p_chrSeparador
            strTexto += "txLocalColeta1" & p_chrSeparador
            strTexto += "txReferencia1" & p_chrSeparador
            strTexto += "txContato1" & p_chrSeparador
            strTexto += "txTelefone1" & p_chrSeparador
            ' From column 20 on the layout switches to one group per field kind. Telephones 2 to 5
            ' take columns 20 to 23.
            strTexto += "txTelefone2" & p_chrSeparador
            strTexto += "txTelefone3" & p_chrSeparador
            strTexto += "txTelefone4" & p_chrSeparador
            strTexto += "txTelefone5" & p_chrSeparador
            ' Order numbers 2 to 5 take columns 24 to 27.
            strTexto += "txOs2" & p_chrSeparador
            strTexto += "txOs3" & p_chrSeparador
            strTexto += "txOs4" & p_chrSeparador
            strTexto += "txOs5" & p_chrSeparador
            ' Container numbers 2 to 5 take columns 28 to 31.
            strTexto += "txNCacamba2" & p_chrSeparador
            strTexto += "txNCacamba3" & p_chrSeparador
            strTexto += "txNCacamba4" & p_chrSeparador
            strTexto += "txNCacamba5" & p_chrSeparador
            ' Clients 2 to 5 take columns 32 to 35.
            strTexto += "txCliente2" & p_chrSeparador
            strTexto += "txCliente3" & p_chrSeparador
            strTexto += "txCliente4" & p_chrSeparador
            strTexto += "txCliente5" & p_chrSeparador
            ' Collection places 2 to 5 take columns 36 to 39.
            strTexto += "txLocalColeta2" & p_chrSeparador
            strTexto += "txLocalColeta3" & p_chrSeparador
            strTexto += "txLocalColeta4" & p_chrSeparador
            strTexto += "txLocalColeta5" & p_chrSeparador
            ' References 2 to 5 take columns 40 to 43.
            strTexto += "txReferencia2" & p_chrSeparador
            strTexto += "txReferencia3" & p_chrSeparador
            strTexto += "txReferencia4" & p_chrSeparador
            strTexto += "txReferencia5" & p_chrSeparador
            ' Contacts 2 to 5 take columns 44 to 47. Column 47 is the final field of each line.
            strTexto += "txContato2" & p_chrSeparador
            strTexto += "txContato3" & p_chrSeparador
            strTexto += "txContato4" & p_chrSeparador
            ' The last name has no trailing separator, so the header has 47 fields and 46
            ' separators.
            strTexto += "txContato5"

            ' Written before the loop, so an empty Dados still produces a file that holds this
            ' header line alone.
            streamWrite.WriteLine(strTexto)

            ' txEmpresa and the txTipo fields are not written to the file. The placement and
            ' removal marks exist only on the printed sheet.
            For intIndice = 0 To p_objOrdemServicoRota.Dados.Count - 1
                ' The & operator turns a field that is Nothing into empty text. An unset value
                ' therefore yields an empty column here rather than an error, unlike the print
                ' build, which calls Trim on txOs1 to txOs5 and on the txTipo fields.
                strTexto = p_objOrdemServicoRota.Dados.Item(intIndice).txPlaca & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txQuilometragem & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txRota & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txData & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txMotorista & p_chrSeparador

                ' txOs starts the top block's group, matching header column 6.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txOs & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txCliente & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txContato & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone & p_chrSeparador

                ' txOs1 is column 13, the first field of the suffix-1 order.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txOs1 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba1 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txCliente1 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta1 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia1 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txContato1 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone1 & p_chrSeparador

                ' Column 20. From here each field kind is written for orders 2 to 5 in a row,
                ' mirroring the header exactly.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone2 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone3 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone4 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone5 & p_chrSeparador

                ' Columns 24 to 27, the order numbers of blocks three to six.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txOs2 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txOs3 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txOs4 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txOs5 & p_chrSeparador

                ' Columns 28 to 31, container numbers 2 to 5.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba2 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba3 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba4 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba5 & p_chrSeparador

                ' Columns 32 to 35, clients 2 to 5.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txCliente2 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txCliente3 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txCliente4 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txCliente5 & p_chrSeparador

                ' Columns 36 to 39, collection places 2 to 5.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta2 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta3 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta4 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta5 & p_chrSeparador

                ' Columns 40 to 43, references 2 to 5.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia2 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia3 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia4 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia5 & p_chrSeparador

                ' Columns 44 to 47. The last of them closes the line below without a separator.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txContato2 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txContato3 & p_chrSeparador

                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txContato4 & p_chrSeparador

                ' Like the header, the last field ends without a separator.
                strTexto += p_objOrdemServicoRota.Dados.Item(intIndice).txContato5
                ' WriteLine appends the writer's line terminator, which is Environment.NewLine
                ' unless changed. Each Dados item therefore becomes exactly one line, unless a
                ' value itself contains a line break.
                streamWrite.WriteLine(strTexto)
            Next
            ' Close flushes the buffered text. Until it runs, the file on disk may be incomplete.
            streamWrite.Close()
            End Using
        Catch excErro As Exception
            ' Rethrown to the caller. Leaving the Using block has already disposed the writer by
            ' the time this runs.
            Throw excErro
        End Try
    End Sub

    ''' <summary>
    ''' Assembles the print job: A4 portrait, 5 mm left and top margins, one basDadoPagina per page
    ''' from fnMontaDados, and a single Estrutura from fnMontaEstrutura for the whole job.
    ''' </summary>
    Private Function fnMontaImpressao(ByVal p_objOrdemServicoRota As basOrdemServicoRota, ByVal p_blnVisualizar As Boolean) As Impressao.basImpressao
        ' Every step of the build runs inside this Try. An exception from fnMontaDados or
        ' fnMontaEstrutura passes straight back to sbImprimir or sbGerarPDF.
        Try

            ' Reset before each build, so flags left by a previous call cannot carry into this
            ' one.
            blnOs1 = True
            blnOs2 = True
            blnOs3 = True
            blnOs4 = True
            blnOs5 = True
            ' primeiraPagina must be True before fnMontaEstrutura runs. Otherwise that function
            ' would skip reading Dados.Item(0) and keep the flags that fnMontaDados left from the
            ' last item.
            primeiraPagina = True

            ' A new basImpressao for each build. sbImprimir and sbGerarPDF store the returned
            ' object in objImpressao.
            Dim objRetorno As New Impressao.basImpressao

            With objRetorno

                ' True only when sbImprimir was called with p_blnVisualizar True. sbGerarPDF
                ' always passes False.
                .Configuracao.Preview = p_blnVisualizar

                ' Set to True on both paths, PDF included. This class never sets it to False.
                .Configuracao.ExibeDialogo = True
                ' Portrait matches the 210 wide layout. The block boxes start at X 5 and are 195
                ' across, so they end at X 200, within the page width.
                .Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.Retrato

                'Tamanho A4
                .Configuracao.Tamanho.Altura = 297
                ' 210 wide by 297 high. The lowest drawn item, the last signature line, sits at Y
                ' 277.5, inside the page.
                .Configuracao.Tamanho.Largura = 210

                ' The margins come from the class constants, not from the caller, so every sheet
                ' and every PDF uses the same 5 and 5.
                .Configuracao.BordaEsquerda = CONST_BordaEsquerda
                .Configuracao.BordaSuperior = CONST_BordaSuperior

                ' fnMontaDados runs before fnMontaEstrutura. After both calls, blnOs1 to blnOs5
                ' therefore reflect Dados.Item(0), because fnMontaEstrutura sets them last.
                .Dados = fnMontaDados(p_objOrdemServicoRota)

                .Estrutura = fnMontaEstrutura(p_objOrdemServicoRota)


                ' Returns the same object that the With block filled in place, with Dados and
                ' Estrutura both set.
                Return objRetorno
            End With

        Catch excErro As Exception
            ' Rethrows without wrapping, so the caller sees, for example, the InvalidCastException
            ' from CDbl or the exception from reading Dados.Item(0).
            Throw excErro
        End Try
    End Function

    ''' <summary>
    ''' Draws the fixed parts of a page: logo, header row labels and six identical order blocks.
    ''' Each block sits 43 below the previous one, with header boxes at Y 27, 70, 113, 156, 199 and
    ''' 242. Inside a block, label rows sit at block Y + 4 to + 34 in steps of 5. The two check
    ''' boxes sit at + 12 and + 17, and the signature lines at + 25.5, + 30.5 and + 35.5. Moving a
    ''' block means shifting all of its numbers, and the matching columns in fnMontaPagina, by the
    ''' same amount.
    ''' </summary>
    Private Function fnMontaEstrutura(ByVal p_objOrdemServicoRota As basOrdemServicoRota) As Impressao.basEstrutura
        ' The only read of Dados in this function is the flag check below. Everything else drawn
        ' here is the same for every page.
        Try

            'define quais Os's serão impressas
            If primeiraPagina Then
                ' Trim is called on txOs1 to txOs5 of the first item, so none of them may be
                ' Nothing. A field holding only spaces counts as empty.
                If p_objOrdemServicoRota.Dados.Item(0).txOs1.Trim = "" Then
                    blnOs1 = False
                Else
                    blnOs1 = True
                End If

                ' Same test for the third block's order (suffix 2). As with txOs1, text made only
                ' of spaces counts as empty.
                If p_objOrdemServicoRota.Dados.Item(0).txOs2.Trim = "" Then
                    blnOs2 = False
                Else
                    blnOs2 = True
                End If

                ' Same test for the fourth block's order (suffix 3).
                If p_objOrdemServicoRota.Dados.Item(0).txOs3.Trim = "" Then
                    blnOs3 = False
                Else
                    blnOs3 = True
                End If

                ' Same test for the fifth block's order (suffix 4).
                If p_objOrdemServicoRota.Dados.Item(0).txOs4.Trim = "" Then
                    blnOs4 = False
                Else
                    blnOs4 = True
                End If

                ' Same test for the sixth block's order (suffix 5).
                If p_objOrdemServicoRota.Dados.Item(0).txOs5.Trim = "" Then
                    blnOs5 = False
                Else
                    blnOs5 = True
                End If
            End If

            ' Cleared after the first pass, so only the first call in a build takes the flags from
            ' Dados.Item(0).
            primeiraPagina = False

            ' One structure for the whole job. Values from Dados never enter it; they reach the
            ' sheet only through the pages built by fnMontaDados.
            Dim objEstrutura As New Impressao.basEstrutura

            With objEstrutura

                ' The logo is the structure's ImagemFundo. It is placed at X 5.5 and Y -2 with
                ' height 20 and width 50, so it spans Y -2 to 18 and X 5.5 to 55.5, above the
                ' header row at Y 23.
                .ImagemFundo = New Impressao.basImagem
                ' The logo is read from this absolute path, not from the application folder.
                .ImagemFundo.Caminho = "C:\inetpub\wwwroot\ada2000\arquivo\IMAGENS\LogoNordevo.bmp"
                .ImagemFundo.Posicao.X = 5.5
                .ImagemFundo.Posicao.Y = -2
                .ImagemFundo.Tamanho.Altura = 20
                .ImagemFundo.Tamanho.Largura = 50
                ' Full opacity value and no greyscale conversion, so the bitmap is drawn as
                ' stored.
                .ImagemFundo.Opacidade = 100
                .ImagemFundo.TonsDeCinza = False

                ' o-----------------------------------------------------------o
                ' | OS N:                 ROTA:                               |
                ' o-----------------------------------------------------------o
                ' | ASS.MOTORISTA         Cliente:                            |
                ' |                       Local Coleta:                       |
                ' |                       Referência:                         |    
                ' |                       Contato:                            |
                ' | HORA DE SAÍDA:        Tipo Envio (1)Retirar (2)Colocar    |
                ' |                       Ass. Cliente:                       |
                ' |__________________________________                         |
                ' |                                  |                        |
                ' |Nº caçamba:                       |                        |
                ' |                                  |     Tel:               |     
                ' |KM:                               |                        |
                ' |                                  |     Peso:              |
                ' |__________________________________|________________________|

                .sbAdicionaLinha(Color.Black, 0, 37, 52.5, 60, 52.5) 'Ass. motorista
                ' This line and the one just above it run from X 37 to 60 at Y 52.5 and 57.5. That
                ' is block Y 27 plus 25.5 and plus 30.5, each 1.5 below the left label rows at 51
                ' ("Hora Chegada:") and 56 ("Nº Ticket:").
                .sbAdicionaLinha(Color.Black, 0, 37, 57.5, 60, 57.5) 'hora saida
                ' The short lines from X 92 to 115 at Y 52.5 and 57.5 follow the "Hora Saída:" and
                ' "Tipo Envio:" labels, which start at X 70 on rows 51 and 56.
                .sbAdicionaLinha(Color.Black, 0, 92, 52.5, 115, 52.5) 'ass. cliente
                .sbAdicionaLinha(Color.Black, 0, 92, 57.5, 115, 57.5) '___-
                ' The long line from X 37 to 95 at Y 62.5 is block Y 27 plus 35.5. It sits beside
                ' "Ass. Motorista" on row 61.
                .sbAdicionaLinha(Color.Black, 0, 37, 62.5, 95, 62.5) '____
                ' X 161 to 183 follows the "KM:" and "Peso:" labels at X 150 on rows 51 and 56.
                .sbAdicionaLinha(Color.Black, 0, 161, 52.5, 183, 52.5) 'tel
                .sbAdicionaLinha(Color.Black, 0, 161, 57.5, 183, 57.5) '___
                ' X 123 to 181 at Y 62.5 follows "Ass. Cliente", which starts at X 100 on row 61
                ' rather than at the X 70 of the other right-hand labels.
                .sbAdicionaLinha(Color.Black, 0, 123, 62.5, 181, 62.5) '_____

                ' Header box of the first block at Y 27. The 4.5 squares at X 26, Y 39 and 44 line
                ' up with the Colocar and Retirar labels at Y 41 and 46. TXCOLOCAR and TXRETIRAR
                ' in fnMontaPagina put their X marks at X 26.8, Y 41.3 and 46.3, inside these
                ' squares.
                .sbAdicionaRetangulo(Color.Black, 0, 40, 195, 5, 27)
                ' The square spans Y 39 to 43.5. The "Colocar:" row at 41 and the TXCOLOCAR mark
                ' at 41.3 both fall inside that band.
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 39)
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 44)

                'Bordas do Cabeçalho
                .sbAdicionaRetangulo(Color.Black, 0, 0, 0, 0, 0)

                ' The page header row at Y 23 appears once per page, not once per block. "Rota" is
                ' right-aligned to end at X 15, just left of the TXROTA value centred at X 25.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 15, 23, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Direita)
                ' Textos.Last is the text item just created by sbAdicionaTexto. Each
                ' sbAdicionaValor must therefore follow its own sbAdicionaTexto directly, or the
                ' value attaches to a different text item. The same pairing holds for every label
                ' in this function.
                .Textos.Last.sbAdicionaValor("Rota")

                ' "Motorista:" is right-aligned to end at X 160, and TXMOTORISTA starts there
                ' left-aligned, so label and value meet at the same X.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 160, 23, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Direita)
                .Textos.Last.sbAdicionaValor("Motorista:")

                ' Block one labels. Each label that shows a value has a column in fnMontaPagina on
                ' the same Y, so a label and its column must move together. For example, "OS:" at
                ' Y 31 pairs with TXOS at X 18, and "Nº Caçamba:" at Y 36 pairs with TXNCACAMBA at
                ' X 33.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 31, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("OS:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 36, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Caçamba:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 41, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' "Colocar:" and "Retirar:" carry no value column of their own. The X marks come
                ' from the separate TXCOLOCAR and TXRETIRAR columns at X 26.8, inside the squares.
                .Textos.Last.sbAdicionaValor("Colocar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 46, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Retirar:")

                ' Hora Chegada, Nº Ticket, Hora Saída, Tipo Envio, KM, Peso and both signatures
                ' have no value column. They print as labels only, beside the lines drawn at block
                ' Y + 25.5 to + 35.5.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 51, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Chegada:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 56, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Ticket:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 61, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Motorista")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 31, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' The right-hand label column starts at X 70. Its values start between X 83 and 93
                ' depending on label length, for example TXCLIENTE at 83 after "Cliente:" and
                ' TXLOCALCOLETA at 93 after the longer "Local Coleta:".
                .Textos.Last.sbAdicionaValor("Cliente:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 36, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Local Coleta:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 41, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Referência:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 46, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Contato:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 51, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Saída:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 56, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tipo Envio:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 100, 61, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Cliente")

                ' "Tel:" at Y 46 carries TXTELEFONE at X 157. KM and Peso below it have no column.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 46, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tel:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 51, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("KM:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 56, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Peso:")


                ' o-----------------------------------------------------------o
                ' | OS N:                 ROTA:                               |
                ' o-----------------------------------------------------------o
                .sbAdicionaRetangulo(Color.Black, 0, 40, 195, 5, 70)
                ' Block two: header box at 70 = 27 + 43, check boxes at 70 + 12 = 82 and 70 + 17 =
                ' 87.
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 82)
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 87)


                ' Block two's lines at 95.5, 100.5 and 105.5 are 70 + 25.5, + 30.5 and + 35.5,
                ' with the same horizontal spans as in block one.
                .sbAdicionaLinha(Color.Black, 0, 37, 95.5, 60, 95.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 95.5, 115, 95.5)
                ' Added in a different order than in block one. Only the coordinates decide where
                ' a line appears.
                .sbAdicionaLinha(Color.Black, 0, 92, 100.5, 115, 100.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 100.5, 60, 100.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 105.5, 95, 105.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 95.5, 183, 95.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 100.5, 183, 100.5)
                .sbAdicionaLinha(Color.Black, 0, 123, 105.5, 181, 105.5)

                ' Block two's labels are block one's shifted down by 43. "OS:" at 31 + 43 = 74
                ' pairs with TXOS1 at X 18, Y 74.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 74, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("OS:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 79, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Caçamba:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 84, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' "Colocar:" at 84 pairs with the TXCOLOCAR1 mark at 84.3, which fnMontaDados
                ' fills from txTipo1.
                .Textos.Last.sbAdicionaValor("Colocar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 89, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Retirar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 94, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Chegada:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 99, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Ticket:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 104, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Motorista")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 74, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' "Cliente:" at 74 pairs with TXCLIENTE1 at X 83.
                .Textos.Last.sbAdicionaValor("Cliente:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 79, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Local Coleta:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 84, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Referência:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 89, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Contato:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 94, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Saída:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 99, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tipo Envio:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 100, 104, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Cliente")

                ' "Tel:" at 89 pairs with TXTELEFONE1 at X 157.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 89, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tel:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 94, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("KM:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 99, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Peso:")


                ' o-----------------------------------------------------------o
                ' | OS N:                 ROTA:                               |
                ' o-----------------------------------------------------------o
                .sbAdicionaRetangulo(Color.Black, 0, 40, 195, 5, 113)
                ' Block three: header box at 113 = 70 + 43, check boxes at 125 and 130.
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 125)
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 130)


                ' Lines at 138.5, 143.5 and 148.5, that is 113 + 25.5, + 30.5 and + 35.5.
                .sbAdicionaLinha(Color.Black, 0, 37, 138.5, 60, 138.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 138.5, 115, 138.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 143.5, 115, 143.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 143.5, 60, 143.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 148.5, 95, 148.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 138.5, 183, 138.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 143.5, 183, 143.5)
                .sbAdicionaLinha(Color.Black, 0, 123, 148.5, 181, 148.5)

                ' "OS:" at 117 pairs with TXOS2, the order taken from txOs2.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 117, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("OS:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 122, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Caçamba:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 127, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' "Colocar:" at 127 pairs with TXCOLOCAR2 at 127.3, filled from txTipo2.
                .Textos.Last.sbAdicionaValor("Colocar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 132, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Retirar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 137, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Chegada:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 142, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Ticket:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 147, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Motorista")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 117, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Cliente:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 122, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Local Coleta:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 127, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Referência:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 132, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Contato:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 137, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Saída:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 142, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tipo Envio:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 100, 147, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Cliente")

                ' "Tel:" at 132 pairs with TXTELEFONE2 at X 157.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 132, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tel:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 137, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("KM:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 142, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Peso:")


                ' o-----------------------------------------------------------o
                ' | OS N:                 ROTA:                               |
                ' o-----------------------------------------------------------o
                .sbAdicionaRetangulo(Color.Black, 0, 40, 195, 5, 156)
                ' Block four: header box at 156 = 113 + 43, check boxes at 168 and 173.
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 168)
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 173)


                ' Lines at 181.5, 186.5 and 191.5, that is 156 + 25.5, + 30.5 and + 35.5.
                .sbAdicionaLinha(Color.Black, 0, 37, 181.5, 60, 181.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 181.5, 115, 181.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 186.5, 115, 186.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 186.5, 60, 186.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 191.5, 95, 191.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 181.5, 183, 181.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 186.5, 183, 186.5)
                .sbAdicionaLinha(Color.Black, 0, 123, 191.5, 181, 191.5)

                ' "OS:" at 160 pairs with TXOS3, the order taken from txOs3.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 160, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("OS:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 165, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Caçamba:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 170, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' "Colocar:" at 170 pairs with TXCOLOCAR3 at 170.3, filled from txTipo3.
                .Textos.Last.sbAdicionaValor("Colocar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 175, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Retirar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 180, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Chegada:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 185, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Ticket:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 190, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Motorista")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 160, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Cliente:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 165, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Local Coleta:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 170, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Referência:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 175, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Contato:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 180, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Saída:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 185, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tipo Envio:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 100, 190, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Cliente")

                ' "Tel:" at 175 pairs with TXTELEFONE3 at X 157.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 175, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tel:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 180, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("KM:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 185, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Peso:")


                ' o-----------------------------------------------------------o
                ' | OS N:                 ROTA:                               |
                ' o-----------------------------------------------------------o
                .sbAdicionaRetangulo(Color.Black, 0, 40, 195, 5, 199)
                ' Block five: header box at 199 = 156 + 43, check boxes at 211 and 216.
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 211)
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 216)


                ' Lines at 224.5, 229.5 and 234.5, that is 199 + 25.5, + 30.5 and + 35.5.
                .sbAdicionaLinha(Color.Black, 0, 37, 224.5, 60, 224.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 224.5, 115, 224.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 229.5, 115, 229.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 229.5, 60, 229.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 234.5, 95, 234.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 224.5, 183, 224.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 229.5, 183, 229.5)
                .sbAdicionaLinha(Color.Black, 0, 123, 234.5, 181, 234.5)

                ' "OS:" at 203 pairs with TXOS4, the order taken from txOs4.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 203, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("OS:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 208, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Caçamba:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 213, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' "Colocar:" at 213 pairs with TXCOLOCAR4 at 213.3, filled from txTipo4.
                .Textos.Last.sbAdicionaValor("Colocar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 218, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Retirar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 223, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Chegada:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 228, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Ticket:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 233, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Motorista")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 203, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Cliente:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 208, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Local Coleta:")

                ' Here Contato is added before Referência, unlike in the other blocks. Only the Y
                ' values decide placement, so Referência still prints at 213 and Contato at 218,
                ' matching TXREFERENCIA4 and TXCONTATO4.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 218, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Contato:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 213, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Referência:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 223, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Saída:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 228, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tipo Envio:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 100, 233, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Cliente")

                ' "Tel:" at 218 pairs with TXTELEFONE4 at X 157.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 218, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tel:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 223, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("KM:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 228, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Peso:")


                ' o-----------------------------------------------------------o
                ' | OS N:                 ROTA:                               |
                ' o-----------------------------------------------------------o
                .sbAdicionaRetangulo(Color.Black, 0, 40, 195, 5, 242)
                ' Block six: header box at 242 = 199 + 43, check boxes at 254 and 259. With height
                ' 40 the box ends at 282, inside the 297 page.
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 254)
                .sbAdicionaRetangulo(Color.Black, 0, 4.5, 4.5, 26, 259)


                ' Lines at 267.5, 272.5 and 277.5, that is 242 + 25.5, + 30.5 and + 35.5, the
                ' lowest lines on the sheet.
                .sbAdicionaLinha(Color.Black, 0, 37, 267.5, 60, 267.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 267.5, 115, 267.5)
                .sbAdicionaLinha(Color.Black, 0, 92, 272.5, 115, 272.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 272.5, 60, 272.5)
                .sbAdicionaLinha(Color.Black, 0, 37, 277.5, 95, 277.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 267.5, 183, 267.5)
                .sbAdicionaLinha(Color.Black, 0, 161, 272.5, 183, 272.5)
                .sbAdicionaLinha(Color.Black, 0, 123, 277.5, 181, 277.5)

                ' "OS:" at 246 pairs with TXOS5, the order taken from txOs5.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 246, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("OS:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 251, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Caçamba:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 256, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Colocar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 261, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Retirar:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 266, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Chegada:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 271, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Nº Ticket:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 9, 276, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Motorista")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 246, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Cliente:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 251, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Local Coleta:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 256, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Referência:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 261, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Contato:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 266, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Hora Saída:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 70, 271, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tipo Envio:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 100, 276, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Ass. Cliente")

                ' "Tel:" at 261 pairs with TXTELEFONE5 at X 157.
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 261, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Tel:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 266, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("KM:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 150, 271, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .Textos.Last.sbAdicionaValor("Peso:")

                ' Returned with no value from Dados drawn into it, only the logo, boxes, lines and
                ' labels.
                Return objEstrutura
            End With
        Catch excErro As Exception
            ' Rethrows, so an empty Dados or a Nothing in txOs1 to txOs5 of the first item reaches
            ' the caller as the original exception.
            Throw excErro
        End Try
    End Function

    ''' <summary>
    ''' Produces the list of pages. The first page is created before the loop, so an empty Dados
    ''' still yields one page with its columns defined and no values added.
    ''' </summary>
    Private Function fnMontaDados(ByVal p_objOrdemServicoRota As basOrdemServicoRota) As List(Of Impressao.basDadoPagina)
        Try
            ' One basDadoPagina per page, in page order. The loop always writes to the last
            ' element.
            Dim lstPaginas As New List(Of Impressao.basDadoPagina)

            With lstPaginas

                Dim objPagina As Impressao.basDadoPagina
                ' Page numbers start at 1 and go to fnMontaPagina for each new page.
                Dim intNumPagina As Integer = 1
                ' Items placed on the current page so far. It starts at 0 because the first page
                ' is created before the loop.
                Dim intContPagina As Integer = 0
                'todos os dados
                objPagina = fnMontaPagina(p_objOrdemServicoRota, intNumPagina)
                ' From here on, .Last is the page just added, so every value in the loop goes onto
                ' the newest page.
                .Add(objPagina)

                ' Trace with two items and the limit of 1: item 0 finds the count 0, goes onto
                ' page 1 and raises the count to 1. Item 1 finds 1 >= 1, so page 2 is created, the
                ' count resets to 0, item 1 fills page 2 and the count becomes 1 again.
                For intIndice As Integer = 0 To p_objOrdemServicoRota.Dados.Count - 1

                    ' The check runs before an item's values are added, so a new page starts ahead
                    ' of the item that would exceed CONST_IntQtdLinhas. With the limit at 1,
                    ' intContPagina is 1 at every check from the second item on.
                    If intContPagina >= CONST_IntQtdLinhas Then
                        ' Only ever increases, and is passed to fnMontaPagina as p_intNumPagina
                        ' for the new page.
                        intNumPagina += 1
                        objPagina = fnMontaPagina(p_objOrdemServicoRota, intNumPagina)
                        .Add(objPagina)

                        ' Reset to 0, so the increment at the end of this pass counts the current
                        ' item as the first one on the new page.
                        intContPagina = 0
                    End If

                    ' The column names used here are the ones defined in fnMontaPagina. When
                    ' renaming a column, keep both lists in step letter for letter.
                    .Last.sbAdicionaValorAColuna("TXEMPRESA", p_objOrdemServicoRota.Dados.Item(intIndice).txEmpresa)
                    ' The header values are added for every item. Because each item has its own
                    ' page, each page shows the header fields of the item printed on it.
                    .Last.sbAdicionaValorAColuna("TXPLACA", p_objOrdemServicoRota.Dados.Item(intIndice).txPlaca)
                    .Last.sbAdicionaValorAColuna("TXQUILOMETRAGEM", p_objOrdemServicoRota.Dados.Item(intIndice).txQuilometragem)
                    .Last.sbAdicionaValorAColuna("TXROTA", p_objOrdemServicoRota.Dados.Item(intIndice).txRota)
                    .Last.sbAdicionaValorAColuna("TXDATA", p_objOrdemServicoRota.Dados.Item(intIndice).txData)
                    .Last.sbAdicionaValorAColuna("TXMOTORISTA", p_objOrdemServicoRota.Dados.Item(intIndice).txMotorista)
                    ' TXOS takes the unsuffixed order, the one printed in the top block.
                    .Last.sbAdicionaValorAColuna("TXOS", p_objOrdemServicoRota.Dados.Item(intIndice).txOs)
                    ' A blank txTipo leaves both TXCOLOCAR and TXRETIRAR without a value. A value
                    ' that CDbl turns into 1, such as "1" or " 1 ", marks Colocar. Any other
                    ' number, such as "2" or "0", marks Retirar. Text that CDbl cannot convert
                    ' raises InvalidCastException, which leaves the whole build through the Catch.
                    ' txTipo must not be Nothing, since Trim is called on it.
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txTipo.Trim <> "" Then
                        ' The comparison is numeric, so "01" also converts to 1 and marks Colocar,
                        ' while "1.5" does not equal 1 and marks Retirar.
                        If CDbl(p_objOrdemServicoRota.Dados.Item(intIndice).txTipo.Trim) = 1 Then
                            ' Both mark columns receive a value on each branch, one "X" and one
                            ' empty, so exactly one of the two boxes shows a mark.
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR", "X")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR", "")
                        Else
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR", "")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR", "X")
                        End If
                    End If
                    ' Same rule for the order in block two. The suffix on txTipo, TXCOLOCAR and
                    ' TXRETIRAR must agree, or a mark lands in another block.
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txTipo1.Trim <> "" Then
                        If CDbl(p_objOrdemServicoRota.Dados.Item(intIndice).txTipo1.Trim) = 1 Then
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR1", "X")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR1", "")
                        Else
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR1", "")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR1", "X")
                        End If
                    End If
                    ' Suffix 2 drives the marks of block three, at Y 127.3 and 132.3.
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txTipo2.Trim <> "" Then
                        If CDbl(p_objOrdemServicoRota.Dados.Item(intIndice).txTipo2.Trim) = 1 Then
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR2", "X")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR2", "")
                        Else
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR2", "")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR2", "X")
                        End If
                    End If
                    ' Suffix 3 drives the marks of block four, at Y 170.3 and 175.3.
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txTipo3.Trim <> "" Then
                        If CDbl(p_objOrdemServicoRota.Dados.Item(intIndice).txTipo3.Trim) = 1 Then
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR3", "X")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR3", "")
                        Else
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR3", "")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR3", "X")
                        End If
                    End If
                    ' Suffix 4 drives the marks of block five, at Y 213.3 and 218.3.
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txTipo4.Trim <> "" Then
                        If CDbl(p_objOrdemServicoRota.Dados.Item(intIndice).txTipo4.Trim) = 1 Then
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR4", "X")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR4", "")
                        Else
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR4", "")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR4", "X")
                        End If
                    End If
                    ' Suffix 5 drives the marks of the sixth and last block, using TXCOLOCAR5 and
                    ' TXRETIRAR5.
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txTipo5.Trim <> "" Then
                        If CDbl(p_objOrdemServicoRota.Dados.Item(intIndice).txTipo5.Trim) = 1 Then
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR5", "X")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR5", "")
                        Else
                            .Last.sbAdicionaValorAColuna("TXCOLOCAR5", "")
                            .Last.sbAdicionaValorAColuna("TXRETIRAR5", "X")
                        End If
                    End If
                    ' The rest of the top block's order: TXNCACAMBA, TXCLIENTE, TXLOCALCOLETA,
                    ' TXREFERENCIA, TXCONTATO and TXTELEFONE, at block-one rows 36, 31, 36, 41, 46
                    ' and 46.
                    .Last.sbAdicionaValorAColuna("TXNCACAMBA", p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba)
                    .Last.sbAdicionaValorAColuna("TXCLIENTE", p_objOrdemServicoRota.Dados.Item(intIndice).txCliente)
                    .Last.sbAdicionaValorAColuna("TXLOCALCOLETA", p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta)
                    .Last.sbAdicionaValorAColuna("TXREFERENCIA", p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia)
                    .Last.sbAdicionaValorAColuna("TXCONTATO", p_objOrdemServicoRota.Dados.Item(intIndice).txContato)
                    .Last.sbAdicionaValorAColuna("TXTELEFONE", p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone)
                    ' Every item overwrites blnOs1 to blnOs5, so after the loop they hold the last
                    ' item's values. fnMontaEstrutura then sets them again from the first item.
                    ' txOs1 to txOs5 must not be Nothing, since Trim is called on them.
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txOs1.Trim = "" Then
                        blnOs1 = False
                    Else
                        blnOs1 = True
                    End If
                    ' TXOS1 receives its value on both branches of the test above. The flag
                    ' decides nothing about what is added to the page.
                    .Last.sbAdicionaValorAColuna("TXOS1", p_objOrdemServicoRota.Dados.Item(intIndice).txOs1)
                    ' The second block's order with suffix 1, placed at Y 74 to 89 by
                    ' fnMontaPagina.
                    .Last.sbAdicionaValorAColuna("TXNCACAMBA1", p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba1)
                    .Last.sbAdicionaValorAColuna("TXCLIENTE1", p_objOrdemServicoRota.Dados.Item(intIndice).txCliente1)
                    .Last.sbAdicionaValorAColuna("TXLOCALCOLETA1", p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta1)
                    .Last.sbAdicionaValorAColuna("TXREFERENCIA1", p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia1)
                    .Last.sbAdicionaValorAColuna("TXCONTATO1", p_objOrdemServicoRota.Dados.Item(intIndice).txContato1)
                    .Last.sbAdicionaValorAColuna("TXTELEFONE1", p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone1)
                    ' TXTELEFONE2 to 5 are added here, ahead of the other fields of their blocks.
                    ' The adding order does not matter, because each call names its column.
                    .Last.sbAdicionaValorAColuna("TXTELEFONE2", p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone2)
                    .Last.sbAdicionaValorAColuna("TXTELEFONE3", p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone3)
                    .Last.sbAdicionaValorAColuna("TXTELEFONE4", p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone4)
                    .Last.sbAdicionaValorAColuna("TXTELEFONE5", p_objOrdemServicoRota.Dados.Item(intIndice).txTelefone5)
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txOs2.Trim = "" Then
                        blnOs2 = False
                    Else
                        blnOs2 = True
                    End If
                    .Last.sbAdicionaValorAColuna("TXOS2", p_objOrdemServicoRota.Dados.Item(intIndice).txOs2)
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txOs3.Trim = "" Then
                        blnOs3 = False
                    Else
                        blnOs3 = True
                    End If
                    .Last.sbAdicionaValorAColuna("TXOS3", p_objOrdemServicoRota.Dados.Item(intIndice).txOs3)
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txOs4.Trim = "" Then
                        blnOs4 = False
                    Else
                        blnOs4 = True
                    End If
                    .Last.sbAdicionaValorAColuna("TXOS4", p_objOrdemServicoRota.Dados.Item(intIndice).txOs4)
                    If p_objOrdemServicoRota.Dados.Item(intIndice).txOs5.Trim = "" Then
                        blnOs5 = False
                    Else
                        blnOs5 = True
                    End If
                    .Last.sbAdicionaValorAColuna("TXOS5", p_objOrdemServicoRota.Dados.Item(intIndice).txOs5)
                    ' The remaining fields of blocks three to six, grouped by kind in the same
                    ' order as in fnMontaPagina and in the text file.
                    .Last.sbAdicionaValorAColuna("TXNCACAMBA2", p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba2)
                    .Last.sbAdicionaValorAColuna("TXNCACAMBA3", p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba3)
                    .Last.sbAdicionaValorAColuna("TXNCACAMBA4", p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba4)
                    .Last.sbAdicionaValorAColuna("TXNCACAMBA5", p_objOrdemServicoRota.Dados.Item(intIndice).txNCacamba5)
                    .Last.sbAdicionaValorAColuna("TXCLIENTE2", p_objOrdemServicoRota.Dados.Item(intIndice).txCliente2)
                    .Last.sbAdicionaValorAColuna("TXCLIENTE3", p_objOrdemServicoRota.Dados.Item(intIndice).txCliente3)
                    .Last.sbAdicionaValorAColuna("TXCLIENTE4", p_objOrdemServicoRota.Dados.Item(intIndice).txCliente4)
                    .Last.sbAdicionaValorAColuna("TXCLIENTE5", p_objOrdemServicoRota.Dados.Item(intIndice).txCliente5)
                    .Last.sbAdicionaValorAColuna("TXLOCALCOLETA2", p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta2)
                    .Last.sbAdicionaValorAColuna("TXLOCALCOLETA3", p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta3)
                    .Last.sbAdicionaValorAColuna("TXLOCALCOLETA4", p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta4)
                    .Last.sbAdicionaValorAColuna("TXLOCALCOLETA5", p_objOrdemServicoRota.Dados.Item(intIndice).txLocalColeta5)
                    .Last.sbAdicionaValorAColuna("TXREFERENCIA2", p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia2)
                    .Last.sbAdicionaValorAColuna("TXREFERENCIA3", p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia3)
                    .Last.sbAdicionaValorAColuna("TXREFERENCIA4", p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia4)
                    .Last.sbAdicionaValorAColuna("TXREFERENCIA5", p_objOrdemServicoRota.Dados.Item(intIndice).txReferencia5)
                    .Last.sbAdicionaValorAColuna("TXCONTATO2", p_objOrdemServicoRota.Dados.Item(intIndice).txContato2)
                    .Last.sbAdicionaValorAColuna("TXCONTATO3", p_objOrdemServicoRota.Dados.Item(intIndice).txContato3)
                    .Last.sbAdicionaValorAColuna("TXCONTATO4", p_objOrdemServicoRota.Dados.Item(intIndice).txContato4)
                    ' Per item, 48 columns always receive a value and the 12 mark columns only
                    ' when their txTipo is not blank. Together that covers all 60 columns defined
                    ' by fnMontaPagina.
                    .Last.sbAdicionaValorAColuna("TXCONTATO5", p_objOrdemServicoRota.Dados.Item(intIndice).txContato5)
                    ' Counts the items on the current page. The count is compared against
                    ' CONST_IntQtdLinhas at the top of the next pass.
                    intContPagina += 1
                Next

                ' Always holds at least one page, since the first is added before the loop runs.
                Return lstPaginas
            End With
        Catch excErro As Exception
            ' Rethrown unchanged, including an InvalidCastException from CDbl on a txTipo value.
            Throw excErro
        End Try
    End Function

    ''' <summary>
    ''' Defines every value column of one page by name, with colour, font, size, X, Y and alignment.
    ''' Each value sits on the Y of its label in fnMontaEstrutura, to the right of that label.
    ''' </summary>
    Private Function fnMontaPagina(ByVal p_objOrdemServicoRota As basOrdemServicoRota, ByVal p_intNumPagina As Integer) As Impressao.basDadoPagina
        Try
            ' A new page object for each call, so each page carries its own copy of the 60 column
            ' definitions.
            Dim objPagina As New Impressao.basDadoPagina

            With objPagina
                'Cabeçalho
                .sbAdicionaColuna("TXEMPRESA", Color.Black, "ARIAL", 11, 130, 5, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Direita)

                ' TXPLACA at X 50 and TXQUILOMETRAGEM at X 90 share the header row at Y 23.
                ' fnMontaEstrutura draws no label in front of them.
                .sbAdicionaColuna("TXPLACA", Color.Black, "ARIAL", 11, 50, 23, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXQUILOMETRAGEM", Color.Black, "ARIAL", 11, 90, 23, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' Centred on X 25, right of the "Rota" label that ends at X 15.
                .sbAdicionaColuna("TXROTA", Color.Black, "ARIAL", 11, 25, 23, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Centro)
                ' TXDATA is right-aligned to end at X 130, the same X where TXEMPRESA ends, one on
                ' the header row at Y 23 and the other at Y 5 beside the logo.
                .sbAdicionaColuna("TXDATA", Color.Black, "ARIAL", 11, 130, 23, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Direita)
                ' Left-aligned from X 160, so a long driver name grows toward the right edge at
                ' 210.
                .sbAdicionaColuna("TXMOTORISTA", Color.Black, "ARIAL", 11, 160, 23, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)

                ' Block one columns. The same offsets hold in every block: TXOS at X 18, block Y +
                ' 4; TXNCACAMBA at X 33, + 9; TXCLIENTE at X 83, + 4; TXLOCALCOLETA at X 93, + 9;
                ' TXREFERENCIA at X 90, + 14; TXCONTATO at X 85, + 19; TXTELEFONE at X 157, + 19.
                .sbAdicionaColuna("TXOS", Color.Black, "ARIAL", 11, 18, 31, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXNCACAMBA", Color.Black, "ARIAL", 11, 33, 36, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' Size 12 rather than 11 for the X mark, placed at block Y + 14.3 and + 19.3 and
                ' 0.8 right of the check box at X 26.
                .sbAdicionaColuna("TXCOLOCAR", Color.Black, "ARIAL", 12, 26.8, 41.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXRETIRAR", Color.Black, "ARIAL", 12, 26.8, 46.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' TXCLIENTE and the other right-hand values start between X 83 and 93, just past
                ' the end of their labels at X 70.
                .sbAdicionaColuna("TXCLIENTE", Color.Black, "ARIAL", 11, 83, 31, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXLOCALCOLETA", Color.Black, "ARIAL", 11, 93, 36, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXREFERENCIA", Color.Black, "ARIAL", 11, 90, 41, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' TXCONTATO at X 85 and TXTELEFONE at X 157 share row 46 in block one.
                .sbAdicionaColuna("TXCONTATO", Color.Black, "ARIAL", 11, 85, 46, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXTELEFONE", Color.Black, "ARIAL", 11, 157, 46, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)

                ' Block two's columns are their block-one counterparts plus 43. For example, TXOS1
                ' is at 31 + 43 = 74 and TXCONTATO1 at 46 + 43 = 89.
                .sbAdicionaColuna("TXOS1", Color.Black, "ARIAL", 11, 18, 74, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXNCACAMBA1", Color.Black, "ARIAL", 11, 33, 79, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCLIENTE1", Color.Black, "ARIAL", 11, 83, 74, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXLOCALCOLETA1", Color.Black, "ARIAL", 11, 93, 79, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXREFERENCIA1", Color.Black, "ARIAL", 11, 90, 84, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCONTATO1", Color.Black, "ARIAL", 11, 85, 89, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXTELEFONE1", Color.Black, "ARIAL", 11, 157, 89, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' Block two's marks at 70 + 14.3 = 84.3 and 70 + 19.3 = 89.3, inside the squares
                ' at 82 and 87.
                .sbAdicionaColuna("TXCOLOCAR1", Color.Black, "ARIAL", 12, 26.8, 84.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXRETIRAR1", Color.Black, "ARIAL", 12, 26.8, 89.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                ' Telephone columns for blocks three to six, each at block Y + 19 (132, 175, 218,
                ' 261). That is the row of the "Tel:" label.
                .sbAdicionaColuna("TXTELEFONE2", Color.Black, "ARIAL", 11, 157, 132, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXTELEFONE3", Color.Black, "ARIAL", 11, 157, 175, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXTELEFONE4", Color.Black, "ARIAL", 11, 157, 218, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXTELEFONE5", Color.Black, "ARIAL", 11, 157, 261, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)


                ' Marks for blocks three to six, each at block Y + 14.3 and + 19.3. For block
                ' three that gives 113 + 14.3 = 127.3 and 113 + 19.3 = 132.3.
                .sbAdicionaColuna("TXCOLOCAR2", Color.Black, "ARIAL", 12, 26.8, 127.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXRETIRAR2", Color.Black, "ARIAL", 12, 26.8, 132.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCOLOCAR3", Color.Black, "ARIAL", 12, 26.8, 170.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXRETIRAR3", Color.Black, "ARIAL", 12, 26.8, 175.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCOLOCAR4", Color.Black, "ARIAL", 12, 26.8, 213.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXRETIRAR4", Color.Black, "ARIAL", 12, 26.8, 218.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCOLOCAR5", Color.Black, "ARIAL", 12, 26.8, 251.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXRETIRAR5", Color.Black, "ARIAL", 12, 26.8, 256.3, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)


                ' The remaining columns for blocks three to six are grouped by field kind. Every
                ' group steps by 43, for example 117, 160, 203 and 246 for TXOS2 to TXOS5.
                .sbAdicionaColuna("TXOS2", Color.Black, "ARIAL", 11, 18, 117, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXOS3", Color.Black, "ARIAL", 11, 18, 160, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXOS4", Color.Black, "ARIAL", 11, 18, 203, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXOS5", Color.Black, "ARIAL", 11, 18, 246, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)

                ' Container numbers at block Y + 9: from 113 + 9 = 122 for block three down to 242
                ' + 9 = 251 for block six.
                .sbAdicionaColuna("TXNCACAMBA2", Color.Black, "ARIAL", 11, 33, 122, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXNCACAMBA3", Color.Black, "ARIAL", 11, 33, 165, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXNCACAMBA4", Color.Black, "ARIAL", 11, 33, 208, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXNCACAMBA5", Color.Black, "ARIAL", 11, 33, 251, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)

                ' Clients at block Y + 4, on the same rows as TXOS2 to TXOS5: 117, 160, 203 and
                ' 246.
                .sbAdicionaColuna("TXCLIENTE2", Color.Black, "ARIAL", 11, 83, 117, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCLIENTE3", Color.Black, "ARIAL", 11, 83, 160, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCLIENTE4", Color.Black, "ARIAL", 11, 83, 203, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCLIENTE5", Color.Black, "ARIAL", 11, 83, 246, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)

                ' Collection places at block Y + 9, on the container rows 122, 165, 208 and 251.
                .sbAdicionaColuna("TXLOCALCOLETA2", Color.Black, "ARIAL", 11, 93, 122, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXLOCALCOLETA3", Color.Black, "ARIAL", 11, 93, 165, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXLOCALCOLETA4", Color.Black, "ARIAL", 11, 93, 208, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXLOCALCOLETA5", Color.Black, "ARIAL", 11, 93, 251, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)

                ' References at block Y + 14: 127, 170, 213 and 256.
                .sbAdicionaColuna("TXREFERENCIA2", Color.Black, "ARIAL", 11, 90, 127, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXREFERENCIA3", Color.Black, "ARIAL", 11, 90, 170, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXREFERENCIA4", Color.Black, "ARIAL", 11, 90, 213, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXREFERENCIA5", Color.Black, "ARIAL", 11, 90, 256, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)

                ' Contacts at block Y + 19: 132, 175, 218 and 261, the same rows as TXTELEFONE2 to
                ' 5.
                .sbAdicionaColuna("TXCONTATO2", Color.Black, "ARIAL", 11, 85, 132, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCONTATO3", Color.Black, "ARIAL", 11, 85, 175, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCONTATO4", Color.Black, "ARIAL", 11, 85, 218, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
                .sbAdicionaColuna("TXCONTATO5", Color.Black, "ARIAL", 11, 85, 261, FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Centro, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)


                ' Every page gets this same set of 60 columns at the same positions. fnMontaDados
                ' then fills them by name.
                Return objPagina
            End With
        Catch excErro As Exception
            ' Rethrows to fnMontaDados, which rethrows in turn, so a failure here stops the whole
            ' build.
            Throw excErro
        End Try
    End Function


End Class
