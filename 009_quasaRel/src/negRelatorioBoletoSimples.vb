' Lays out Brazilian bank payment slips (boletos) from a basBoletoSimples on A4 portrait pages.
' Each page has a payer's receipt at the top and the compensation slip below it. The result goes
' to Impressao.NegImprimir, either to print or preview or to write a PDF. Both public entry points
' call fnMontaImpressao, which combines four things: page options, a #-key substitution table
' built from the header, the fixed lines and labels from fnMontaEstrutura, and the per-page values
' from fnMontaDados. fnMontaDados asks fnMontaPagina for a page with logos and named column
' positions, then fills those columns by the same names, so the two name lists must match. Both
' entry points write the instance's two fields, so overlapping calls on one instance replace each
' other's objects.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports Impressao.basImpressao
Imports Impressao.basConfiguracao
Imports Impressao.basDadoPagina
Imports Impressao.basEstrutura

Public Class negRelatorioBoletoSimples

#Region "Atributos"

    ''' <summary>
    ''' Holds the layout last built by either public method. It is not cleared afterwards, unlike
    ''' objNegImpressao.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    ''' <summary>
    ''' Printer/PDF engine created fresh at the start of each public call. It is set back to Nothing
    ''' only when that call finishes without an exception.
    ''' </summary>
    Private objNegImpressao As Impressao.NegImprimir

    ''' <summary>
    ''' Number of Dados entries fnMontaDados places on a page before it starts a new one; at 1, each
    ''' entry gets its own page. fnMontaPagina registers a single position per column name, so a
    ''' page's layout holds one entry's values.
    ''' </summary>
    Const CONST_IntQtdLinhas As Integer = 1
    ''' <summary>
    ''' Left and top margins, passed unchanged to BordaEsquerda and BordaSuperior in
    ''' fnMontaImpressao.
    ''' </summary>
    Const CONST_BordaEsquerda As Single = 5
    Const CONST_BordaSuperior As Single = 5

#End Region


#Region "Métodos Públicos"

    ''' <summary>
    ''' Builds the full layout and sends it down NegImprimir's print path. p_blnVisualizar only sets
    ''' Preview, while ExibeDialogo is set to True in every case. Exceptions from building or
    ''' printing propagate to the caller.
    ''' </summary>
    Public Sub sbImprimir(ByVal p_objBoletoSimples As basBoletoSimples, ByVal p_blnVisualizar As Boolean)
        Try
            objNegImpressao = New Impressao.NegImprimir
            ' The layout is built after the engine is created, so an exception while building
            ' leaves objNegImpressao assigned.
            objImpressao = fnMontaImpressao(p_objBoletoSimples, p_blnVisualizar)

            objNegImpressao.sbImprimir(objImpressao)

            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same build as sbImprimir but with Preview forced to False, then handed to sbImprimirPdf
    ''' together with the path in p_strCaminho.
    ''' </summary>
    Public Sub sbGerarPDF(ByVal p_objBoletoSimples As basBoletoSimples, ByVal p_strCaminho As String)
        Try
            objNegImpressao = New Impressao.NegImprimir
            objImpressao = fnMontaImpressao(p_objBoletoSimples, False)

            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region


#Region "Métodos Privados"

    ''' <summary>
    ''' Assembles the four parts NegImprimir receives: page configuration, substitution table, fixed
    ''' structure and per-page data. Each builder reads the same p_objBoletoSimples. The header
    ''' feeds the #-keys, the logo choice and the Bradesco/BancoDoNordeste layout variants, while
    ''' Dados feeds the pages.
    ''' </summary>
    Private Function fnMontaImpressao(ByVal p_objBoletoSimples As basBoletoSimples, ByVal p_blnVisualizar As Boolean) As Impressao.basImpressao
        Dim objImpress As Impressao.basImpressao

        Try
            objImpress = New Impressao.basImpressao
            With objImpress.Configuracao
                .Preview = p_blnVisualizar
                .ExibeDialogo = True
                .Orientacao = enmOrientacao.Retrato
                ' Height 297 and width 210 with Retrato orientation; every ruled line in
                ' fnMontaEstrutura ends at or before x 200, inside the 210 width.
                With .Tamanho 'Padrão A4
                    .Altura = 297
                    .Largura = 210
                End With
                .BordaEsquerda = CONST_BordaEsquerda
                .BordaSuperior = CONST_BordaSuperior
                ' These keys are matched against the #-placeholders in fnMontaEstrutura's texts,
                ' so renaming a key on one side means renaming it on the other.
                .PadroesDeSubstituicao = fnMontaMatrizDeSubstituicao(p_objBoletoSimples)
            End With
            ' The structure is built once per call and depends on the header only (through the
            ' Bradesco check), whereas Dados gets one page per entry.
            objImpress.Estrutura = fnMontaEstrutura(p_objBoletoSimples)
            objImpress.Dados = fnMontaDados(p_objBoletoSimples)

            Return objImpress
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps the three #-keys used in fnMontaEstrutura to header values, so the beneficiary name,
    ''' CNPJ and address come from Cabecalho rather than from the Dados entries.
    ''' </summary>
    Private Function fnMontaMatrizDeSubstituicao(p_objBoletoSimples As basBoletoSimples) As Impressao.basPadroesDeSubstituicao
        Dim objMatriz As Impressao.basPadroesDeSubstituicao

        Try
            objMatriz = New Impressao.basPadroesDeSubstituicao
            ' Each entry is added first and then filled through Padrao.Last, so the Chave and
            ' Valor assignments must directly follow their Add.
            objMatriz.Padrao.Add(New Impressao.basPadrao)
            objMatriz.Padrao.Last.Chave = "#BeneficiarioNome"
            objMatriz.Padrao.Last.Valor = p_objBoletoSimples.Cabecalho.SubsBeneficiarioNome

            objMatriz.Padrao.Add(New Impressao.basPadrao)
            objMatriz.Padrao.Last.Chave = "#BeneficiarioCNPJ"
            objMatriz.Padrao.Last.Valor = p_objBoletoSimples.Cabecalho.SubsBeneficiarioCNPJ

            objMatriz.Padrao.Add(New Impressao.basPadrao)
            objMatriz.Padrao.Last.Chave = "#BeneficiarioEndereco"
            objMatriz.Padrao.Last.Valor = p_objBoletoSimples.Cabecalho.SubsBeneficiarioEndereco

            Return objMatriz
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds the fixed drawing: ruled lines for the receipt (y 14 to 65) and the compensation slip
    ''' (y 82 to 187), two dashed separator texts, and the printed labels. Texts are created with
    ''' sbAdicionaTexto and receive their string through Textos.Last.sbAdicionaValor, so each value
    ''' call must come right after its text call. Lines take colour, a second value (0.75 on borders
    ''' and dividers, 0 on inner rules), then x1, y1, x2, y2, as the commented horizontal line below
    ''' shows.
    ''' </summary>
    Private Function fnMontaEstrutura(ByVal p_objBoletoSimples As basBoletoSimples) As Impressao.basEstrutura
        Dim objEstrutura As Impressao.basEstrutura

        Try
            objEstrutura = New Impressao.basEstrutura

            objEstrutura.sbAdicionaCirculo(Drawing.Color.Black, 0, 0, 0, 0, 0)

            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 2, 24, 200, 24) 'Horizontal (linha horizontal superior do recibo do pagador)
            ' Vertical dividers at x 40 and x 60, from y 14 down to the top border at 24, box the
            ' cell where fnMontaPagina puts the bank code at x 41, y 19.5.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 40, 14, 40, 24)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 60, 14, 60, 24)
            ' Vertical rule at x 155 splits the receipt into a left area and a right column of
            ' value boxes that runs to x 200.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 24, 155, 65)
            ' Rules every 8 units (32, 40, 48, 56) cut the right column into five boxes. Each
            ' label sits 2 below its rule, so rule 24 gives label y 26 and rule 32 gives 34.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 32, 200, 32)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 40, 200, 40)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 48, 200, 48)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 56, 200, 56)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 2, 65, 200, 65) 'Horizontal (linha horizontal inferior do recibo do pagador)

            ' Compensation slip header: the same pattern as the receipt header shifted down by 68
            ' (14→82, 24→92). This matches the 68 gap between the two logo tops and between the
            ' two bank code positions in fnMontaPagina.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 2, 92, 200, 92)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 40, 82, 40, 92)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 60, 82, 60, 92)
            ' Right column divider for the compensation slip, from 92 down to the border at 165.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 92, 155, 165)
            ' Full-width rules at 100, 108, 116 and 124 form the left-side rows. Below 124, only
            ' the right column keeps 8-unit rows, at 132 to 156.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 2, 100, 200, 100)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 2, 108, 200, 108)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 2, 116, 200, 116)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 2, 124, 200, 124)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 132, 200, 132)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 140, 200, 140)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 148, 200, 148)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 155, 156, 200, 156)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 2, 165, 200, 165)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0.75, 2, 187, 200, 187)

            ' Cell dividers inside the two document-data rows. The first row (108–116) uses x 41,
            ' 75, 105 and 120; the second (116–124) uses x 60, 75 and 120. The labels for these
            ' cells sit one unit to the right of their divider.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 41, 108, 41, 116)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 75, 108, 75, 124)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 105, 108, 105, 116)
            ' The x 120 divider stops at 119 and resumes at 122, leaving a gap around y 120.5
            ' where the centred X text is drawn at the end of this method.
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 120, 108, 120, 119)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 120, 122, 120, 124)
            objEstrutura.sbAdicionaLinha(Drawing.Color.Black, 0, 60, 116, 60, 124)

            ' A bold 9-point row of dashes drawn as text at y 10, above the receipt; a second one
            ' at y 80 separates the receipt from the compensation slip.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 2, 10, FontStyle.Bold, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -")

            ' Beneficiary label at x 62, with two value lines at x 80, y 18 and 22, right of the
            ' bank code divider at 60. Their #-placeholders are filled from
            ' fnMontaMatrizDeSubstituicao's table.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 62, 16, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Beneficiário:")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 80, 18, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("#BeneficiarioNome - #BeneficiarioCNPJ")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 80, 22, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("#BeneficiarioEndereco")
            ' Right-column labels start at x 156, one unit inside the rule at 155, at y 26, 34,
            ' 42, 50 and 58. fnMontaPagina puts each matching value 4 lower (30, 38, 46, 54, 62).
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 26, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Vencimento")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 34, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Nosso Número")
            ' Title in bold 10-point at y 13, in the header band above the receipt's top border at
            ' 24.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 10, 166, 13, FontStyle.Bold, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Recibo do Pagador")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 42, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Número do Documento")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 50, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Agencia / Código do Beneficiário")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 58, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor do Documento")

            ' Receipt footer labels below the border at 65. The payer label is at y 67
            ' (PAGADORPAGADOR is printed at y 71), and mechanical authentication is at x 130 on
            ' the same row.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 67, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Pagador")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 130, 67, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Autenticação Mecânica")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 78, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Sacador / Avalista")

            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 2, 80, FontStyle.Bold, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -")

            ' Compensation right-column labels run from 94 to 158 every 8 units, each 2 below its
            ' rule. Values appear 4 lower, e.g. label 94 with VENCIMENTOSACADOR at 98.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 94, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Vencimento")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 102, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Agencia / Código do Beneficiário")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 110, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Nosso Número")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 118, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor do Documento")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 126, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(-) Desconto")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 134, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Acréscimo")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 142, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Mora")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 150, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(+) Outros Acréscimos")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 156, 158, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(=) Valor Cobrado")

            ' Left labels of the first two rows: Local de Pagamento at 94, whose value is printed
            ' at x 10, y 98, and Beneficiário at 102.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 94, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Local de Pagamento")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 102, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Beneficiário")

            ' Bradesco prints the name and CNPJ on the Beneficiário row at x 18, y 102.8, right of
            ' the label, plus the address in 6-point at y 106. Every other bank gets only the name
            ' and CNPJ at x 10, y 106, with no address in this slip.
            If p_objBoletoSimples.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.Bradesco Then
                objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 18, 102.8, FontStyle.Regular, 0, 0,
                                             Impressao.basAlinhamento.enmAlinVertical.Top,
                                             Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
                objEstrutura.Textos.Last.sbAdicionaValor("#BeneficiarioNome - #BeneficiarioCNPJ")
                objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 6, 18, 106, FontStyle.Regular, 0, 0,
                                             Impressao.basAlinhamento.enmAlinVertical.Top,
                                             Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
                objEstrutura.Textos.Last.sbAdicionaValor("#BeneficiarioEndereco")
            Else
                objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 10, 106, FontStyle.Regular, 0, 0,
                                             Impressao.basAlinhamento.enmAlinVertical.Top,
                                             Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
                objEstrutura.Textos.Last.sbAdicionaValor("#BeneficiarioNome - #BeneficiarioCNPJ")
            End If

            ' Row labels at y 110 and 118, just below the rules at 108 and 116; fnMontaPagina puts
            ' their values at 114 and 122.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 110, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Documento")

            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 118, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Carteira")
            ' Instructions label at 126, with the beneficiary-responsibility note at x 95 on the
            ' same line; INSTRUCOESSACADOR is printed from y 133.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 126, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Instruções")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 95, 126, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("(Texto de responsabilidade do Beneficiário)")

            ' Payer block of the compensation slip between 165 and 187: payer label at 167,
            ' guarantor label at 185, and the authentication caption below the border at y 190.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 167, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Pagador")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 2, 185, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Sacador / Avalista")

            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 128, 190, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Autenticação Mecânica - FICHA DE COMPENSAÇÃO")

            ' Labels of the first document-data row, each one unit right of a divider (41→42,
            ' 75→76, 105→106, 120→121).
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 42, 110, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Número do Documento")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 76, 110, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie Documento")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 106, 110, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Aceite")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 121, 110, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Data do Processamento")
            ' Second-row labels: Espécie at 61, right of the divider at 60; Quantidade at 76;
            ' Valor at 121.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 61, 118, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Espécie")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 76, 118, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Quantidade")
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 8, 121, 118, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Left, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("Valor")

            ' Centred X placed in the gap left in the x 120 divider between 119 and 122.
            objEstrutura.sbAdicionaTexto(Drawing.Color.Black, "ARIAL", 9, 120, 120.5, FontStyle.Regular, 0, 0,
                                         Impressao.basAlinhamento.enmAlinVertical.Top,
                                         Impressao.basAlinhamento.enmAlinHorizontal.Center, 0, False, 0)
            objEstrutura.Textos.Last.sbAdicionaValor("X")

            Return objEstrutura
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the list of pages. One page is created before the loop. Each Dados entry then writes
    ''' its values into the named columns of the last page, and a new page starts when the current
    ''' one already holds CONST_IntQtdLinhas entries. With an empty Dados, the list still holds one
    ''' page with logos and column positions but no values. Errors are logged here before being
    ''' rethrown, unlike in the other builders.
    ''' </summary>
    Private Function fnMontaDados(ByVal p_objBoletoSimples As basBoletoSimples) As List(Of Impressao.basDadoPagina)
        Dim lst As List(Of Impressao.basDadoPagina)

        Try
            lst = New List(Of Impressao.basDadoPagina)

            Dim intNumPagina As Integer = 1
            Dim intQtdLinhasImpressao As Integer = 0
            lst.Add(fnMontaPagina(p_objBoletoSimples, intNumPagina))

            For I = 0 To p_objBoletoSimples.Dados.Count - 1
                ' Page break check before filling. With the limit at 1, entry 0 fills page 1 and
                ' the count becomes 1. Entry 1 then sees 1 >= 1 and starts page 2 with the count
                ' reset to 0, so three entries give three pages.
                If intQtdLinhasImpressao >= CONST_IntQtdLinhas Then
                    intNumPagina = intNumPagina + 1

                    lst.Add(fnMontaPagina(p_objBoletoSimples, intNumPagina))

                    intQtdLinhasImpressao = 0
                End If

                ' Column names must match those registered in fnMontaPagina exactly, including the
                ' spelling DATAPROCESAMENTOSACADOR used in both places. Values always go to
                ' lst.Last, the page settled by the check above.
                lst.Last.sbAdicionaValorAColuna("CODIGOBANCO", p_objBoletoSimples.Dados.Item(I).CodigoBanco)
                lst.Last.sbAdicionaValorAColuna("VENCIMENTORECIBO", p_objBoletoSimples.Dados.Item(I).VencimentoRecibo)
                lst.Last.sbAdicionaValorAColuna("NOSSONUMERORECIBO", p_objBoletoSimples.Dados.Item(I).NossoNumeroRecibo)
                lst.Last.sbAdicionaValorAColuna("NUMERODOCUMENTORECIBO", p_objBoletoSimples.Dados.Item(I).NumeroDocumentoRecibo)
                lst.Last.sbAdicionaValorAColuna("AGENCIACODIGOBENEFICIARIORECIBO", p_objBoletoSimples.Dados.Item(I).AgenciaCodigoBeneficiarioRecibo)
                ' Only three money values pass through fnFormataValorMonetario (with 2, False,
                ' False): the receipt's document value and the slip's document and charged values.
                ' Discount, addition, mora, other and unit values are written as they arrive in
                ' Dados.
                lst.Last.sbAdicionaValorAColuna("VALORDOCUMENTORECIBO", sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(p_objBoletoSimples.Dados.Item(I).ValorDocumentoRecibo, 2, False, False))
                lst.Last.sbAdicionaValorAColuna("CODIGOBANCO2", p_objBoletoSimples.Dados.Item(I).CodigoBanco2)
                lst.Last.sbAdicionaValorAColuna("LINHADIGITAVEL", p_objBoletoSimples.Dados.Item(I).LinhaDigitavel)
                lst.Last.sbAdicionaValorAColuna("VENCIMENTOSACADOR", p_objBoletoSimples.Dados.Item(I).VencimentoSacador)
                lst.Last.sbAdicionaValorAColuna("AGENCIACODIGOBENEFICIARIOSACADOR", p_objBoletoSimples.Dados.Item(I).AgenciaCodigoBeneficiarioSacador)
                lst.Last.sbAdicionaValorAColuna("NOSSONUMEROSACADOR", p_objBoletoSimples.Dados.Item(I).NossoNumeroSacador)
                lst.Last.sbAdicionaValorAColuna("VALORDOCUMENTOSACADOR", sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(p_objBoletoSimples.Dados.Item(I).ValorDocumentoSacador, 2, False, False))
                lst.Last.sbAdicionaValorAColuna("VALORDESCONTOSACADOR", p_objBoletoSimples.Dados.Item(I).ValorDescontoSacador)
                lst.Last.sbAdicionaValorAColuna("VALORACRESCIMOSACADOR", p_objBoletoSimples.Dados.Item(I).ValorAcrescimoSacador)
                lst.Last.sbAdicionaValorAColuna("VALORMORASACADOR", p_objBoletoSimples.Dados.Item(I).ValorMoraSacador)
                lst.Last.sbAdicionaValorAColuna("VALOROUTROSSACADOR", p_objBoletoSimples.Dados.Item(I).ValorOutrosSacador)
                lst.Last.sbAdicionaValorAColuna("VALORCOBRADOSACADOR", sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(p_objBoletoSimples.Dados.Item(I).ValorCobradoSacador, 2, False, False))
                lst.Last.sbAdicionaValorAColuna("LOCALPAGAMENTO", p_objBoletoSimples.Dados.Item(I).LocalPagamento)
                lst.Last.sbAdicionaValorAColuna("DATADOCUMENTOSACADOR", p_objBoletoSimples.Dados.Item(I).DataDocumentoSacador)
                lst.Last.sbAdicionaValorAColuna("NUMERODOCUMENTOSACADOR", p_objBoletoSimples.Dados.Item(I).NumeroDocumentoSacador)
                lst.Last.sbAdicionaValorAColuna("ESPECIEDOCUMENTOSACADOR", p_objBoletoSimples.Dados.Item(I).EspecieDocumentoSacador)
                lst.Last.sbAdicionaValorAColuna("ACEITESACADOR", p_objBoletoSimples.Dados.Item(I).AceiteSacador)
                lst.Last.sbAdicionaValorAColuna("DATAPROCESAMENTOSACADOR", p_objBoletoSimples.Dados.Item(I).DataProcesamentoSacador)
                lst.Last.sbAdicionaValorAColuna("CARTEIRASACADOR", p_objBoletoSimples.Dados.Item(I).CarteiraSacador)
                lst.Last.sbAdicionaValorAColuna("ESPECIESACADOR", p_objBoletoSimples.Dados.Item(I).EspecieSacador)
                lst.Last.sbAdicionaValorAColuna("QUANTIDADESACADOR", p_objBoletoSimples.Dados.Item(I).QuantidadeSacador)
                lst.Last.sbAdicionaValorAColuna("VALORUNITARIOSACADOR", p_objBoletoSimples.Dados.Item(I).ValorUnitarioSacador)
                lst.Last.sbAdicionaValorAColuna("INSTRUCOESSACADOR", p_objBoletoSimples.Dados.Item(I).InstrucoesSacador)
                lst.Last.sbAdicionaValorAColuna("INSTRUCOESPAGADOR", p_objBoletoSimples.Dados.Item(I).InstrucoesPagador)
                lst.Last.sbAdicionaValorAColuna("PAGADORPAGADOR", p_objBoletoSimples.Dados.Item(I).PagadorPagador)
                lst.Last.sbAdicionaValorAColuna("ENDERECOPAGADOR", p_objBoletoSimples.Dados.Item(I).EnderecoPagador)
                lst.Last.sbAdicionaValorAColuna("PAGADORSACADOR", p_objBoletoSimples.Dados.Item(I).PagadorSacador)

                ' The barcode is added only when CodigoDeBarras0 has non-blank text, so a blank or
                ' whitespace value leaves the page without one. A Nothing value would raise in
                ' Trim and reach the catch below.
                If p_objBoletoSimples.Dados.Item(I).CodigoDeBarras0.Trim <> "" Then
                    ' Interleaved 2 of 5 is a numeric symbology that encodes digits in pairs; the
                    ' position and size values are passed as they stand.
                    lst.Last.sbAdicionaCodigoDeBarra(
                            Impressao.basCodigoDeBarra.enmTipoCodigo.Interleaved2of5,
                            p_objBoletoSimples.Dados.Item(I).CodigoDeBarras0,
                            18, 160, 8, 195, False)
                End If
                ' Counts entries on the current page; it is reset only when a new page is added.
                intQtdLinhasImpressao = intQtdLinhasImpressao + 1
            Next

            Return lst
        Catch ex As Exception
            ' Records the exception message with fixed user and module strings before rethrowing,
            ' so a failure while filling pages is logged even if the caller also handles it.
            sa_glo_Componentes.NegLog.sbGravaLog("usuario", "boleto corporate", ex.Message, "sa_fin_boleto", "montadados", False, 0)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates one page holding the bank logos, the cut icon and the position, font and alignment
    ''' of each named column; fnMontaDados adds the values later through the same names. The only
    ''' header value that changes the layout is the bank: it selects the logo and its size, and
    ''' BancoDoNordeste gets a smaller payment-place font.
    ''' </summary>
    Private Function fnMontaPagina(ByVal p_objBoletoSimples As basBoletoSimples, ByVal p_intNumPagina As Integer) As Impressao.basDadoPagina
        Dim objPagina As Impressao.basDadoPagina

        Try

            objPagina = New Impressao.basDadoPagina
            'logo
            Dim imgLogo As Drawing.Image = Nothing
            Dim dblLarguraLogo As Double
            ' Default logo height is 10, with tops at 13 (receipt) and 81 (compensation slip). The
            ' two tops differ by 68, the same shift as the slip's header lines.
            Dim dblAlturaLogo As Double = 10
            Dim dblTop1 As Double = 13
            Dim dblTop2 As Double = 81

            ' Banco do Brasil, Itaú and Santander keep the defaults; the other five listed banks
            ' use height 7 with tops 16 and 84. The bottom edge stays at 23 either way (13 + 10
            ' and 16 + 7), just above the receipt border at 24. A bank with no Case leaves imgLogo
            ' as Nothing.
            Select Case p_objBoletoSimples.Cabecalho.Banco
                Case basCabecalhoBoletoSimples.enm_Bancos.BancoDoBrasil
                    imgLogo = My.Resources.logoBB
                Case basCabecalhoBoletoSimples.enm_Bancos.Bradesco
                    imgLogo = My.Resources.LogoBradesco
                    dblAlturaLogo = 7
                    dblTop1 = 16
                    dblTop2 = 84
                Case basCabecalhoBoletoSimples.enm_Bancos.Caixa
                    imgLogo = My.Resources.LogoCaixa
                    dblAlturaLogo = 7
                    dblTop1 = 16
                    dblTop2 = 84
                Case basCabecalhoBoletoSimples.enm_Bancos.HSBC
                    imgLogo = My.Resources.LogoHSBC
                    dblAlturaLogo = 7
                    dblTop1 = 16
                    dblTop2 = 84
                Case basCabecalhoBoletoSimples.enm_Bancos.Itau
                    imgLogo = My.Resources.LogoItau
                Case basCabecalhoBoletoSimples.enm_Bancos.Santander
                    imgLogo = My.Resources.LogoSantander
                Case basCabecalhoBoletoSimples.enm_Bancos.BancoDoNordeste
                    imgLogo = My.Resources.LogoBN
                    dblAlturaLogo = 7
                    dblTop1 = 16
                    dblTop2 = 84
                Case basCabecalhoBoletoSimples.enm_Bancos.Safra
                    imgLogo = My.Resources.LogoSafra
                    dblAlturaLogo = 7
                    dblTop1 = 16
                    dblTop2 = 84
            End Select

            ' With no logo chosen, both image calls are skipped and the page carries only the icon
            ' and the columns.
            If Not imgLogo Is Nothing Then
                ' The returned value is used as the drawn width. It is derived from the image's
                ' pixel height and width and the target height; only the height is fixed by this
                ' method.
                dblLarguraLogo = sa_glo_FuncoesGlobais.Globais.fnAlturaProprocional(imgLogo.Height, dblAlturaLogo, imgLogo.Width)
                ' The same image is placed twice at x 2, once per section, at dblTop1 and dblTop2.
                objPagina.sbAdicionaImagem(imgLogo, dblAlturaLogo, dblLarguraLogo, 2, dblTop1, 100, False)
                objPagina.sbAdicionaImagem(imgLogo, dblAlturaLogo, dblLarguraLogo, 2, dblTop2, 100, False)
            End If

            objPagina.sbAdicionaIcone(Impressao.basIcone.enmIcones.Corte, 5, 7, 187, 78, 0)

            ' Bank code in 18-point bold at x 41, y 19.5, in the cell boxed by the structure's
            ' dividers at x 40 and 60 between y 14 and 24.
            objPagina.sbAdicionaColuna("CODIGOBANCO", Drawing.Color.Black, "ARIAL", 18, 41, 19.5, FontStyle.Bold, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            ' Receipt value column, right-aligned at x 195 inside the 155–200 box. Each value sits
            ' 4 below its label, from label 26 → value 30 up to label 58 → value 62.
            objPagina.sbAdicionaColuna("VENCIMENTORECIBO", Drawing.Color.Black, "ARIAL", 9, 195, 30, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("NOSSONUMERORECIBO", Drawing.Color.Black, "ARIAL", 9, 195, 38, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("NUMERODOCUMENTORECIBO", Drawing.Color.Black, "ARIAL", 9, 195, 46, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("AGENCIACODIGOBENEFICIARIORECIBO", Drawing.Color.Black, "ARIAL", 9, 195, 54, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALORDOCUMENTORECIBO", Drawing.Color.Black, "ARIAL", 9, 195, 62, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)

            ' The slip's bank code is the receipt's position shifted by 68 (19.5 → 87.5). The
            ' digitable line follows at x 65, right of the divider at 60.
            objPagina.sbAdicionaColuna("CODIGOBANCO2", Drawing.Color.Black, "ARIAL", 18, 41, 87.5, FontStyle.Bold, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            objPagina.sbAdicionaColuna("LINHADIGITAVEL", Drawing.Color.Black, "ARIAL", 12, 65, 89, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            ' Slip value column, right-aligned at 195 from 98 to 162 in steps of 8, each 4 below
            ' its label from fnMontaEstrutura.
            objPagina.sbAdicionaColuna("VENCIMENTOSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 98, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("AGENCIACODIGOBENEFICIARIOSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 106, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("NOSSONUMEROSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 114, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALORDOCUMENTOSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 122, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALORDESCONTOSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 130, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALORACRESCIMOSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 138, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALORMORASACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 146, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALOROUTROSSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 154, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALORCOBRADOSACADOR", Drawing.Color.Black, "ARIAL", 9, 195, 162, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            ' BancoDoNordeste gets the payment-place text in 5-point instead of 9-point, at the
            ' same x 10, y 98; all other banks use 9.
            If p_objBoletoSimples.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.BancoDoNordeste Then
                objPagina.sbAdicionaColuna("LOCALPAGAMENTO", Drawing.Color.Black, "ARIAL", 5, 10, 98, FontStyle.Regular, 0, 0,
                                           Impressao.basAlinhamento.enmAlinVertical.Top,
                                           Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            Else
                objPagina.sbAdicionaColuna("LOCALPAGAMENTO", Drawing.Color.Black, "ARIAL", 9, 10, 98, FontStyle.Regular, 0, 0,
                                           Impressao.basAlinhamento.enmAlinVertical.Top,
                                           Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            End If
            ' Row values at y 114 under the labels at 110. Three are left-aligned at 10, 45 and
            ' 128; two are centred at 90 and 112, the middles of the cells bounded by dividers
            ' 75–105 and 105–120.
            objPagina.sbAdicionaColuna("DATADOCUMENTOSACADOR", Drawing.Color.Black, "ARIAL", 9, 10, 114, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            objPagina.sbAdicionaColuna("NUMERODOCUMENTOSACADOR", Drawing.Color.Black, "ARIAL", 9, 45, 114, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            objPagina.sbAdicionaColuna("ESPECIEDOCUMENTOSACADOR", Drawing.Color.Black, "ARIAL", 9, 90, 114, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Center, 0)
            objPagina.sbAdicionaColuna("ACEITESACADOR", Drawing.Color.Black, "ARIAL", 9, 112, 114, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Center, 0)
            objPagina.sbAdicionaColuna("DATAPROCESAMENTOSACADOR", Drawing.Color.Black, "ARIAL", 9, 128, 114, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            ' Second row at y 122: carteira and espécie left-aligned at 10 and 62. Quantity is
            ' right-aligned at 116, before the divider at 120, and unit value at 151, before the
            ' column rule at 155.
            objPagina.sbAdicionaColuna("CARTEIRASACADOR", Drawing.Color.Black, "ARIAL", 9, 10, 122, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            objPagina.sbAdicionaColuna("ESPECIESACADOR", Drawing.Color.Black, "ARIAL", 9, 62, 122, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            objPagina.sbAdicionaColuna("QUANTIDADESACADOR", Drawing.Color.Black, "ARIAL", 9, 116, 122, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            objPagina.sbAdicionaColuna("VALORUNITARIOSACADOR", Drawing.Color.Black, "ARIAL", 9, 151, 122, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Right, 0)
            ' Sacador instructions start at y 133, below the Instruções label at 126.
            objPagina.sbAdicionaColuna("INSTRUCOESSACADOR", Drawing.Color.Black, "ARIAL", 9, 10, 133, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)

            ' Payer instructions go in the receipt's left area at y 30, below the beneficiary
            ' lines at 18 and 22.
            objPagina.sbAdicionaColuna("INSTRUCOESPAGADOR", Drawing.Color.Black, "ARIAL", 9, 10, 30, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            ' PAGADORPAGADOR sits in the receipt under its label at 67. PAGADORSACADOR and
            ' ENDERECOPAGADOR sit in the slip's payer block at 171 and 176, so the payer address
            ' is printed only in the compensation slip.
            objPagina.sbAdicionaColuna("PAGADORPAGADOR", Drawing.Color.Black, "ARIAL", 9, 10, 71, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            objPagina.sbAdicionaColuna("PAGADORSACADOR", Drawing.Color.Black, "ARIAL", 9, 10, 171, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)
            objPagina.sbAdicionaColuna("ENDERECOPAGADOR", Drawing.Color.Black, "ARIAL", 9, 10, 176, FontStyle.Regular, 0, 0,
                                       Impressao.basAlinhamento.enmAlinVertical.Top,
                                       Impressao.basAlinhamento.enmAlinHorizontal.Left, 0)

            Return objPagina
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
