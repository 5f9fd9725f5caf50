' Lets an operator search billing titles, tick rows in a grid and e-mail each chosen customer a
' payment slip PDF and a service invoice PDF, then mark the record as sent. Loading fills the bank
' combo, an initial grid list and the current message settings. Each search rebuilds
' listConsultaEmailNota and rebinds it to the grid through objBindingGrid. Sending walks the
' ticked grid rows, finds each record in that same list by its title id, writes both PDFs to a
' local folder, sends them over SMTP with the company's mail settings and saves the record. The
' subject, body and signature live in objMensagemEmail, and sending refuses to run while the body
' or subject is empty.
Imports sa_glo_Email
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais.Globais
Imports sa_cad_Cliente
Imports System.Windows.Forms
Imports Configuracao
Imports quasaRel
Imports BancoDados
Imports Danfe
Imports sa_cad_Empresa
Imports System.IO
Public Class frmEmailNota

    ''' <summary>
    ''' Set by sbCapturaCliente; when it is filled, only its client code is copied into
    ''' txtCodCliente.
    ''' </summary>
    Private objClienteSelecionado As basCliente
    Private objBindingCombo As BindingSource
    Private negConsultaEmailNota As negConsultaEmailNota
    Private objBindingGrid As BindingSource
    Private basConsultaEmailNota As basConsultaEmailNota
    ''' <summary>
    ''' Holds the records of the last search or of the initial load. sbGerar looks ticked rows up
    ''' here by IdTitulo, so the grid and this list must come from the same query.
    ''' </summary>
    Private listConsultaEmailNota As New List(Of basConsultaEmailNota)
    ''' <summary>
    ''' Current subject, body and signature. sbCarregarMensagens and sbConfiguracaoDeMensagem take
    ''' the last saved configuration, and sbGerar checks this object before sending.
    ''' </summary>
    Private objMensagemEmail As basSATBCFG_EMAIL
    Private negMensagemEmail As New negSATBCFG_EMAIL
    Private negBanco As sa_cad_banco.negbanco

    Public Sub New(ByVal p_intEmpresa As Int32, ByVal p_strUsuario As String)
        InitializeComponent()
        Me.basConsultaEmailNota = New basConsultaEmailNota
        Me.objBindingGrid = New BindingSource
        Me.objBindingCombo = New BindingSource
        ' Company and user go into the shared Config before anything else runs. Every query,
        ' dialog and error message in this form reads them from there.
        Config.Empresa = p_intEmpresa
        Config.Usuario = p_strUsuario
        Me.negConsultaEmailNota = New negConsultaEmailNota

        Me.objMensagemEmail = New basSATBCFG_EMAIL

    End Sub

    Private Sub frmEmailNota_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            sbCarregarTela()
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao carregar tela!", ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnPesquisar_Click(sender As Object, e As EventArgs) Handles btnPesquisar.Click
        Try
            sbPesquisarNoBanco()
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao pesquisar!", ex, Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Pressing the Right arrow in the client code box opens the client capture screen instead of
    ''' moving the caret.
    ''' </summary>
    Private Sub txtNomeRazaoSocial_KeyPress(sender As Object, e As KeyEventArgs) Handles txtCodCliente.KeyDown
        Try
            If (e.KeyCode) = Keys.Right Then

                sbCapturaCliente()

            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao carregar clientes", ex.Message, Config.Usuario)
        End Try
    End Sub

    Private Sub frmEmailNota_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                sbSair()
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.P Then
                sbPesquisarNoBanco()
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.E Then
                ' After sending, the search runs again so the grid shows the new sent status. The
                ' Ctrl+E shortcut and the Generate button do the same thing.
                sbGerar()

                sbPesquisarNoBanco()
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.C Then

                sbConfiguracaoDeMensagem()

            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.M Then
                ' Ctrl+M toggles the select-all box. Changing Checked also raises
                ' cbSelecionarTudo_CheckedChanged, which marks or clears the rows too.
                If cbSelecionarTudo.Checked = False Then

                    cbSelecionarTudo.Checked = True
                    sbSelecionarTudo()
                Else
                    sbDesmarcarTudo()
                    cbSelecionarTudo.Checked = False
                End If
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro na tecla de comando!", ex, Config.Usuario)
        End Try
    End Sub

    Private Sub cbSelecionarTudo_CheckedChanged(sender As Object, e As EventArgs) Handles cbSelecionarTudo.CheckedChanged
        Try
            If cbSelecionarTudo.Checked Then
                sbSelecionarTudo()
            Else
                sbDesmarcarTudo()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao selecionar registros!", ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnGerar_Click(sender As Object, e As EventArgs) Handles btnGerar.Click
        Try

            sbGerar()

            sbPesquisarNoBanco()
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao gerar e-Mail!", ex, Config.Usuario)
        End Try
    End Sub

    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        Try
            ' ContextMenuStrip.Show takes screen coordinates, so the menu opens 5 pixels in from
            ' the form's left edge, just below the title control. For example, a form at Left 100
            ' and Top 50 with a 40-pixel title opens it at (105, 92).
            Me.mnuConfig.Show(Me.Left + 5, Me.Top + Me.Titulo1.Height + 2)
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao carregar configurações!", ex, Config.Usuario)
        End Try
    End Sub

    Private Sub ConfiguraçãoDeMensagemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfiguraçãoDeMensagemToolStripMenuItem.Click
        Try
            sbConfiguracaoDeMensagem()
        Catch ex As Exception
            ' Unlike the other handlers, this one passes a caption and a message box style instead
            ' of the exception and the user.
            MostraMsg.sbMsgErro("Erro na configuração da mensagem!", "Envio de Notas e Boletos", MsgBoxStyle.YesNo)
        End Try
    End Sub

    ''' <summary>
    ''' Filters each typed character through fnSoValor for the numeric code boxes. Both flags are
    ''' False here, while txtValor passes True as its first flag.
    ''' </summary>
    Private Sub txtNumNota_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumNota.KeyPress, txtNumRPS.KeyPress, txtNumDoc.KeyPress, txtCodCliente.KeyPress
        e.KeyChar = fnSoValor(sender, e.KeyChar, False, False)
    End Sub

    Private Sub chkDt_CheckedChanged(sender As Object, e As EventArgs) Handles chkDt.CheckedChanged
        Try
            ' Clearing the box resets both pickers to today and disables them. sbPesquisarNoBanco
            ' then sends empty dates, and its date check sees equal dates, so the search passes.
            If chkDt.Checked Then
                dtpDataInicial.Enabled = True
                dtpDataFinal.Enabled = True
            Else
                dtpDataInicial.Value = Date.Now
                dtpDataFinal.Value = Date.Now
                dtpDataInicial.Enabled = False
                dtpDataFinal.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Try
            sbSair()
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao sair!", ex, Config.Usuario)
        End Try
    End Sub

    Private Sub grdClientes_Click(sender As Object, e As EventArgs) Handles grdClientes.Click
        Try
            ' Flips the boolean value of the first selected cell, so a click ticks or unticks a
            ' row.
            With grdClientes.SelectedCells

                If .Item(0).Value = True Then

                    .Item(0).Value = False

                Else

                    .Item(0).Value = True

                End If

            End With
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao carregar a grid!", ex, Config.Usuario)
        End Try
    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        e.KeyChar = fnSoValor(sender, e.KeyChar, True, False)
    End Sub

    Private Sub sbCarregarTela()
        Dim dtHoraInicio = Now

        Dim banco As sa_cad_banco.negbanco
        Dim bco As List(Of sa_cad_banco.basbanco)

        Try
            banco = New sa_cad_banco.negbanco(Config.Empresa, Config.Usuario)
            bco = New List(Of sa_cad_banco.basbanco)

            ' The version shown is the file version of the running assembly.
            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Config.Usuario)
            Titulo1.Empresa = Config.Empresa

            ' A placeholder entry with an empty code heads the list, so SelectedValue is an empty
            ' string until a real bank is picked. That value reaches the search as Documento.
            bco.Add(New sa_cad_banco.basbanco With {.Nombco = "--Selecione--", .Codbco = ""})
            bco.AddRange(banco.fnConsultaEmpresa(Config.Empresa))
            objBindingCombo.DataSource = bco
            cmbBanco.DataSource = objBindingCombo
            cmbBanco.DisplayMember = "Nombco"
            cmbBanco.ValueMember = "CodBco"

            ' This is the first grid load, before any filter is typed. It uses the fixed argument
            ' 20 and the origin company from Config.
            listConsultaEmailNota = Me.negConsultaEmailNota.fnConsultaTodos(Config.Empresa, 20, Config.IN_EmpresaOrigem)


            objBindingGrid.DataSource = listConsultaEmailNota
            grdClientes.DataSource = objBindingGrid

            sbCarregarMensagens()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbCarregarMensagens()

        Try

            Dim objNegEmail As New negSATBCFG_EMAIL
            Dim ListaEmail As List(Of basSATBCFG_EMAIL)
            ListaEmail = objNegEmail.fnConsultaTodos
            ' An empty configuration list leaves objMensagemEmail as the empty object built in the
            ' constructor, so sbGerar will ask for a body.
            If ListaEmail.Count = 0 Then

            Else
                objMensagemEmail = ListaEmail.Last
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbPesquisarNoBanco()
        Dim dtHoraInicio = Now
        Dim Documento As String = ""
        Try
            ' The wait message is closed after the query and again in Finally. The Finally call
            ' also covers the invalid-date path and any exception.
            MostraMsg.sbIniciaMsgAguarde(-1, -1, "")

            listConsultaEmailNota = New List(Of basConsultaEmailNota)

            Dim strNumNota As String

            Dim strNumDoc As String

            Dim strNumRPS As String
            Dim strCodCliente As String
            Dim strDataInicial As String
            Dim strDataFinal As String
            Dim dblValor As Double
            Dim strEnviado As String = ""
            strNumDoc = txtNumDoc.Text
            strNumRPS = txtNumRPS.Text
            strNumNota = txtNumNota.Text

            strCodCliente = txtCodCliente.Text
            Documento = cmbBanco.SelectedValue
            ' An empty value box is set to 0 because CDbl throws on an empty string. The box is
            ' cleared right after it is read, so the value filter applies to this search only.
            If txtValor.Text = "" Then
                txtValor.Text = 0
            End If
            dblValor = CDbl(txtValor.Text)
            txtValor.Text = ""
            If ckMostrarEmailEnviado.Checked Then
                strEnviado = "Enviado"
            End If
            ' DateDiff returns the final date subtracted from the initial date in days. An initial
            ' date one day after the final date gives 1 and is rejected, while equal dates give 0
            ' and pass.
            If DateAndTime.DateDiff(DateInterval.Day, dtpDataFinal.Value, dtpDataInicial.Value) <= 0 Then

                If chkDt.Checked Then
                    strDataInicial = fnConverterData(CDate(dtpDataInicial.Text))
                    strDataFinal = fnConverterData(CDate(dtpDataFinal.Text))
                Else
                    strDataInicial = ""
                    strDataFinal = ""
                End If

                listConsultaEmailNota = New List(Of basConsultaEmailNota)
                ' The client code is passed twice, and the number filters are passed as typed,
                ' including empty ones.
                listConsultaEmailNota = Me.negConsultaEmailNota.fnConsulta01(Config.Empresa, Config.IN_EmpresaOrigem, strCodCliente, strNumNota, strNumDoc, "0", "0", strCodCliente, Documento, strNumRPS, strDataInicial, strDataFinal, dblValor, strEnviado)
                ' The grid's source is cleared before rebinding so it rebuilds its columns and
                ' rows from the new list, even when that list is empty.
                grdClientes.DataSource = Nothing
                If listConsultaEmailNota.Count = 0 Then
                    objBindingGrid.DataSource = listConsultaEmailNota
                    grdClientes.DataSource = objBindingGrid
                    MostraMsg.sbMsgOk("Nenhum registro encontrado!", "Envio de Notas e Boletos", ImagemMsg.Informacao)
                Else

                    objBindingGrid.DataSource = listConsultaEmailNota
                    grdClientes.DataSource = objBindingGrid

                End If
                MostraMsg.sbFinalizaMsgAguarde()
            Else
                MostraMsg.sbMsgOk("Data Invalida!", "Envio de Notas e Boletos", ImagemMsg.Informacao)
            End If
        Catch ex As Exception
            Throw ex
        Finally
            MostraMsg.sbFinalizaMsgAguarde()
        End Try
    End Sub

    Private Sub sbCapturaCliente()
        Try
            Dim negCliente As New negCliente(Config.Empresa, Config.Usuario)

            ' When the capture screen returns Nothing, the code box keeps its current text.
            objClienteSelecionado = negCliente.fnChamarTelaCaptura
            If objClienteSelecionado IsNot Nothing Then

                txtCodCliente.Text = objClienteSelecionado.Codcliente

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbSair()
        Try
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbGerar()

        Dim dtHoraInicio = Now
        Dim blnEnviado As Boolean
        Try
            MostraMsg.sbIniciaMsgAguarde(-1, -1, "")
            Dim objEmpresMail As New negEmpresMail(Config.Empresa, Config.Usuario)
            Dim objImpressaoBoleto As New negRelatorioBoletoSimples
            Dim ListaEmailNota As New List(Of basConsultaEmailNota)
            Dim objNegNf As New negNf
            Dim objNegNfProduto As New negNfProdutos
            Dim objDanfeRel As New negRelatorioDanfeNFSECorporate
            Dim strCaminho As String
            ' Column 0 holds the tick box and column 14 holds the title id. Each ticked row is
            ' matched back to its record in listConsultaEmailNota.
            For Each Row As DataGridViewRow In grdClientes.Rows

                If Row.Cells.Item(0).Value = True Then

                    ListaEmailNota.Add(listConsultaEmailNota.Find(Function(dx) dx.IdTitulo = Row.Cells.Item(14).Value))
                End If
            Next
            Dim objbl As basBoletoSimples
            Dim Listanf As List(Of basNf)
            Dim ListanfProdutos As List(Of basNfProdutos)
            Dim objNota As basDanfeNFSECorporate
            Dim objEmailArq As List(Of String)
            ' In Visual Basic, comparing a String with Nothing treats Nothing as an empty string.
            ' A body or subject that is empty or Nothing therefore stops the send with a message.
            If objMensagemEmail.Corpoemail <> Nothing Then
                If objMensagemEmail.Assunto <> Nothing Then
                    If ListaEmailNota.Count > 0 Then

                        For Each item In ListaEmailNota

                            objEmailArq = New List(Of String)
                            Dim objBoleto As New negBoleto
                            objbl = New basBoletoSimples
                            ' The slip data for the title comes back with formatted currency text.
                            ' Its first data row supplies every value used below.
                            objbl = objBoleto.fnConsultaDuplicatasCorporate(Config.Empresa, item.IdTitulo)

                            ' The "R$" prefix is removed, the rest is parsed with CDbl and
                            ' formatted back to two decimals for both the payer and the receipt
                            ' amounts.
                            objbl.Dados.First.ValorDocumentoSacador = fnFormataValor(CDbl(objbl.Dados.First.ValorDocumentoSacador.Replace("R$", "")), 2)
                            objbl.Dados.First.ValorDocumentoRecibo = fnFormataValor(CDbl(objbl.Dados.First.ValorDocumentoRecibo.Replace("R$", "")), 2)

                            strCaminho = "C:\Elroro\Boleto\"
                            ' CreateDirectory makes the folder when it is missing and does nothing
                            ' when it already exists.
                            Directory.CreateDirectory(strCaminho.Replace("\"c, Path.DirectorySeparatorChar))
                            ' The slip file name joins the receipt number and the payer name.
                            ' Slashes in the number become underscores and dots are removed. From
                            ' the payer, dots, hyphens and slashes are removed. For example,
                            ' receipt "12/3.4" and payer " A.B-C/D " give "BOLETO_12_34ABCD.pdf".
                            objImpressaoBoleto.sbGerarPDF(objbl, strCaminho & "BOLETO_" & objbl.Dados.First.NumeroDocumentoRecibo.Replace("/", "_").Replace("\", "_").Replace(".", "") & objbl.Dados.First.PagadorSacador.Trim.Replace(".", "").Replace("-", "").Replace("/", "").Replace("\", "") & ".pdf")

                            ' The attachment path repeats the expression used to write the slip,
                            ' so the two must be changed together.
                            objEmailArq.Add(strCaminho & "BOLETO_" & objbl.Dados.First.NumeroDocumentoRecibo.Replace("/", "_").Replace("\", "_").Replace(".", "") & objbl.Dados.First.PagadorSacador.Trim.Replace(".", "").Replace("-", "").Replace("/", "").Replace("\", "") & ".pdf")

                            Listanf = New List(Of basNf)
                            ' The invoice header and its items are read by the record's document
                            ' number. The first header feeds both the PDF and the recipient
                            ' address.
                            Listanf = objNegNf.fnConsulta01(CStr(Config.Empresa), item.Documento)
                            ListanfProdutos = New List(Of basNfProdutos)
                            ListanfProdutos = objNegNfProduto.fnConsulta01(Config.Empresa, item.Documento)
                            objNota = fnMontaNota(Listanf.First, ListanfProdutos)

                            strCaminho = "C:\Elroro\Boleto\NOTA_" & objbl.Dados.First.NumeroDocumentoRecibo.Replace("/", "_").Replace("\", "_").Replace(".", "") & objbl.Dados.First.NumeroDocumentoRecibo.Trim.Replace(".", "").Replace("-", "").Replace("/", "").Replace("\", "") & ".pdf"

                            objDanfeRel.sbGerarPDF(objNota, strCaminho)
                            ' This path must stay identical to strCaminho above, or the attachment
                            ' points to a file that was never written.
                            objEmailArq.Add("C:\Elroro\Boleto\NOTA_" & objbl.Dados.First.NumeroDocumentoRecibo.Replace("/", "_").Replace("\", "_").Replace(".", "") & objbl.Dados.First.NumeroDocumentoRecibo.Trim.Replace(".", "").Replace("-", "").Replace("/", "").Replace("\", "") & ".pdf")
                            Dim objEmp As New List(Of basEmpresMail)
                            ' The company's SMTP settings are read again for every record sent.
                            objEmp = objEmpresMail.fnConsulta01(Config.Empresa)
                            Dim objEmail As New negEmail
                            Dim MailConfig As New basEmailConfig

                            MailConfig.Servidor = objEmp.First.Smtp
                            MailConfig.Porta = CStr(objEmp.First.Portasmtp)
                            MailConfig.Ssl = objEmp.First.Sslsmtp
                            MailConfig.Nomeexibicao = Listanf.First.Razsocialempresa
                            MailConfig.Autenticacao = objEmp.First.Requerautenticacaosmtp
                            MailConfig.Email = objEmp.First.Email

                            MailConfig.Usuario = objEmp.First.Nomeconta

                            ' The stored account password is decrypted by fnDecriptoSimples before
                            ' it goes into the mail settings.
                            MailConfig.Senha = fnDecriptoSimples(objEmp.First.Senha, "CHAVE_DECRIPTO")
                            MailConfig.Tipo = "SMTP"
                            ' The body and the signature are separated by three line breaks.
                            Dim strCorpoEmail As String = objMensagemEmail.Corpoemail & vbCrLf & vbCrLf & vbCrLf & objMensagemEmail.Assinatura
                            ' Sends both PDFs to the first e-mail address of the invoice, along
                            ' with item.Cliente, the configured subject and the built body.
                            blnEnviado = objEmail.fnEnviarEmail(MailConfig, Listanf.First.Email1, item.Cliente, objMensagemEmail.Assunto, strCorpoEmail, objEmailArq)
                            If blnEnviado Then
                            ' The time comes from the moment of sending, while the date comes from
                            ' dtHoraInicio, taken when sbGerar started.
                            item.Hora = fnConverterHora(Now)
                            item.Data = fnConverterData(dtHoraInicio)
                            ' The record is updated only when its send succeeded. blnEnviado keeps
                            ' only the last record's result.
                            item.Enviado = "Enviado"
                            Me.negConsultaEmailNota.sbAlterar(item, Config.Empresa)
                            End If
                        Next
                    Else

                        MostraMsg.sbMsgOk("Selecione registros para gerar o E-mail!", "Envio de Notas e Boletos", ImagemMsg.Informacao)

                    End If

                Else

                    MostraMsg.sbMsgOk("Necessario preencher o assunto do E-mail!", "Envio de Notas e Boletos", ImagemMsg.Informacao)


                End If
            Else

                MostraMsg.sbMsgOk("Necessario preencher a menssagem do E-mail!", "Envio de Notas e Boletos", ImagemMsg.Informacao)

            End If

            ' objEmailArq holds the last record's two files: First is the slip, Last is the
            ' invoice. Only those two are deleted. The wait message is closed here before the
            ' success message, and on every other way out below.
            If blnEnviado Then
                File.Delete(objEmailArq.First.Replace("\"c, Path.DirectorySeparatorChar))
                File.Delete(objEmailArq.Last.Replace("\"c, Path.DirectorySeparatorChar))
                MostraMsg.sbFinalizaMsgAguarde()
                MostraMsg.sbMsgOk("Envio realizado com sucesso!", "Envio de Notas e Boletos", ImagemMsg.Sucesso)
            End If
        Catch ex As Exception
            Throw ex
        Finally
            MostraMsg.sbFinalizaMsgAguarde()
        End Try
    End Sub

    ''' <summary>
    ''' Empties the five filter boxes. The date pickers and the bank combo are left as they are.
    ''' </summary>
    Private Sub sbLimparDados()
        Try
            txtCodCliente.Text = ""
            txtNumDoc.Text = ""
            txtNumNota.Text = ""
            txtNumRPS.Text = ""
            txtValor.Text = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Copies one invoice header and its item rows into the report object used by the invoice PDF.
    ''' Values are formatted as money, document numbers and dates on the way, and the result is
    ''' handed to negRelatorioDanfeNFSECorporate.sbGerarPDF in sbGerar.
    ''' </summary>
    Private Function fnMontaNota(ByVal objNf As basNf, ByVal listNfProdutos As List(Of basNfProdutos)) As basDanfeNFSECorporate

        Try
            Dim objDanfe As New basDanfeNFSECorporate

            objDanfe.Cabecalho.strEmailEmpresa = objNf.Email1empresa
            objDanfe.Cabecalho.strEmailDestinatario = objNf.Email1
            objDanfe.Cabecalho.strRazaoSocial = objNf.Razsocialempresa
            objDanfe.Cabecalho.strNumero = objNf.Numnfse
            ' The emission date is followed by a time built from the first six characters of
            ' Horaemissao. Shorter text makes Substring throw.
            objDanfe.Cabecalho.strDataEmissao = fnConverterData(objNf.Dataemissao) & " " & fnFormatarHora(objNf.Horaemissao.Substring(0, 6))
            objDanfe.Cabecalho.strProtocolo = objNf.Codigoverificacao
            objDanfe.Cabecalho.strMunicipio = objNf.Cidadeempresa
            objDanfe.Cabecalho.strCNAE = objNf.Codcnae
            objDanfe.Cabecalho.strInscMunEmitente = objNf.Inscmunicipal
            objDanfe.Cabecalho.strCPFCNPJEmitente = fnFormataCPFouCNPJ(objNf.Cnpj)
            objDanfe.Cabecalho.strRazaoSocialDestinatario = objNf.Razsocialcliente
            objDanfe.Cabecalho.strCPFCNPJDestinatario = fnFormataCPFouCNPJ(objNf.Cgccpf)
            ' The recipient address joins street, number, complement, district and postal code.
            ' Empty parts still keep their labels and separators.
            objDanfe.Cabecalho.strEnderecoDestinatario = objNf.Endereco & ", Nº " & objNf.Numero & " - " & objNf.Complemento & " - Bairro: " & objNf.Bairro & " - CEP: " & objNf.Cep
            objDanfe.Cabecalho.strMunicipioDestinatario = objNf.Cidade
            objDanfe.Cabecalho.strFoneFaxDestinatario = objNf.Telefoneemp
            objDanfe.Cabecalho.strUFDestinatario = objNf.Uf
            objDanfe.Cabecalho.strValorISS = fnFormataValorMonetario(objNf.Valiss, True, False)
            objDanfe.Cabecalho.strBaseCalculo = fnFormataValorMonetario(objNf.Baseiss, True, False)
            objDanfe.Cabecalho.strAliquota = fnFormataValor(objNf.Aliqiss, 2) & "%"
            objDanfe.Cabecalho.strPisPasep = fnFormataValorMonetario(objNf.Valretpis, True, False)
            objDanfe.Cabecalho.strCofins = fnFormataValorMonetario(objNf.Valretcofins, True, False)
            objDanfe.Cabecalho.strCSLL = fnFormataValorMonetario(objNf.Valretcsll, True, False)
            objDanfe.Cabecalho.strIssRet = fnFormataValorMonetario(objNf.Valretiss, True, False)
            objDanfe.Cabecalho.strIR = fnFormataValorMonetario(objNf.Valretir, True, False)
            objDanfe.Cabecalho.strINSS = fnFormataValorMonetario(objNf.Valretinss, True, False)
            objDanfe.Cabecalho.strValorTotalServicos = fnFormataValorMonetario(objNf.Baseicms, True, False)
            objDanfe.Cabecalho.strValorTotalNota = " " & fnFormataValorMonetario(objNf.Valorliquidonfse, True, False)

            objDanfe.Cabecalho.strEndereco = objNf.Enderecoempresa & ", Nº " & objNf.Numeroempresa & " - " & objNf.Complementoempresa & " - Bairro: " & objNf.Bairroempresa & " - CEP: " & objNf.Cepempresa
            objDanfe.Cabecalho.strMunicipio = objNf.Cidadeempresa
            objDanfe.Cabecalho.strUF = objNf.Ufempresa
            objDanfe.Cabecalho.strTelefone = objNf.Telefoneempresa

            objDanfe.Cabecalho.strNumRPS = objNf.Numrps & "/" & objNf.Serierps & "(" & fnConverterData(objNf.Dataemissao) & ")"
            ' Keeps seven characters starting at index 3 of the formatted date. For text laid out
            ' as a two-digit day, slash, two-digit month, slash and four-digit year, this is the
            ' month/year part.
            objDanfe.Cabecalho.strMesNf = fnFormatarData(objNf.Dataemissao).Substring(3, 7)
            objDanfe.Cabecalho.strDescriminacaoDaAtividade = objNf.Descricao
            ' Status and taxation are fixed texts, whatever the invoice holds.
            objDanfe.Cabecalho.strStatus = "A Recolher"
            objDanfe.Cabecalho.strTributacao = "NÃO TRIBUTÁVEL"

            ' Adds one detail line per invoice item, in list order. An empty list gives a report
            ' with a header and no items.
            For Each Row As basNfProdutos In listNfProdutos


                Dim objDados As New basDadosDanfeNFSECorporate
                objDados.strDescricaoServico = Row.Discriminacao
                objDados.strQuantidadeServico = Row.Qtdmat
                objDados.strValorUnitarioServico = fnFormataValorMonetario(Row.Valunit, True, False)
                objDados.strValorTotalServico = fnFormataValorMonetario(Row.Valtotal, True, False)
                objDados.strSTServico = Row.Tributavel
                objDanfe.Dados.Add(objDados)
            Next
            Return objDanfe
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Ticks column 0 on every grid row. sbGerar reads that cell to pick records.
    ''' </summary>
    Private Sub sbSelecionarTudo()
        Try
            For Each Row As DataGridViewRow In grdClientes.Rows

                Row.Cells.Item(0).Value = True

            Next
        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Clears column 0 on every grid row, so sbGerar finds nothing to send.
    ''' </summary>
    Private Sub sbDesmarcarTudo()
        Try
            For Each Row As DataGridViewRow In grdClientes.Rows

                Row.Cells.Item(0).Value = False

            Next
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Opens the message configuration screen as a modal dialog, which the Using block disposes
    ''' when it closes. After that, the saved configuration is read again.
    ''' </summary>
    Public Sub sbConfiguracaoDeMensagem()
        Try

            Using objTelaMensagem As New frmMenssagemEmail(CStr(Config.Empresa))
                objTelaMensagem.ShowDialog()
            End Using
            Dim listaEmail As New List(Of basSATBCFG_EMAIL)
            listaEmail = negMensagemEmail.fnConsultaTodos

            ' The field is reset before reloading. If no configuration remains, sbGerar sees an
            ' empty body and subject and refuses to send.
            objMensagemEmail = New basSATBCFG_EMAIL
            If listaEmail.Count = 0 Then

            Else
                objMensagemEmail = listaEmail.Last
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


End Class
