' Builds boleto print jobs and sends them to a printer, to PDF files or to a viewer that is loaded
' at run time. Each entry point follows the same path: a fnMontaImpressao variant builds an
' Impressao.basImpressao, and an Impressao.NegImprimir prints it or writes it as a PDF. Every
' variant sets the same portrait page size and margins, then fills Estrutura and Dados from its
' own builder methods. The two fields hold the current job and printer and are overwritten by each
' call. sbGerarPDF can also split one boleto with several entries into one PDF file per entry.
Imports sa_glo_FuncoesGlobais

Partial Class negBoleto
    ''' <summary>
    ''' Holds the job built by the most recent call; each entry point replaces it before use.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    ''' <summary>
    ''' Created fresh by each print or PDF entry point and set to Nothing only after a successful
    ''' print, so it still holds the instance if printing throws.
    ''' </summary>
    Private objNegImpressao As Impressao.NegImprimir

    Private Const CONST_IntQtdLinhas As Integer = 1
    Private Const CONST_BordaEsquerda As Single = 5
    Private Const CONST_BordaSuperior As Single = 5

    ''' <summary>
    ''' Sends the boleto to the printer, using the layout from fnMontaImpressao.
    ''' </summary>
    Friend Sub sbImprimir(ByVal p_objBoleto As basBoleto)
        Try

            objNegImpressao = New Impressao.NegImprimir

            objImpressao = fnMontaImpressao(p_objBoleto)
            objNegImpressao.sbImprimir(objImpressao)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as sbImprimir, but uses the fnMontaImpressaoBradesco layout.
    ''' </summary>
    Friend Sub sbImprimirBradesco(ByVal p_objBoleto As basBoleto)
        Try

            objNegImpressao = New Impressao.NegImprimir

            objImpressao = fnMontaImpressaoBradesco(p_objBoleto)
            objNegImpressao.sbImprimir(objImpressao)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the fnMontaImpressaoBradesco layout to caminhoArquivo as given, without adding a
    ''' ".pdf" extension the way sbGerarPDF does.
    ''' </summary>
    Friend Sub sbImprimirPdfBradesco(ByVal p_objBoleto As basBoleto, ByVal caminhoArquivo As String)
        Try
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressaoBradesco(p_objBoleto)
            objNegImpressao.sbImprimirPdf(objImpressao, caminhoArquivo)
            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Safra layout to caminho as given; no printer output is produced.
    ''' </summary>
    Friend Sub sbImprimirSafra(ByVal p_objBoleto As basBoleto, ByVal caminho As String)
        Try

            objNegImpressao = New Impressao.NegImprimir

            objImpressao = fnMontaImpressaoSafra(p_objBoleto)
            objNegImpressao.sbImprimirPdf(objImpressao, caminho)
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the standard job but does not print it; the job goes to a viewer loaded by name.
    ''' </summary>
    Friend Sub sbVisualizar(ByVal p_objBoleto As basBoleto)
        Try

            objImpressao = fnMontaImpressao(p_objBoleto)
            Dim objVisualizacao As Object

            ' Late-bound call: the object returned here must expose sbVisualizar accepting a
            ' basImpressao, or the call fails at run time.
            objVisualizacao = Globais.fnChamaDll("Danfe", "negVisualizacao", "sbVisualizar")
            objVisualizacao.sbVisualizar(objImpressao)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes one PDF, or one PDF per entry when DividirBoletos is set.
    ''' </summary>
    Friend Sub sbGerarPDF(ByVal p_objBoleto As basBoleto, ByVal p_strCaminho As String)
        Try
            Dim objBoleto As basBoleto

            objNegImpressao = New Impressao.NegImprimir

            Dim strCaminho As String = p_strCaminho

            If p_objBoleto.DividirBoletos = True Then

                Dim intCont As Integer = 1
                Dim strArquivo As String

                ' Drops a trailing ".pdf" in any case so per-entry names can be appended:
                ' "C:\out\lote.PDF" becomes "C:\out\lote".
                If strCaminho.Trim.ToUpper.EndsWith(".PDF") Then
                    strCaminho = strCaminho.Trim.Substring(0, strCaminho.Trim.Length - 4)
                End If

                For Each objDado As basDadosBoleto In p_objBoleto.Dados

                    strArquivo = ""

                    ' A suffix wins over the counter: "C:\out\lote" with suffix "123" gives
                    ' "C:\out\lote_123.pdf", and "C:\out\" gives "C:\out\123.pdf".
                    If objDado.SufixoParaPDF.Trim <> "" Then
                        If strCaminho.EndsWith("\") Then
                            strArquivo = strCaminho.Trim & objDado.SufixoParaPDF.Trim & ".pdf"
                        Else
                            strArquivo = strCaminho.Trim & "_" & objDado.SufixoParaPDF.Trim & ".pdf"
                        End If

                    Else
                        ' Without a suffix the position is used: the third entry gives
                        ' "C:\out\lote_3.pdf", or "C:\out\Boleto_3.pdf" when the path ends in a
                        ' backslash.
                        If strCaminho.EndsWith("\") Then
                            strArquivo = strCaminho.Trim & "Boleto_" & intCont & ".pdf"
                        Else
                            strArquivo = strCaminho.Trim & "_" & intCont & ".pdf"
                        End If
                    End If


                    ' Each entry is wrapped in a new boleto holding only that entry; other
                    ' settings of p_objBoleto are not copied to it.
                    objBoleto = New basBoleto
                    objBoleto.Dados.Add(objDado)

                    objImpressao = fnMontaImpressao(objBoleto)
                    objNegImpressao.sbImprimirPdf(objImpressao, strArquivo)

                    ' Counts every entry, suffixed ones included, so the numbers follow each
                    ' entry's position in Dados.
                    intCont = intCont + 1
                Next
            Else
                ' Adds ".pdf" only when it is missing: "C:\out\lote" becomes "C:\out\lote.pdf".
                If strCaminho.Trim.ToUpper.EndsWith(".PDF") = False Then
                    strCaminho = strCaminho.Trim & ".pdf"
                End If

                objImpressao = fnMontaImpressao(p_objBoleto)
                objNegImpressao.sbImprimirPdf(objImpressao, strCaminho)
            End If

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Function fnMontaImpressao(ByVal p_objBoleto As basBoleto) As Impressao.basImpressao
        Try

            Dim objRetorno As New Impressao.basImpressao

            objRetorno.Configuracao.Preview = False
            objRetorno.Configuracao.ExibeDialogo = True
            objRetorno.Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.Retrato
            ' 297 by 210 matches A4 portrait in millimetres; the Safra and Bradesco variants use
            ' the same values.
            objRetorno.Configuracao.Tamanho.Altura = 297
            objRetorno.Configuracao.Tamanho.Largura = 210
            objRetorno.Configuracao.BordaEsquerda = CONST_BordaEsquerda
            objRetorno.Configuracao.BordaSuperior = CONST_BordaSuperior

            objRetorno.Estrutura = fnMontaEstrutura(p_objBoleto)
            objRetorno.Dados = fnMontaDados(p_objBoleto)

            Return objRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function fnMontaImpressaoSafra(ByVal p_objBoleto As basBoleto) As Impressao.basImpressao
        Try

            Dim objRetorno As New Impressao.basImpressao

            objRetorno.Configuracao.Preview = False
            objRetorno.Configuracao.ExibeDialogo = True
            objRetorno.Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.Retrato
            objRetorno.Configuracao.Tamanho.Altura = 297
            objRetorno.Configuracao.Tamanho.Largura = 210
            objRetorno.Configuracao.BordaEsquerda = CONST_BordaEsquerda
            objRetorno.Configuracao.BordaSuperior = CONST_BordaSuperior

            objRetorno.Estrutura = fnMontaEstruturaSafra(p_objBoleto)
            objRetorno.Dados = fnMontaDadosSafra(p_objBoleto)

            Return objRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shares fnMontaDados with the standard layout but takes its structure from
    ''' fnMontaEstruturaBradesco.
    ''' </summary>
    Private Function fnMontaImpressaoBradesco(ByVal p_objBoleto As basBoleto) As Impressao.basImpressao
        Try

            Dim objRetorno As New Impressao.basImpressao

            objRetorno.Configuracao.Preview = False
            objRetorno.Configuracao.ExibeDialogo = True
            objRetorno.Configuracao.Orientacao = Impressao.basConfiguracao.enmOrientacao.Retrato
            objRetorno.Configuracao.Tamanho.Altura = 297
            objRetorno.Configuracao.Tamanho.Largura = 210
            objRetorno.Configuracao.BordaEsquerda = CONST_BordaEsquerda
            ' The literal 5 equals CONST_BordaSuperior, so this margin does not follow that
            ' constant if it changes.
            objRetorno.Configuracao.BordaSuperior = 5

            objRetorno.Estrutura = fnMontaEstruturaBradesco(p_objBoleto)
            objRetorno.Dados = fnMontaDados(p_objBoleto)

            Return objRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
