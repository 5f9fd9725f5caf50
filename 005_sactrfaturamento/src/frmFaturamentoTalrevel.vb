' Lists source documents to be billed and turns the selected one into a new document under the
' destination movement type. The constructor stores the company and user in the shared
' Configuracao.Config and creates the business objects. On load, sbCarregaTela checks that both
' movement types are configured, then either closes the form or runs a first search with
' sbPesquisar. sbPesquisar replaces objFaturamentoGrd and binds it to the grid, and
' sbGerarDocumentos uses the grid's current row index to pick the item from that same list. The
' private methods rethrow errors to the event handlers, which show them with sbMsgErro.
Imports sa_glo_Componentes.MostraMsg
Imports sa_glo_Componentes
Imports sa_log_Documento
Imports sa_glo_FuncoesGlobais
Imports sa_cad_TipoMovimento

Public Class frmFaturamentoTalrevel
    Private objBindingGrid As BindingSource
    ''' <summary>
    ''' True only during the first search from sbCarregaTela, so sbPesquisar applies a default date
    ''' window instead of the screen filters; the search button sets it back to False.
    ''' </summary>
    Private blnCarregarTela As Boolean

    Private objNegFaturamento As negFaturamentoTalrevel
    ''' <summary>
    ''' The list bound to grdDocumentos; a grid row index is used directly as an index into it, so
    ''' it must be the list currently bound.
    ''' </summary>
    Private objFaturamentoGrd As List(Of basFaturamentoTalrevelGrid)
    Private objNegDocumento As negDocumento

    Public Sub New(p_intEmpresa As Integer, p_strUsuario As String)
        Try
            ' Esta chamada é exigida pelo designer.
            InitializeComponent()
            ' Adicione qualquer inicialização após a chamada InitializeComponent().
            Configuracao.Config.sbForcarDesativarLock()
            ' Later handlers read the company and user back from this shared configuration, not
            ' from the constructor arguments.
            Configuracao.Config.Empresa = p_intEmpresa
            Configuracao.Config.Usuario = p_strUsuario
            objNegFaturamento = New negFaturamentoTalrevel(p_intEmpresa, p_strUsuario)
            objNegDocumento = New negDocumento(p_intEmpresa, p_strUsuario)

            'Grid binding
            objBindingGrid = New BindingSource() 'Grid de Títulos
            objFaturamentoGrd = New List(Of basFaturamentoTalrevelGrid)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '##################################################
    '######### Eventos

    Private Sub frmFaturamentoTalrevel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            sbCarregaTela()
        Catch ex As Exception
            sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub frmFaturamentoTalrevel_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Escape and Ctrl+S both close the form; Ctrl+G generates. ModifierKeys must equal
            ' Keys.Control exactly, so Ctrl+Shift+G does not match.
            If e.KeyCode = Keys.Escape Then
                sbSair()
            ElseIf e.KeyCode = Keys.G AndAlso Control.ModifierKeys = Keys.Control Then
                sbGerarDocumentos()
            ElseIf e.KeyCode = Keys.S AndAlso Control.ModifierKeys = Keys.Control Then
                sbSair()
            End If
        Catch ex As Exception
            sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnGerar_Click(sender As Object, e As EventArgs) Handles btnGerar.Click
        Try
            sbGerarDocumentos()
        Catch ex As Exception
            sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnPesquisar_Click(sender As Object, e As EventArgs) Handles btnPesquisar.Click
        Try
            ' Turns off the first-load defaults so this search uses the filters the user entered.
            blnCarregarTela = False
            sbPesquisar()
        Catch ex As Exception
            sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub chkDataFatura_CheckedChanged(sender As Object, e As EventArgs) Handles chkDataFatura.CheckedChanged
        Try
            ' The pickers are only enabled while the date filter is checked; when it is unchecked,
            ' sbPesquisar sends empty dates.
            If Not chkDataFatura.Checked Then
                dtpDataIni.Enabled = False
                dtpDataFim.Enabled = False
            Else
                dtpDataIni.Enabled = True
                dtpDataFim.Enabled = True
            End If
        Catch ex As Exception
            sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Try
            sbSair()
        Catch ex As Exception
            sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub ConfigInicialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfigInicialToolStripMenuItem.Click
        Try
            objNegFaturamento.sbChamarConfiguracaoInicial(Configuracao.Config.Empresa, Configuracao.Config.Usuario)
        Catch ex As Exception
            sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    '##################################################
    '######### Métodos

    Private Sub sbCarregaTela()
        Try
            Titulo1.sbAlteraMensagem(1, "Versão: " & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa

            blnCarregarTela = True
            ' Both types are needed: the origin type filters the search, and the destination type
            ' is stamped on the generated document and its items.
            If Configuracao.Config.IN_TpMovFaturaDestino.Trim = "" OrElse Configuracao.Config.IN_TpMovFaturaOrigem.Trim = "" Then
                sbMsgOk("Tipos de movimento não configurado, favor acessar a configuração inicial do módulo.", "Erro de Configuração", ImagemMsg.Erro)
                ' The form closes during its own Load, so no search runs.
                sbSair()
            Else
                sbPesquisar()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbGerarDocumentos()
        Try
            Dim intLinhaAtual As Integer
            Dim blnExecutar As Boolean
            Dim objDadosDocOrigem As basDocumentoExtendido, objDadosDoc As basDocumentoExtendido
            Dim objObjetoGeracao As basItemDocumento
            Dim intSeqDoc As Integer

            Try
                ' CurrentCell is Nothing when the grid has no rows or no selection. Reading
                ' RowIndex then throws, and the catch treats that as nothing to generate, with no
                ' message.
                intLinhaAtual = grdDocumentos.CurrentCell.RowIndex
                blnExecutar = True
            Catch ex As Exception
                blnExecutar = False
            End Try

            If blnExecutar Then
                If sbMsgSimNao("Deseja gerar a fatura deste documento?", "", 0) = MsgBoxResult.Yes Then
                    blnExecutar = True
                Else
                    blnExecutar = False
                End If
            End If

            If blnExecutar Then
                'Carrega os dados do Documento origem
                objDadosDocOrigem = New basDocumentoExtendido
                ' Loads the complete source document, including its items, using the Documento key
                ' of the selected row.
                objDadosDocOrigem = objNegDocumento.fnConsultaDocumentoCompleto(Configuracao.Config.Empresa, objFaturamentoGrd.Item(intLinhaAtual).Documento)
                If Not objDadosDocOrigem Is Nothing Then
                    objDadosDoc = New basDocumentoExtendido
                    ' This assignment makes both variables refer to the same object, so the loaded
                    ' source document is edited in place and the object created just before is
                    ' dropped.
                    objDadosDoc = objDadosDocOrigem
                    ' Seq must be copied into Seqrelacionado before it is zeroed, because both
                    ' variables point to the same object. A source Seq of 120 becomes
                    ' Seqrelacionado 120 and Seq 0.
                    objDadosDoc.Seqrelacionado = objDadosDocOrigem.Seq
                    objDadosDoc.Seq = 0
                    ' New empty invoice and NFe XML objects, plus cleared NF number, series and
                    ' emission date, keep the source's fiscal data off the new document.
                    objDadosDoc.NotaFiscal = New basNotaFiscalDocumento
                    objDadosDoc.XmlNFE = New basXmlNFE
                    objDadosDoc.Dtatdoc = fnConverterData(Date.Now.Date)
                    objDadosDoc.Hratdoc = fnConverterHora(Date.Now())
                    objDadosDoc.Dtemdoc = ""
                    objDadosDoc.Dtesdoc = fnConverterData(Date.Now.Date)
                    objDadosDoc.Tpmov = Configuracao.Config.IN_TpMovFaturaDestino
                    objDadosDoc.Numnf = ""
                    objDadosDoc.Serienf = ""

                    'Carrega itens cfme origem
                    For Each objObjetoGeracao In objDadosDoc.Itens
                        ' Zeroing Seq and Seqmat and setting status "3" makes each copied item a
                        ' new row tied to the new document.
                        objObjetoGeracao.Seq = 0
                        objObjetoGeracao.Seqmat = 0
                        objObjetoGeracao.Dtatdoc = fnConverterData(Date.Now.Date)
                        objObjetoGeracao.Dtemdoc = ""
                        objObjetoGeracao.Numnf = ""
                        objObjetoGeracao.Serienf = ""
                        objObjetoGeracao.Tpmov = Configuracao.Config.IN_TpMovFaturaDestino
                        objObjetoGeracao.Hratdoc = fnConverterHora(Date.Now())
                        objObjetoGeracao.Status = "3"
                    Next

                    ' fnInsereDoc returns the sequence of the inserted document, which the success
                    ' message shows.
                    intSeqDoc = objNegDocumento.fnInsereDoc(objDadosDoc, "NFCE")
                    sbMsgOk("Documento " & intSeqDoc & " gerado com sucesso!", "Geração de Documentos")
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbPesquisar()
        Try
            Dim strDataIni As String
            Dim strDataFim As String
            Dim intCodCliente As Integer
            Dim intSeqCliente As Integer
            Dim intIdContrato As Integer
            Dim intNumNF As Integer

            'Carrega as datas
            If blnCarregarTela Then
                ' First load: the start date is today minus 15 days and there is no end date. For
                ' example, opening the form on the 20th searches from the 5th onward.
                strDataIni = fnConverterData(Date.Now.AddDays(-15).Date)
                strDataFim = ""
            ElseIf chkDataFatura.Checked Then
                strDataIni = fnConverterData(dtpDataIni.Text)
                strDataFim = fnConverterData(dtpDataFim.Text)
            Else
                strDataIni = ""
                strDataFim = ""
            End If
            ' IIf evaluates both branches. A blank box gives 0, and text such as "12" becomes 12
            ' through implicit conversion. Non-numeric text throws, and the calling handler shows
            ' the error.
            intCodCliente = IIf(txtCodCli.Text.Trim <> "", txtCodCli.Text.Trim, 0)
            intSeqCliente = IIf(txtSEQ.Text.Trim <> "", txtSEQ.Text.Trim, 0)
            intIdContrato = IIf(txtIdContrato.Text.Trim <> "", txtIdContrato.Text.Trim, 0)
            intNumNF = IIf(txtNumNF.Text.Trim <> "", txtNumNF.Text.Trim, 0)
            objFaturamentoGrd = objNegFaturamento.fnConsultaGrid(Configuracao.Config.Empresa, intSeqCliente, intCodCliente, strDataIni, strDataFim, intIdContrato, intNumNF, Configuracao.Config.IN_TpMovFaturaOrigem, Configuracao.Config.IN_TpMovFaturaDestino)
            ' An empty result is still rebound below, so the grid clears instead of keeping old
            ' rows.
            If objFaturamentoGrd.Count = 0 Then
                sbMsgOk("Nenhuma fatura encontrada.", "")
            End If
            ' Detaching the grid before resetting the BindingSource makes the grid rebuild from
            ' the new list rather than the one it held before.
            grdDocumentos.DataSource = Nothing
            objBindingGrid.DataSource = objFaturamentoGrd
            objBindingGrid.ResetBindings(True)
            grdDocumentos.DataSource = objBindingGrid

            ' The label shows the count of the list just bound, including "0 Registros".
            lblRegistros.Text = objFaturamentoGrd.Count.ToString & " Registros"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbSair()
        Try
            ' Both the Escape and Ctrl+S shortcuts and the exit button route through here, as does
            ' a failed configuration check at load.
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
