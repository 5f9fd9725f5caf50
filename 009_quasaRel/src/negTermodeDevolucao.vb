' Builds a bombona return-term report from basTermodeDevolucao objects. It can send the report to
' the printer, save it as a PDF, or write the item rows of one term to a delimited text file.
' Printing and PDF both go through fnMontaImpressao, which joins one fixed layout from
' fnMontaEstrutura, built from the first term, with the pages that fnMontaDados makes for each
' term. fnMontaDados asks fnMontaPagina for a new page every 25 rows. The column keys filled in
' fnMontaDados must match those declared in fnMontaPagina, and the labels in fnMontaEstrutura
' share their y positions with the values in fnMontaPagina. The text export uses none of the print
' layout.
Imports System.Drawing
Imports quasaRel.basTermodeDevolucao
Public Class negTermodeDevolucao

#Region "Atributos"

    ''' <summary>
    ''' Class-level print objects: sbImprimir and sbGerarPDF fill them on each call, so one instance
    ''' should not run two prints at the same time.
    ''' </summary>
    Dim objImpressao As Impressao.basImpressao
    Dim objNegImpressao As Impressao.NegImprimir

#Region "Constantes locais"

    ''' <summary>
    ''' Maximum number of item rows on one page; fnMontaDados starts a new page when this many rows
    ''' have been written.
    ''' </summary>
    Const CONST_IntQtdLinhas As Integer = 25
    Const CONST_BordaEsquerda As Single = 0.0
    Const CONST_BordaSuperior As Single = 0.0

#End Region
#End Region
#Region "Metodos Internos"

    ''' <summary>
    ''' Shows the report on screen first when p_blnVisualizar is True, otherwise prints it directly;
    ''' fnMontaImpressao also turns the print dialog on in both cases.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objTermodeDevolucao As List(Of basTermodeDevolucao), p_blnVisualizar As Boolean)
        Try
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objTermodeDevolucao, p_blnVisualizar)
            objNegImpressao.sbImprimir(objImpressao)

            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same layout as printing but with preview off, and writes the result to p_strCaminho
    ''' through NegImprimir.sbImprimirPdf.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objTermodeDevolucao As List(Of basTermodeDevolucao), ByVal p_strCaminho As String)
        Try
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objTermodeDevolucao, False)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Takes a single term, not a list, and writes one header line and then one line per item in
    ''' Dados, with fields in the order quantity, description, factor, unit. For example, with
    ''' separator ';' and one item, the file has two lines, the second like "2;Bombona;1;UN".
    ''' </summary>
    Friend Sub sbGerarTXT(ByVal p_objTermodeDevolucao As basTermodeDevolucao, ByVal p_strCaminho As String, ByVal p_chrSeparador As Char)
        Try
            Dim objStreamWriter As System.IO.StreamWriter
            Dim strTextoLinha As String
            Dim intIndice As Integer

            ' False means an existing file is overwritten, not appended to; the text is encoded as
            ' UTF-16 (Encoding.Unicode).
            objStreamWriter = New System.IO.StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)
            Try

            ' The header uses the property names of the item fields, not the printed column
            ' titles.
            strTextoLinha = "colunaQuantidade" & p_chrSeparador & "colunaDescricao" & p_chrSeparador & "colunaFator" & p_chrSeparador & "colunaUnidade"
            objStreamWriter.WriteLine(strTextoLinha)

            For intIndice = 0 To p_objTermodeDevolucao.Dados.Count - 1
                strTextoLinha = p_objTermodeDevolucao.Dados.Item(intIndice).colunaQuantidade & p_chrSeparador
                strTextoLinha = strTextoLinha & p_objTermodeDevolucao.Dados.Item(intIndice).colunaDescricao & p_chrSeparador
                strTextoLinha = strTextoLinha & p_objTermodeDevolucao.Dados.Item(intIndice).colunaFator & p_chrSeparador
                strTextoLinha = strTextoLinha & p_objTermodeDevolucao.Dados.Item(intIndice).colunaUnidade
                objStreamWriter.WriteLine(strTextoLinha)
            Next

            Finally
                ' Runs whether or not writing fails, so the file handle is released before the
                ' exception goes up to the caller.
                objStreamWriter.Close()
            End Try
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

#End Region
#Region "Metodos Internos"

    ''' <summary>
    ''' Builds the full print job: page settings, one shared Estrutura and the combined pages of
    ''' every term in the list. An empty list fails at index 0 and the error is passed on to the
    ''' caller.
    ''' </summary>
    Private Function fnMontaImpressao(ByVal p_objTermodeDevolucao As List(Of basTermodeDevolucao), p_blnVisualizar As Boolean) As Impressao.basImpressao
        Try
            Dim objImpressao As Impressao.basImpressao
            Dim objTermodeDevolucao As basTermodeDevolucao

            objImpressao = New Impressao.basImpressao
            objImpressao.Configuracao.Preview = p_blnVisualizar
            ' The print dialog is always shown, whatever p_blnVisualizar says.
            objImpressao.Configuracao.ExibeDialogo = True
            objImpressao.Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.retratoA4
            ' 297 by 210 are the A4 portrait sizes in millimetres, matching the orientation set
            ' above.
            objImpressao.Configuracao.Tamanho.Altura = 297
            objImpressao.Configuracao.Tamanho.Largura = 210
            objImpressao.Configuracao.BordaEsquerda = CONST_BordaEsquerda
            objImpressao.Configuracao.BordaSuperior = CONST_BordaSuperior

            ' The fixed layout, including the date line, is taken from the first term only and is
            ' drawn on every page of every term.
            objImpressao.Estrutura = fnMontaEstrutura(p_objTermodeDevolucao(0))

            ' Each term's page list is appended in turn, so every term begins on a page of its own
            ' because fnMontaDados always opens with a new page.
            For Each objTermodeDevolucao In p_objTermodeDevolucao
                If objImpressao.Dados Is Nothing Then
                    objImpressao.Dados = fnMontaDados(objTermodeDevolucao)
                Else
                    objImpressao.Dados.AddRange(fnMontaDados(objTermodeDevolucao))
                End If
            Next

            Return objImpressao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Places what is the same on every page: the logo, the title, the date in words aligned to the
    ''' right at x 205, the client labels and the item column titles. The values that go with these
    ''' are added per page by fnMontaPagina.
    ''' </summary>
    Private Function fnMontaEstrutura(ByVal p_objTermodeDevolucao As basTermodeDevolucao) As Impressao.basEstrutura
        Try
            Dim objEstrutura As New Impressao.basEstrutura

            ' The logo path is relative to the application base directory, one folder up; the last
            ' numbers are passed on to sbAdicionaImagem as given.
            objEstrutura.sbAdicionaImagem(System.AppDomain.CurrentDomain.BaseDirectory & "..\arquivo\Imagens\Logo2.bmp", 15, 60, 5, 5, 100)

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 16, 105, 35, FontStyle.Bold)
            objEstrutura.Textos.Last.sbAdicionaValor("TERMO DE DEVOLUÇÃO DE BOMBONAS")

            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 9, 205, 25, FontStyle.Regular, , , , Impressao.basAlinhamento.enmAlinHorizontal.Direita)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.DataPorExtenso)

            'informações para o cliente
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 10, 20, 50, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            ' The client labels sit at x 20 every 5 units from y 50 to 75; fnMontaPagina puts the
            ' matching values at x 45 on the same y values.
            objEstrutura.Textos.Last.sbAdicionaValor("Cliente:")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 10, 20, 55, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Fantasia:")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 10, 20, 60, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("End. Coleta:")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 10, 20, 65, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Bairro:")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 10, 20, 70, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Nº:")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 10, 20, 75, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Contato:")

            ' The column titles are at y 100, just above the first data row that fnMontaPagina
            ' declares at y 105.
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 9, 20, 100, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 9, 45, 100, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Descrição")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 9, 160, 100, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Fator")
            objEstrutura.sbAdicionaTexto(Color.Black, "ARIAL", 9, 175, 100, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objEstrutura.Textos.Last.sbAdicionaValor("Unidade")

            Return objEstrutura
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Splits one term's items into pages of at most CONST_IntQtdLinhas rows. The first page is
    ''' always created, so a term with no items still gives one page with its client and footer
    ''' data. For 60 items the pages hold 25, 25 and 10 rows.
    ''' </summary>
    Private Function fnMontaDados(ByVal p_objTermodeDevolucao As basTermodeDevolucao) As List(Of Impressao.basDadoPagina)
        Try
            Dim objDadosPagina As List(Of Impressao.basDadoPagina)
            Dim intIndice As Integer
            Dim intNumPagina As Integer
            Dim intNumLinha As Integer

            objDadosPagina = New List(Of Impressao.basDadoPagina)
            intNumPagina = 1
            intNumLinha = 0

            objDadosPagina.Add(fnMontaPagina(p_objTermodeDevolucao, intNumPagina))
            For intIndice = 0 To p_objTermodeDevolucao.Dados.Count - 1
                ' The test runs before a row is added, so exactly 25 items still fit on one page
                ' and only the 26th opens page 2.
                If intNumLinha >= CONST_IntQtdLinhas Then
                    intNumPagina += 1
                    objDadosPagina.Add(fnMontaPagina(p_objTermodeDevolucao, intNumPagina))
                    intNumLinha = 0
                End If

                ' Each value is added under the column key declared in fnMontaPagina; these key
                ' strings must stay the same in both methods.
                objDadosPagina.Last.sbAdicionaValorAColuna("COLUNAQUANTIDADE", p_objTermodeDevolucao.Dados.Item(intIndice).colunaQuantidade)
                objDadosPagina.Last.sbAdicionaValorAColuna("COLUNADESCRICAO", p_objTermodeDevolucao.Dados.Item(intIndice).colunaDescricao)
                objDadosPagina.Last.sbAdicionaValorAColuna("COLUNAFATOR", p_objTermodeDevolucao.Dados.Item(intIndice).colunaFator)
                objDadosPagina.Last.sbAdicionaValorAColuna("COLUNAUNIDADE", p_objTermodeDevolucao.Dados.Item(intIndice).colunaUnidade)
                intNumLinha += 1
            Next

            Return objDadosPagina
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates one page with this term's client data, footer texts and four empty columns.
    ''' fnMontaDados then fills the columns row by row.
    ''' </summary>
    Private Function fnMontaPagina(ByVal p_objTermodeDevolucao As basTermodeDevolucao, ByVal p_intNumPagina As Integer) As Impressao.basDadoPagina
        Try
            Dim objDadoPagina As New Impressao.basDadoPagina

            'informações para o cliente
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 45, 50, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            ' Client values at x 45 line up with the labels placed at x 20 by fnMontaEstrutura on
            ' y 50 to 75.
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoCliente)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 45, 55, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoFantasia)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 45, 60, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoEnd)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 45, 65, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoBairro)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 45, 70, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoNumero)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 45, 75, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoContato)

            'informações para outras representações
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 105, 230, FontStyle.Bold)
            ' Centred footer block at x 105: the two aux lines at y 230 and 235, then the company
            ' lines every 5 units from y 255 to 275.
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.auxCliente)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 105, 235, FontStyle.Bold)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.auxContato)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 105, 255)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoEmpresaRuaComplemento)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 105, 260)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoEmpresaBairroCidadeUfCEP)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 105, 265)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoEmpresaRazSocial)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 105, 270)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoEmpresaFone)
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 105, 275)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.infoEmpresaEmail)

            ' Free-text line at y 90, between the client block and the column titles.
            objDadoPagina.sbAdicionaTexto(Color.Black, "ARIAL", 10, 20, 90, FontStyle.Bold, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objDadoPagina.Textos.Last.sbAdicionaValor(p_objTermodeDevolucao.Cabecalho.auxInformacao)

            ' The columns start at y 105. Fator is right aligned at x 168, so its values end near
            ' the "Fator" title placed at x 160; the other columns take their x positions as
            ' given.
            objDadoPagina.sbAdicionaColuna("COLUNAQUANTIDADE", Color.Black, "ARIAL", 10, 28, 105, FontStyle.Regular)
            objDadoPagina.sbAdicionaColuna("COLUNADESCRICAO", Color.Black, "ARIAL", 10, 45, 105, FontStyle.Regular, , , , Impressao.basAlinhamento.enmAlinHorizontal.Esquerda)
            objDadoPagina.sbAdicionaColuna("COLUNAFATOR", Color.Black, "ARIAL", 10, 168, 105, FontStyle.Regular, , , , Impressao.basAlinhamento.enmAlinHorizontal.Direita)
            objDadoPagina.sbAdicionaColuna("COLUNAUNIDADE", Color.Black, "ARIAL", 10, 182, 105, FontStyle.Regular)

            Return objDadoPagina
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
