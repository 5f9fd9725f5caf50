' Turns a basEtiquetasEldetia record list into pages of labels and sends them to a printer, an
' external viewer or a PDF file. Both Friend entry points go through fnMontaImpressao, which sets
' a fixed portrait page and gets the page list from fnMontaDados. fnMontaDados asks fnMontaPagina
' for each page's captions and empty named fields, then fills those fields by name and adds a
' barcode per record. Slots form a three-column, four-row grid placed by the two offset constants,
' so fnMontaPagina and the barcode mapping in fnMontaDados must agree on slot order. Each entry
' point overwrites both instance fields.
Imports System.Drawing
Imports System.IO
Imports sa_glo_FuncoesGlobais.Globais

''' <summary>
''' Holds the label layout rules; the only instance state is the job being built and the printing
''' helper used to output it, so one instance builds one job at a time.
''' </summary>
Public Class negRelatorioEtiquetasEldetia

    ''' <summary>
    ''' The job most recently built by sbImprimir or sbGerarPDF; it stays assigned after the call
    ''' returns, while fnMontaImpressao builds into a local of the same name that hides this field.
    ''' </summary>
    Private objImpressao As Impressao.basImpressao
    ''' <summary>
    ''' Printing helper created fresh at the start of each output call and set to Nothing once the
    ''' job has been handed over without an exception.
    ''' </summary>
    Private objNegImpressao As Impressao.NegImprimir

#Region "Constantes"
    ''' <summary>
    ''' Labels per page; fnMontaDados starts a new page when its slot counter reaches this value,
    ''' and fnMontaPagina creates the twelfth slot only when at least this many records remain.
    ''' </summary>
    Private Const CONST_IntQtdLinhas As Integer = 12
    ''' <summary>
    ''' Both margins passed to the page configuration are zero, so every slot coordinate in this
    ''' class is used without any margin added by this code.
    ''' </summary>
    Private Const CONST_BordaEsquerda As Single = 0
    Private Const CONST_BordaSuperior As Single = 0
    ''' <summary>
    ''' Horizontal distance between label columns; three columns span 3 × 70 = 210, the page width
    ''' set in fnMontaImpressao. A slot in column c has its texts shifted by 70 × c, so column 2
    ''' starts at 140.
    ''' </summary>
    Private Const CONST_DESLOCAMENTOX As Single = 70
    ''' <summary>
    ''' Vertical distance between label rows; a slot in row r is shifted by 76.25 × r, so row 3
    ''' begins at 228.75 and its Item line at 50 + 228.75 = 278.75, still inside the page height of
    ''' 297.
    ''' </summary>
    Private Const CONST_DESLOCAMENTOY As Single = 76.25
#End Region

    ''' <summary>
    ''' Builds the job and either prints it directly (p_blnVisualizar False) or opens it in an
    ''' external viewer (True). The same flag also becomes the job's Preview setting, so the built
    ''' job agrees with the path taken here.
    ''' </summary>
    Friend Sub sbImprimir(p_objEtiquetasEldetia As basEtiquetasEldetia, p_blnVisualizar As Boolean)

        Try
            ' Created before the job is built because the direct-print branch needs it; in the
            ' preview branch it is created but the viewer object does the output.
            objNegImpressao = New Impressao.NegImprimir()

            ' Assigns the shared field, which both the print call and the viewer call below read.
            objImpressao = fnMontaImpressao(p_objEtiquetasEldetia, p_blnVisualizar)

            ' With p_blnVisualizar False the job goes straight to objNegImpressao and the viewer
            ' assembly is never loaded.
            If Not p_blnVisualizar Then
                objNegImpressao.sbImprimir(objImpressao)
            Else

                ' Declared as Object so the viewer type is resolved at run time; the call to
                ' sbVisualizar below is late-bound, which in VB needs Option Strict Off and raises
                ' a MissingMemberException if the loaded object has no matching member.
                Dim objVisualizacao As Object

                ' The viewer's Danfe.dll is installed in the program's own folder.
                objVisualizacao = fnChamaDll(AppDomain.CurrentDomain.BaseDirectory, "Danfe.dll", "negVisualizacao")

                ' Passes the same basImpressao that direct printing would use, here built with
                ' Preview True.
                objVisualizacao.sbVisualizar(objImpressao)

            End If

            ' Reached only when no exception occurred; each catch in this class rethrows, so error
            ' handling is left to the caller.
            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Writes the labels to the file at p_strCaminho instead of a printer; the path is passed
    ''' through unchanged, with no check in this method.
    ''' </summary>
    Friend Sub sbGerarPDF(p_objEtiquetasEldetia As basEtiquetasEldetia, p_strCaminho As String)
        Try
            objNegImpressao = New Impressao.NegImprimir()

            ' Preview is forced to False because the output goes to a file rather than to the
            ' viewer; the dialog flag is still set to True by fnMontaImpressao.
            objImpressao = fnMontaImpressao(p_objEtiquetasEldetia, False)

            objNegImpressao.sbImprimirPdf(objImpressao, p_strCaminho)

            objNegImpressao = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Creates a fresh job with fixed portrait page settings plus the label pages; the local
    ''' objImpressao hides the class field, so nothing is stored here and the caller assigns the
    ''' result.
    ''' </summary>
    Private Function fnMontaImpressao(p_objEtiquetasEldetia As basEtiquetasEldetia, p_blnVisualizar As Boolean) As Impressao.basImpressao
        Try
            Dim objImpressao As New Impressao.basImpressao

            With objImpressao

                With .Configuracao

                    ' Mirrors the caller's choice so the job records whether it was built for
                    ' preview.
                    .Preview = p_blnVisualizar
                    ' Set to True on every output path, including sbGerarPDF.
                    .ExibeDialogo = True

                    ' Portrait orientation goes with the 297 height and 210 width set below,
                    ' taller than wide.
                    .Orientacao = Impressao.basConfiguracao.enmOrientacao.Vertical

                    ' The 210 width equals three label columns of CONST_DESLOCAMENTOX each, so the
                    ' rightmost column starts at 140 and ends at the sheet edge.
                    With .Tamanho
                        .Altura = 297
                        .Largura = 210
                    End With

                    .BordaEsquerda = CONST_BordaEsquerda
                    .BordaSuperior = CONST_BordaSuperior


                End With

                ' Pages are attached after the configuration and the list always holds at least
                ' one page, even when there are no records.
                .Dados = fnMontaDados(p_objEtiquetasEldetia)

            End With

            Return objImpressao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Splits the records into pages of CONST_IntQtdLinhas labels in record order and fills each
    ''' page's named fields. indLinha is the 0-based slot on the current page and indLinhaAux counts
    ''' records already placed, so Count - indLinhaAux is how many records are still to go when a
    ''' page is created; fnMontaPagina uses that number to decide how many slots to lay out.
    ''' </summary>
    Private Function fnMontaDados(p_objEtiquetasEldetia As basEtiquetasEldetia) As List(Of Impressao.basDadoPagina)
        Try
            Dim objPaginas As New List(Of Impressao.basDadoPagina)
            Dim indPagina As Integer = 1
            ' Slot index on the current page, 0 to 11; indLinha + 1 is also the suffix of the
            ' field names written below.
            Dim indLinha As Integer = 0
            ' Counts placed records across all pages, unlike indLinha which restarts at zero on
            ' each page.
            Dim indLinhaAux As Integer = 0
            ' Cell of the current slot inside the 3 × 4 grid, used only for the barcode position.
            Dim indColunaCodigoBarra As Integer
            Dim indLinhaCodigoBarra As Integer

            ' The first page is created before the loop with the full record count, so with 15
            ' records all 12 slots are laid out; with zero records this page is still added, with
            ' no fields, and the loop never runs.
            objPaginas.Add(fnMontaPagina(p_objEtiquetasEldetia, p_objEtiquetasEldetia.Dados.Count - indLinhaAux))

            For indRegistro As Integer = 0 To p_objEtiquetasEldetia.Dados.Count - 1

                ' Checked before writing so a page is opened only when another record actually
                ' needs it; with exactly 12 records no second page is created.
                If indLinha >= CONST_IntQtdLinhas Then
                    indPagina += 1
                    ' Example with 15 records: at the 13th record indLinhaAux is 12, so the new
                    ' page receives 15 - 12 = 3 and fnMontaPagina lays out slots 1 to 3 only. The
                    ' page is appended, so Last below refers to it.
                    objPaginas.Add(fnMontaPagina(p_objEtiquetasEldetia, p_objEtiquetasEldetia.Dados.Count - indLinhaAux))
                    ' Restarting at zero keeps indLinha within 0 to 11, which the Select Case
                    ' below relies on to match one of its twelve cases.
                    indLinha = 0
                End If

                ' The key is "CLIENTE" & (indLinha + 1) because + binds tighter than &, giving
                ' CLIENTE1 for slot 0; it must match a column name created by fnMontaPagina on
                ' this page.
                objPaginas.Last.sbAdicionaValorAColuna("CLIENTE" & indLinha + 1, p_objEtiquetasEldetia.Dados(indRegistro).Cliente)
                objPaginas.Last.sbAdicionaValorAColuna("ENDERECO" & indLinha + 1, p_objEtiquetasEldetia.Dados(indRegistro).Endereco)
                objPaginas.Last.sbAdicionaValorAColuna("ITEM" & indLinha + 1, p_objEtiquetasEldetia.Dados(indRegistro).Item)
                ' TITULO joins Contrato, IdRota, the date passed through fnFormatarData and
                ' IdColeta with " - " between them, into the single line placed at the top of the
                ' label.
                objPaginas.Last.sbAdicionaValorAColuna("TITULO" & indLinha + 1, p_objEtiquetasEldetia.Dados(indRegistro).Contrato & " - " & _
                                                                                                  p_objEtiquetasEldetia.Dados(indRegistro).IdRota & " - " & _
                                                                                                  fnFormatarData(p_objEtiquetasEldetia.Dados(indRegistro).Data) & " - " & _
                                                                                                  p_objEtiquetasEldetia.Dados(indRegistro).IdColeta)

                ' Records whose code is blank or only spaces get no barcode; their label text
                ' above is still filled.
                If p_objEtiquetasEldetia.Dados(indRegistro).CodigoDeBarras.Trim() <> "" Then
                    ' Maps the 1-based slot n to column (n - 1) Mod 3 and row (n - 1) \ 3, the
                    ' same order in which fnMontaPagina lays out its slots; slot 8, for example,
                    ' becomes column 1, row 2.
                    Select Case indLinha + 1
                        Case 1
                            indColunaCodigoBarra = 0
                            indLinhaCodigoBarra = 0
                        Case 2
                            indColunaCodigoBarra = 1
                            indLinhaCodigoBarra = 0
                        Case 3
                            indColunaCodigoBarra = 2
                            indLinhaCodigoBarra = 0
                        Case 4
                            indColunaCodigoBarra = 0
                            indLinhaCodigoBarra = 1
                        Case 5
                            indColunaCodigoBarra = 1
                            indLinhaCodigoBarra = 1
                        Case 6
                            indColunaCodigoBarra = 2
                            indLinhaCodigoBarra = 1
                        Case 7
                            indColunaCodigoBarra = 0
                            indLinhaCodigoBarra = 2
                        Case 8
                            indColunaCodigoBarra = 1
                            indLinhaCodigoBarra = 2
                        Case 9
                            indColunaCodigoBarra = 2
                            indLinhaCodigoBarra = 2
                        Case 10
                            indColunaCodigoBarra = 0
                            indLinhaCodigoBarra = 3
                        Case 11
                            indColunaCodigoBarra = 1
                            indLinhaCodigoBarra = 3
                        Case 12
                            indColunaCodigoBarra = 2
                            indLinhaCodigoBarra = 3
                    End Select

                    ' Places a Code128 barcode in the slot's cell at 6 + 70 × column and 7 + 76.25
                    ' × row; for slot 8 that is 76 and 159.5, between the title at offset 4 and
                    ' the Cliente line at offset 32 of that label.
                    objPaginas.Last.sbAdicionaCodigoDeBarra(Impressao.basCodigoDeBarra.enmTipoCodigo.Code128, _
                                                                      p_objEtiquetasEldetia.Dados(indRegistro).CodigoDeBarras, _
                                                                      20, _
                                                                      48, _
                                                                      6 + (CONST_DESLOCAMENTOX * indColunaCodigoBarra), _
                                                                      7 + (CONST_DESLOCAMENTOY * indLinhaCodigoBarra), True, Color.Black, "Arial", 20, FontStyle.Regular)
                End If

                ' Both counters advance for every record, with or without a barcode, so page
                ' breaks depend only on the record count.
                indLinha += 1
                indLinhaAux += 1
            Next

            ' Holds Count / 12 pages rounded up when there are records, for example 2 pages for 15
            ' or 24 records and 3 for 25, and one page without fields when there are none.
            Return objPaginas

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a grid of reference lines: vertical lines at x 0, 70.27, 140.54 and 210.81 running
    ''' from 0 to 254.01, and horizontal lines at y 0, 63.5, 127, 190.5 and 254 running from 0 to
    ''' 210.83. After the colour and the 0, each call gives start x, start y, end x, end y.
    ''' </summary>
    Private Function fnMontaLinhasDeReferencia() As Impressao.basEstrutura
        Try
            Dim objEstrutura As New Impressao.basEstrutura
            ' Consecutive vertical lines are 70.27 apart, giving three columns.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 70.27, 0, 70.27, 254.01)       'Vertical
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 140.54, 0, 140.54, 254.01)     'Vertical
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 210.81, 0, 210.81, 254.01)     'Vertical
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 0, 0, 254.01)               'Vertical

            ' Consecutive horizontal lines are 63.5 apart, dividing 254 into four rows.
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 0, 210.83, 0)               'Horizontal
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 63.5, 210.83, 63.5)         'Horizontal
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 127, 210.83, 127)           'Horizontal
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 190.5, 210.83, 190.5)       'Horizontal
            objEstrutura.sbAdicionaLinha(Color.Black, 0, 0, 254, 210.83, 254)           'Horizontal

            Return objEstrutura

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lays out the fixed captions and the empty named columns for the first slots of one page, up
    ''' to twelve, each block guarded by p_qtdRegistros &gt;= k for slot k. Slot k sits in column (k
    ''' - 1) Mod 3 and row (k - 1) \ 3, and every coordinate is a base offset plus 70 × column and
    ''' 76.25 × row. fnMontaDados fills the columns later through the names CLIENTEk, ENDERECOk,
    ''' ITEMk and TITULOk, so renaming any of them breaks that link.
    ''' </summary>
    Private Function fnMontaPagina(p_objEtiquetasEldetia As basEtiquetasEldetia, p_qtdRegistros As Integer) As Impressao.basDadoPagina
        Try
            Dim objPagina As New Impressao.basDadoPagina
            ' Both indices are reassigned to fixed values before each slot block, so a block's
            ' position never depends on the one before it.
            Dim indColuna As Integer = 0
            Dim indLinha As Integer = 0

            ' Slot 1 occupies column 0, row 0, at the top-left; it is skipped only when no records
            ' remain, which happens for the first page of an empty list.
            If p_qtdRegistros >= 1 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                ' Value columns start to the right of their captions: x offset 15 after
                ' "Cliente:", and 12 after the shorter "End.:" and "Item:".
                objPagina.sbAdicionaColuna("CLIENTE1", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO1", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM1", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                ' TITULO is placed at y offset 4, above the captions and above the barcode that
                ' fnMontaDados draws at offset 7.
                objPagina.sbAdicionaColuna("TITULO1", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 2: column 1, row 0, so every x shifts by 70; the Cliente caption moves to 72.
            indColuna = 1
            indLinha = 0
            If p_qtdRegistros >= 2 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE2", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO2", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM2", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("TITULO2", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 3: column 2, row 0, the last column; x shifts by 140, so the value columns
            ' start at 155 and 152.
            indColuna = 2
            indLinha = 0
            If p_qtdRegistros >= 3 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE3", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO3", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM3", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO3", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 4 wraps to column 0, row 1; y shifts by 76.25, so the Cliente line moves to
            ' 108.25.
            indColuna = 0
            indLinha = 1
            If p_qtdRegistros >= 4 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE4", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO4", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM4", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO4", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 5: column 1, row 1; CLIENTE5, for example, is placed at x 85 and y 108.25.
            indColuna = 1
            indLinha = 1
            If p_qtdRegistros >= 5 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE5", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO5", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM5", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO5", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 6: column 2, row 1, closing the second row.
            indColuna = 2
            indLinha = 1
            If p_qtdRegistros >= 6 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE6", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO6", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM6", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO6", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 7: column 0, row 2; y shifts by 152.5, so the title line sits at 156.5.
            indColuna = 0
            indLinha = 2
            If p_qtdRegistros >= 7 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE7", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO7", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM7", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO7", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 8: column 1, row 2, the same cell chosen for slot 8's barcode in fnMontaDados.
            indColuna = 1
            indLinha = 2
            If p_qtdRegistros >= 8 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE8", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO8", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM8", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO8", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 9: column 2, row 2, closing the third row.
            indColuna = 2
            indLinha = 2
            If p_qtdRegistros >= 9 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE9", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO9", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM9", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO9", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 10: column 0, row 3, the last row; y shifts by 228.75.
            indColuna = 0
            indLinha = 3
            If p_qtdRegistros >= 10 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE10", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO10", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM10", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO10", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 11: column 1, row 3.
            indColuna = 1
            indLinha = 3
            If p_qtdRegistros >= 11 Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE11", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO11", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM11", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO11", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Slot 12: column 2, row 3, the bottom-right cell; its guard uses CONST_IntQtdLinhas,
            ' so it is laid out only when a whole page of records remains.
            indColuna = 2
            indLinha = 3
            If p_qtdRegistros >= CONST_IntQtdLinhas Then
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), "Cliente:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), "End.:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)
                objPagina.sbAdicionaTexto(Color.Black, "ARIAL", 9, 2 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), "Item:", FontStyle.Bold, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50, False, 0)

                objPagina.sbAdicionaColuna("CLIENTE12", Color.Black, "ARIAL", 9, 15 + (CONST_DESLOCAMENTOX * indColuna), 32 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 50)
                objPagina.sbAdicionaColuna("ENDERECO12", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 41 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("ITEM12", Color.Black, "ARIAL", 9, 12 + (CONST_DESLOCAMENTOX * indColuna), 50 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 52)
                objPagina.sbAdicionaColuna("TITULO12", Color.Black, "ARIAL", 9, 30 + (CONST_DESLOCAMENTOX * indColuna), 4 + (CONST_DESLOCAMENTOY * indLinha), FontStyle.Regular, 0, 0, _
                                           Impressao.basAlinhamento.enmAlinVertical.Baixo, Impressao.basAlinhamento.enmAlinHorizontal.Esquerda, 66.27)
            End If

            ' Returns a page carrying only the slots that will receive data, so a partly filled
            ' last page has no captions in its empty cells.
            Return objPagina

        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
