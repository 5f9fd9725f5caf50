' Builds a landscape waste-treatment certificate as an Impressao basImpressao and then prints it,
' shows it in a viewer or writes it to a PDF file. Both public routines run the same build in
' fnMontaImpressao. It first sets the page configuration, then adds a fixed layout from
' fnMontaEstrutura (images, rules and label texts), then adds per-page values from fnMontaDados.
' fnMontaDados opens each page through fnMontaPagina, which declares the named value columns, and
' the keys declared there must match the keys fnMontaDados fills. The document and printer objects
' live in class fields that every call replaces.
Imports System.Drawing
Imports sa_glo_FuncoesGlobais.Globais
Imports Impressao

Public Class negCertificadoIncineracao

#Region "Atributos"
    'Objeto com as configurações do documento
    Private objImpressao As Impressao.basImpressao
    ''' <summary>
    ''' Both fields are overwritten on every sbImprimir or sbGerarPDF call. objNegImpressao is set
    ''' back to Nothing at the end of a successful call, while objImpressao keeps the last document
    ''' that was built.
    ''' </summary>
    Private objNegImpressao As Impressao.NegImprimir

    'Regras
    Private Const CONST_IntQtdLinhas = 1
    ''' <summary>
    ''' Left and top margins, copied into the page configuration by fnMontaImpressao.
    ''' </summary>
    Private Const CONST_BordaEsquerda As Single = 5
    Private Const CONST_BordaSuperior As Single = 5
#End Region

#Region "Rotinas"
    ''' <summary>
    ''' When p_blnVisualizar is False the document goes straight to the printer. Otherwise it is
    ''' handed to the viewer loaded from the Elroro\DLL folder on the root of the Windows drive.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao, p_blnVisualizar As Boolean)
        Try
            objNegImpressao = New NegImprimir
            ' The document is rebuilt from the certificate on every call, so nothing from an
            ' earlier call is reused.
            objImpressao = fnMontaImpressao(p_objCertificadoIncineracao)

            ' The viewer is found by passing the application's base directory to fnChamaDll,
            ' together with the assembly and class names, and it receives the same basImpressao
            ' object the printer path would get.
            If p_blnVisualizar = False Then
                objNegImpressao.sbImprimir(objImpressao)
            Else
                'Visualização
                fnChamaDll(AppDomain.CurrentDomain.BaseDirectory, "Danfe.dll", "negVisualizacao").sbVisualizar(objImpressao)
            End If

            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the document the same way as sbImprimir, but hands it to NegImprimir.sbImprimirPdf
    ''' with the target path instead of sending it to a printer or viewer.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao, ByVal p_strCaminho As String)
        Try
            objNegImpressao = New NegImprimir
            objImpressao = fnMontaImpressao(p_objCertificadoIncineracao)

            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function fnMontaImpressao(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao) As basImpressao
        'Objetivo: Gerar objeto basImpressao com as configurações necessárias
        Try
            ' Configuration, structure and data are attached in that order to a new basImpressao,
            ' which is returned by assigning it to the function name.
            Dim objImpressao As New basImpressao

            'Adicionar Configuração
            With objImpressao.Configuracao
                .Preview = False
                .ExibeDialogo = True
                .Orientacao = basConfiguracao.enmOrientacao.Paisagem
                ' 297 x 210 is A4, laid on its side by Paisagem above.
                .Tamanho.Altura = 297
                .Tamanho.Largura = 210
                .BordaEsquerda = CONST_BordaEsquerda
                .BordaSuperior = CONST_BordaSuperior
            End With

            'Adicionar Estrutura
            objImpressao.Estrutura = fnMontaEstrutura(p_objCertificadoIncineracao)

            'Adicionar Dados
            objImpressao.Dados = fnMontaDados(p_objCertificadoIncineracao)

            fnMontaImpressao = objImpressao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function fnMontaEstrutura(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao) As basEstrutura
        Try
            Dim objEstrutura = New basEstrutura
            Dim objConverter As ColorConverter
            Dim objCor As Color

            objConverter = New ColorConverter
            ' ConvertFromString returns an Object that is stored in a Color. The parsed value is
            ' used only for the large single-letter text added first below.
            objCor = objConverter.ConvertFromString("#ff41785f")

            '################################################
            '############ Adiciona Imagens ##################
            '################################################
            'Adiciona Logo
            If p_objCertificadoIncineracao.Cabecalho.CaminhoImagemLateral.Trim() <> "" Then
                ' A non-blank path from the header replaces the embedded resource image. Both
                ' branches pass identical size and position arguments, so the layout is the same
                ' either way.
                objEstrutura.sbAdicionaImagem(p_objCertificadoIncineracao.Cabecalho.CaminhoImagemLateral, 200, 38, 0, 0, 100, False) 'Imagem da lateral
            Else
                objEstrutura.sbAdicionaImagem(My.Resources.LateralEldetia, 200, 38, 0, 0, 100, False) 'Imagem da lateral
            End If

            'Adiciona Tarja
            If p_objCertificadoIncineracao.Cabecalho.Tarja = True Then
                ' The band image is drawn only when Cabecalho.Tarja is True.
                objEstrutura.sbAdicionaImagem(My.Resources.TarjaEldetia, 150, 200, 60, 10, 25, False) 'Imagem da tarja
            End If

            'Adiciona Assinatura
            If p_objCertificadoIncineracao.Cabecalho.CaminhoImagemAssinatura.Trim() <> "" Then
                ' The signature image has no fallback. A blank path leaves its area empty, but the
                ' rule at y 185 and the signer's name and title below it are still drawn.
                objEstrutura.sbAdicionaImagem(p_objCertificadoIncineracao.Cabecalho.CaminhoImagemAssinatura, 25, 85, 47, 161, 100, False) 'Imagem da assinatura
            End If

            '################################################
            '############ Adiciona Linhas ###################
            '################################################
            'Adiciona Linha - Horizontal
            objEstrutura.sbAdicionaLinha(Color.Black, 0.5, 115, 41, 277, 41)
            ' Each rule sits a few units below a value column from fnMontaPagina: y 41 under
            ' NOMECLIENTE (y 38), 95.5 under RESIDUOSLINHA1 (93), 103.5 under RESIDUOSLINHA2
            ' (101), 112.5 under PERIODORECEBIMENTO (110), and the two at 121.5 under QUANTIDADE
            ' (x 130) and NUMERONF (x 240). Moving a column means moving its rule too.
            objEstrutura.sbAdicionaLinha(Color.Black, 0.5, 115, 95.5, 277, 95.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0.5, 90, 103.5, 277, 103.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0.5, 120, 121.5, 170, 121.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0.5, 148, 112.5, 277, 112.5)
            objEstrutura.sbAdicionaLinha(Color.Black, 0.5, 230, 121.5, 277, 121.5)
            ' This short rule spans x 47 to 132 at y 185, just above the Responsavel text at y
            ' 188.5.
            objEstrutura.sbAdicionaLinha(Color.Black, 0.5, 47, 185, 132, 185)
            '################################################
            '############ Adiciona Textos ###################
            '################################################
            'Adiciona Textos
            objEstrutura.sbAdicionaTexto(objCor, "TIMES NEW ROMAN", 40, 38, 55, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
            ' Every sbAdicionaTexto call appends to Textos, and its value is attached through
            ' Textos.Last. Each value call must therefore directly follow its own text call, or
            ' the value lands on the wrong text.
            objEstrutura.Textos.Last.sbAdicionaValor("A")

            objEstrutura.sbAdicionaTexto(Color.Black, "FRANKLIN GOTHIC MEDIUM COND", 22, 162.5, 2, FontStyle.Bold Or FontStyle.Italic, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("CERTIFICADO DE TRATAMENTO DE RESÍDUOS")

            objEstrutura.sbAdicionaTexto(Color.Black, "FRANKLIN GOTHIC MEDIUM", 16, 162.5, 14, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("DISPOSIÇÃO AMBIENTAL DE RESÍDUOS")

            objEstrutura.sbAdicionaTexto(Color.Black, "FRANKLIN GOTHIC DEMI", 16, 162.5, 22, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Centro, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(INCINERAÇÃO E ESTERILIZAÇÃO A VAPOR)")

            objEstrutura.sbAdicionaTexto(Color.Black, "FRANKLIN GOTHIC MEDIUM", 16, 95, 38, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Cliente:")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 47, 57.5, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            ' The company name and the paragraph after it share the anchor 47, 57.5. They differ
            ' in style and in their last three arguments, where the paragraph passes 228, True and
            ' 154.
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoIncineracao.Cabecalho.RazaoSocialEmpresa)

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 47, 57.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro,
                                         228, True, 154)
            objEstrutura.Textos.Last.sbAdicionaValor("Certifica que o referido cliente disponibilizou, para tratamento, os resíduos abaixo discriminados, os quais foram transportados para nossas instalações e tratados em nossos equipamentos. Os resíduos resultantes do processo de tratamento foram encaminhados ao sistema licenciado de destinação final de resíduos.")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 90, 93, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro,
                                         0, True, 0)
            ' The labels at x 90 sit on the same rows as the values fnMontaPagina places (y 93,
            ' 110, 119). The labels are fixed here, while the values are filled in per page.
            objEstrutura.Textos.Last.sbAdicionaValor("Resíduos:")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 90, 110, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro,
                                         0, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Período de Recebimento:")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 90, 119, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro,
                                         0, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade:")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 170, 119, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro,
                                         0, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(", Conforme Nota Fiscal Nº")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 47, 130, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro,
                                         228, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("O serviço foi realizado obedecendo à Legislação, conforme Licença de Operação, emitida pelo Órgão Estadual de Controle Ambiental.")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 47, 144.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro,
                                         228, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Este certificado é passível de validação mediante consulta ao site www.empresa.example através do número do certificado e/ou número da NF referente ao mesmo período.")

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 89.5, 188.5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
            ' Responsavel and TituloResponsavel are taken once from the header, not per entry like
            ' the LOCALDATA column.
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoIncineracao.Cabecalho.Responsavel)

            objEstrutura.sbAdicionaTexto(Color.Black, "TIMES NEW ROMAN", 16, 89.5, 195, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoIncineracao.Cabecalho.TituloResponsavel)

            fnMontaEstrutura = objEstrutura

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function fnMontaDados(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao) As List(Of basDadoPagina)
        'Objetivo : Montar objeto de saida de impressão
        Try
            Dim objListaDados = New List(Of basDadoPagina)
            Dim intPaginaAtual As Integer = 1
            Dim intQtdColunaPagina As Integer = 0
            Dim strLocalData As String
            Dim dtmCertificado As Date

            'Adicionar Cabeçalho
            objListaDados.Add(fnMontaPagina(p_objCertificadoIncineracao, intPaginaAtual))

            ' The first page was added before the loop, so an empty Dados still returns one page
            ' whose columns have no values.
            For x As Integer = 0 To p_objCertificadoIncineracao.Dados.Count - 1

                'Se Execedeu a quantidade da página, então cria uma nova.
                If intQtdColunaPagina >= CONST_IntQtdLinhas Then
                    ' Trace with CONST_IntQtdLinhas = 1 and three entries: entry 0 fills page 1
                    ' and sets the count to 1. Entries 1 and 2 each find the count at 1, open
                    ' pages 2 and 3 and reset the count, which gives three pages. The count is
                    ' reset before a page is filled, so it never goes above the limit.
                    intPaginaAtual += 1

                    'Adicionar Cabeçalho
                    objListaDados.Add(fnMontaPagina(p_objCertificadoIncineracao, intPaginaAtual))
                    intQtdColunaPagina = 0
                End If

                ' Values always go to Last, the page opened most recently. Each key string must
                ' match the one declared in fnMontaPagina exactly.
                objListaDados.Last.sbAdicionaValorAColuna("NOMECLIENTE", p_objCertificadoIncineracao.Dados(x).NomeCliente)
                objListaDados.Last.sbAdicionaValorAColuna("NUMEROCERTIFICADO", p_objCertificadoIncineracao.Dados(x).NumeroCertificado)
                objListaDados.Last.sbAdicionaValorAColuna("RESIDUOSLINHA1", p_objCertificadoIncineracao.Dados(x).ResiduosLinha1)
                objListaDados.Last.sbAdicionaValorAColuna("RESIDUOSLINHA2", p_objCertificadoIncineracao.Dados(x).ResiduosLinha2)
                ' The receiving period is the two dates, each passed through fnFormatarData,
                ' joined by " À ".
                objListaDados.Last.sbAdicionaValorAColuna("PERIODORECEBIMENTO", fnFormatarData(p_objCertificadoIncineracao.Dados(x).PeriodoRecebimentoInicial) & " À " & fnFormatarData(p_objCertificadoIncineracao.Dados(x).PeriodoRecebimentoFinal))
                objListaDados.Last.sbAdicionaValorAColuna("QUANTIDADE", p_objCertificadoIncineracao.Dados(x).Quantidade)
                objListaDados.Last.sbAdicionaValorAColuna("NUMERONF", p_objCertificadoIncineracao.Dados(x).NumeroNF)
                strLocalData = p_objCertificadoIncineracao.Dados(x).Local & ", "
                dtmCertificado = fnConverterData(p_objCertificadoIncineracao.Dados(x).DataCertificado)
                ' The day is zero-padded, so day 5 becomes "05", and the year is appended as a
                ' number. The result reads "<Local>, 05 de <month text> de <year>", with the month
                ' text taken from fnMesPorExtenso.
                strLocalData &= dtmCertificado.Day.ToString.PadLeft(2, "0") & " de "
                strLocalData &= fnMesPorExtenso(dtmCertificado.Month) & " de "
                strLocalData &= dtmCertificado.Year
                objListaDados.Last.sbAdicionaValorAColuna("LOCALDATA", strLocalData)
                intQtdColunaPagina += 1
            Next

            Return objListaDados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function fnMontaPagina(ByVal p_objCertificadoIncineracao As basCertificadoIncineracao, ByVal p_intNumPagina As Integer) As basDadoPagina
        'Objetivo : Montar objeto de saida de impressão com dados de cabeçalho 
        Try
            ' Every page gets a new basDadoPagina with the same eight columns, and fnMontaDados
            ' then fills those columns by key.
            Dim objPagina = New basDadoPagina

            'Nome Cliente
            objPagina.sbAdicionaColuna("NOMECLIENTE", Color.Black, "TIMES NEW ROMAN", 12, 130, 38, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            'Número Certificado
            objPagina.sbAdicionaColuna("NUMEROCERTIFICADO", Color.Maroon, "TIMES NEW ROMAN", 14, 19, 18, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Esquerda, 0)

            'Resíduos Linha 1
            objPagina.sbAdicionaColuna("RESIDUOSLINHA1", Color.Black, "TIMES NEW ROMAN", 12, 160, 93, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            'Resíduos - Linha 2
            objPagina.sbAdicionaColuna("RESIDUOSLINHA2", Color.Black, "TIMES NEW ROMAN", 12, 160, 101, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            'Período Recebimento
            objPagina.sbAdicionaColuna("PERIODORECEBIMENTO", Color.Black, "TIMES NEW ROMAN", 12, 180, 110, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            'Quantidade
            objPagina.sbAdicionaColuna("QUANTIDADE", Color.Black, "TIMES NEW ROMAN", 12, 130, 119, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            'Número Nota Fiscal
            objPagina.sbAdicionaColuna("NUMERONF", Color.Black, "TIMES NEW ROMAN", 12, 240, 119, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            'Local e Data
            objPagina.sbAdicionaColuna("LOCALDATA", Color.Black, "TIMES NEW ROMAN", 16, 47, 161, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            ' The positions here pair with the fixed labels in fnMontaEstrutura. For example,
            ' QUANTIDADE at 130, 119 sits between the "Quantidade:" label at x 90 and the ",
            ' Conforme Nota Fiscal Nº" label at x 170, and NUMERONF at x 240 follows that label.
            fnMontaPagina = objPagina

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

End Class
