Imports System.IO
Imports System.Reflection
Imports sa_log_EmailNota
Imports Xunit

''' <summary>
''' The jobs of 010 as a user does them from the menu entry (negEmailNota → frmEmailNota): the screen's shortcuts
''' Ctrl+P (search) and Ctrl+E (send), the message dialog, on the local MariaDB and the SMTP sink.
''' </summary>
Public Class EmailNotaTeste
    Implements IClassFixture(Of Ambiente)

    ''' <summary>
    ''' The shared fixture, which xUnit builds once for the whole class and hands to each test's
    ''' constructor.
    ''' </summary>
    Private ReadOnly objAmbiente As Ambiente

    Public Sub New(ByVal p_objAmbiente As Ambiente)
        objAmbiente = p_objAmbiente
        ' Every test starts from the seeded state, with the invoices unsent, the message row
        ' re-inserted and the sink emptied, so the result does not depend on the order the tests
        ' run in.
        objAmbiente.sbRestaurar()
        ' The ERP runs on pt-BR Windows: money comes back as "R$ 1.234,56" and is read back with CDbl.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        ' Sets the global configuration to the same company and user that are passed to the screen
        ' constructors below.
        Configuracao.Config.Empresa = 1
        Configuracao.Config.Usuario = "ADMIN"
    End Sub

    Private Shared Function fnAbrirTela() As frmEmailNota
        Dim frm As New frmEmailNota(1, "ADMIN")
        ' Showing the screen must raise no message box; fnMensagensNaTela answers any box that
        ' opens and returns its text, so an empty list means the screen loaded silently.
        Assert.Empty(Ambiente.fnMensagensNaTela(Sub() frm.Show()))
        Return frm
    End Function

    ''' <summary>A key pressed on the screen (its KeyDown shortcuts); gives the texts of the message boxes it showed.</summary>
    Private Shared Function fnTecla(ByVal p_frm As Control, ByVal p_enmTecla As Keys) As List(Of String)
        ' Reflection calls the protected Control.OnKeyDown, which raises KeyDown on the given
        ' control as a real key press would, so the screen's shortcut handlers run; Keys.Control
        ' Or Keys.P is the KeyData of Ctrl+P.
        Return Ambiente.fnMensagensNaTela(Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(p_frm, {New KeyEventArgs(p_enmTecla)}))
    End Function

    Private Shared Function fnClientes(ByVal p_frm As frmEmailNota) As List(Of String)
        ' Reads the client of each grid row through its bound basConsultaEmailNota and sorts the
        ' names, so the assertions do not depend on the grid's row order.
        Return p_frm.grdClientes.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, basConsultaEmailNota).Cliente).OrderBy(Function(c) c).ToList
    End Function

    Private Shared Sub sbMarcar(ByVal p_frm As frmEmailNota, ParamArray p_strClientes As String())
        For Each objLinha As DataGridViewRow In p_frm.grdClientes.Rows
            ' Rows whose client starts with one of the given prefixes get their first cell set to
            ' True; the current cell is moved onto that row first, as a user clicking the cell
            ' would.
            If p_strClientes.Any(Function(c) CType(objLinha.DataBoundItem, basConsultaEmailNota).Cliente.StartsWith(c)) Then p_frm.grdClientes.CurrentCell = objLinha.Cells(0) : objLinha.Cells(0).Value = True
        Next
    End Sub

    Private Shared Function fnTextoPdf(ByVal p_strArquivo As String) As String
        ' No -layout option here, because the checks only look for numbers and names as
        ' substrings; stdout is read before WaitForExit so the child cannot stall.
        Dim objProcesso = Process.Start(New ProcessStartInfo("pdftotext", """" & p_strArquivo & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim strTexto = objProcesso.StandardOutput.ReadToEnd()
        objProcesso.WaitForExit()
        Return strTexto
    End Function

    Private Shared Function fnEnviado(ByVal p_intSeq As Integer) As String
        ' IFNULL turns NULL into "", so an unsent invoice reads as "" and a sent one reads as its
        ' stored mark.
        Return Ambiente.fnValor("SELECT IFNULL(EMAILENV, '') FROM TBDOCNE WHERE EMPRESA = 1 AND SEQ = " & p_intSeq)
    End Function

    ''' <summary>The menu's entry: negEmailNota.sbChamarTelaEmailNota opens the screen modally; it is read, then closed.</summary>
    <Fact>
    Public Sub AbrirTelaListaNotasABEnviarEBancosDaEmpresa()
        Dim lstClientes As List(Of String) = Nothing, lstBancos As List(Of String) = Nothing
        ' sbChamarTelaEmailNota returns only after the modal screen closes, so the timer reads the
        ' grid and the bank list from inside the modal loop and then closes the screen; the
        ' lambdas store the results in the outer variables.
        Using objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick, Sub()
                                          For Each frm In Application.OpenForms.OfType(Of frmEmailNota).ToList
                                              lstClientes = fnClientes(frm)
                                              lstBancos = frm.cmbBanco.Items.Cast(Of Object).Select(Function(b) frm.cmbBanco.GetItemText(b)).ToList
                                              frm.Close()
                                          Next
                                      End Sub
            objTimer.Start()
            Call New negEmailNota(1, "ADMIN").sbChamarTelaEmailNota(1, "ADMIN")
        End Using
        ' Subset rather than Equal, because the grid may list unsent invoices beyond the three
        ' seeded ones.
        Assert.Subset(lstClientes.ToHashSet, New HashSet(Of String) From {"Cliente Alfa Industria Ltda", "Cliente Beta Comercio S.A.", "Cliente Gama Servicos ME"})
        ' GetItemText compares what the combo displays; the placeholder sits at index 0, ahead of
        ' the banks.
        Assert.Equal({"--Selecione--", "Banco do Brasil", "Banco Itau"}, lstBancos)
    End Sub

    <Fact>
    Public Sub PesquisarPelosFiltrosDaTela()
        Using frm = fnAbrirTela()
            frm.txtNumNota.Text = "202400000102"
            Assert.Empty(fnTecla(frm, Keys.Control Or Keys.P))
            Assert.Equal({"Cliente Beta Comercio S.A."}, fnClientes(frm))
            frm.txtNumNota.Text = ""
            ' Selects the bank by its value and not by its text; the number filter was cleared
            ' first, so only the bank filter narrows the list.
            frm.cmbBanco.SelectedValue = "341"
            Assert.Empty(fnTecla(frm, Keys.Control Or Keys.P))
            Assert.Subset(fnClientes(frm).ToHashSet, New HashSet(Of String) From {"Cliente Alfa Industria Ltda", "Cliente Gama Servicos ME"})
            Assert.DoesNotContain("Cliente Beta Comercio S.A.", fnClientes(frm))
            ' The value filter combines with the bank still selected, which leaves a single
            ' client.
            frm.txtValor.Text = "800"
            Assert.Empty(fnTecla(frm, Keys.Control Or Keys.P))
            Assert.Equal({"Cliente Gama Servicos ME"}, fnClientes(frm))
            ' Index 0 is the placeholder, so the bank filter is dropped before the date range
            ' takes over.
            frm.cmbBanco.SelectedIndex = 0
            frm.chkDt.Checked = True
            frm.dtpDataInicial.Value = New Date(2024, 3, 6)
            frm.dtpDataFinal.Value = New Date(2024, 3, 11)
            Assert.Empty(fnTecla(frm, Keys.Control Or Keys.P))
            Assert.Equal({"Cliente Beta Comercio S.A."}, fnClientes(frm))
            ' An initial date after the final one is refused, and the wait message goes with it.
            frm.dtpDataInicial.Value = New Date(2024, 3, 12)
            Assert.Equal({"Data Invalida!"}, fnTecla(frm, Keys.Control Or Keys.P))
            ' The refusal must also close the wait form, since a leftover form would stay open
            ' under every later test.
            Assert.DoesNotContain("frmAguarde", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name))
            frm.chkDt.Checked = False
            ' Right arrow in the client code opens the client capture; its first client (Alfa, 101) is captured.
            Using objTimer As New Timer With {.Interval = 50}
                AddHandler objTimer.Tick, Sub() Application.OpenForms.OfType(Of sa_glo_Componentes.frmCaptura).Where(Function(f) f.Name = "frmCapturaCliente").ToList.ForEach(Sub(f) f.sbCaptura())
                objTimer.Start()
                ' The key goes to the client code box itself, not to the screen, because that
                ' box's own KeyDown opens the capture form.
                fnTecla(frm.txtCodCliente, Keys.Right)
            End Using
            Assert.Equal("101", frm.txtCodCliente.Text)
            ' With the date filter unchecked, the captured client code is what narrows the search.
            Assert.Empty(fnTecla(frm, Keys.Control Or Keys.P))
            Assert.Equal({"Cliente Alfa Industria Ltda"}, fnClientes(frm))
        End Using
    End Sub

    <Fact>
    Public Sub EnviarDuasNotasComBoletoENotaEmAnexo()
        Using frm = fnAbrirTela()
            sbMarcar(frm, "Cliente Alfa", "Cliente Beta")
            ' Both checked invoices go out with a single Ctrl+E, which shows one success message
            ' in total; sent invoices then leave the grid.
            Assert.Equal({"Envio realizado com sucesso!"}, fnTecla(frm, Keys.Control Or Keys.E))
            Assert.Equal({"Cliente Gama Servicos ME"}, fnClientes(frm).Where(Function(c) c.StartsWith("Cliente ")))
        End Using
        ' The last record's two PDFs are deleted after the send; the first record's stay.
        Assert.Equal(2, Directory.GetFiles(Path.Combine("C:", "Elroro", "Boleto")).Count(Function(a) a.Contains("5001_1") OrElse a.Contains("5002_1")))
        ' One folder per message the sink received, sorted by its numeric name.
        Dim lstMensagens = objAmbiente.fnMensagens()
        Assert.Equal(2, lstMensagens.Count)
        For Each objEsperado In {New With {.Para = "financeiro@alfa.local", .Nota = "202400000101", .Cliente = "Cliente Alfa Industria Ltda", .Titulo = "5001/1"},
                                 New With {.Para = "contas@beta.local", .Nota = "202400000102", .Cliente = "Cliente Beta Comercio S.A.", .Titulo = "5002/1"}}
            ' Each message is found by the contents of its recipient file, so the order of sending
            ' does not matter.
            Dim strPasta = lstMensagens.Single(Function(m) File.ReadAllText(Path.Combine(m, "para.txt")) = objEsperado.Para)
            Assert.Equal("Nota fiscal e boleto", File.ReadAllText(Path.Combine(strPasta, "assunto.txt")))
            Dim strCorpo = File.ReadAllText(Path.Combine(strPasta, "corpo.txt"))
            Assert.Contains("seguem em anexo a nota fiscal", strCorpo)
            Assert.Contains("Ambiental Demonstracao Ltda - Financeiro", strCorpo)
            Dim lstAnexos = Directory.GetFiles(Path.Combine(strPasta, "anexos")).OrderBy(Function(a) a).ToList
            ' Each message carries exactly two attachments, the boleto PDF and the invoice PDF,
            ' told apart by their name prefixes.
            Assert.Equal(2, lstAnexos.Count)
            Dim strBoleto = fnTextoPdf(lstAnexos.Single(Function(a) a.Contains("BOLETO_")))
            Assert.Contains(objEsperado.Titulo, strBoleto)
            Assert.Contains(objEsperado.Cliente, strBoleto)
            Dim strNota = fnTextoPdf(lstAnexos.Single(Function(a) a.Contains("NOTA_")))
            Assert.Contains(objEsperado.Nota, strNota)
            Assert.Contains(objEsperado.Cliente, strNota)
        Next
        ' Only the two invoices that were sent are marked; the third one, never checked, stays
        ' empty.
        Assert.Equal("Enviado", fnEnviado(5001))
        Assert.Equal("Enviado", fnEnviado(5002))
        Assert.Equal("", fnEnviado(5003))
    End Sub

    <Fact>
    Public Sub EnvioAEnderecoInvalidoNaoMarcaComoEnviado()
        Using frm = fnAbrirTela()
            sbMarcar(frm, "Cliente Gama")
            ' A bad address gives a single error box naming the address, and the invoice stays in
            ' the grid.
            Assert.Contains("Erro ao enviar e-mail para gama-sem-arroba!", fnTecla(frm, Keys.Control Or Keys.E).Single)
            Assert.Contains("Cliente Gama Servicos ME", fnClientes(frm))
        End Using
        ' Nothing reached the sink, and the invoice is not marked as sent.
        Assert.Empty(objAmbiente.fnMensagens())
        Assert.Equal("", fnEnviado(5003))
    End Sub

    ''' <summary>The send's date and hour go in as text: an hour before 10:00 keeps its leading zero.</summary>
    <Fact>
    Public Sub MarcaDeEnvioGuardaHoraComZeroAEsquerda()
        ' Calls the data layer directly, without the screen; Documento is the invoice's SEQ as
        ' text, and the date and hour are strings in compact form.
        Call New negConsultaEmailNota().sbAlterar(New basConsultaEmailNota With {.Documento = "5003", .Enviado = "Enviado", .Data = "20240401", .Hora = "093015"}, 1)
        Assert.Equal("20240401 093015", Ambiente.fnValor("SELECT CONCAT(DATAEMAIL, ' ', HORAEMAIL) FROM TBDOCNE WHERE EMPRESA = 1 AND SEQ = 5003"))
    End Sub

    <Fact>
    Public Sub ConfigurarMensagemSalvaReabreEUsaNoEnvio()
        ' With the message row removed, the configuration screen must open empty, as the next
        ' check confirms.
        Ambiente.sbExecutar("DELETE FROM SATBCFG_EMAIL WHERE EMPRESA = 1")
        Using frm As New frmMenssagemEmail("1")
            frm.Show()
            Assert.Equal("", frm.txtAssunto.Text)
            frm.txtAssunto.Text = "NFS-e de marco"
            ' The backslash in the body must survive the save and the reopen unchanged.
            frm.rtbMensagem.Text = "Segue a nota de marco, salva em C:\notas."
            frm.txtAssinatura.Text = "Equipe Financeira"
            ' sbSalvarMensagem is called directly, and its confirmation box is answered and
            ' collected.
            Assert.Equal({"Mensagem salva com sucesso!"}, Ambiente.fnMensagensNaTela(AddressOf frm.sbSalvarMensagem))
        End Using
        Using frm As New frmMenssagemEmail("1")
            frm.Show()
            Assert.Equal("NFS-e de marco", frm.txtAssunto.Text)
            Assert.Equal("Segue a nota de marco, salva em C:\notas.", frm.rtbMensagem.Text)
            frm.rtbMensagem.Text = "Segue a nota de marco com o boleto."
            Assert.Equal({"Mensagem salva com sucesso!"}, Ambiente.fnMensagensNaTela(AddressOf frm.sbSalvarMensagem))
        End Using
        Using frm As New frmMenssagemEmail("1")
            frm.Show()
            ' The third opening shows the edited body, so the second save replaced the first body.
            Assert.Equal("Segue a nota de marco com o boleto.", frm.rtbMensagem.Text)
        End Using
        Using frm = fnAbrirTela()
            sbMarcar(frm, "Cliente Alfa")
            ' The send must use the saved subject, body and signature; its message boxes are
            ' answered but not checked here.
            fnTecla(frm, Keys.Control Or Keys.E)
        End Using
        ' Single holds because only one invoice was checked, so the sink received exactly one
        ' message.
        Dim strPasta = objAmbiente.fnMensagens().Single()
        Assert.Equal("NFS-e de marco", File.ReadAllText(Path.Combine(strPasta, "assunto.txt")))
        Assert.Contains("Segue a nota de marco com o boleto.", File.ReadAllText(Path.Combine(strPasta, "corpo.txt")))
        Assert.Contains("Equipe Financeira", File.ReadAllText(Path.Combine(strPasta, "corpo.txt")))
    End Sub
End Class
