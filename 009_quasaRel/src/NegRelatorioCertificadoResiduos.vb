' Produces a certificate from a basCertificadoResiduos as a printed job, a PDF file or a separated
' text file. For print and PDF, fnMontaImpressao combines a layout built once by fnMontaEstrutura
' (a background image plus the Cabecalho fields) with a page list from fnMontaDados. fnMontaDados
' splits the Dados items into pages of at most CONST_IntQtdLinhas rows, and fnMontaPagina gives
' each page the same three columns and a page label. sbGerarTXT bypasses the print model and
' writes the same three item fields straight to disk. The print job is kept in the class-level
' objImpressao and replaced on each call, and errors are rethrown to the caller.
Imports System.Drawing
Imports System.Text
Imports System.IO
Imports Impressao

Public Class negRelatorioCertificadoResiduos

#Region "Declarações"

    ''' <summary>
    ''' Last assembled job. Each call to sbImprimir or sbGerarPDF replaces it.
    ''' </summary>
    Dim objImpressao As basImpressao
    ''' <summary>
    ''' Created by sbImprimir and sbGerarPDF and set back to Nothing once the job is sent;
    ''' sbGerarTXT never uses it.
    ''' </summary>
    Dim objNegImpressao As NegImprimir

    ''' <summary>
    ''' Maximum item rows per page in fnMontaDados. With 6, thirteen items give three pages holding
    ''' 6, 6 and 1 rows. Changing it alters only the split; the column origins set in fnMontaPagina
    ''' stay fixed.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 6
    ''' <summary>
    ''' Both borders stay at zero here, unlike negCertificadoGarbebex, which takes its borders from
    ''' the certificate data.
    ''' </summary>
    Private Const CONST_BordaEsquerda As Single = 0.0
    Private Const CONST_BordaSuperior As Single = 0.0

#End Region

#Region "Public"

    ''' <summary>
    ''' p_blnVisualizar becomes the job's Preview flag, so this one method serves both direct
    ''' printing and preview.
    ''' </summary>
    Friend Sub sbImprimir(p_objCertificadoResiduos As basCertificadoResiduos, p_blnVisualizar As Boolean)
        Try
            objNegImpressao = New NegImprimir

            objImpressao = fnMontaImpressao(p_objCertificadoResiduos, p_blnVisualizar)

            objNegImpressao.sbImprimir(objImpressao)

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Always passes False for Preview and writes the job to p_strCaminho through
    ''' NegImprimir.sbImprimirPdf. Page splitting is the same as for printing.
    ''' </summary>
    Friend Sub sbGerarPDF(p_objCertificadoResiduos As basCertificadoResiduos, p_strCaminho As String)
        Try
            objNegImpressao = New NegImprimir

            objImpressao = fnMontaImpressao(p_objCertificadoResiduos, False)

            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Friend Sub sbGerarTXT(p_objCertificadoResiduos As basCertificadoResiduos, p_strCaminho As String, p_chrSeparador As Char)
        Try
            Dim vrsArquivo As StreamWriter
            Dim strTexto As String

            vrsArquivo = New StreamWriter(p_strCaminho, False, Encoding.Unicode)
            Using vrsArquivo

            ' The first row uses the field names as they stand, in the same order as the data rows
            ' that follow.
            strTexto = "txtItem" & p_chrSeparador &
                        "txtQtdItem" & p_chrSeparador &
                        "txtCls"

            vrsArquivo.WriteLine(strTexto)

            For intCont As Integer = 0 To p_objCertificadoResiduos.Dados.Count - 1
                ' Values are joined as they are, with no quoting, so a value containing
                ' p_chrSeparador adds an extra field to that row. With no items, only the name row
                ' is written.
                strTexto = p_objCertificadoResiduos.Dados(intCont).txtItem & p_chrSeparador
                strTexto = strTexto & p_objCertificadoResiduos.Dados(intCont).txtQtdItem & p_chrSeparador
                strTexto &= p_objCertificadoResiduos.Dados(intCont).txtCls
                vrsArquivo.WriteLine(strTexto)
            Next
            vrsArquivo.Close()
            End Using

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub


#End Region

#Region "Private"

    ''' <summary>
    ''' The page is 120 high and 200 wide in portrait, with both borders zero. No substitution
    ''' patterns are set, because every value here is placed directly rather than through a key.
    ''' </summary>
    Private Function fnMontaImpressao(p_objCertificadoResiduos As basCertificadoResiduos, p_blnVisualizar As Boolean) As basImpressao
        Try
            Dim objRetorno As New basImpressao

            objRetorno.Configuracao.Preview = p_blnVisualizar
            objRetorno.Configuracao.ExibeDialogo = True
            objRetorno.Configuracao.Orientacao = basConfiguracao.enmOrientacao.Retrato
            objRetorno.Configuracao.Tamanho.Altura = 120
            objRetorno.Configuracao.Tamanho.Largura = 200.0
            objRetorno.Configuracao.BordaEsquerda = CONST_BordaEsquerda
            objRetorno.Configuracao.BordaSuperior = CONST_BordaSuperior
            ' Estrutura is built once for the whole job. Dados is a list with one entry per page,
            ' filled by fnMontaDados.
            objRetorno.Estrutura = fnMontaEstrutura(p_objCertificadoResiduos)
            objRetorno.Dados = fnMontaDados(p_objCertificadoResiduos)

            Return objRetorno

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Private Function fnMontaEstrutura(p_objCertificadoResiduos As basCertificadoResiduos) As basEstrutura
        Try
            Dim objEstrutura As New basEstrutura

            ' The background image is read from a fixed absolute path and placed at 0,0 at the
            ' same 120 by 200 size as the page, so it covers the whole page area. It is drawn at
            ' full opacity and in colour.
            objEstrutura.ImagemFundo = New basImagem

            objEstrutura.ImagemFundo.Caminho = "C:\Evronex\WF_Local\EVOLUCAO\GE_REP\GE_ADAPTA\ADA\Imagens\PNG\certificado3.jpg"
            objEstrutura.ImagemFundo.Posicao.X = 0
            objEstrutura.ImagemFundo.Posicao.Y = 0
            objEstrutura.ImagemFundo.Tamanho.Altura = 120
            objEstrutura.ImagemFundo.Tamanho.Largura = 200.0
            objEstrutura.ImagemFundo.Opacidade = 100
            objEstrutura.ImagemFundo.TonsDeCinza = False


            ' Each header text uses Regular Arial 10 with right horizontal and baseline vertical
            ' alignment and takes one Cabecalho field. The value is attached through Textos.Last
            ' right after its sbAdicionaTexto, so no new text may be inserted between a text and
            ' its value. This call passes a thirteenth argument, 0.0.
            objEstrutura.sbAdicionaTexto(Color.Black,
                                         "ARIAL",
                                         10,
                                         160.0,
                                         11.0,
                                         FontStyle.Regular,
                                         0,
                                         0,
                                         basAlinhamento.enmAlinVertical.Baseline,
                                         basAlinhamento.enmAlinHorizontal.Right,
                                         0.0,
                                         False,
                                         0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtNumCertificado)

            objEstrutura.sbAdicionaTexto(Color.Black,
                                         "ARIAL",
                                         10,
                                         54,
                                         23,
                                         FontStyle.Regular,
                                         0,
                                         0,
                                         basAlinhamento.enmAlinVertical.Baseline,
                                         basAlinhamento.enmAlinHorizontal.Right,
                                         0.0,
                                         False,
                                         0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtRazSocial)


            ' The start date arrives as three separate strings: day, month and year at x 72, 80.5
            ' and 88.5 on y 84. The end date repeats the pattern at 104, 112.5 and 120.5. The
            ' steps are 8.5 then 8 in both groups, and no date formatting is applied here.
            objEstrutura.sbAdicionaTexto(Color.Black,
                                         "ARIAL",
                                         10,
                                         72,
                                         84,
                                         FontStyle.Regular,
                                         0,
                                         0,
                                         basAlinhamento.enmAlinVertical.Baseline,
                                         basAlinhamento.enmAlinHorizontal.Right,
                                         0.0,
                                         False,
                                         0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtDiaIni)


            objEstrutura.sbAdicionaTexto(Color.Black,
                                         "ARIAL",
                                         10,
                                         80.5,
                                         84,
                                         FontStyle.Regular,
                                         0,
                                         0,
                                         basAlinhamento.enmAlinVertical.Baseline,
                                         basAlinhamento.enmAlinHorizontal.Right,
                                         0.0,
                                         False,
                                         0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtMesIni)

            objEstrutura.sbAdicionaTexto(Color.Black,
                                         "ARIAL",
                                         10,
                                         88.5,
                                         84,
                                         FontStyle.Regular,
                                         0,
                                         0,
                                         basAlinhamento.enmAlinVertical.Baseline,
                                         basAlinhamento.enmAlinHorizontal.Right,
                                         0.0,
                                         False,
                                         0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtAnoIni)

            objEstrutura.sbAdicionaTexto(Color.Black,
             "ARIAL",
             10,
             104,
             84,
             FontStyle.Regular,
             0,
             0,
             basAlinhamento.enmAlinVertical.Baseline,
             basAlinhamento.enmAlinHorizontal.Right,
             0.0,
             False,
             0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtDiaFim)


            objEstrutura.sbAdicionaTexto(Color.Black,
                                         "ARIAL",
                                         10,
                                         112.5,
                                         84,
                                         FontStyle.Regular,
                                         0,
                                         0,
                                         basAlinhamento.enmAlinVertical.Baseline,
                                         basAlinhamento.enmAlinHorizontal.Right,
                                         0.0,
                                         False,
                                         0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtMesFim)

            objEstrutura.sbAdicionaTexto(Color.Black,
                                        "ARIAL",
                                        10,
                                        120.5,
                                        84,
                                        FontStyle.Regular,
                                        0,
                                        0,
                                        basAlinhamento.enmAlinVertical.Baseline,
                                        basAlinhamento.enmAlinHorizontal.Right,
                                        0.0,
                                        False,
                                        0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtAnoFim)

            objEstrutura.sbAdicionaTexto(Color.Black,
                                         "ARIAL",
                                         10,
                                         75,
                                         91,
                                         FontStyle.Regular,
                                         0,
                                         0,
                                         basAlinhamento.enmAlinVertical.Baseline,
                                         basAlinhamento.enmAlinHorizontal.Right,
                                         0.0,
                                         False,
                                         0.0)

            ' txtNumNF sits on its own at y 91, between the period line at y 84 and the date line
            ' at y 98.
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtNumNF)

            objEstrutura.sbAdicionaTexto(Color.Black,
                                        "ARIAL",
                                        10,
                                        156,
                                        98,
                                        FontStyle.Regular,
                                        0,
                                        0,
                                        basAlinhamento.enmAlinVertical.Baseline,
                                        basAlinhamento.enmAlinHorizontal.Right,
                                        0.0,
                                        False,
                                        0.0)

            ' txtData, txtMes and txtAno go at x 156, 169 and 182 on y 98, 13 units apart.
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtData)

            objEstrutura.sbAdicionaTexto(Color.Black,
                                      "ARIAL",
                                      10,
                                      169,
                                      98,
                                      FontStyle.Regular,
                                      0,
                                      0,
                                      basAlinhamento.enmAlinVertical.Baseline,
                                      basAlinhamento.enmAlinHorizontal.Right,
                                      0.0,
                                      False,
                                      0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtMes)

            objEstrutura.sbAdicionaTexto(Color.Black,
                                      "ARIAL",
                                      10,
                                      182,
                                      98,
                                      FontStyle.Regular,
                                      0,
                                      0,
                                      basAlinhamento.enmAlinVertical.Baseline,
                                      basAlinhamento.enmAlinHorizontal.Right,
                                      0.0,
                                      False,
                                      0.0)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoResiduos.Cabecalho.txtAno)

            Return objEstrutura

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Page 1 is added before any item is looked at, so an empty Dados still yields one page with
    ''' only its column definitions and its label. intCont counts the rows on the current page and
    ''' resets when a new page opens, while intCont2 walks the items.
    ''' </summary>
    Private Function fnMontaDados(p_objCertificadoResiduos As basCertificadoResiduos) As List(Of basDadoPagina)
        Try
            Dim objDados As New List(Of basDadoPagina)
            Dim intPag As Integer = 1
            Dim intCont As Integer = 0
            objDados.Add(fnMontaPagina(p_objCertificadoResiduos, intPag))



            For intCont2 As Integer = 0 To p_objCertificadoResiduos.Dados.Count - 1

                ' The check runs before a row is added, so a new page opens only when another item
                ' actually exists. Six items stay on one page. The seventh item sees intCont = 6,
                ' opens page 2 and becomes its first row.
                If intCont >= CONST_IntQtdLinhas Then
                    intPag = intPag + 1
                    objDados.Add(fnMontaPagina(p_objCertificadoResiduos, intPag))
                    intCont = 0
                End If

                ' The column names must match those created in fnMontaPagina exactly. Values go to
                ' objDados.Last, the page just opened or still being filled.
                objDados.Last.sbAdicionaValorAColuna("TXTITEM", p_objCertificadoResiduos.Dados(intCont2).txtItem)
                objDados.Last.sbAdicionaValorAColuna("TXTQTDITEM", p_objCertificadoResiduos.Dados(intCont2).txtQtdItem)
                objDados.Last.sbAdicionaValorAColuna("TXTCLS", p_objCertificadoResiduos.Dados(intCont2).txtCls)
                intCont = intCont + 1

            Next

            Return objDados

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function


    ''' <summary>
    ''' Each page gets its own copy of the three columns at y 49, with TXTITEM at x 36, TXTQTDITEM
    ''' at 164 and TXTCLS at 178. It also gets a label text at 160, 16. TXTQTDITEM is left aligned,
    ''' while the other two are right aligned.
    ''' </summary>
    Private Function fnMontaPagina(p_objCertificadoResiduos As basCertificadoResiduos, p_intNumPagina As Integer) As basDadoPagina
        Try
            Dim objDado As New basDadoPagina

            objDado.sbAdicionaColuna("TXTITEM",
                                      Color.Black,
                                      "ARIAL",
                                      10,
                                      36.0,
                                      49.0,
                                      FontStyle.Regular,
                                      0,
                                      1.5,
                                      basAlinhamento.enmAlinVertical.Baseline,
                                      basAlinhamento.enmAlinHorizontal.Right,
                                      0)

            objDado.sbAdicionaColuna("TXTQTDITEM",
                                      Color.Black,
                                      "ARIAL",
                                      10,
                                      164.0,
                                      49.0,
                                      FontStyle.Regular,
                                      0,
                                      1.5,
                                      basAlinhamento.enmAlinVertical.Baseline,
                                      basAlinhamento.enmAlinHorizontal.Left,
                                      0)

            objDado.sbAdicionaColuna("TXTCLS",
                                      Color.Black,
                                      "ARIAL",
                                      10,
                                      178.0,
                                      49.0,
                                      FontStyle.Regular,
                                      0,
                                      1.5,
                                      basAlinhamento.enmAlinVertical.Baseline,
                                      basAlinhamento.enmAlinHorizontal.Right,
                                      0)

            ' p_intNumPagina is appended as is, so the labels read Página 1, Página 2 and so on.
            ' The total page count is not shown.
            objDado.sbAdicionaTexto(Color.Black,
                                      "ARIAL",
                                      10,
                                      160.0,
                                      16.0,
                                      "Página " & p_intNumPagina,
                                      FontStyle.Regular,
                                      0,
                                      1.5,
                                      basAlinhamento.enmAlinVertical.Baseline,
                                      basAlinhamento.enmAlinHorizontal.Right,
                                      0,
                                      False)

            Return objDado

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

#End Region

End Class
