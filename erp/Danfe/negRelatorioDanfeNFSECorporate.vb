Imports Impressao

''' <summary>
''' A NFS-e em A4, montada com Impressao: emitente e número da nota no alto, o tomador, os serviços (uma linha por
''' item, 40 por página), a atividade, os tributos retidos e os totais. As medidas são em milímetros.
''' </summary>
Public Class negRelatorioDanfeNFSECorporate

    ''' <summary>
    ''' Both are handed to the print configuration as borders, while every frame and text below uses
    ''' coordinates starting at 0 and running up to CONST_Largura across.
    ''' </summary>
    Private Const CONST_BordaEsquerda As Double = 10
    Private Const CONST_BordaSuperior As Double = 10
    Private Const CONST_Largura As Double = 190
    ''' <summary>
    ''' This is the number of services per page; each page repeats the full header.
    ''' </summary>
    Private Const CONST_ItensPorPagina As Integer = 40

    ''' <summary>Grava a nota no PDF p_strCaminho (substitui o arquivo).</summary>
    Public Sub sbGerarPDF(ByVal p_objDanfe As basDanfeNFSECorporate, ByVal p_strCaminho As String)
        Try
            ' The whole print model is built first, and then NegImprimir writes it to p_strCaminho
            ' as a PDF.
            Call New NegImprimir().sbImprimirPdf(fnMontaImpressao(p_objDanfe), p_strCaminho)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function fnMontaImpressao(ByVal p_objDanfe As basDanfeNFSECorporate) As basImpressao
        ' One structure of frames and labels serves every page; only the page data added below
        ' differs.
        Dim objImpressao As New basImpressao With {.Estrutura = fnMontaEstrutura()}
        objImpressao.Configuracao.BordaEsquerda = CONST_BordaEsquerda
        objImpressao.Configuracao.BordaSuperior = CONST_BordaSuperior
        Dim intItem As Integer = 0
        ' Do ... Loop While runs at least once, so a note without services still produces one page
        ' with its header and column titles. 95 services give pages of 40, 40 and 15; exactly 80
        ' give two pages, since 80 < 80 is false.
        Do
            objImpressao.Dados.Add(fnMontaPagina(p_objDanfe, p_objDanfe.Dados.Skip(intItem).Take(CONST_ItensPorPagina).ToList))
            intItem += CONST_ItensPorPagina
        Loop While intItem < p_objDanfe.Dados.Count
        Return objImpressao
    End Function

    ''' <summary>Os quadros e rótulos, iguais em todas as páginas.</summary>
    Private Function fnMontaEstrutura() As basEstrutura
        Dim objEstrutura As New basEstrutura
        With objEstrutura
            ' Read as line width, height, width, x and y, the frames stack down the page: the
            ' header at 0-30 split at x 130, RPS at 32-42, tomador at 44-70, services at 72-222
            ' with a rule at 78, activity at 224-234, retained taxes at 236-250, and ISS and
            ' totals at 252-270.
            .sbAdicionaRetangulo(Color.Black, 0.3, 30, CONST_Largura, 0, 0)
            .sbAdicionaLinha(Color.Black, 0.3, 130, 0, 130, 30)
            .sbAdicionaRetangulo(Color.Black, 0.3, 10, CONST_Largura, 0, 32)
            .sbAdicionaRetangulo(Color.Black, 0.3, 26, CONST_Largura, 0, 44)
            .sbAdicionaRetangulo(Color.Black, 0.3, 150, CONST_Largura, 0, 72)
            .sbAdicionaLinha(Color.Black, 0.2, 0, 78, CONST_Largura, 78)
            .sbAdicionaRetangulo(Color.Black, 0.3, 10, CONST_Largura, 0, 224)
            .sbAdicionaRetangulo(Color.Black, 0.3, 14, CONST_Largura, 0, 236)
            .sbAdicionaRetangulo(Color.Black, 0.3, 18, CONST_Largura, 0, 252)
        End With
        ' Each label sits just inside the top-left of its frame.
        For Each objRotulo In {New With {.X = 132.0, .Y = 1.0, .T = "NOTA FISCAL DE SERVIÇOS ELETRÔNICA"},
                               New With {.X = 2.0, .Y = 33.0, .T = "RPS"},
                               New With {.X = 2.0, .Y = 45.0, .T = "TOMADOR DE SERVIÇOS"},
                               New With {.X = 2.0, .Y = 73.0, .T = "DISCRIMINAÇÃO DOS SERVIÇOS"},
                               New With {.X = 2.0, .Y = 225.0, .T = "ATIVIDADE (CNAE)"},
                               New With {.X = 2.0, .Y = 237.0, .T = "TRIBUTOS RETIDOS"},
                               New With {.X = 2.0, .Y = 253.0, .T = "ISS E TOTAIS"}}
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 7, objRotulo.X, objRotulo.Y, FontStyle.Bold, p_intAlinVertical:=basAlinhamento.enmAlinVertical.Topo,
                                         p_intAlinHorizontal:=basAlinhamento.enmAlinHorizontal.Esquerda)
            ' The value goes to the text just added, so it must follow its own sbAdicionaTexto
            ' before the next text is added.
            objEstrutura.Textos.Last.sbAdicionaValor(objRotulo.T)
        Next
        Return objEstrutura
    End Function

    ''' <summary>Os valores de uma página: o cabeçalho inteiro e até CONST_ItensPorPagina serviços.</summary>
    Private Function fnMontaPagina(ByVal p_objDanfe As basDanfeNFSECorporate, ByVal p_lstItens As List(Of basDadosDanfeNFSECorporate)) As basDadoPagina
        Dim objPagina As New basDadoPagina
        With p_objDanfe.Cabecalho
            ' Each text's y falls inside its frame: the issuer at 2-20, with note data at x 132 in
            ' the header, the tomador at 49-65.5, the activity at 230, taxes at 242-246 and totals
            ' at 258-266.
            sbTexto(objPagina, 2, 2, .strRazaoSocial, 11, FontStyle.Bold)
            sbTexto(objPagina, 2, 8, "CNPJ: " & .strCPFCNPJEmitente & "   Inscrição Municipal: " & .strInscMunEmitente)
            sbTexto(objPagina, 2, 12, .strEndereco)
            sbTexto(objPagina, 2, 16, .strMunicipio & " - " & .strUF & "   Telefone: " & .strTelefone)
            sbTexto(objPagina, 2, 20, "E-mail: " & .strEmailEmpresa)
            sbTexto(objPagina, 132, 7, "Número da nota: " & .strNumero, 9, FontStyle.Bold)
            sbTexto(objPagina, 132, 12, "Emissão: " & .strDataEmissao)
            sbTexto(objPagina, 132, 16, "Código de verificação: " & .strProtocolo)
            sbTexto(objPagina, 132, 20, "Competência: " & .strMesNf)
            ' The RPS number sits at x 12, to the right of the "RPS" label at x 2.
            sbTexto(objPagina, 12, 33, .strNumRPS)
            sbTexto(objPagina, 2, 49, .strRazaoSocialDestinatario, 9, FontStyle.Bold)
            sbTexto(objPagina, 2, 53.5, "CPF/CNPJ: " & .strCPFCNPJDestinatario)
            sbTexto(objPagina, 2, 57.5, .strEnderecoDestinatario)
            sbTexto(objPagina, 2, 61.5, .strMunicipioDestinatario & " - " & .strUFDestinatario & "   Telefone: " & .strFoneFaxDestinatario)
            sbTexto(objPagina, 2, 65.5, "E-mail: " & .strEmailDestinatario)
            sbTexto(objPagina, 2, 230, .strCNAE & " - " & .strDescriminacaoDaAtividade)
            sbTexto(objPagina, 2, 242, "PIS/PASEP: " & .strPisPasep & "   COFINS: " & .strCofins & "   IR: " & .strIR)
            sbTexto(objPagina, 2, 246, "CSLL: " & .strCSLL & "   INSS: " & .strINSS & "   ISS retido: " & .strIssRet)
            sbTexto(objPagina, 2, 258, "Base de cálculo: " & .strBaseCalculo & "   Alíquota: " & .strAliquota & "   Valor do ISS: " & .strValorISS)
            sbTexto(objPagina, 2, 262, "Valor total dos serviços: " & .strValorTotalServicos & "   Situação: " & .strStatus & "   " & .strTributacao)
            sbTexto(objPagina, 2, 266, "VALOR TOTAL DA NOTA:" & .strValorTotalNota, 9, FontStyle.Bold)
        End With
        For Each objColuna In {New With {.Nome = "Descricao", .X = 2.0, .T = "Descrição"},
                               New With {.Nome = "Quantidade", .X = 112.0, .T = "Qtde"},
                               New With {.Nome = "Unitario", .X = 128.0, .T = "Valor unitário"},
                               New With {.Nome = "Total", .X = 154.0, .T = "Valor total"},
                               New With {.Nome = "ST", .X = 178.0, .T = "Trib."}}
            ' Columns start at y 80, just below the rule at 78. Each column's title is its first
            ' value, so the titles repeat on every page above the items.
            objPagina.sbAdicionaColuna(objColuna.Nome, Color.Black, "ARIAL", 7, objColuna.X, 80, FontStyle.Regular, 0, 0.3,
                                       basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Esquerda)
            ' Column names are the keys used by the item loop below and must match them exactly.
            objPagina.sbAdicionaValorAColuna(objColuna.Nome, objColuna.T)
        Next
        For Each objItem In p_lstItens
            ' Every item adds one value to each of the five columns, so the nth value of every
            ' column belongs to the same service.
            objPagina.sbAdicionaValorAColuna("Descricao", objItem.strDescricaoServico)
            objPagina.sbAdicionaValorAColuna("Quantidade", objItem.strQuantidadeServico)
            objPagina.sbAdicionaValorAColuna("Unitario", objItem.strValorUnitarioServico)
            objPagina.sbAdicionaValorAColuna("Total", objItem.strValorTotalServico)
            objPagina.sbAdicionaValorAColuna("ST", objItem.strSTServico)
        Next
        Return objPagina
    End Function

    Private Sub sbTexto(ByVal p_objPagina As basDadoPagina, ByVal p_dblX As Double, ByVal p_dblY As Double, ByVal p_strTexto As String,
                        Optional ByVal p_dblTamanho As Double = 8, Optional ByVal p_enmEstilo As FontStyle = FontStyle.Regular)
        ' Free texts default to Arial 8 regular, aligned top-left at the given point; the
        ' structure's labels use Arial 7 bold.
        p_objPagina.sbAdicionaTexto(Color.Black, "ARIAL", p_dblTamanho, p_dblX, p_dblY, p_strTexto, p_enmEstilo,
                                    p_intAlinVertical:=basAlinhamento.enmAlinVertical.Topo, p_intAlinHorizontal:=basAlinhamento.enmAlinHorizontal.Esquerda)
    End Sub

End Class
