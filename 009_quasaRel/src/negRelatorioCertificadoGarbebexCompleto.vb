' Builds a one-layout landscape certificate from a basCertificadoGarbebexCompleto and sends it to
' NegImprimir, either to print or preview it or to write it as a PDF. Both entry points go through
' fnMontaImpressao, which sets the page configuration and then calls fnMontaEstrutura and
' fnMontaDados, in that order, on the same input. fnMontaEstrutura lays out the fixed images,
' lines, labels and header values taken from Cabecalho. fnMontaDados makes one basDadoPagina per
' Dados item, carrying only that item's barcode. Each entry call overwrites both class fields, and
' every method rethrows any exception to its caller.
Imports Impressao.basAlinhamento.enmAlinHorizontal
Imports Impressao.basAlinhamento.enmAlinVertical
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Impressao
Imports Impressao.basImpressao
Imports Impressao.basCodigoDeBarra.enmTipoCodigo

Public Class negRelatorioCertificadoGarbebexCompleto

    ''' <summary>
    ''' Holds the basImpressao last built by sbImprimir or sbGerarPDF; fnMontaImpressao builds into
    ''' a local of the same name that hides this field, so the field is only set from that
    ''' function's return value.
    ''' </summary>
    Private objImpressao As basImpressao
    ''' <summary>
    ''' A new NegImprimir is made on each entry call and set to Nothing only after the send
    ''' succeeds; if building or sending throws, the field keeps the reference.
    ''' </summary>
    Private objNegImpressao As NegImprimir

    'define o número de linhas por página
    Const CONST_IntQtdLinhas As Integer = 1

    'define a borda a esqueda da página
    Const CONST_BordaEsquerda As Single = 0

    'define a borda a superior da página
    Const CONST_BordaSuperior As Single = 0


    '--> USO GERAL: Método usado para chamar rotinas auxiliares e gerar a impressão.
    '--> PARÂMETROS: p_objCertificadoGarbebexCompleto - Dados usado para gerar a pagina.
    '                p_blnVisualizar - Define se a página será impressa ou apenas visualizada.
    '--> RETORNO: <nenhum>
    Friend Sub sbImprimir(ByVal p_objCertificadoGarbebexCompleto As basCertificadoGarbebexCompleto, _
                          ByVal p_blnVisualizar As Boolean)

        Try
            objNegImpressao = New NegImprimir
            ' p_blnVisualizar only reaches Configuracao.Preview; the rest of the configuration and
            ' the layout are identical for printing and previewing.
            objImpressao = fnMontaImpressao(p_objCertificadoGarbebexCompleto, p_blnVisualizar)
            objNegImpressao.sbImprimir(objImpressao)
            objNegImpressao = Nothing
        Catch excErro As Exception
            ' Rethrows the caught exception object unchanged; nothing is handled or logged here,
            ' so the caller sees the same exception type that the builder or NegImprimir raised.
            Throw excErro
        End Try

    End Sub


    '--> USO GERAL: Método usado para chamar rotinas auxiliares e gerar o PDF.
    '--> PARÂMETROS: p_objCertificadoGarbebexCompleto - Dados usado para gerar a pagina.
    '                p_strCaminho - Caminho do arquivo PDF a ser gerado.
    '--> RETORNO: <nenhum>
    Friend Sub sbGerarPDF(ByVal p_objCertificadoGarbebexCompleto As basCertificadoGarbebexCompleto, _
                          ByVal p_strCaminho As String)
        Try
            objNegImpressao = New NegImprimir
            ' The PDF route always passes False for preview, so it uses exactly the layout
            ' sbImprimir produces with preview off; p_strCaminho goes unchanged to sbImprimirPdf.
            objImpressao = fnMontaImpressao(p_objCertificadoGarbebexCompleto, False)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)
            objNegImpressao = Nothing
        Catch excErro As Exception
            Throw excErro
        End Try

    End Sub


    '--> USO GERAL: Método usado para chamar as rotinas necessárias para gerar os dados da impressão.
    '--> PARÂMETROS: p_objCertificadoGarbebexCompleto - Dados usado para gerar a pagina.
    '                p_blnVisualizar - Define se a página será impressa ou apenas visualizada.
    '--> RETORNO: basImpressao contendo os dados a serem impressos.
    Private Function fnMontaImpressao(ByVal p_objCertificadoGarbebexCompleto As basCertificadoGarbebexCompleto, _
                                      ByVal p_blnVisualizar As Boolean) As basImpressao

        Try
            Dim objImpressao As New basImpressao
            objImpressao.Configuracao.Preview = p_blnVisualizar
            ' ExibeDialogo is set to True on every call, including the PDF route, since
            ' fnMontaImpressao is the only place it is set.
            objImpressao.Configuracao.ExibeDialogo = True
            objImpressao.Configuracao.Orientacao = basConfiguracao.enmOrientacao.Paisagem
            ' 297 by 210 is the A4 size when read in millimetres, laid on its side by Paisagem.
            objImpressao.Configuracao.Tamanho.Altura = 297
            objImpressao.Configuracao.Tamanho.Largura = 210
            objImpressao.Configuracao.BordaEsquerda = CONST_BordaEsquerda
            objImpressao.Configuracao.BordaSuperior = CONST_BordaSuperior
            ' Estrutura is built before Dados; both read the same input, and Cabecalho must not be
            ' Nothing or the first property access in fnMontaEstrutura throws.
            objImpressao.Estrutura = fnMontaEstrutura(p_objCertificadoGarbebexCompleto)
            objImpressao.Dados = fnMontaDados(p_objCertificadoGarbebexCompleto)
            Return objImpressao


        Catch excErro As Exception
            Throw excErro
        End Try

    End Function


    '--> USO GERAL: Método usado para gerar a estrutura do relatório
    '--> PARÂMETROS: p_objCertificadoGarbebexCompleto - Dados usado para gerar a pagina.
    '--> RETORNO: basEstrutura da impressão com a estrutura definida.
    Private Function fnMontaEstrutura(ByVal p_objCertificadoGarbebexCompleto As basCertificadoGarbebexCompleto) As basEstrutura

        Try
            Dim objEstrutura As New basEstrutura

            ' The background image comes from Cabecalho.ImagemFundo and is anchored at 0, 0, with
            ' its size and opacity fixed here rather than read from the input.
            objEstrutura.ImagemFundo = New basImagem
            objEstrutura.ImagemFundo.Caminho = p_objCertificadoGarbebexCompleto.Cabecalho.ImagemFundo
            objEstrutura.ImagemFundo.Posicao.X = 0
            objEstrutura.ImagemFundo.Posicao.Y = 0
            objEstrutura.ImagemFundo.Tamanho.Altura = 297
            objEstrutura.ImagemFundo.Tamanho.Largura = 300
            objEstrutura.ImagemFundo.Opacidade = 50
            objEstrutura.ImagemFundo.TonsDeCinza = False

            ' Logo and signature are always added with paths straight from Cabecalho; unlike Tarja
            ' below, no blank check is made before adding them.
            objEstrutura.sbAdicionaImagem(p_objCertificadoGarbebexCompleto.Cabecalho.CaminhoLogo, 25, 86, 105, 0, 100, False)
            objEstrutura.sbAdicionaImagem(p_objCertificadoGarbebexCompleto.Cabecalho.CaminhoAss, 20, 62, 165, 170, 100, False)


            ' Tarja is added only when it is non-blank after trimming, e.g. "  " is skipped; Trim
            ' on a Tarja of Nothing throws NullReferenceException, so it must be at least an empty
            ' string.
            If p_objCertificadoGarbebexCompleto.Cabecalho.Tarja.Trim() <> "" Then
                objEstrutura.sbAdicionaImagem(p_objCertificadoGarbebexCompleto.Cabecalho.Tarja, 150, 200, 60, 10, 25, False)
            End If

            objEstrutura.sbAdicionaCirculo(Color.Black, 0, 0, 0, -6, -6)

            ' The colour is parsed from an ARGB hex string by a new ColorConverter each time; this
            ' same string appears in every coloured call below, so changing the shade means
            ' editing every occurrence. This line spans first coordinates 150 to 250 at 190, just
            ' above the company name text placed at 155, 198.
            objEstrutura.sbAdicionaLinha(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), 0, 150, 190, 250, 190)

            ' These line calls share the values 265, 295, 5 and 190, outlining a band between
            ' first coordinates 265 and 295 that holds the texts added below with 270 in their
            ' ninth argument.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 265, 190, 295, 190)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 265, 5, 265, 190)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 295, 5, 295, 190)
            ' The line at 280 splits the band into two columns from 33 to 190, and the one at 150
            ' crosses only the 280 to 295 column, separating the received date at 173 and 188 from
            ' the recipient label at 148.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 280, 33, 280, 190)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 280, 150, 295, 150)

            ' The lines at 55 and 33 close the cell where the "Nota Fiscal" label (271, 53) and
            ' NumeroNota2 (292, 52) are placed.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 265, 55, 295, 55)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 265, 33, 295, 33)
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 265, 5, 295, 5)

            ' Each value is attached through Textos.Last, so every sbAdicionaValor must come right
            ' after its own sbAdicionaTexto; adding another text in between would attach the value
            ' to the wrong entry. Values sit just right of their right-aligned labels added
            ' further down, e.g. "Cliente:" ends at 49.5, 55 and the client name starts at 51.5,
            ' 55.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 51.5, 55.5, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Cliente)

            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 46, 62.5, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            ' Same pairing as the client line: "End.:" ends at 44, 62 and the address starts at
            ' 46, 62.5.
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Endereco)

            ' The tax ID starts at 197, just past the "CNPJ:" label that ends at 195, 62.9.
            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 197, 64, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.CNPJ)

            ' "Unidade:" ends at 52.5, 69 and the value starts at 54, 70; "Resíduos:" ends at
            ' 53.5, 76 and its value starts at 56, 76.5.
            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 54, 70, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Unidade)

            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 56, 76.5, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Residuos)

            ' The period reads start, "à", end at fixed first coordinates 92.5, 120 and 126, after
            ' the label that ends at 91; the positions do not depend on text width, so a start
            ' value wider than the gap up to 120 would run into "à".
            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 92.5, 84.5, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.PeriodoInicial)

            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 120, 84.3, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("à")

            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 126, 84.5, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.PeriodoFinal)

            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 63, 92, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 50, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Quantidade)

            ' NumeroNota1 starts at 179, right after the label ", conforme Boleto N°" that ends at
            ' 177 on the same row as the quantity.
            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 11, 179, 92, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.NumeroNota1)

            ' Dia, Mes and Ano go at 53, 74 and 113 on row 179, between the fixed words "Maceió,"
            ' at 34, "de" at 64 and "de" at 102 added below, forming the place and date line; a
            ' long month value can reach the "de" at 102.
            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 12, 53, 179, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Dia)

            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 12, 74, 179, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Mes)

            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 12, 113, 179, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.Ano)

            ' DataRecebimento is centred at 293, 173, inside the band column between the lines at
            ' 280 and 295, below the cross line at 150.
            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 10, 293, 173, FontStyle.Bold, 270, 0, enmAlinVertical.Topo, enmAlinHorizontal.Centro, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.DataRecebimento)


            objEstrutura.sbAdicionaTexto(Color.Black, "COURIER NEW", 12, 292, 52, FontStyle.Bold, 270, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.NumeroNota2)

            ' Title and subtitle use fixed literal text; only the Courier values above and
            ' IdCertificado at the end come from the input.
            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "CALIBRI", 26, 88, 30, FontStyle.Regular, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("CERTIFICADO DE TRATAMENTO")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "CALIBRI", 18, 98, 40, FontStyle.Regular, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("DISPOSIÇÃO AMBIENTAL DE RESÍDUOS")

            ' These labels are right-aligned, so the given first coordinate is where each label
            ' ends; this is what lets the values above start two or three units further right.
            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 49.5, 55, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Cliente:")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 44, 62, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("End.:")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 52.5, 69, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Unidade:")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 53.5, 76, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Resíduos:")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 91, 84, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Período de Recebimento:")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 60, 91, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade:")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 177, 91, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(", conforme Boleto N°")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 16, 195, 62.9, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Direita, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("CNPJ:")

            ' This paragraph and the one at 160 share the width 190, the True flag and the 10 that
            ' the short labels do not use; both start at first coordinate 30.
            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "ARIAL", 14, 30, 115, FontStyle.Bold, 0, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 190, True, 10)
            objEstrutura.Textos.Last.sbAdicionaValor("A GARBEBEX - Tratamento de Resíduos AL Ltda. certifica que o referido cliente disponibilizou, para tratamento,  os resíduos acima discriminados, os quais foram transportados para nossas instalações e tratados em nossos equipamentos. Os resíduos resultantes do processo de tratamento foram encaminhados para aterros sanitários devidamente licenciados pelos órgãos ambientais competentes.")

            ' The fixed words of the date line, placed between the Dia, Mes and Ano values added
            ' earlier on row 179.
            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 14, 34, 181.5, FontStyle.Bold, 0, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Maceió,")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 14, 64, 181.5, FontStyle.Bold, 0, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("de")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 14, 102, 181.5, FontStyle.Bold, 0, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("de")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 14, 155, 198, FontStyle.Regular, 0, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("GARBEBEX Tratamento de Resíduos AL")

            ' Band labels use 270 in the same argument as the DataRecebimento and NumeroNota2
            ' values, with first coordinates 271 and 285 falling on either side of the dividing
            ' line at 280.
            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 10, 271, 188, FontStyle.Regular, 270, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Recebemos da Garbebex Tratamentos Resíduos AL Ltds, o Certificado ref a Nota Fiscal")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 11, 285, 188, FontStyle.Regular, 270, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Recebimento")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 11, 285, 148, FontStyle.Regular, 270, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Identificação e Assinatura do Recebedor")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 11, 271, 53, FontStyle.Regular, 270, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 180, True, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Nota Fiscal")

            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "ARIAL", 14, 30, 160, FontStyle.Bold, 0, 0, enmAlinVertical.Centro, enmAlinHorizontal.Esquerda, 190, True, 10)
            objEstrutura.Textos.Last.sbAdicionaValor("O serviço foi realizado obedecendo à legislação, conforme Licença de Operação, emitida pelo Órgão Estadual de Controle Ambiental")

            ' IdCertificado is placed at 10, 5, the top-left corner, in the coloured Times New
            ' Roman used for the labels.
            objEstrutura.sbAdicionaTexto(CType(New ColorConverter().ConvertFromString("#ffb92437"), Color), "TIMES NEW ROMAN", 10, 10, 5, FontStyle.Bold, 0, 0, enmAlinVertical.Topo, enmAlinHorizontal.Esquerda, 140, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebexCompleto.Cabecalho.IdCertificado)

            Return objEstrutura
        Catch excErro As Exception
            Throw excErro
        End Try

    End Function


    '--> USO GERAL: Método usado para gerar os dados de impressão.
    '--> PARÂMETROS: p_objCertificadoGarbebexCompleto - Dados usado para gerar a pagina.
    '--> RETORNO: coleção dos dados a serem impressos.
    '--> OBSERVAÇõES: NÃO altera as fontes da estrutura, apenas quantidade e dados.
    Private Function fnMontaDados(ByVal p_objCertificadoGarbebexCompleto As basCertificadoGarbebexCompleto) As List(Of basDadoPagina)

        Try
            ' One page is added before the loop, so an empty Dados list still yields exactly one
            ' page with no barcode.
            Dim colPaginas As New List(Of basDadoPagina)
            Dim intNumPagina As Integer = 1
            ' Counts items placed on the current page; compared with CONST_IntQtdLinhas, which is
            ' 1, so every item after the first opens a new page.
            Dim intNumLinha As Integer = 0

            'cria a primeira página
            colPaginas.Add(fnMontaPagina(p_objCertificadoGarbebexCompleto, intNumPagina))

            'for para gerar a coleção de páginas
            For intContLinha As Integer = 0 To p_objCertificadoGarbebexCompleto.Dados.Count - 1

                'verifica se a página ja esta cheia
                If intNumLinha >= CONST_IntQtdLinhas Then

                    'cria uma nova página
                    intNumPagina += 1
                    ' Trace with three items: item 0 goes on page 1 and the count becomes 1; item
                    ' 1 finds 1 >= 1, adds page 2 and resets to 0; item 2 does the same for page
                    ' 3, giving three pages.
                    colPaginas.Add(fnMontaPagina(p_objCertificadoGarbebexCompleto, intNumPagina))
                    intNumLinha = 0

                End If

                ' An item whose CodigoDeBarras0 is blank after trimming still takes its own page,
                ' just without a barcode; a CodigoDeBarras0 of Nothing throws
                ' NullReferenceException on Trim.
                If p_objCertificadoGarbebexCompleto.Dados.Item(intContLinha).CodigoDeBarras0.Trim <> "" Then
                    ' The barcode goes onto the page just added, through colPaginas.Last, encoded
                    ' as CODE128 from the untrimmed value.
                    colPaginas.Last.sbAdicionaCodigoDeBarra(enmTipoCodigo.CODE128, p_objCertificadoGarbebexCompleto.Dados.Item(intContLinha).CodigoDeBarras0, 26, 26, 267, 6, True)
                End If

                ' Incremented even when no barcode was added, so page breaks depend only on the
                ' item count, never on barcode content.
                intNumLinha += 1

            Next

            ' The list has Max(1, Dados.Count) pages, in the same order as Dados.
            Return colPaginas
        Catch excErro As Exception
            Throw excErro
        End Try

    End Function


    '--> USO GERAL: Método usado para gerar os dados de uma página
    '--> PARÂMETROS: p_objCertificadoGarbebexCompleto - Dados usado para gerar a pagina.
    '                p_intNumPagina - numero da página
    '--> RETORNO: página com as linhas recebidas
    '--> OBSERVAÇõES: NÃO altera as fontes da estrutura, apenas quantidade e dados.
    Private Function fnMontaPagina(ByVal p_objCertificadoGarbebexCompleto As basCertificadoGarbebexCompleto, _
                                   ByVal p_intNumPagina As Integer) As basDadoPagina

        Try
            ' Returns a new, empty basDadoPagina on each call; fnMontaDados fills it afterwards
            ' through colPaginas.Last.
            Dim objPagina As New basDadoPagina
            ' The barcode added in fnMontaDados is the only thing that differs between pages.
            Return objPagina
        Catch excErro As Exception
            ' Rethrows unchanged, like the other methods, so a failure here surfaces through
            ' fnMontaDados to the entry point.
            Throw excErro
        End Try

    End Function


End Class
