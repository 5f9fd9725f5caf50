Imports System.Drawing
Imports sa_glo_FuncoesGlobais

''' <summary>
''' Builds collection letters and sends them to the print engine. The layout fields below are
''' rewritten on every build, so one instance should build one letter at a time.
''' </summary>
Friend Class negCartaCobranca

    '- Objeto de configuração da impressão
    Private objImpressao As Impressao.basImpressao
    '- Objeto de negócios de impressão
    Private objNegImpressao As Impressao.NegImprimir
    '- Posição Y base para início da impressão das colunas com dados
    Private dblPosicaoBaseColunas As Double
    '- Posição Y base para início da impressão dos textos
    Private dblPosicaoBaseTextos As Double
    '- Total de páginas geradas para impressão
    Private intPaginaTotal As Integer
    '- Número máximo de linhas do corpo por página
    Private intQtdMaximaLinhas As Integer

    '- Constantes de configuração
    Private Const CONST_BordaEsquerda As Single = 10
    Private Const CONST_BordaSuperior As Single = 5
    ''' <summary>
    ''' Vertical space counted per title row when placing the closing paragraphs below the table.
    ''' </summary>
    Private Const CONST_ReferenciaLinha As Single = 4

#Region " Impressão "

    ''' <summary>
    ''' Prints with the print dialog always shown; p_blnVisualizar only switches the preview on or
    ''' off.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objCartaCobranca As basCartaCobranca, ByVal p_blnVisualizar As Boolean, ByVal p_strModelo As String)

        Try
            '- Instancia objeto de negócios de impressão
            objNegImpressao = New Impressao.NegImprimir
            '- Inicializa o objeto da classe de configuração de acordo com o objeto de carta de cobranca
            objImpressao = fnMontaImpressao(p_objCartaCobranca, p_blnVisualizar, p_strModelo)
            '- Imprime nota de serviço
            objNegImpressao.sbImprimir(objImpressao)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds the same letter as the print path, with preview off, and hands it to the PDF output
    ''' at p_strCaminho.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objCartaCobranca As basCartaCobranca, ByVal p_strCaminho As String, ByVal p_strModelo As String)

        Try
            '- Instancia objeto de negócios de impressão
            objNegImpressao = New Impressao.NegImprimir
            '- Inicializa o objeto da classe de configuração de acordo com o objeto de carta de cobranca
            objImpressao = fnMontaImpressao(p_objCartaCobranca, False, p_strModelo)
            '- Imprime nota de serviço
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Friend Sub sbVisualizar(ByVal p_objCartaCobranca As basCartaCobranca, ByVal p_strModelo As String)

        Try
            '- Inicializa o objeto da classe de configuração de acordo com o objeto de carta de cobranca
            objImpressao = fnMontaImpressao(p_objCartaCobranca, False, p_strModelo)
            objImpressao = fnMontaImpressao(p_objCartaCobranca, False, p_strModelo)

            ' Late-bound call: the viewer is loaded at run time from Danfe.dll in the program's own
            ' folder. A missing DLL or method only shows up here, as a run-time
            ' exception.
            Dim objVisualizacao As Object = Globais.fnChamaDll(AppDomain.CurrentDomain.BaseDirectory, "Danfe.dll", "negVisualizacao")
            objVisualizacao.sbVisualizar(objImpressao)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Podemos gerar vários modelos de impressão, com o mesmo objeto de caro cobrança.
    ''' Gera o objeto Impressao.basImpressao que será usado para imprimir ou gerar o PDF do documento sendo que as diferenças
    ''' deverão ser tratadas nas rotinas de impressão.
    ''' </summary>
    ''' <param name="p_objCartaCobranca">Objeto de carta de cobrança postecipada</param>
    ''' <param name="p_blnVisualizar">Define se deve ser apresentada na preview a mensagem</param>
    ''' <param name="p_strModelo">Modelo de impressão</param>
    ''' <returns>Objeto de Impressao.basImpressao</returns>
    ''' <remarks>Total de páginas gerado de forma dinâmica após a geração das páginas
    ''' e não como um parâmetro.</remarks>
    Private Function fnMontaImpressao(ByVal p_objCartaCobranca As basCartaCobranca, ByVal p_blnVisualizar As Boolean, ByVal p_strModelo As String) As Impressao.basImpressao

        Try
            '- Cria objeto de impressão
            fnMontaImpressao = New Impressao.basImpressao
            '- Popula objeto de configuração
            With fnMontaImpressao
                .Configuracao.Preview = p_blnVisualizar
                ' The dialog is always shown, including when the letter goes to PDF.
                .Configuracao.ExibeDialogo = True
                .Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.Retrato
                ' 297 by 210 with portrait orientation matches A4 when the units are millimetres.
                .Configuracao.Tamanho.Altura = 297
                .Configuracao.Tamanho.Largura = 210
                .Configuracao.BordaEsquerda = CONST_BordaEsquerda
                .Configuracao.BordaSuperior = CONST_BordaSuperior
                ' The patterns are built first so that #PaginaTotal can be appended to the same
                ' list once the pages exist.
                .Configuracao.PadroesDeSubstituicao = fnMontaMatrizDeSubstituicao(p_objCartaCobranca)

                '- Adiciona estrutura e dados
                .Estrutura = fnMontaEstrutura(p_objCartaCobranca)
                ' The pages must be built before the total is read below, because the page count
                ' is only known once the titles have been split.
                .Dados = fnMontaDados(p_objCartaCobranca, p_strModelo)

                '- Adiciona o padrão de total de paginas
                Dim objPadrao As New Impressao.basPadrao
                objPadrao.Chave = "#PaginaTotal"
                ' One list entry per page. For example, 40 titles on the default model give a
                ' first page of 38 rows and a second page with 2 rows, so #PaginaTotal becomes
                ' "2".
                objPadrao.Valor = CStr(.Dados.Count)

                .Configuracao.PadroesDeSubstituicao.Padrao.Add(objPadrao)

            End With

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Gera os padrões de substituição utilizados tanto na impressão da estrutra quanto do dados
    ''' </summary>
    ''' <param name="p_objCartaCobranca">Objeto que contém os dados da carta de cobrança</param>
    ''' <returns>Objeto PadrõoesDeSubstiuição</returns>
    Private Function fnMontaMatrizDeSubstituicao(ByVal p_objCartaCobranca As basCartaCobranca) As Impressao.basPadroesDeSubstituicao

        Try
            '- Cria objeto de Padroôes de substituição
            fnMontaMatrizDeSubstituicao = New Impressao.basPadroesDeSubstituicao
            '- Inclui padrão Cidade
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            ' Each key is set on Last immediately after its Add, so every Add must be followed by
            ' its own Chave and Valor before the next Add.
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Cidade"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsCidade
            '- Padrão Dia
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Dia"
            ' The day is padded to two digits and the year to four, for example 5 becomes "05".
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = Format(Now.Day, "00")
            '- Padrão Mês
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Mes"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = Globais.fnMesPorExtenso(Now.Month)
            '- Padrão Ano
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Ano"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = Format(Now.Year, "0000")
            '- Padrão Cliente
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Cliente"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsCliente
            '- Padrão CNPJ
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#CNPJ"
            Try
                ' If the CPF/CNPJ formatting throws, the raw value is printed instead, so a
                ' malformed document number never stops the letter.
                fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = Globais.fnFormataCPFouCNPJ(p_objCartaCobranca.Cabecalho.SubsCNPJ)
            Catch ex As Exception
                fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsCNPJ
            End Try
            '- Padrão Matriz
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Matriz"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsMatriz
            '- Padrão UF
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#UF"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsUF
            '- Padrão Pais
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Pais"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsPais
            '- Padrão Endereco
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Endereco"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsEndereco
            '- Padrão Numero
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Numero"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsNumero
            '- Padrão Bairro
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Bairro"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsBairro
            '- Padrão CEP
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#CEP"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsCEP
            '- Padrão SiglaUF
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#SiglaUF"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsSiglaUF
            '- Padrão FoneEmpresa
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            ' #Fone is a prefix of #FoneEmpresa, so the longer key is kept ahead of it in the
            ' list.
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#FoneEmpresa"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsFoneEmpresa
            '- Padrão Fone
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Fone"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsFone
            '- Padrão Fax
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Fax"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsFax
            '- Padrão QtdDias
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#QtdDias"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsQtdDias
            '- Padrão RazaoSocial
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#RazaoSocial"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsRazaoSocial
            '- Padrão Email
            fnMontaMatrizDeSubstituicao.Padrao.Add(New Impressao.basPadrao)
            fnMontaMatrizDeSubstituicao.Padrao.Last.Chave = "#Email"
            fnMontaMatrizDeSubstituicao.Padrao.Last.Valor = p_objCartaCobranca.Cabecalho.SubsEmail

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Gera objeto de estrutura tais como cabeçalho e rodapé
    ''' </summary>
    ''' <param name="p_objCartaCobranca">Objeto que contém os dados</param>
    ''' <returns>Objeto Impressao.Estrutura</returns>
    Private Function fnMontaEstrutura(ByVal p_objCartaCobranca As basCartaCobranca) As Impressao.basEstrutura

        ' CaminhoLogo must not be Nothing, because .Trim is called on it. A blank path leaves the
        ' pages without a logo.
        Try
            '- cria objeto
            fnMontaEstrutura = New Impressao.basEstrutura

            '- adiciona imagem
            If p_objCartaCobranca.Cabecalho.CaminhoLogo.Trim <> "" Then
                fnMontaEstrutura.ImagemFundo = New Impressao.basImagem
                fnMontaEstrutura.ImagemFundo.Caminho = p_objCartaCobranca.Cabecalho.CaminhoLogo
                fnMontaEstrutura.ImagemFundo.Posicao.X = 0
                fnMontaEstrutura.ImagemFundo.Posicao.Y = 0
                fnMontaEstrutura.ImagemFundo.Tamanho.Altura = 20
                fnMontaEstrutura.ImagemFundo.Tamanho.Largura = 60
            End If

            '- adiciona linha ao rodapé
            fnMontaEstrutura.sbAdicionaLinha(Color.Black, 0.6, 0, 25, 190, 25)
            fnMontaEstrutura.sbAdicionaLinha(Color.Black, 0.6, 0, 260, 190, 260)

            '- adiciona texto da emproesa
            fnMontaEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 10, 0, 30, FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, Nothing, Nothing, Nothing)
            ' The date line is part of the structure, so it is repeated on every page, not only on
            ' the first one.
            fnMontaEstrutura.Textos.Last.sbAdicionaValor("#Cidade,  #Dia de #Mes de #Ano")

            ' Footer lines are centred at x 95, half of the 190 text width, and spaced 4 apart
            ' from y 263 to y 275.
            fnMontaEstrutura.sbAdicionaTexto(New ColorConverter().ConvertFromString("#ff72a18d"), "TIMES NEW ROMAN", 10, 95, 263, FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, Nothing, Nothing, Nothing)
            fnMontaEstrutura.Textos.Last.sbAdicionaValor("#Matriz – #UF | #Pais")

            fnMontaEstrutura.sbAdicionaTexto(New ColorConverter().ConvertFromString("#ff72a18d"), "TIMES NEW ROMAN", 10, 95, 267, FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, Nothing, Nothing, Nothing)
            fnMontaEstrutura.Textos.Last.sbAdicionaValor("#Endereco, #Numero | #Bairro")

            fnMontaEstrutura.sbAdicionaTexto(New ColorConverter().ConvertFromString("#ff72a18d"), "TIMES NEW ROMAN", 10, 95, 271, FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, Nothing, Nothing, Nothing)
            fnMontaEstrutura.Textos.Last.sbAdicionaValor("CEP: #CEP | #Cidade - #SiglaUF")

            fnMontaEstrutura.sbAdicionaTexto(New ColorConverter().ConvertFromString("#ff72a18d"), "TIMES NEW ROMAN", 10, 95, 275, FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, Nothing, Nothing, Nothing)
            fnMontaEstrutura.Textos.Last.sbAdicionaValor("Fone #FoneEmpresa | Fax: #Fax")

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Popula objeto de dados de impressão pejo objeto de carta de cobrança e o layout utilizado
    ''' </summary>
    ''' <param name="p_objCartaCobranca">Objeto que contém os dados</param>
    ''' <returns>Lista de dados de impressão</returns>
    ''' <remarks>Dependendo do modelo de impressão pode ser que se tenha que gerar mais de uma página
    ''' relacionada ao mesmo objeto de carta de cobranca</remarks>
    Private Function fnMontaDados(ByVal p_objCartaCobranca As basCartaCobranca, ByVal p_strModelo As String) As List(Of Impressao.basDadoPagina)

        '- Variáveis de posição de início de impressao do bloco inferior
        Dim blnTextosInfBloco1 As Boolean
        Dim blnTextosInfBloco2 As Boolean
        Dim blnTextosInfBloco3 As Boolean
        Dim blnTextosInfBloco4 As Boolean

        ' The titles are split into pages, and the four closing blocks are placed after the last
        ' row. Any blocks that do not fit under the last table page go onto one extra page that
        ' has no table, starting at y 40. That page receives exactly the blocks the last table
        ' page left out, so each block is printed once. With zero titles there is a single page,
        ' and all blocks start at y 110.
        Try
            '- Instancia objeto com a lista de dados para a impressão
            fnMontaDados = New List(Of Impressao.basDadoPagina)

            '- Variável de número da página
            Dim intNumPagina As Integer = 1
            '- Controle do número de itens imnpressos na página
            Dim intQtdImpressaoItens As Integer = 0

            '- Inicializa total de páginas
            intPaginaTotal = 1
            '- Define o número máximo de linhas por página
            If p_strModelo = "CARTA_COBRANCA_MODELO3" Then
                ' The first page holds fewer rows for models 3 and 4 because their longer opening
                ' paragraph pushes the table down by 15 or 20 in fnMontaPagina.
                intQtdMaximaLinhas = 34
            ElseIf p_strModelo = "CARTA_COBRANCA_MODELO4" Then
                intQtdMaximaLinhas = 33
            Else
                intQtdMaximaLinhas = 38
            End If

            '- Inicializa variável de controle de posição de impressão
            dblPosicaoBaseColunas = 95
            '- Inicializa contador de linhas de registros para verificar o total de linhas a serem impressas
            Dim intQtdLinhasImpresso As Integer = p_objCartaCobranca.Dados.Count
            '- Define a posição vertical de início de impressão do texto infeior
            dblPosicaoBaseTextos = dblPosicaoBaseColunas + 15 + (intQtdLinhasImpresso * CONST_ReferenciaLinha)
            '- Determina quais blocos de texto serão impresso
            If (p_objCartaCobranca.Dados.Count <= 13) Then
                ' The thresholds keep the closing text above the rule at y 260. For example, 13
                ' titles put the text base at 95 + 15 + 13 × 4 = 162, and the last line of the
                ' full default stack then starts at y 252.
                blnTextosInfBloco1 = True
                blnTextosInfBloco2 = True
                blnTextosInfBloco3 = True
                blnTextosInfBloco4 = True
            ElseIf intQtdLinhasImpresso <= 25 Then
                blnTextosInfBloco1 = True
                blnTextosInfBloco2 = True
                blnTextosInfBloco3 = True
                blnTextosInfBloco4 = False
            ElseIf intQtdLinhasImpresso <= 30 Then
                blnTextosInfBloco1 = True
                blnTextosInfBloco2 = True
                blnTextosInfBloco3 = False
                blnTextosInfBloco4 = False
            ElseIf intQtdLinhasImpresso <= 33 Then
                blnTextosInfBloco1 = True
                blnTextosInfBloco2 = False
                blnTextosInfBloco3 = False
                blnTextosInfBloco4 = False
            Else
                ' No block goes on page one above 33 titles. Every first-page limit (33, 34 or 38)
                ' is at least 33, so blocks land on page one only when all titles fit there.
                blnTextosInfBloco1 = False
                blnTextosInfBloco2 = False
                blnTextosInfBloco3 = False
                blnTextosInfBloco4 = False
            End If

            '- Adiciona página inicial
            fnMontaDados.Add(fnMontaPagina(p_objCartaCobranca, intNumPagina, True, blnTextosInfBloco1, blnTextosInfBloco2, blnTextosInfBloco3, blnTextosInfBloco4, p_strModelo))

            '- Percorre os dados
            For intIndiceDado As Integer = 0 To p_objCartaCobranca.Dados.Count - 1

                '- Verifica se a página já foi cheia, caso sim, imprime uma nova página
                If intQtdImpressaoItens >= intQtdMaximaLinhas Then

                    '- Incrementa número da página
                    intNumPagina += 1

                    '- Subsequentes
                    intQtdMaximaLinhas = 51
                    ' Following pages carry no letter header, so the table starts at y 40 and
                    ' holds 51 rows. The break is tested before a title is placed, so a page that
                    ' fills exactly with the last title gets no empty page after it.
                    dblPosicaoBaseColunas = 40
                    '- Define a posição vertical de início de impressão do texto infeior
                    dblPosicaoBaseTextos = dblPosicaoBaseColunas + 15 + (intQtdLinhasImpresso * CONST_ReferenciaLinha)
                    '- Determina quais blocos de texto serão impresso
                    If intQtdLinhasImpresso <= 27 Then
                        ' These thresholds use the titles still left, which includes those that go
                        ' on this page. For example, 12 remaining titles give a text base of 40 +
                        ' 15 + 48 = 103, with all four blocks.
                        blnTextosInfBloco1 = True
                        blnTextosInfBloco2 = True
                        blnTextosInfBloco3 = True
                        blnTextosInfBloco4 = True
                    ElseIf intQtdLinhasImpresso <= 39 Then
                        blnTextosInfBloco1 = True
                        blnTextosInfBloco2 = True
                        blnTextosInfBloco3 = True
                        blnTextosInfBloco4 = False
                    ElseIf intQtdLinhasImpresso <= 44 Then
                        blnTextosInfBloco1 = True
                        blnTextosInfBloco2 = True
                        blnTextosInfBloco3 = False
                        blnTextosInfBloco4 = False
                    ElseIf intQtdLinhasImpresso <= 47 Then
                        blnTextosInfBloco1 = True
                        blnTextosInfBloco2 = False
                        blnTextosInfBloco3 = False
                        blnTextosInfBloco4 = False
                    Else
                        ' Above 47 remaining titles no block is placed. Since 47 is below the
                        ' 51-row limit, blocks only land on a page that holds the last titles.
                        blnTextosInfBloco1 = False
                        blnTextosInfBloco2 = False
                        blnTextosInfBloco3 = False
                        blnTextosInfBloco4 = False
                    End If

                    '- Adiciona página subsequente
                    fnMontaDados.Add(fnMontaPagina(p_objCartaCobranca, intNumPagina, True, blnTextosInfBloco1, blnTextosInfBloco2, blnTextosInfBloco3, blnTextosInfBloco4, p_strModelo))

                    '- Não posicionou no final da página
                    intQtdImpressaoItens = 0

                End If

                '- Inclui valores
                fnMontaDados.Last.sbAdicionaValorAColuna("NUMNF", p_objCartaCobranca.Dados(intIndiceDado).NumNF)
                ' Values go into the columns of the newest page, so rows always follow the most
                ' recent page break.
                fnMontaDados.Last.sbAdicionaValorAColuna("EMISSAO", Globais.fnFormatarData(p_objCartaCobranca.Dados(intIndiceDado).Emissao))
                fnMontaDados.Last.sbAdicionaValorAColuna("VENCIMENTO", Globais.fnFormatarData(p_objCartaCobranca.Dados(intIndiceDado).Vencimento))
                fnMontaDados.Last.sbAdicionaValorAColuna("VALOR", Globais.fnFormataValorMonetario(Globais.fnToDbl(p_objCartaCobranca.Dados(intIndiceDado).Valor), True, True))
                intQtdImpressaoItens += 1
                ' The remaining count feeds the block thresholds at the next page break.
                intQtdLinhasImpresso -= 1     '- Diminui o total de linhas a serem impressas

            Next

            '- Verifica se houve incremento de página subsequente para imprimir a posição vertical
            If blnTextosInfBloco1 = False Or blnTextosInfBloco2 = False Or blnTextosInfBloco3 = False Or blnTextosInfBloco4 = False Then
                '- Define a posição vertical de início de impressão do texto
                dblPosicaoBaseTextos = 40
                '- Incrementa número da página
                intNumPagina += 1
                '- Adiciona página subsequente
                fnMontaDados.Add(fnMontaPagina(p_objCartaCobranca, intNumPagina, False, Not blnTextosInfBloco1, Not blnTextosInfBloco2, Not blnTextosInfBloco3, Not blnTextosInfBloco4, p_strModelo))
            End If

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Gera página de impressão
    ''' </summary>
    ''' <param name="p_objCartaCobranca">Objeto de carta de cobrança</param>
    ''' <param name="p_intNumPagina">Número da página</param>
    ''' <param name="p_blnBlocoSuperior">Define se é impresso a parte superior ou não da página (Parte superior do modelo da carta)</param>
    ''' <param name="p_blnTextosInfBloco1">Define se é inpresso o primeiro bloco de texto inferior (Parte inferior primeiro bloco de texto da carta)</param>
    ''' <param name="p_blnTextosInfBloco2">Define se é inpresso o segundo bloco de texto inferior (Parte inferior segundo bloco de texto da carta)</param>
    ''' <param name="p_blnTextosInfBloco3">Define se é inpresso o terceiro bloco de texto inferior (Parte inferior terceiro bloco de texto da carta)</param>
    ''' <param name="p_blnTextosInfBloco4">Define se é inpresso o quarto bloco de texto inferior (Parte inferior quarto bloco de texto da carta)</param>
    ''' <returns>Objeto de dado de página</returns>
    Private Function fnMontaPagina(ByVal p_objCartaCobranca As basCartaCobranca, ByVal p_intNumPagina As Integer, ByVal p_blnBlocoSuperior As Boolean, _
                                   ByVal p_blnTextosInfBloco1 As Boolean, ByVal p_blnTextosInfBloco2 As Boolean, ByVal p_blnTextosInfBloco3 As Boolean, _
                                   ByVal p_blnTextosInfBloco4 As Boolean, ByVal p_strModelo As String) As Impressao.basDadoPagina

        '- Variável de posição da impressão
        Dim dblPosicao As Double

        ' Every position here is absolute on the page. dblPosicao is the running offset below
        ' dblPosicaoBaseTextos, and each block adds its own height before the next one is placed.
        Try
            '- Instancia objeto com a lista de dados da página a ser impressa
            fnMontaPagina = New Impressao.basDadoPagina

            '- Carrega cabeçalho somente para a primeira página, mão na página subsequente
            If (p_intNumPagina = 1) And (p_blnBlocoSuperior = True) Then

                '- Cabeçalho
                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 45, "À", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, Nothing, False)
                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 50, "#Cliente - CNPJ Nº #CNPJ", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, Nothing, False)
                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 70, "Prezado cliente.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, Nothing, False)

                ' The model is trimmed and upper-cased here before being compared.
                Select Case p_strModelo.Trim.ToUpper
                    Case "CARTA_COBRANCA_MODELO3"
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 80, "Foram feitas inúmeras tentativas sem êxito para obter a regularização do (s) título (s) em " &
                                                      "aberto. Em virtude disso, informamos que, se dentro de #QtdDias dias, contados do envio desta, não houver retorno da empresa " &
                                                      "supracitada, estaremos encaminhando o (s) título (s) abaixo descrito (s) à Cobrança contenciosa, sem prejuízo da prerrogativa de " &
                                                      "suspensão na execução dos serviços e inclusão no cadastro da SERASA até a efetiva regularização do débito.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        ' This changes the shared base fields, so the column header further down,
                        ' and the closing text on this page, move 15 lower to clear the longer
                        ' paragraph. The next page break resets both bases, so the shift only
                        ' affects page one.
                        dblPosicaoBaseColunas += 15
                        dblPosicaoBaseTextos += 15
                    Case "CARTA_COBRANCA_MODELO4"
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 80, "Foram feitas inúmeras tentativas sem êxito para obter a regularização do (s) título (s) em " &
                                                      "aberto. Em virtude disso, informamos que, se dentro de #QtdDias dias, contados do envio desta, não houver retorno da empresa " &
                                                      "supracitada, informamos que estaremos encaminhando o (s) título (s) abaixo descrito (s) à Cobrança contenciosa, sem prejuízo da " &
                                                      "prerrogativa de suspensão na execução dos serviços até a efetiva regularização dos débitos, após atraso superior a 90 (noventa) dias " &
                                                      "dos pagamentos devidos pela Administração, em conformidade com o inciso XV, do art.78, da Lei nº 8.666/93.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        ' The longest opening paragraph needs 20 extra.
                        dblPosicaoBaseColunas += 20
                        dblPosicaoBaseTextos += 20
                    ' The default paragraph fits the base set in fnMontaDados, so no shift is
                    ' applied.
                    Case Else
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 80, "Até a presente data o pagamento do (s) título (s) emitido (s) abaixo encontra(m)-se em aberto " &
                                                      "no nosso sistema:", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                End Select

                ' The client e-mail is right-aligned to x 190, the right edge of the text area.
                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 190, 55, p_objCartaCobranca.Cabecalho.EmailCliente, FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Direita, Nothing, Nothing, Nothing)

            End If

            ' The extra closing page is built with False here, so it has neither the column header
            ' nor the columns.
            If (p_blnBlocoSuperior = True) Then
                ' Row values start 7 below this header line.
                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 95, dblPosicaoBaseColunas, "Rps/ Nota Fiscal          Emissão          Vencimento          Vlr Título", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, 190, False, Nothing)
                '- Colunas
                fnMontaPagina.sbAdicionaColuna("NUMNF", Color.Black, "ARIAL", 9, 52, dblPosicaoBaseColunas + 7, FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, Nothing)
                fnMontaPagina.sbAdicionaColuna("EMISSAO", Color.Black, "ARIAL", 9, 85.5, dblPosicaoBaseColunas + 7, FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, Nothing)
                fnMontaPagina.sbAdicionaColuna("VENCIMENTO", Color.Black, "ARIAL", 9, 114.5, dblPosicaoBaseColunas + 7, FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Centro, Nothing)
                fnMontaPagina.sbAdicionaColuna("VALOR", Color.Black, "ARIAL", 9, 154, dblPosicaoBaseColunas + 7, FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Direita, Nothing)
            End If

            ' The offset restarts on every page because each page places its own blocks from its
            ' own base.
            dblPosicao = 0

            '- Texto Bloco 1
            If p_blnTextosInfBloco1 Then

                Select Case p_strModelo.Trim.ToUpper
                    ' Models 3 and 4 already carry the warning in the opening paragraph, so block
                    ' 1 adds nothing and takes no height.
                    Case "CARTA_COBRANCA_MODELO3", "CARTA_COBRANCA_MODELO4"
                    Case "CARTA_COBRANCA_MODELO5"
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "Se dentro de #QtdDias dias, contados do envio desta, não houver regularização do débito, a Eldetia Gestão Ambiental " &
                                                      "Ltda estará encaminhando o (s) título (s) para negociação por Cobrança contenciosa e notificando aos Órgãos competentes a ausência de " &
                                                      "prestação de serviços de coleta, tratamento e destinação final dos seus resíduos. Além disso, haverá inclusão dos dados no cadastro da SERASA.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        ' A three-line paragraph takes 25 of height.
                        dblPosicao += 25
                    Case "CARTA_COBRANCA_MODELO6"
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "Se dentro de #QtdDias dias, contados do envio desta, não houver regularização do débito, a Eldetia Gestão Ambiental " &
                                                      "Ltda estará encaminhando o (s) título (s) para negociação por Cobrança contenciosa e notificando aos Órgãos competentes a ausência de " &
                                                      "prestação de serviços de coleta, tratamento e destinação final dos seus resíduos.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        dblPosicao += 25
                    Case Else
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "É importante manter os pagamentos em dia para que possamos continuar a prestação dos serviços, Se dentro de #QtdDias " &
                                                      "dias, contados do envio desta, não houver regularização do débito, a #RazaoSocial estará tomando as seguintes medidas cabíveis abaixo:", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        ' The default paragraph wraps to two lines, so it takes 20 of height.
                        dblPosicao += 20
                End Select

            End If

            '- Texto Bloco 2
            If p_blnTextosInfBloco2 Then
                Select Case p_strModelo.Trim.ToUpper
                    Case "CARTA_COBRANCA_MODELO2"
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 15, dblPosicaoBaseTextos + dblPosicao, "•" & vbTab & "Suspensão da prestação de serviços, notificando aos Órgãos competentes (conforme inciso XV, do art. 78, da " &
                                                      "Lei nº 8.666/93 e Decreto nº 18.480 de 21/02/00);", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        dblPosicao += 15
                    ' These models have no bullet list, so block 2 takes no height.
                    Case "CARTA_COBRANCA_MODELO3", "CARTA_COBRANCA_MODELO4", "CARTA_COBRANCA_MODELO5", "CARTA_COBRANCA_MODELO6"
                    Case Else
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 15, dblPosicaoBaseTextos + dblPosicao, "•" & vbTab & "Negativação no banco de dados da SERASA;", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        ' The bullets are 5 apart, with 10 left after the second one before block
                        ' 3.
                        dblPosicao += 5
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 15, dblPosicaoBaseTextos + dblPosicao, "•" & vbTab & "Suspensão da prestação de serviços, notificando aos Órgãos competentes;", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        dblPosicao += 10
                End Select
            End If

            '- Texto Bloco 3
            If p_blnTextosInfBloco3 Then
                Select Case p_strModelo.Trim.ToUpper
                    Case "CARTA_COBRANCA_MODELO3", "CARTA_COBRANCA_MODELO4"
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "Continuamos à disposição para CONTATO IMEDIATO no sentido de resolver a (s) pendência (s) através do número #Fone (horário das 8h " &
                                                      "às 12h ou das 14h às 18h) ou no e-mail #Email", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        dblPosicao += 20
                    Case Else
                        fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "Caso haja interesse em sanar esta pendência, gentileza entrar em contato URGENTE com a Cobrança Corporativa do Grupo no fone " &
                                                      "#Fone, no horário de 08:00h às 12:00h ou de 14:00h às 18:00h, ou ainda por e-mail no #Email para evitar a suspensão da execução dos serviços.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                        dblPosicao += 20
                End Select
            End If

            '- Texto Bloco 4
            If p_blnTextosInfBloco4 Then

                ' Worked stack for the default model with 10 titles: base 150, bullets at 170 and
                ' 175, block 3 at 185, this paragraph at 205, "Cordialmente." at 223, #RazaoSocial
                ' at 235 and the last line at 240.
                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "Caso os débitos já tenham sido regularizados, favor desconsiderar este aviso e, por gentileza, encaminhar-nos os " &
                                              "respectivos comprovantes para devida baixa no sistema.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 190, True, Nothing)
                dblPosicao += 18

                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "Cordialmente.", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, Nothing, Nothing, Nothing)
                dblPosicao += 12

                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "#RazaoSocial", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, Nothing, Nothing, Nothing)
                dblPosicao += 5
                fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, dblPosicaoBaseTextos + dblPosicao, "Crédito e Cobrança Corporativa", FontStyle.Bold, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, Nothing, Nothing, Nothing)
            End If
            ' The page number is written in directly, while the total stays a pattern and is
            ' filled in only after every page exists.
            fnMontaPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 190, 262, "Pagina " & p_intNumPagina & " de #PaginaTotal", FontStyle.Regular, Nothing, Nothing, Impressao.basAlinhamento.enmAlinVertical.Superior, Impressao.basAlinhamento.enmAlinHorizontal.Direita, 190, Nothing, Nothing)

        Catch ex As Exception

            Throw ex

        End Try

    End Function

#End Region 'Impressão

End Class
