' Builds a one-page certificate print job from a basCertificadoGarbebex and sends it to a printer,
' a PDF file or a viewer. All three entry points call fnMontaImpressao. It sets the page
' configuration, registers the #NumeroNota substitution pattern through
' fnMontaMatrizDeSubstituicao and places every field at fixed coordinates through
' fnMontaEstrutura. The finished basImpressao is stored in the class-level objImpressao before it
' is handed on, so each call replaces the job left by the previous one. Errors at any step are
' rethrown to the caller, except a failure to format the CNPJ, which falls back to the raw value.
Imports sa_glo_FuncoesGlobais
Imports Impressao
Imports System.Drawing

Public Class negCertificadoGarbebex

#Region "Declarações"

    ''' <summary>
    ''' Holds the most recently assembled job. Every public method overwrites it, and nothing in
    ''' this class clears it afterwards.
    ''' </summary>
    Dim objImpressao As basImpressao

    ''' <summary>
    ''' Created by sbImprimir and sbGerarPDF and set back to Nothing once the job has been sent.
    ''' sbVisualizar never uses it. If fnMontaImpressao throws, the instance just created is left
    ''' assigned.
    ''' </summary>
    Dim objNegImpressao As NegImprimir

#End Region

    ''' <summary>
    ''' Builds the job and prints it through NegImprimir. The job carries ExibeDialogo True and
    ''' Preview False, as fnMontaImpressao sets them the same way for every path.
    ''' </summary>
    Friend Sub sbImprimir(p_objCertificadoGarbebex As basCertificadoGarbebex)
        Try
            objNegImpressao = New NegImprimir

            objImpressao = fnMontaImpressao(p_objCertificadoGarbebex)

            objNegImpressao.sbImprimir(objImpressao)

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the job the same way as sbImprimir, but writes it to p_strCaminho through
    ''' NegImprimir.sbImprimirPdf instead of printing it.
    ''' </summary>
    Friend Sub sbGerarPDF(p_objCertificadoGarbebex As basCertificadoGarbebex, p_strCaminho As String)
        Try
            objNegImpressao = New NegImprimir

            objImpressao = fnMontaImpressao(p_objCertificadoGarbebex)

            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the job without NegImprimir. fnChamaDll is asked for the sbVisualizar member of
    ''' negVisualizacao under Danfe, and the object it returns receives the assembled job. The
    ''' Preview flag inside the job is still False on this path.
    ''' </summary>
    Friend Sub sbVisualizar(p_objCertificadoGarbebex As basCertificadoGarbebex)
        Try

            objImpressao = fnMontaImpressao(p_objCertificadoGarbebex)

            fnChamaDll("Danfe", "negVisualizacao", "sbVisualizar").sbVisualizar(objImpressao)


        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub


#Region "Private"

    ''' <summary>
    ''' Fills the page configuration first, then attaches the substitution patterns and the layout.
    ''' The left and top borders come from the certificate's own Dados rather than constants, so
    ''' each certificate can carry its own offsets. The orientation is landscape, with height 297
    ''' and width 210.
    ''' </summary>
    Private Function fnMontaImpressao(p_objCertificadoGarbebex As basCertificadoGarbebex) As basImpressao
        Try
            Dim objRetorno As New basImpressao

            objRetorno.Configuracao.Preview = False
            objRetorno.Configuracao.ExibeDialogo = True
            objRetorno.Configuracao.Orientacao = basConfiguracao.enmOrientacao.Paisagem
            objRetorno.Configuracao.Tamanho.Altura = 297
            objRetorno.Configuracao.Tamanho.Largura = 210
            objRetorno.Configuracao.BordaEsquerda = p_objCertificadoGarbebex.Dados.BordaEsquerda
            objRetorno.Configuracao.BordaSuperior = p_objCertificadoGarbebex.Dados.BordaSuperior
            objRetorno.Configuracao.PadroesDeSubstituicao = fnMontaMatrizDeSubstituicao(p_objCertificadoGarbebex)
            objRetorno.Estrutura = fnMontaEstrutura(p_objCertificadoGarbebex)
            ' Dados gets a single empty basDadoPagina. This certificate has no column data, and
            ' all of its visible fields are placed through Estrutura.
            objRetorno.Dados.Add(New basDadoPagina())

            Return objRetorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Registers one pattern whose Chave is the literal #NumeroNota and whose Valor is
    ''' Dados.SubsNumeroNota. The two assignments fill Padrao.Last, which relies on Last being the
    ''' item added just before, so the Add and both assignments must stay together and in this
    ''' order.
    ''' </summary>
    Private Function fnMontaMatrizDeSubstituicao(p_objCertificadoGarbebex As basCertificadoGarbebex) As basPadroesDeSubstituicao
        Try
            Dim objPadroesDeSubstituicao As New basPadroesDeSubstituicao

            objPadroesDeSubstituicao.Padrao.Add(New basPadrao)

            objPadroesDeSubstituicao.Padrao.Last.Chave = "#NumeroNota"
            objPadroesDeSubstituicao.Padrao.Last.Valor = p_objCertificadoGarbebex.Dados.SubsNumeroNota

            Return objPadroesDeSubstituicao
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Adds each field as a text at fixed coordinates and attaches its value at once through
    ''' Textos.Last. Because Last is whatever text was appended most recently, each sbAdicionaValor
    ''' must directly follow its own sbAdicionaTexto, with no other text added in between. Most
    ''' fields use bold Courier New 11 with right horizontal and baseline vertical alignment. The
    ''' day, month and year use size 12, and the note number near the right edge uses 16.
    ''' </summary>
    Private Function fnMontaEstrutura(p_objCertificadoGarbebex As basCertificadoGarbebex) As basEstrutura
        Try
            Dim objEstrutura As New basEstrutura

            'Razao Social
            objEstrutura.sbAdicionaTexto(Color.Black,
                                    "COURIER NEW",
                                    11,
                                    62,
                                    64,
                                    FontStyle.Bold,
                                    0,
                                    0,
                                    basAlinhamento.enmAlinVertical.Baseline,
                                    basAlinhamento.enmAlinHorizontal.Right,
                                    0,
                                    False)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Cliente)

            'Endereco
            objEstrutura.sbAdicionaTexto(Color.Black,
                                    "COURIER NEW",
                                    11,
                                    57,
                                    71,
                                    FontStyle.Bold,
                                    0,
                                    0,
                                    basAlinhamento.enmAlinVertical.Baseline,
                                    basAlinhamento.enmAlinHorizontal.Right,
                                    0,
                                    False)
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Endereco)

            'CNPJ
            objEstrutura.sbAdicionaTexto(Color.Black,
                                  "COURIER NEW",
                                  11,
                                  207,
                                  71,
                                  FontStyle.Bold,
                                  0,
                                  0,
                                  basAlinhamento.enmAlinVertical.Baseline,
                                  basAlinhamento.enmAlinHorizontal.Right,
                                  0,
                                  False)

            ' If fnFormataCPFouCNPJ throws for the stored CNPJ, the catch adds the unformatted
            ' value to the same text. The layout still gets a CNPJ, and that error never reaches
            ' the caller.
            Try
                objEstrutura.Textos.Last.sbAdicionaValor(fnFormataCPFouCNPJ(p_objCertificadoGarbebex.Dados.CNPJ))
            Catch ex As Exception
                objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.CNPJ)
            End Try


            'Unidade
            objEstrutura.sbAdicionaTexto(Color.Black,
                               "COURIER NEW",
                               11,
                               66,
                               77,
                               FontStyle.Bold,
                               0,
                               0,
                               basAlinhamento.enmAlinVertical.Baseline,
                               basAlinhamento.enmAlinHorizontal.Right,
                               0,
                               False)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Unidade)

            'Residuos
            objEstrutura.sbAdicionaTexto(Color.Black,
                              "COURIER NEW",
                              11,
                              67.5,
                              84.5,
                              FontStyle.Bold,
                              0,
                              0,
                              basAlinhamento.enmAlinVertical.Baseline,
                              basAlinhamento.enmAlinHorizontal.Right,
                              0,
                              False)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Residuos)

            'Periodo Inicial 
            objEstrutura.sbAdicionaTexto(Color.Black,
                              "COURIER NEW",
                              11,
                              107,
                              92,
                              FontStyle.Bold,
                              0,
                              0,
                              basAlinhamento.enmAlinVertical.Baseline,
                              basAlinhamento.enmAlinHorizontal.Right,
                              0,
                              False)

            ' fnFormatarData has no fallback, unlike the CNPJ. An exception from it is rethrown by
            ' the outer catch, and the whole job is abandoned.
            objEstrutura.Textos.Last.sbAdicionaValor(fnFormatarData(p_objCertificadoGarbebex.Dados.PeriodoInicial))

            'À
            objEstrutura.sbAdicionaTexto(Color.Black,
                  "COURIER NEW",
                  11,
                  134,
                  92,
                  FontStyle.Bold,
                  0,
                  0,
                  basAlinhamento.enmAlinVertical.Baseline,
                  basAlinhamento.enmAlinHorizontal.Right,
                  0,
                  False)
            ' The start date at x 107, this fixed separator at x 134 and the end date at x 140 all
            ' sit at y 92, so the three texts read as one line.
            objEstrutura.Textos.Last.sbAdicionaValor("à")

            'Periodo Final 
            objEstrutura.sbAdicionaTexto(Color.Black,
                  "COURIER NEW",
                  11,
                  140,
                  92,
                  FontStyle.Bold,
                  0,
                  0,
                  basAlinhamento.enmAlinVertical.Baseline,
                  basAlinhamento.enmAlinHorizontal.Right,
                  0,
                  False)

            objEstrutura.Textos.Last.sbAdicionaValor(fnFormatarData(p_objCertificadoGarbebex.Dados.PeriodoFinal))

            'Quantidade
            objEstrutura.sbAdicionaTexto(Color.Black,
                               "COURIER NEW",
                               11,
                               75,
                               99,
                               FontStyle.Bold,
                               0,
                               0,
                               basAlinhamento.enmAlinVertical.Baseline,
                               basAlinhamento.enmAlinHorizontal.Right,
                               50,
                               False)

            ' Quantidade is the only text here with 50 in its eleventh argument; every other text
            ' passes 0 there.
            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Quantidade)


            objEstrutura.sbAdicionaTexto(Color.Black,
                              "COURIER NEW",
                              11,
                              192,
                              99,
                              FontStyle.Bold,
                              0,
                              0,
                              basAlinhamento.enmAlinVertical.Baseline,
                              basAlinhamento.enmAlinHorizontal.Right,
                              0,
                              False)

            ' The value is the literal key, not the number. It matches the Chave registered in
            ' fnMontaMatrizDeSubstituicao, so renaming either side breaks the link. It sits at y
            ' 99, the same line as the quantity.
            objEstrutura.Textos.Last.sbAdicionaValor("#NumeroNota")

            ' Day, month and year go at x 59, 83 and 138 on y 180, in size 12. They are taken from
            ' Dados as they are, without the date formatting used for the period.
            objEstrutura.sbAdicionaTexto(Color.Black,
                              "COURIER NEW",
                              12,
                              59,
                              180,
                              FontStyle.Bold,
                              0,
                              0,
                              basAlinhamento.enmAlinVertical.Baseline,
                              basAlinhamento.enmAlinHorizontal.Right,
                              0,
                              False)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Dia)

            objEstrutura.sbAdicionaTexto(Color.Black,
                              "COURIER NEW",
                              12,
                              83,
                              180,
                              FontStyle.Bold,
                              0,
                              0,
                              basAlinhamento.enmAlinVertical.Baseline,
                              basAlinhamento.enmAlinHorizontal.Right,
                              0,
                              False)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Mes)

            objEstrutura.sbAdicionaTexto(Color.Black,
                              "COURIER NEW",
                              12,
                              138,
                              180,
                              FontStyle.Bold,
                              0,
                              0,
                              basAlinhamento.enmAlinVertical.Baseline,
                              basAlinhamento.enmAlinHorizontal.Right,
                              0,
                              False)

            objEstrutura.Textos.Last.sbAdicionaValor(p_objCertificadoGarbebex.Dados.Ano)


            'DATA DE RECEBIMENTO
            objEstrutura.sbAdicionaTexto(Color.Black,
                             "COURIER NEW",
                             12,
                             295,
                             98,
                             FontStyle.Bold,
                             270,
                             0,
                             basAlinhamento.enmAlinVertical.Baseline,
                             basAlinhamento.enmAlinHorizontal.Left,
                             0,
                             False)

            ' This text and the following note number pass 270 in the seventh argument, where
            ' every other text passes 0. Both sit near x 290, close to the far edge of the page.
            objEstrutura.Textos.Last.sbAdicionaValor(fnFormatarData(p_objCertificadoGarbebex.Dados.DataRecebimento))

            'NUMERO DA NOTA
            objEstrutura.sbAdicionaTexto(Color.Black,
                             "COURIER NEW",
                             16,
                             287,
                             50,
                             FontStyle.Bold,
                             270,
                             0,
                             basAlinhamento.enmAlinVertical.Baseline,
                             basAlinhamento.enmAlinHorizontal.Right,
                             0,
                             False)

            ' Second use of the #NumeroNota key, here in size 16. Both occurrences share the one
            ' pattern registered in fnMontaMatrizDeSubstituicao.
            objEstrutura.Textos.Last.sbAdicionaValor("#NumeroNota")

            Return objEstrutura
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

#End Region

End Class
