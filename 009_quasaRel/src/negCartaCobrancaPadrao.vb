' Builds the page layout for a collection letter on A4 portrait paper and sends it to a printer,
' to a late-bound preview or to a PDF file. sbImprimir and sbGerarPDF store the letter type in
' enmTipo and then call fnMontaImpressao, which assembles the #-key substitution list, the fixed
' structure (logo and footer) and the per-page data. fnMontaDados splits the invoice rows into
' pages. Through shared fields (base heights, table size and four block flags) it tells
' fnMontaPagina where to draw the table and which closing paragraphs fit on each page. enmTipo
' must be set before fnMontaImpressao runs, because both the footer and the paragraphs branch on
' it.
Imports System.Drawing
Imports sa_glo_FuncoesGlobais

Friend Class negCartaCobrancaPadrao
    Private objImpressao As Impressao.basImpressao
    Private objNegImpressao As Impressao.NegImprimir
    ''' <summary>
    ''' Number of rows the current page's table holds: 40 on the first page and 55 on each later
    ''' page.
    ''' </summary>
    Private intMaxQtdLinhas As Integer
    Private Const CONST_BordaEsquerda As Single = 10
    Private Const CONST_BordaSuperior As Single = 10
    ''' <summary>
    ''' Height of one table row. The table body is this times the row count plus 1, so 8 rows give
    ''' 4.15 × 8 + 1 = 34.2.
    ''' </summary>
    Private Const CONST_ReferenciaLinha As Single = 4.15
    ''' <summary>
    ''' dblBaseDados is the top of the table on the page being built: 90 on page 1 and 30 later.
    ''' dblBaseBlocos is where the next closing paragraph goes, and each drawn paragraph pushes it
    ''' down.
    ''' </summary>
    Private dblBaseDados As Single
    Private dblBaseBlocos As Single
    Private dblTamanhoDados As Single
    ''' <summary>
    ''' Paragraph flags: 0 means not placed yet, 1 means place it on the page fnMontaPagina builds
    ''' next, and 2 means already drawn. The size limits shrink from block 1 to block 4, so a table
    ''' short enough for a later block also fits the earlier ones, and the paragraphs land in order.
    ''' </summary>
    Private intBloco1 As Integer
    Private intBloco2 As Integer
    Private intBloco3 As Integer
    Private intBloco4 As Integer
    ''' <summary>
    ''' 1 draws the table frame, headings and columns on the page. 0 gives a page that carries only
    ''' closing paragraphs.
    ''' </summary>
    Private intBlocoDados As Integer
    ''' <summary>
    ''' Letter variant. The public entry points store it, and the footer and paragraph code read it.
    ''' </summary>
    Private enmTipo As enmTipoCartaCobrancaPadrao

    ''' <summary>
    ''' Prints the letter, or shows the preview when p_blnVisualizar is True. enmTipo must be stored
    ''' before fnMontaImpressao, since the layout reads it.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objCartaCobrancaPadrao As basCartaCobrancaPadrao, ByVal p_blnVisualizar As Boolean, ByVal p_enmTipo As enmTipoCartaCobrancaPadrao)
        Try

            enmTipo = p_enmTipo
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objCartaCobrancaPadrao)
            If Not (p_blnVisualizar) Then
                objNegImpressao.sbImprimir(objImpressao)
            Else
                ' The preview is loaded at run time from Danfe.dll in the program's own folder.
                ' sbVisualizar is called late-bound, so it is resolved only at that call.
                Dim objVisualizacao As Object = Globais.fnChamaDll(AppDomain.CurrentDomain.BaseDirectory, "Danfe.dll", "negVisualizacao")
                objVisualizacao.sbVisualizar(objImpressao)
            End If
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same layout as sbImprimir and writes it as a PDF to p_strCaminho.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objCartaCobrancaPadrao As basCartaCobrancaPadrao, ByVal p_strCaminho As String, ByVal p_enmTipo As enmTipoCartaCobrancaPadrao)
        Try
            enmTipo = p_enmTipo
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objCartaCobrancaPadrao)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Assembles the print job in this order: page settings, the substitution list, the structure
    ''' and the per-page data. The #-keys inside texts from the last two match the keys in the list.
    ''' </summary>
    Private Function fnMontaImpressao(ByVal p_objCartaCobrancaPadrao As basCartaCobrancaPadrao) As Impressao.basImpressao
        Try
            Dim objImpressao As New Impressao.basImpressao
            With objImpressao
                .Configuracao.Preview = False
                .Configuracao.ExibeDialogo = True
                .Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.Vertical
                ' 297 by 210 in portrait orientation, the A4 sheet size.
                .Configuracao.Tamanho.Altura = 297
                .Configuracao.Tamanho.Largura = 210
                .Configuracao.BordaEsquerda = CONST_BordaEsquerda
                .Configuracao.BordaSuperior = CONST_BordaSuperior
                .Configuracao.PadroesDeSubstituicao = fnMontaMatrizDeSubstituicao(p_objCartaCobrancaPadrao)
                .Estrutura = fnMontaEstrutura(p_objCartaCobrancaPadrao)
                .Dados = fnMontaDados(p_objCartaCobrancaPadrao)
            End With
            Return objImpressao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps each #-key to a value from the header. Phones, CEPs, CPF/CNPJ and the total pass
    ''' through Globais formatters, and the other values are used as given.
    ''' </summary>
    Private Function fnMontaMatrizDeSubstituicao(ByVal p_objCartaCobrancaPadrao As basCartaCobrancaPadrao) As Impressao.basPadroesDeSubstituicao
        Try
            Dim objPadroes As New Impressao.basPadroesDeSubstituicao
            With objPadroes
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#ValorTotal"
                .Padrao.Last.Valor = Globais.fnFormataValorMonetario(p_objCartaCobrancaPadrao.Cabecalho.ValorTotal, True, False)
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#ValorPorExtenso"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.ValorPorExtenso
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#Fax"
                .Padrao.Last.Valor = Globais.fnFormataTelefone(p_objCartaCobrancaPadrao.Cabecalho.Fax)
                .Padrao.Add(New Impressao.basPadrao)
                ' #PrazoPorExtenso is added ahead of #Prazo, which is its prefix. Keep that order
                ' if substitution walks the list in sequence, or #Prazo could replace the start of
                ' the longer key.
                .Padrao.Last.Chave = "#PrazoPorExtenso"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.PrazoPorExtenso
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#Prazo"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.Prazo
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#Fone1"
                .Padrao.Last.Valor = Globais.fnFormataTelefone(p_objCartaCobrancaPadrao.Cabecalho.Fone1)
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#Fone2"
                .Padrao.Last.Valor = Globais.fnFormataTelefone(p_objCartaCobrancaPadrao.Cabecalho.Fone2)
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#Email"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.Email
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestEndereco"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.DestEndereco
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestNumero"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.DestNumero
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestComplemento"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.DestComplemento
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestBairro"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.DestBairro
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestCEP"
                .Padrao.Last.Valor = Globais.fnFormataCEP(p_objCartaCobrancaPadrao.Cabecalho.DestCEP)
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestCidade"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.DestCidade
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestUF"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.DestUF
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#CPFCNPJ"
                .Padrao.Last.Valor = Globais.fnFormataCPFouCNPJ(p_objCartaCobrancaPadrao.Cabecalho.CPFCNPJ)
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#DestRazaoSocial"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.DestRazaoSocial
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#EmitEndereco"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.EmitEndereco
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#EmitNumero"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.EmitNumero
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#EmitComplemento"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.EmitComplemento
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#EmitBairro"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.EmitBairro
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#EmitCidade"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.EmitCidade
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#EmitUF"
                .Padrao.Last.Valor = p_objCartaCobrancaPadrao.Cabecalho.EmitUF
                .Padrao.Add(New Impressao.basPadrao)
                .Padrao.Last.Chave = "#EmitCEP"
                .Padrao.Last.Valor = Globais.fnFormataCEP(p_objCartaCobrancaPadrao.Cabecalho.EmitCEP)
            End With

            Return objPadroes
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the fixed parts: the logo when a non-blank path is given, and a green contact footer
    ''' whose shape depends on enmTipo.
    ''' </summary>
    Private Function fnMontaEstrutura(ByVal p_objCartaCobrancaPadrao As basCartaCobrancaPadrao) As Impressao.basEstrutura
        Try
            Dim objEstrutura As New Impressao.basEstrutura
            If p_objCartaCobrancaPadrao.Cabecalho.CaminhoLogotipo.Trim <> "" Then
                objEstrutura.sbAdicionaImagem(p_objCartaCobrancaPadrao.Cabecalho.CaminhoLogotipo, 14, 47, 0, 0, 100, False)
            End If

            ' Prefeitura2 gets a five-line left-aligned block at x 95, y 250 that also names the
            ' company. Other types get one centred line at y 270 (top border 10 plus 260).
            If enmTipo = enmTipoCartaCobrancaPadrao.Prefeitura2 Then
                objEstrutura.sbAdicionaTexto(Color.Green, "TIMES NEW ROMAN", 12, 95, 250, FontStyle.Regular, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerdo, 165, True, 0)
                objEstrutura.Textos.Last.sbAdicionaValor("#EmitEndereco, #EmitNumero, #EmitComplemento")
                objEstrutura.Textos.Last.sbAdicionaValor("#EmitBairro, #EmitCidade – #EmitUF   CEP #EmitCEP")
                objEstrutura.Textos.Last.sbAdicionaValor("Companhia Exemplo Ambiental S.A.")
                objEstrutura.Textos.Last.sbAdicionaValor("Fone: #Fone1 / #Fone2")
                objEstrutura.Textos.Last.sbAdicionaValor("E-mail: #Email.")
            Else
                objEstrutura.sbAdicionaTexto(Color.Green, "TIMES NEW ROMAN", 8, 0, CONST_BordaSuperior + 260, FontStyle.Regular, , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True)
                objEstrutura.Textos.Last.sbAdicionaValor("#EmitEndereco, #EmitNumero, #EmitComplemento, #EmitBairro, #EmitCidade - #EmitUF   CEP #EmitCEP , Fone: #Fone1 / #Fone2,  E-mail: #Email.")
            End If

            Return objEstrutura
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Splits the invoice rows into pages and decides on which page each closing paragraph lands.
    ''' Paragraphs start at the table top plus 14 plus the body height: 104 or 44 plus
    ''' dblTamanhoDados, i.e. 6 for the header and 8 of gap.
    ''' </summary>
    Private Function fnMontaDados(ByVal p_objCartaCobrancaPadrao As basCartaCobrancaPadrao) As List(Of Impressao.basDadoPagina)
        Try
            Dim objDados As New List(Of Impressao.basDadoPagina)
            Dim intNumPagina As Integer = 1
            Dim intLinha As Integer = 0
            ' Every shared field is reset here, so the same instance can build another letter.
            dblBaseDados = 90
            intMaxQtdLinhas = 40
            intBlocoDados = 1
            Dim intQtdAcumulada As Integer = 0
            intBloco1 = 0
            intBloco2 = 0
            intBloco3 = 0
            intBloco4 = 0

            ' With up to 8 rows, all four paragraphs fit under the table on page 1. With zero rows
            ' the table is an empty frame whose body is 1 high.
            If p_objCartaCobrancaPadrao.Dados.Count <= 8 Then
                dblTamanhoDados = (CONST_ReferenciaLinha * p_objCartaCobrancaPadrao.Dados.Count) + 1
                intBloco1 = 1
                intBloco2 = 1
                intBloco3 = 1
                intBloco4 = 1
            ElseIf p_objCartaCobrancaPadrao.Dados.Count <= intMaxQtdLinhas Then
                dblTamanhoDados = (CONST_ReferenciaLinha * p_objCartaCobrancaPadrao.Dados.Count) + 1
                If dblTamanhoDados < 150.8 And intBloco1 = 0 Then
                    intBloco1 = 1
                End If
                If dblTamanhoDados <= 122.1 And intBloco2 = 0 Then
                    intBloco2 = 1
                End If
                If dblTamanhoDados <= 101.6 And intBloco3 = 0 Then

                    intBloco3 = 1
                End If
                If dblTamanhoDados <= 52 And intBloco4 = 0 Then
                    intBloco4 = 1
                End If
            Else
                ' Over 40 rows, page 1 is sized for a full table and none of the four paragraph
                ' flags is raised for it.
                dblTamanhoDados = (CONST_ReferenciaLinha * intMaxQtdLinhas) + 1
            End If
            dblBaseBlocos = 104 + dblTamanhoDados

            ' Page 1 is created before any row is added, so fnMontaPagina draws the paragraphs
            ' flagged 1 above and moves blocks 1 to 3 to 2.
            objDados.Add(fnMontaPagina(p_objCartaCobrancaPadrao, intNumPagina))
            intLinha = 0
            For intInd As Integer = 0 To p_objCartaCobrancaPadrao.Dados.Count - 1
                ' A new page starts when the current one is full. Count minus intQtdAcumulada is
                ' the number of rows still to place, including this one. Example: 41 rows leave 1
                ' for page 2, giving a body of 5.15 and paragraphs from 49.15.
                If intLinha >= intMaxQtdLinhas Then
                    dblBaseDados = 30
                    intMaxQtdLinhas = 55
                    ' The = 0 tests stop flags that are already 2 from going back to 1, which
                    ' would draw those paragraphs a second time.
                    If p_objCartaCobrancaPadrao.Dados.Count - intQtdAcumulada <= 8 Then
                        dblTamanhoDados = (CONST_ReferenciaLinha * (p_objCartaCobrancaPadrao.Dados.Count - intQtdAcumulada)) + 1
                        If intBloco1 = 0 Then
                            intBloco1 = 1
                        End If
                        If intBloco2 = 0 Then
                            intBloco2 = 1
                        End If
                        If intBloco3 = 0 Then
                            intBloco3 = 1
                        End If
                        If intBloco4 = 0 Then
                            intBloco4 = 1
                        End If
                    ElseIf p_objCartaCobrancaPadrao.Dados.Count - intQtdAcumulada <= intMaxQtdLinhas Then
                        dblTamanhoDados = (CONST_ReferenciaLinha * (p_objCartaCobrancaPadrao.Dados.Count - intQtdAcumulada)) + 1
                        If dblTamanhoDados < 210.3 And intBloco1 = 0 Then
                            intBloco1 = 1
                        End If
                        If dblTamanhoDados < 181.3 And intBloco2 = 0 Then
                            intBloco2 = 1
                        End If
                        If dblTamanhoDados <= 160.5 And intBloco3 = 0 Then
                            intBloco3 = 1
                        End If
                        If dblTamanhoDados < 106.6 And intBloco4 = 0 Then
                            intBloco4 = 1
                        End If
                    Else
                        ' More than 55 rows remain, so this page is sized for a full table and
                        ' raises no paragraph flag.
                        dblTamanhoDados = (CONST_ReferenciaLinha * intMaxQtdLinhas) + 1
                    End If
                    dblBaseBlocos = 44 + dblTamanhoDados
                    intNumPagina += 1
                    objDados.Add(fnMontaPagina(p_objCartaCobrancaPadrao, intNumPagina))
                    intLinha = 0
                End If
                ' Values go to the last page in the list, into the columns that fnMontaPagina
                ' defined on it.
                objDados.Last.sbAdicionaValorAColuna("NUMNF", p_objCartaCobrancaPadrao.Dados(intInd).NumNF)
                objDados.Last.sbAdicionaValorAColuna("VENCIMENTO", Globais.fnFormatarData(p_objCartaCobrancaPadrao.Dados(intInd).Vencimento))
                objDados.Last.sbAdicionaValorAColuna("VALOR", Globais.fnFormataValorMonetario(p_objCartaCobrancaPadrao.Dados(intInd).Valor))
                ' A 0.2-wide rule at the top of every row except a page's first, at table top + 7
                ' + row index × 4.15. The second row on page 1 gets one at 90 + 7 + 4.15 = 101.15.
                If intLinha <> 0 Then
                    objDados.Last.sbAdicionaLinha(Color.Black, 0.2, , dblBaseDados + 7 + (intLinha * CONST_ReferenciaLinha), 165, dblBaseDados + 7 + (intLinha * CONST_ReferenciaLinha))
                End If
                intLinha += 1
                intQtdAcumulada += 1
            Next

            ' Any flag still at 0 means the tables left no room for that paragraph. One more page
            ' without a table carries the rest from y 30. Example: exactly 40 rows give a body of
            ' 167, which passes no page-1 limit, and no second page starts, so all four paragraphs
            ' land here. Flags already at 2 are left alone and not redrawn.
            If intBloco1 = 0 Or intBloco2 = 0 Or intBloco3 = 0 Or intBloco4 = 0 Then
                If intBloco1 = 0 Then intBloco1 = 1
                If intBloco2 = 0 Then intBloco2 = 1
                If intBloco3 = 0 Then intBloco3 = 1
                If intBloco4 = 0 Then intBloco4 = 1
                intNumPagina += 1
                dblBaseBlocos = 30
                dblBaseDados = 0
                intBlocoDados = 0
                dblTamanhoDados = 0
                objDados.Add(fnMontaPagina(p_objCartaCobrancaPadrao, intNumPagina))
            End If

            Return objDados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates one page: the table frame and columns when intBlocoDados is 1, the date, address
    ''' block and opening text on page 1 only, and then every closing paragraph whose flag is 1,
    ''' moving dblBaseBlocos down after each.
    ''' </summary>
    Private Function fnMontaPagina(ByVal p_objCartaCobrancaPadrao As basCartaCobrancaPadrao, ByVal p_intNumPagina As Integer) As Impressao.basDadoPagina
        Try
            Dim objDadoPagina As New Impressao.basDadoPagina

            If intBlocoDados = 1 Then
                ' Three cells 55 wide, side by side from x 0: a 6-high header at the table top,
                ' then a body of height dblTamanhoDados below it. Headings sit at +3.5 and row
                ' values start at +9.
                objDadoPagina.sbAdicionaRetangulo(Color.Black, 0, 6, 55, 0, dblBaseDados)
                objDadoPagina.sbAdicionaRetangulo(Color.Black, 0, 6, 55, 55, dblBaseDados)
                objDadoPagina.sbAdicionaRetangulo(Color.Black, 0, 6, 55, 110, dblBaseDados)
                objDadoPagina.sbAdicionaRetangulo(Color.Black, 0, dblTamanhoDados, 55, 0, dblBaseDados + 6)
                objDadoPagina.sbAdicionaRetangulo(Color.Black, 0, dblTamanhoDados, 55, 55, dblBaseDados + 6)
                objDadoPagina.sbAdicionaRetangulo(Color.Black, 0, dblTamanhoDados, 55, 110, dblBaseDados + 6)

                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 27.5, dblBaseDados + 3.5, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerdo)
                objDadoPagina.Textos.Last.sbAdicionaValor("TÍTULO")
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 82.5, dblBaseDados + 3.5, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerdo)
                objDadoPagina.Textos.Last.sbAdicionaValor("VENCIMENTO")
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 137.5, dblBaseDados + 3.5, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerdo)
                objDadoPagina.Textos.Last.sbAdicionaValor("VALOR R$")

                objDadoPagina.sbAdicionaColuna("NUMNF", Color.Black, "ARIAL", 9, 27.5, dblBaseDados + 9)
                objDadoPagina.sbAdicionaColuna("VENCIMENTO", Color.Black, "ARIAL", 9, 82.5, dblBaseDados + 9)
                ' Only the VALOR column is right-aligned, at 147.5.
                objDadoPagina.sbAdicionaColuna("VALOR", Color.Black, "ARIAL", 9, 147.5, dblBaseDados + 9, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Direito)
            End If

            If p_intNumPagina = 1 Then
                ' The day is zero-padded, so day 5 prints as "05". The month text comes from
                ' Globais.fnMesPorExtenso.
                Dim dtmData As Date = Globais.fnConverterData(p_objCartaCobrancaPadrao.Cabecalho.Data)
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 167, 10, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Direito)
                objDadoPagina.Textos.Last.sbAdicionaValor(p_objCartaCobrancaPadrao.Cabecalho.Local & ", " & dtmData.Day.ToString.PadLeft(2, "0") & " de " & Globais.fnMesPorExtenso(dtmData.Month) & " de " & dtmData.Year.ToString.PadRight(4, "0") & ".")

                ' Recipient lines are centred every 5 from y 30 to 50, the greeting is at 60 and
                ' the opening paragraph at 70. Their #-keys are filled from the substitution list.
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , 30, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado)
                objDadoPagina.Textos.Last.sbAdicionaValor("À")
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , 35, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado)
                objDadoPagina.Textos.Last.sbAdicionaValor("#DestRazaoSocial")
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , 40, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado)
                objDadoPagina.Textos.Last.sbAdicionaValor("CNPJ/CPF: #CPFCNPJ")
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , 45, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado)
                objDadoPagina.Textos.Last.sbAdicionaValor("#DestEndereco, #DestNumero, #DestComplemento - #DestBairro - CEP: #DestCEP")
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , 50, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado)
                objDadoPagina.Textos.Last.sbAdicionaValor("#DestCidade/#DestUF")

                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , 60, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado)
                objDadoPagina.Textos.Last.sbAdicionaValor("Prezado Senhor (a),")

                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , 70, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True, 25)
                objDadoPagina.Textos.Last.sbAdicionaValor("Vimos pelo presente informar que até a data de emissão desta comunicação não identificamos em nosso sistema os pagamentos da prestação abaixo discriminada, que se refere à faturas de sua responsabilidade:")
            End If

            ' Block 1 (the total owed) is skipped for Prefeitura2, and the later paragraphs then
            ' start 15 higher. Its flag stays at 1, which still counts as placed in fnMontaDados'
            ' trailing-page test.
            If intBloco1 = 1 And enmTipo <> enmTipoCartaCobrancaPadrao.Prefeitura2 Then
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True, 25)
                objDadoPagina.Textos.Last.sbAdicionaValor("Comunicamos que o valor em aberto referente as notas citadas perfaz um total #ValorTotal (#ValorPorExtenso).")
                dblBaseBlocos += 15
                intBloco1 = 2
            End If

            ' Block 2 wording includes fax and/or e-mail depending on which header fields are
            ' blank, and it reserves 32 of height.
            If intBloco2 = 1 Then
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True, 25)
                If p_objCartaCobrancaPadrao.Cabecalho.Fax.Trim() <> "" Then
                    objDadoPagina.Textos.Last.sbAdicionaValor("Caso já tenha sido efetuado o pagamento das faturas acima descritas, solicitamos, gentilmente, que nos seja apresentada, por fax: #Fax" & IIf(p_objCartaCobrancaPadrao.Cabecalho.Email.Trim <> "", " ou pelo e-mail: #Email", "") & ", NO PRAZO IMPRORROGÁVEL DE #Prazo (#PrazoPorExtenso) HORAS, a contar do recebimento desta, as respectivas comprovações, a fim de que procedamos com a baixa em nosso sistema.")
                Else
                    objDadoPagina.Textos.Last.sbAdicionaValor("Caso já tenha sido efetuado o pagamento das faturas acima descritas, solicitamos, gentilmente, que nos seja apresentada" & IIf(p_objCartaCobrancaPadrao.Cabecalho.Email.Trim <> "", ", pelo e-mail: #Email", "") & ", NO PRAZO IMPRORROGÁVEL DE #Prazo (#PrazoPorExtenso) HORAS, a contar do recebimento desta, as respectivas comprovações, a fim de que procedamos com a baixa em nosso sistema.")
                End If
                dblBaseBlocos += 32
                intBloco2 = 2
            End If
            If intBloco3 = 1 Then
                ' Block 3 wording depends on the type. Prefeitura2 splits it into two texts 5
                ' apart, the second in bold, so it reserves 28 where the others reserve 23.
                If enmTipo = enmTipoCartaCobrancaPadrao.Normal Then
                    objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True, 25)
                    objDadoPagina.Textos.Last.sbAdicionaValor("Cumpre salientar, que a não observância da providência acima poderá implicar na SUSPENSÃO DOS SERVIÇOS E INCLUSÃO NOS ORGÃO DE PROTEÇÃO AO CREDITO SERASA/SPC.")
                    dblBaseBlocos += 23
                    intBloco3 = 2
                ElseIf enmTipo = enmTipoCartaCobrancaPadrao.Prefeitura Then
                    objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True, 25)
                    objDadoPagina.Textos.Last.sbAdicionaValor("Cumpre salientar, que a não observância da providência acima poderá implicar na SUSPENSÃO DOS SERVIÇOS.")
                    dblBaseBlocos += 23
                    intBloco3 = 2
                ElseIf enmTipo = enmTipoCartaCobrancaPadrao.Prefeitura2 Then
                    objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True, 25)
                    objDadoPagina.Textos.Last.sbAdicionaValor("Cumpre salientar, que a não observância da providência acima poderá implicar na ")
                    dblBaseBlocos += 5
                    objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True)
                    objDadoPagina.Textos.Last.sbAdicionaValor("SUSPENSÃO DOS SERVIÇOS E INCLUSÃO NOS ORGÃO DE PROTEÇÃO AO CREDITO SERASA/SPC.", Color.Black, FontStyle.Bold)
                    dblBaseBlocos += 23
                    intBloco3 = 2
                End If
            End If

            ' Block 4 writes a contact line that mentions #Fone2 only when Fone2 is non-blank,
            ' then the closing and the signature, each 20 below the previous.
            If intBloco4 = 1 Then
                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , , , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165, True, 25)
                If p_objCartaCobrancaPadrao.Cabecalho.Fone2.Trim() <> "" Then
                    objDadoPagina.Textos.Last.sbAdicionaValor("Qualquer dúvida, favor entrar em contato conosco através do telefone: #Fone1 ou #Fone2.")
                Else
                    objDadoPagina.Textos.Last.sbAdicionaValor("Qualquer dúvida, favor entrar em contato conosco através do telefone: #Fone1.")
                End If
                dblBaseBlocos += 20

                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, , dblBaseBlocos, , , ,
                    , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado)
                objDadoPagina.Textos.Last.sbAdicionaValor("Atenciosamente,")
                dblBaseBlocos += 20

                objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 11, 60, dblBaseBlocos, , , ,
                    , Impressao.basAlinhamento.enmAlinHorizontal.Centralizado, 165)
                objDadoPagina.Textos.Last.sbAdicionaValor("Companhia Exemplo Ambiental S.A.")

            End If

            Return objDadoPagina
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
