' Turns a basEtiquetaEldetiaZebra record set into a 75 by 75 label job and sends it to the
' printer, to a preview or to a PDF through Impressao.NegImprimir, or writes the same records to a
' delimited text file. Printing and PDF both go through fnMontaImpressao, which sets the page
' configuration, adds the fixed captions from fnMontaEstrutura and adds the per-record pages from
' fnMontaDados. fnMontaDados calls fnMontaPagina to lay out each page's columns. The two object
' fields are overwritten on every call, so overlapping calls on one instance share them.
Imports System.Drawing
Imports quasaRel.basEtiquetaEldetiaZebra
Imports Impressao

Public Class negRelatorioEtiquetaEldetiaZebra

    Private objImpressao As Impressao.basImpressao
    Private objNegImpressao As Impressao.NegImprimir
    ''' <summary>
    ''' Records allowed per page. fnMontaDados starts a new page once its counter reaches this
    ''' value, so with 1 every record gets its own label page.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 1
    Private Const CONST_BordaEsquerda As Single = 0.0F
    Private Const CONST_BordaSuperior As Single = 0.0F

    ''' <summary>
    ''' The preview flag is passed into Configuracao.Preview. The fully built job is then handed to
    ''' NegImprimir.sbImprimir, so printing starts only after every page exists.
    ''' </summary>
    Friend Sub sbImprimir(p_objEtiquetaEldetiaZebra As basEtiquetaEldetiaZebra, p_blnVisualizar As Boolean)

        Try

            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objEtiquetaEldetiaZebra, p_blnVisualizar)
            objNegImpressao.sbImprimir(objImpressao)

            ' Reached only on success. After an exception the field still holds the NegImprimir
            ' instance.
            objNegImpressao = Nothing

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Always builds the job with preview off, so the same layout goes straight to sbImprimirPdf at
    ''' the given path.
    ''' </summary>
    Friend Sub sbGerarPDF(p_objEtiquetaEldetiaZebra As basEtiquetaEldetiaZebra, p_strCaminho As String)

        Try

            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objEtiquetaEldetiaZebra, False)
            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Skips the print layout and writes a header plus one line per record. The file is
    ''' overwritten, not appended, and uses Encoding.Unicode (UTF-16).
    ''' </summary>
    Friend Sub sbGerarTXT(p_objEtiquetaEldetiaZebra As basEtiquetaEldetiaZebra, p_strCaminho As String, p_chrSeparador As Char)

        Try
            Using writer As New IO.StreamWriter(p_strCaminho, False, System.Text.Encoding.Unicode)

            Dim strLinha As String
            Dim i As Integer

            ' The header's eleven names must stay in the same order as the fields concatenated in
            ' the loop below. Otherwise columns and values no longer line up.
            strLinha = "InfoPrincipal" & p_chrSeparador &
                       "RazSocialP1" & p_chrSeparador &
                       "RazSocialP2" & p_chrSeparador &
                       "EnderecoP1" & p_chrSeparador &
                       "EnderecoP2" & p_chrSeparador &
                       "ItemDescricaoP1" & p_chrSeparador &
                       "ItemDescricaoP2" & p_chrSeparador &
                       "DataImpressao" & p_chrSeparador &
                       "NumCodBarra" & p_chrSeparador &
                       "RazSocialP3" & p_chrSeparador &
                       "EnderecoP3"
            writer.WriteLine(strLinha)

            ' An empty Dados list produces a file with the header line only.
            For i = 0 To p_objEtiquetaEldetiaZebra.Dados.Count - 1
                strLinha = p_objEtiquetaEldetiaZebra.Dados(i).InfoPrincipal & p_chrSeparador

                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).RazSocialP1 & p_chrSeparador
                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).RazSocialP2 & p_chrSeparador

                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).EnderecoP1 & p_chrSeparador
                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).EnderecoP2 & p_chrSeparador

                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).ItemDescricaoP1 & p_chrSeparador
                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).ItemDescricaoP2 & p_chrSeparador

                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).DataImpressao & p_chrSeparador
                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).NumCodBarra & p_chrSeparador

                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).RazSocialP3 & p_chrSeparador
                ' The last field gets no trailing separator, matching the header, so each line has
                ' eleven fields and ten separators.
                strLinha = strLinha & p_objEtiquetaEldetiaZebra.Dados(i).EnderecoP3
                writer.WriteLine(strLinha)

            Next i

            writer.Close()
            End Using

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Builds the whole print job. The dialog is always shown and the page is portrait at 75 by 75
    ''' in the library's units. Estrutura holds text common to every page, while Dados holds one
    ''' entry per page.
    ''' </summary>
    Private Function fnMontaImpressao(p_objEtiquetaEldetiaZebra As basEtiquetaEldetiaZebra, p_blnVisualizar As Boolean) As Impressao.basImpressao

        Try

            Dim objImp As New Impressao.basImpressao
            With objImp
                .Configuracao.Preview = p_blnVisualizar
                .Configuracao.ExibeDialogo = True
                .Configuracao.Orientacao = basConfiguracao.enmOrientacao.Retrato
                .Configuracao.Tamanho.Altura = 75
                .Configuracao.Tamanho.Largura = 75
                .Configuracao.BordaEsquerda = CONST_BordaEsquerda '0.5 para impresora comum
                .Configuracao.BordaSuperior = CONST_BordaSuperior '0.2 para impresora comum
                .Estrutura = fnMontaEstrutura(p_objEtiquetaEldetiaZebra)
                .Dados = fnMontaDados(p_objEtiquetaEldetiaZebra)

            End With
            Return objImp

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    Private Function fnMontaEstrutura(p_objEtiquetaEldetiaZebra As basEtiquetaEldetiaZebra) As basEstrutura

        Try

            Dim est As basEstrutura
            est = New basEstrutura

            ' Each sbAdicionaTexto appends a text entry and the next line fills it through
            ' Textos.Last, so the two calls must stay paired and in order. The vertical positions
            ' 36, 49 and 62 match the first rows of RAZSOCIALP1, ENDERECOP1 and ITEMDESCRICAOP1 in
            ' fnMontaPagina, so the captions line up with those values.
            est.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 36, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            est.Textos.Last.sbAdicionaValor("Cliente:")
            est.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 49, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            est.Textos.Last.sbAdicionaValor("End.:")
            est.sbAdicionaTexto(Color.Black, "ARIAL", 11, 0, 62, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0, False, 0)
            est.Textos.Last.sbAdicionaValor("Item:")

            Return est

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    Private Function fnMontaDados(p_objEtiquetaEldetiaZebra As basEtiquetaEldetiaZebra) As List(Of basDadoPagina)

        Try

            ' Page 1 is created before the loop, so an empty Dados still yields one page with no
            ' values.
            Dim dad As New List(Of basDadoPagina)
            Dim intNumPag As Integer = 1
            dad.Add(fnMontaPagina(p_objEtiquetaEldetiaZebra, intNumPag))
            Dim intQtdLinhasDisponiveis As Integer = 0

            Dim x As Integer
            For x = 0 To p_objEtiquetaEldetiaZebra.Dados.Count - 1
                ' Trace with two records: record 0 sees counter 0, goes onto page 1 and the
                ' counter becomes 1. Record 1 sees 1 >= 1, so page 2 is added, the counter is
                ' reset to 0, and the record is written there and counted. N records give N pages.
                If intQtdLinhasDisponiveis >= CONST_IntQtdLinhas Then
                    intNumPag = intNumPag + 1
                    dad.Add(fnMontaPagina(p_objEtiquetaEldetiaZebra, intNumPag))
                    intQtdLinhasDisponiveis = 0
                End If
                ' Values always go to dad.Last, the page just added. The keys must match the
                ' column names registered in fnMontaPagina.
                dad.Last.sbAdicionaValorAColuna("INFOPRINCIPAL", p_objEtiquetaEldetiaZebra.Dados(x).InfoPrincipal)
                dad.Last.sbAdicionaValorAColuna("RAZSOCIALP1", p_objEtiquetaEldetiaZebra.Dados(x).RazSocialP1)
                dad.Last.sbAdicionaValorAColuna("RAZSOCIALP2", p_objEtiquetaEldetiaZebra.Dados(x).RazSocialP2)
                dad.Last.sbAdicionaValorAColuna("ENDERECOP1", p_objEtiquetaEldetiaZebra.Dados(x).EnderecoP1)
                dad.Last.sbAdicionaValorAColuna("ENDERECOP2", p_objEtiquetaEldetiaZebra.Dados(x).EnderecoP2)
                dad.Last.sbAdicionaValorAColuna("ITEMDESCRICAOP1", p_objEtiquetaEldetiaZebra.Dados(x).ItemDescricaoP1)
                dad.Last.sbAdicionaValorAColuna("ITEMDESCRICAOP2", p_objEtiquetaEldetiaZebra.Dados(x).ItemDescricaoP2)
                dad.Last.sbAdicionaValorAColuna("DATAIMPRESSAO", p_objEtiquetaEldetiaZebra.Dados(x).DataImpressao)
                dad.Last.sbAdicionaValorAColuna("NUMCODBARRA", p_objEtiquetaEldetiaZebra.Dados(x).NumCodBarra)
                dad.Last.sbAdicionaValorAColuna("RAZSOCIALP3", p_objEtiquetaEldetiaZebra.Dados(x).RazSocialP3)
                dad.Last.sbAdicionaValorAColuna("ENDERECOP3", p_objEtiquetaEldetiaZebra.Dados(x).EnderecoP3)

                ' The barcode is drawn only when CodigoDeBarras0 is non-blank after trimming. The
                ' NUMCODBARRA text column is filled either way.
                If p_objEtiquetaEldetiaZebra.Dados(x).CodigoDeBarras0.Trim() <> "" Then
                    dad.Last.sbAdicionaCodigoDeBarra(Impressao.basCodigoDeBarra.enmTipoCodigo.Code128, p_objEtiquetaEldetiaZebra.Dados(x).CodigoDeBarras0, 20, 60, 3, 8, False)
                End If
                intQtdLinhasDisponiveis = intQtdLinhasDisponiveis + 1
            Next x
            Return dad

        Catch ex As Exception

            Throw ex

        End Try


    End Function

    ''' <summary>
    ''' Every page gets the same eleven columns. Split fields are stacked four units apart:
    ''' RAZSOCIALP1/P2/P3 at 36, 40 and 44, ENDERECOP1/P2/P3 at 49, 53 and 57, and
    ''' ITEMDESCRICAOP1/P2 at 62 and 66. Moving one row means moving its caption in fnMontaEstrutura
    ''' too.
    ''' </summary>
    Private Function fnMontaPagina(p_objEtiquetaEldetiaZebra As basEtiquetaEldetiaZebra, ByVal p_intNumPagina As Integer) As basDadoPagina

        Try

            Dim pag As New basDadoPagina

            pag.sbAdicionaColuna("INFOPRINCIPAL", Color.Black, "ARIAL", 12, 33, 5, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            pag.sbAdicionaColuna("RAZSOCIALP1", Color.Black, "ARIAL", 11, 16, 36, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)
            pag.sbAdicionaColuna("RAZSOCIALP2", Color.Black, "ARIAL", 11, 16, 40, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)
            pag.sbAdicionaColuna("ENDERECOP1", Color.Black, "ARIAL", 11, 11, 49, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)
            pag.sbAdicionaColuna("ENDERECOP2", Color.Black, "ARIAL", 11, 11, 53, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)
            pag.sbAdicionaColuna("ITEMDESCRICAOP1", Color.Black, "ARIAL", 11, 11, 62, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)
            pag.sbAdicionaColuna("ITEMDESCRICAOP2", Color.Black, "ARIAL", 11, 11, 66, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)
            ' Right-aligned at the lowest vertical position (71), below the item rows that end at
            ' 66.
            pag.sbAdicionaColuna("DATAIMPRESSAO", Color.Black, "ARIAL", 11, 70, 71, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Direita, 0)

            ' Bold and left-aligned at 33 like INFOPRINCIPAL, sitting at 31 between that header
            ' (5) and the first client row (36).
            pag.sbAdicionaColuna("NUMCODBARRA", Color.Black, "ARIAL", 11, 33, 31, FontStyle.Bold, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Esquerda, 0)
            ' Declared after the other columns but placed at 44, directly under RAZSOCIALP2 at 40.
            pag.sbAdicionaColuna("RAZSOCIALP3", Color.Black, "ARIAL", 11, 16, 44, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)
            ' Placed at 57, directly under ENDERECOP2 at 53 and above the Item caption at 62.
            pag.sbAdicionaColuna("ENDERECOP3", Color.Black, "ARIAL", 11, 11, 57, FontStyle.Regular, 0, 0, basAlinhamento.enmAlinVertical.Topo, basAlinhamento.enmAlinHorizontal.Centro, 0)

            Return pag

        Catch ex As Exception

            Throw ex

        End Try

    End Function

End Class
