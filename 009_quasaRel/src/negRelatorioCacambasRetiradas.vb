' Builds a landscape report of caçamba records from a basCacambasRetiradas object and sends it to
' the printer, to a PDF file or to a delimited text file, and also defines a string record that
' copies itself through XML. Printing and PDF share one path: fnMontaImpressao sets the page
' options, fnMontaEstrutura draws the fixed frame, headings and header values, and fnMontaDados
' splits the rows into pages built by fnMontaPagina, after which NegImprimir renders the result.
' The text export skips that layout and writes the same five row fields straight to a file.
' basDadosTransporteResiduos stands alone; Clone works because its XML constructor and fnToXml use
' the same element names under a Dado root.
Imports Impressao
Imports System.Drawing
Imports sa_glo_FuncoesGlobais

''' <summary>
''' Holds eleven text values of one record, all kept as strings with no parsing, and converts them
''' to and from an XML document whose root is Dado, with one child element per field.
''' </summary>
Public Class basDadosTransporteResiduos
#Region "Atributos"

    Private strtxData As String
    Private strtxNumeroCacamba As String
    Private strtxMaterial As String
    Private strtxPeso As String
    Private strtxCliente As String
    Private strtxObra As String
    Private strtxEndereco As String
    Private strtxPeriodo As String
    Private strtxResiduo As String
    Private strtxPlaca As String
    Private strtxTicket As String

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Starts all eleven fields as empty strings, so the properties of a freshly built instance
    ''' never return Nothing.
    ''' </summary>
    Public Sub New()
        Try
            strtxData = ""
            strtxNumeroCacamba = ""
            strtxMaterial = ""
            strtxPeso = ""
            strtxCliente = ""
            strtxObra = ""
            strtxEndereco = ""
            strtxPeriodo = ""
            strtxResiduo = ""
            strtxPlaca = ""
            strtxTicket = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Fills the record from a document shaped like the output of fnToXml; any exception raised
    ''' while reading it propagates to the caller.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each field takes the value of the first matching child of the root Dado. Through the XML
    ''' axis Value property, a missing element gives Nothing for that field rather than an empty
    ''' string, and any elements after the first match are ignored. These names must stay in step
    ''' with fnToXml, or Clone loses the field.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

            strtxData = p_xmlEntrada.<Dado>.<txData>.Value
            strtxNumeroCacamba = p_xmlEntrada.<Dado>.<txNumeroCacamba>.Value
            strtxMaterial = p_xmlEntrada.<Dado>.<txMaterial>.Value
            strtxPeso = p_xmlEntrada.<Dado>.<txPeso>.Value
            strtxCliente = p_xmlEntrada.<Dado>.<txCliente>.Value
            strtxObra = p_xmlEntrada.<Dado>.<txObra>.Value
            strtxEndereco = p_xmlEntrada.<Dado>.<txEndereco>.Value
            strtxPeriodo = p_xmlEntrada.<Dado>.<txPeriodo>.Value
            strtxResiduo = p_xmlEntrada.<Dado>.<txResiduo>.Value
            strtxPlaca = p_xmlEntrada.<Dado>.<txPlaca>.Value
            strtxTicket = p_xmlEntrada.<Dado>.<txTicket>.Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new document with a single Dado root and appends the eleven fields in a fixed
    ''' order. First always finds that root because it was just created, and the order does not
    ''' matter to sbMontaPorXml, which reads by name.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlRetorno As XDocument

            xmlRetorno = New XDocument(<Dado></Dado>)
            xmlRetorno.<Dado>.First.Add(<txData><%= strtxData %></txData>)
            xmlRetorno.<Dado>.First.Add(<txNumeroCacamba><%= strtxNumeroCacamba %></txNumeroCacamba>)
            xmlRetorno.<Dado>.First.Add(<txMaterial><%= strtxMaterial %></txMaterial>)
            xmlRetorno.<Dado>.First.Add(<txPeso><%= strtxPeso %></txPeso>)
            xmlRetorno.<Dado>.First.Add(<txCliente><%= strtxCliente %></txCliente>)
            xmlRetorno.<Dado>.First.Add(<txObra><%= strtxObra %></txObra>)
            xmlRetorno.<Dado>.First.Add(<txEndereco><%= strtxEndereco %></txEndereco>)
            xmlRetorno.<Dado>.First.Add(<txPeriodo><%= strtxPeriodo %></txPeriodo>)
            xmlRetorno.<Dado>.First.Add(<txResiduo><%= strtxResiduo %></txResiduo>)
            xmlRetorno.<Dado>.First.Add(<txPlaca><%= strtxPlaca %></txPlaca>)
            xmlRetorno.<Dado>.First.Add(<txTicket><%= strtxTicket %></txTicket>)

            Return xmlRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Copies by writing to XML and reading it back, so a field added to the class survives cloning
    ''' only if it is added to both sbMontaPorXml and fnToXml.
    ''' </summary>
    Public Function Clone() As basDadosTransporteResiduos
        Try
            Return New basDadosTransporteResiduos(Me.fnToXml)


        Catch ex As Exception
            Throw ex

        End Try
    End Function
#End Region

    Public Property txData() As String
        Get
            Return strtxData
        End Get
        Set(ByVal p_strNewValue As String)
            strtxData = p_strNewValue
        End Set
    End Property

    Public Property txNumeroCacamba() As String
        Get
            Return strtxNumeroCacamba
        End Get
        Set(ByVal p_strNewValue As String)
            strtxNumeroCacamba = p_strNewValue
        End Set
    End Property

    Public Property txMaterial() As String
        Get
            Return strtxMaterial
        End Get
        Set(ByVal p_strNewValue As String)
            strtxMaterial = p_strNewValue
        End Set
    End Property

    Public Property txPeso() As String
        Get
            Return strtxPeso
        End Get
        Set(ByVal p_strNewValue As String)
            strtxPeso = p_strNewValue
        End Set
    End Property

    Public Property txCliente() As String
        Get
            Return strtxCliente
        End Get
        Set(ByVal p_strNewValue As String)
            strtxCliente = p_strNewValue
        End Set
    End Property

    Public Property txObra() As String
        Get
            Return strtxObra
        End Get
        Set(ByVal p_strNewValue As String)
            strtxObra = p_strNewValue
        End Set
    End Property

    Public Property txEndereco() As String
        Get
            Return strtxEndereco
        End Get
        Set(ByVal p_strNewValue As String)
            strtxEndereco = p_strNewValue
        End Set
    End Property

    Public Property txPeriodo() As String
        Get
            Return strtxPeriodo
        End Get
        Set(ByVal p_strNewValue As String)
            strtxPeriodo = p_strNewValue
        End Set
    End Property

    Public Property txResiduo() As String
        Get
            Return strtxResiduo
        End Get
        Set(ByVal p_strNewValue As String)
            strtxResiduo = p_strNewValue
        End Set
    End Property

    Public Property txPlaca() As String
        Get
            Return strtxPlaca
        End Get
        Set(ByVal p_strNewValue As String)
            strtxPlaca = p_strNewValue
        End Set
    End Property

    Public Property txTicket() As String
        Get
            Return strtxTicket
        End Get
        Set(ByVal p_strNewValue As String)
            strtxTicket = p_strNewValue
        End Set
    End Property

End Class
''' <summary>
''' Report builder for caçamba records held in basCacambasRetiradas: the header values come from its
''' Cabecalho, and the rows come from its Dados list, each row exposing txCliente, txNOs,
''' txPontoColeta, txNrota and txDtRota.
''' </summary>
Public Class negRelatorioCacambasRetiradas

#Region "Atributos"

    ''' <summary>
    ''' Both fields are overwritten on every print or PDF call. The printer object is released after
    ''' use, while the last assembled layout stays referenced by the instance.
    ''' </summary>
    Private objImpressao As basImpressao
    Private objNegImpressao As NegImprimir
    ''' <summary>
    ''' Rows per page in fnMontaDados, so page breaks fall before the 26th, 51st and later rows.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 25
    ''' <summary>
    ''' Margins passed to the page configuration, in the same units as the 297 by 210 sheet size.
    ''' </summary>
    Private Const CONST_BordaEsquerda As Single = 5
    Private Const CONST_BordaSuperior As Single = 5

#End Region

#Region "Metodos"

    ''' <summary>
    ''' Builds the layout and hands it to NegImprimir. p_blnVisualizar only sets the Preview option,
    ''' because fnMontaImpressao always requests the print dialog.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objCacambasRetiradas As basCacambasRetiradas, ByVal p_blnVisualizar As Boolean)
        Try
            objNegImpressao = New NegImprimir
            objImpressao = fnMontaImpressao(p_objCacambasRetiradas, p_blnVisualizar)
            objNegImpressao.sbImprimir(objImpressao)
            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same layout as printing, but with preview forced off, and NegImprimir writes it to
    ''' p_strCaminho.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objCacambasRetiradas As basCacambasRetiradas, ByVal p_strCaminho As String)

        Try
            objNegImpressao = New NegImprimir
            objImpressao = fnMontaImpressao(p_objCacambasRetiradas, False)

            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Writes a delimited text export that does not depend on the printed layout: one header row of
    ''' field names, then one row per Dados entry in list order. txDtRota is written exactly as
    ''' stored, unlike the printed report, which reformats it as dd/MM/yyyy.
    ''' </summary>
    Friend Sub sbGerarTXT(ByVal p_objCacambasRetiradas As basCacambasRetiradas, ByVal p_strCaminho As String, ByVal p_chrSeparador As Char)
        Try

            ' The False argument overwrites any existing file, and Encoding.Unicode produces
            ' UTF-16 little-endian text with a byte order mark, which any reader of the file must
            ' expect. The Using block closes the file even when a row throws.
            Using stwArquivo As New System.IO.StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)
            Dim strLinha As String
            Dim intI As Integer
            ' The header names the five fields in the same order as the values written for each
            ' row below, so changing one list without the other misaligns the columns.
            strLinha = "txCliente" & p_chrSeparador & _
                         "txNOs" & p_chrSeparador & _
                         "txPontoColeta" & p_chrSeparador & _
                         "txNrota" & p_chrSeparador & _
                         "txDtRota"
            stwArquivo.WriteLine(strLinha)

            ' With an empty Dados list, the file holds only the header row.
            For intI = 0 To p_objCacambasRetiradas.Dados.Count - 1
                strLinha = p_objCacambasRetiradas.Dados(intI).txCliente & p_chrSeparador
                strLinha = strLinha & p_objCacambasRetiradas.Dados(intI).txNOs & p_chrSeparador
                strLinha = strLinha & p_objCacambasRetiradas.Dados(intI).txPontoColeta & p_chrSeparador
                strLinha = strLinha & p_objCacambasRetiradas.Dados(intI).txNrota & p_chrSeparador
                strLinha = strLinha & p_objCacambasRetiradas.Dados(intI).txDtRota
                stwArquivo.WriteLine(strLinha)

            Next

            stwArquivo.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Combines the print options, the fixed page structure and the paged data into one
    ''' basImpressao. ExibeDialogo is always True, whatever the caller passes.
    ''' </summary>
    Private Function fnMontaImpressao(ByVal p_objCacambasRetiradas As basCacambasRetiradas, ByVal p_blnVisualizar As Boolean) As basImpressao
        Try
            Dim objRetorno As New basImpressao
            With objRetorno

                .Configuracao.Preview = p_blnVisualizar
                .Configuracao.ExibeDialogo = True


                ' Sets landscape orientation on a sheet given as 297 high by 210 wide. The drawing
                ' coordinates in fnMontaEstrutura run up to 287 across and 201 down, which fits
                ' the long side laid horizontally.
                .Configuracao.Orientacao = basConfiguracao.enmOrientacao.Paisagem
                .Configuracao.Tamanho.Altura = 297 'A4
                .Configuracao.Tamanho.Largura = 210
                .Configuracao.BordaEsquerda = CONST_BordaEsquerda
                .Configuracao.BordaSuperior = CONST_BordaSuperior


                .Estrutura = fnMontaEstrutura(p_objCacambasRetiradas)
                .Dados = fnMontaDados(p_objCacambasRetiradas)

            End With
            Return objRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Everything built here repeats on every page: logo, frame, rules, column headings and header
    ''' values. Horizontal positions follow the frame width of 287, so the title at 143.5 is exactly
    ''' half of it.
    ''' </summary>
    Private Function fnMontaEstrutura(ByVal p_objCacambasRetiradas As basCacambasRetiradas) As basEstrutura
        Try
            Dim objEstrutura As New basEstrutura
            With objEstrutura

                ' The logo covers 40 wide by 15 high starting at 4,4, so it ends at 44 across, to
                ' the left of the company label centred at 70.
                .ImagemFundo = New basImagem
                .ImagemFundo.Caminho = "C:\inetpub\wwwroot\ada2000\arquivo\IMAGENS\LogoNordevo.bmp"
                .ImagemFundo.Posicao.X = 4
                .ImagemFundo.Posicao.Y = 4
                .ImagemFundo.Tamanho.Altura = 15
                .ImagemFundo.Tamanho.Largura = 40
                .ImagemFundo.Opacidade = 100
                .ImagemFundo.TonsDeCinza = False


                'Retangulos
                .sbAdicionaRetangulo(Color.Black, 0.25, 201, 287, 0, 0)

                'Linhas do Cabeçalho

                'linha Horizontal Abaixo do Titulo
                .sbAdicionaLinha(Color.Black, 0.25, 0, 22, 287, 22)

                'linha Horizontal Abaixo do Subtitulo
                .sbAdicionaLinha(Color.Black, 0.25, 0, 29, 287, 29)

                'linha Horizontal Abaixo da separação fixa do cabeçalho
                .sbAdicionaLinha(Color.Black, 0.25, 0, 34, 287, 34)

                'Colunas do cabeçalho

                .sbAdicionaLinha(Color.Black, 0, 60, 29, 60, 201)

                ' Together with the rule at 60, the vertical rules at 80, 230 and 255 run from the
                ' rule at 29 down to 201. They split the width into five columns: 0–60, 60–80,
                ' 80–230, 230–255 and 255–287.
                .sbAdicionaLinha(Color.Black, 0, 80, 29, 80, 201)

                .sbAdicionaLinha(Color.Black, 0, 230, 29, 230, 201)

                .sbAdicionaLinha(Color.Black, 0, 255, 29, 255, 201)

                'Textos

                'Título
                .sbAdicionaTexto(Color.Black, "ARIAL", 11, 143.5, 26, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
                ' The title is centred at 143.5 across and 26 down, inside the band between the
                ' rules at 22 and 29.
                .Textos.Last.sbAdicionaValor("CAÇAMBAS RETIRADAS EM ABERTO")

                'Cabeçalho
                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 30, 32, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
                ' Column headings sit at 32 down, between the rules at 29 and 34, each centred
                ' near the middle of its column; for example, 30 is the middle of 0–60 and 70 is
                ' the middle of 60–80.
                .Textos.Last.sbAdicionaValor("CLIENTE")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 70, 32, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
                .Textos.Last.sbAdicionaValor("N. OS")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 150, 32, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
                .Textos.Last.sbAdicionaValor("PONTO DE COLETA")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 243, 32, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
                .Textos.Last.sbAdicionaValor("N. ROTA")

                .sbAdicionaTexto(Color.Black, "ARIAL", 9, 270, 32, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
                .Textos.Last.sbAdicionaValor("DATA ROTA")

                .sbAdicionaTexto(Color.Black, "ARIAL", 10, 225, 18, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                .Textos.Last.sbAdicionaValor("Período:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 10, 240, 18, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                ' The period text comes from Cabecalho.txPeriodo exactly as given, printed
                ' left-aligned at 240 across, after its label at 225.
                .Textos.Last.sbAdicionaValor(p_objCacambasRetiradas.Cabecalho.txPeriodo)

                .sbAdicionaTexto(Color.Black, "ARIAL", 13, 70, 10, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
                .Textos.Last.sbAdicionaValor("Empresa")

                .sbAdicionaTexto(Color.Black, "ARIAL", 13, 80, 10, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                ' The company value starts at 80, left-aligned, just after the label centred at 70
                ' on the same line at 10 down.
                .Textos.Last.sbAdicionaValor(p_objCacambasRetiradas.Cabecalho.txEmpresa)

                .sbAdicionaTexto(Color.Black, "ARIAL", 10, 225, 10, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                .Textos.Last.sbAdicionaValor("Impresso em:")

                .sbAdicionaTexto(Color.Black, "ARIAL", 10, 248, 10, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
                ' The time is taken when the structure is built, so each call to sbImprimir or
                ' sbGerarPDF stamps its own moment, as dd/MM/yyyy followed by HH:mm.
                .Textos.Last.sbAdicionaValor(Date.Now.ToString("dd/MM/yyyy") & " as " & Date.Now.ToString("HH:mm"))

            End With
            Return objEstrutura
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Splits Dados into pages of CONST_IntQtdLinhas rows. The first page is created before the
    ''' loop, so an empty list still yields one page holding only the fixed structure. Later pages
    ''' are added only when a row must go on them, so no empty trailing page appears. Example: 60
    ''' rows put rows 0–24 on page 1, rows 25–49 on page 2 and rows 50–59 on page 3, while exactly
    ''' 50 rows give two pages.
    ''' </summary>
    Private Function fnMontaDados(ByVal p_objCacambasRetiradas As basCacambasRetiradas) As List(Of basDadoPagina)
        Try
            Dim lstDadosPagina As New List(Of basDadoPagina)
            Dim intI As Integer
            Dim intNumPagina As Integer = 1
            Dim intLinha As Integer = 0
            lstDadosPagina.Add(fnMontaPagina(p_objCacambasRetiradas, intNumPagina))
            For intI = 0 To p_objCacambasRetiradas.Dados.Count - 1
                If intLinha >= CONST_IntQtdLinhas Then
                    intNumPagina += 1
                    lstDadosPagina.Add(fnMontaPagina(p_objCacambasRetiradas, intNumPagina))
                    intLinha = 0
                End If
                ' Column keys must match those declared in fnMontaPagina, and values are appended
                ' to the last page in list order.
                lstDadosPagina.Last.sbAdicionaValorAColuna("TXCLIENTE", p_objCacambasRetiradas.Dados(intI).txCliente)
                lstDadosPagina.Last.sbAdicionaValorAColuna("TXNOS", p_objCacambasRetiradas.Dados(intI).txNOs)
                lstDadosPagina.Last.sbAdicionaValorAColuna("TXPONTOCOLETA", p_objCacambasRetiradas.Dados(intI).txPontoColeta)
                lstDadosPagina.Last.sbAdicionaValorAColuna("TXNROTA", p_objCacambasRetiradas.Dados(intI).txNrota)
                ' The stored route date goes through Globais.fnConverterData and then CDate before
                ' being formatted as dd/MM/yyyy. If the result cannot be converted to a date,
                ' CDate throws, and the whole report fails rather than skipping the row.
                lstDadosPagina.Last.sbAdicionaValorAColuna("TXDTROTA", CDate(Globais.fnConverterData(p_objCacambasRetiradas.Dados(intI).txDtRota)).ToString("dd/MM/yyyy"))
                intLinha += 1
            Next

            Return lstDadosPagina
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Every page gets the same five columns, each starting a little to the right of its vertical
    ''' rule (4, 62, 82, 232 and 261 against 0, 60, 80, 230 and 255). They are left-aligned at 38,
    ''' just under the heading rule at 34.
    ''' </summary>
    Private Function fnMontaPagina(ByVal p_objCacambasRetiradas As basCacambasRetiradas, ByVal p_intNumPagina As Integer) As basDadoPagina
        Try
            Dim objPagina As New basDadoPagina
            With objPagina

                .sbAdicionaColuna("TXCLIENTE", Color.Black, "ARIAL", 9, 4, 38, FontStyle.Regular, 0, 3, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
                .sbAdicionaColuna("TXNOS", Color.Black, "ARIAL", 9, 62, 38, FontStyle.Regular, 0, 3, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
                .sbAdicionaColuna("TXPONTOCOLETA", Color.Black, "ARIAL", 9, 82, 38, FontStyle.Regular, 0, 3, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
                .sbAdicionaColuna("TXNROTA", Color.Black, "ARIAL", 9, 232, 38, FontStyle.Regular, 0, 3, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
                .sbAdicionaColuna("TXDTROTA", Color.Black, "ARIAL", 9, 261, 38, FontStyle.Regular, 0, 3, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            End With
            Return objPagina

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
