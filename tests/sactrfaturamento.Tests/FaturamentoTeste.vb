Imports System.IO
Imports BancoDados
Imports sa_ctr_faturamento
Imports sa_log_Documento
Imports Xunit

''' <summary>
''' The two menu entries of 005 (negFaturamentoTalrevel.sbChamarConfiguracaoInicial / sbChamarTelaFaturamento) as a user
''' does them, on the local MariaDB with the seeded movement types (50 and 51 saída, 1 entrada) and documents 1001-1004.
''' </summary>
Public Class FaturamentoTeste

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this set-up runs before every test.
    ''' </summary>
    Public Sub New()
        ' pt-BR so the screens read and write dates and numbers as the ERP does.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Dim strIni As String = Path.Combine(Path.GetTempPath(), "faturamento-" & Guid.NewGuid.ToString("N") & ".ini")
        File.WriteAllText(strIni, "[CONFIG]" & vbLf & "Empresa=1" & vbLf & "Usuario=ADMIN" & vbLf & "IN_EmpresaOrigem=1" & vbLf & "IN_BancoTimeOut=30" & vbLf)
        ' A fresh file per instance, named by a new Guid and found through CONFIGURACAO_INI, gives
        ' each test the same starting settings.
        Environment.SetEnvironmentVariable("CONFIGURACAO_INI", strIni)
        ' Drops what is held for company 1 and ADMIN so the next read takes the new file.
        Configuracao.Config.sbLimparConfig(1, "ADMIN")
        ' The seeded state: no invoice generated yet, the contract invoices dated 3, 5, 2 and 40 days ago.
        sbExecutar("DELETE FROM TBDOCIT WHERE EMPRESA = 1 AND SEQ IN (SELECT SEQ FROM TBDOC WHERE EMPRESA = 1 AND TPMOV = '51' AND SEQRELACIONADO BETWEEN 1001 AND 1004)")
        sbExecutar("DELETE FROM TBDOCNF WHERE EMPRESA = 1 AND SEQ IN (SELECT SEQ FROM TBDOC WHERE EMPRESA = 1 AND TPMOV = '51' AND SEQRELACIONADO BETWEEN 1001 AND 1004)")
        sbExecutar("DELETE FROM TBDOCNE WHERE EMPRESA = 1 AND SEQ IN (SELECT SEQ FROM TBDOC WHERE EMPRESA = 1 AND TPMOV = '51' AND SEQRELACIONADO BETWEEN 1001 AND 1004)")
        sbExecutar("DELETE FROM TBDOC WHERE EMPRESA = 1 AND TPMOV = '51' AND SEQRELACIONADO BETWEEN 1001 AND 1004")
        ' ELT picks by position: 1001 is 3 days back, 1002 5, 1003 2, 1004 40; the date is kept as
        ' yyyymmdd.
        sbExecutar("UPDATE ADATBCTR_FATURA SET DTEMISFAT = DATE_FORMAT(CURDATE() - INTERVAL ELT(NUMDOC - 1000, 3, 5, 2, 40) DAY, '%Y%m%d') WHERE EMPRESA = 1 AND NUMDOC BETWEEN 1001 AND 1004")
    End Sub

    ''' <summary>
    ''' Set-up may touch no row; the commit runs either way.
    ''' </summary>
    Private Shared Sub sbExecutar(ByVal p_strComando As String)
        Dim objDados As New Dados()
        Try
            objDados.sbExecutaComando(p_strComando, New List(Of clsParametrosDados))
        Catch ex As ExcecaoBancoDados When ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente
        End Try
        objDados.sbFazCommit()
    End Sub

    <Fact>
    Public Sub ConfiguracaoInicialEscolheTiposPelaCapturaERecusaDestinoQueNaoESaida()
        Dim objTela As New Tela
        ' Two codes, taken in order by the origin lookup and then the destination lookup.
        objTela.sbEscolher(50, 51)
        ' Right arrow in the field opens the movement-type lookup, which Tela answers with the
        ' next queued code.
        objTela.sbPasso(Sub(f) Tela.sbTecla(f, "txtTpMovOrigem", Keys.Right))
        objTela.sbPasso(Sub(f) Tela.sbTecla(f, "txtTpMovDestino", Keys.Right))
        objTela.sbPasso(Sub(f) sbClicar(f, "btnSalvar"))
        ' Type 1 is an entrada, so the second save must be refused.
        objTela.sbPasso(Sub(f) fnCtl(Of TextBox)(f, "txtTpMovDestino").Text = "1")
        objTela.sbPasso(Sub(f) sbClicar(f, "btnSalvar"))
        objTela.sbPasso(Sub(f) sbClicar(f, "btnSair"))
        Using objMsg As New Mensagens
            objTela.sbExecutar("frmConfigInicialFaturamentoTalrevel", Sub() Call New negFaturamentoTalrevel(1, "ADMIN").sbChamarConfiguracaoInicial(1, "ADMIN"))
            ' Messages in order: the first save with 50 and 51 succeeded, the second was refused.
            Assert.Equal({"Configurações salvas com sucesso!", "Tipo de movimento escolhido no destino, não é do tipo saída."}, objMsg.Textos)
        End Using
        ' The next start reads the settings file again.
        Configuracao.Config.sbLimparConfig(1, "ADMIN")
        ' The refused 1 was never written: reading the file again gives 50 and 51.
        Assert.Equal("50", Configuracao.Config.IN_TpMovFaturaOrigem)
        Assert.Equal("51", Configuracao.Config.IN_TpMovFaturaDestino)
    End Sub

    <Fact>
    Public Sub FaturamentoPesquisaPorDataClienteContratoENotaEGeraAsFaturasDeDuasLinhas()
        Configuracao.Config.IN_TpMovFaturaOrigem = "50"
        Configuracao.Config.IN_TpMovFaturaDestino = "51"
        Dim objTela As New Tela
        Dim lstVistos As New List(Of Integer())
        ' Empties the other two filters, fills one, searches and records the grid's documents.
        Dim sbPesquisar = Sub(f As Form, p_strCampo As String, p_strValor As String)
                              For Each strCampo In {"txtCodCli", "txtIdContrato", "txtNumNF"}
                                  fnCtl(Of TextBox)(f, strCampo).Text = If(strCampo = p_strCampo, p_strValor, "")
                              Next
                              sbClicar(f, "btnPesquisar")
                              lstVistos.Add(fnDocumentos(f))
                          End Sub
        Dim sbGerar = Sub(f As Form, p_intDocumento As Integer)
                          Dim grd = fnCtl(Of DataGridView)(f, "grdDocumentos")
                          ' Makes the row bound to the wanted document current before Gerar.
                          grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, basFaturamentoTalrevelGrid).Documento = p_intDocumento).Cells(0)
                          sbClicar(f, "btnGerar")
                      End Sub
        ' The screen opens on the last 15 days; then the date filter covers 60 days.
        objTela.sbPasso(Sub(f) lstVistos.Add(fnDocumentos(f)))
        objTela.sbPasso(Sub(f)
                            fnCtl(Of CheckBox)(f, "chkDataFatura").Checked = True
                            ' 60 days takes in 1004 too.
                            fnCtl(Of DateTimePicker)(f, "dtpDataIni").Value = Date.Today.AddDays(-60)
                            fnCtl(Of DateTimePicker)(f, "dtpDataFim").Value = Date.Today
                            sbPesquisar(f, "txtCodCli", "102")
                        End Sub)
        objTela.sbPasso(Sub(f) sbPesquisar(f, "txtIdContrato", "7"))
        objTela.sbPasso(Sub(f) sbPesquisar(f, "txtNumNF", "203"))
        ' All filters empty: the four documents.
        objTela.sbPasso(Sub(f) sbPesquisar(f, "", ""))
        objTela.sbPasso(Sub(f) sbGerar(f, 1001))
        ' The last row stays current while the next search gives a shorter list.
        objTela.sbPasso(Sub(f) sbGerar(f, 1004))
        objTela.sbPasso(Sub(f) sbPesquisar(f, "", ""))
        objTela.sbPasso(Sub(f) sbClicar(f, "btnSair"))
        Dim lstMensagens As List(Of String)
        Using objMsg As New Mensagens
            objTela.sbExecutar("frmFaturamentoTalrevel", Sub() Call New negFaturamentoTalrevel(1, "ADMIN").sbChamarTelaFaturamento(1, "ADMIN"))
            lstMensagens = objMsg.Textos
        End Using

        ' After 1001 and 1004 were generated, the last search shows only 1003 and 1002.
        Assert.Equal({"1003 1001 1002", "1003 1004", "1001", "1003", "1003 1001 1002 1004", "1003 1002"}, lstVistos.Select(Function(v) String.Join(" ", v)))
        ' Each generation asks first, then reports, so two give four messages.
        Assert.Equal(4, lstMensagens.Count)
        Assert.Equal("Deseja gerar a fatura deste documento?", lstMensagens(0))
        Dim objNeg As New negDocumento(1, "ADMIN")
        For Each intOrigem In {1001, 1004}
            Dim strMsg = lstMensagens(If(intOrigem = 1001, 1, 3))
            Assert.Matches("^Documento \d+ gerado com sucesso!$", strMsg)
            Dim objOrigem = objNeg.fnConsultaDocumentoCompleto(1, intOrigem)
            ' The new document's number is the second word of the success message.
            Dim objNovo = objNeg.fnConsultaDocumentoCompleto(1, CInt(strMsg.Split(" "c)(1)))
            Assert.Equal(51, objNovo.Tpmov)
            Assert.Equal(intOrigem, objNovo.Seqrelacionado)
            Assert.Equal(objOrigem.Codfc, objNovo.Codfc)
            Assert.Equal(objOrigem.Valtotnota, objNovo.Valtotnota)
            Assert.Equal(objOrigem.Itens.Select(Function(i) i.Dscmat), objNovo.Itens.Select(Function(i) i.Dscmat))
            Assert.All(objNovo.Itens, Sub(i)
                                          Assert.Equal("3", i.Status)
                                          Assert.Equal(51, i.Tpmov)
                                      End Sub)
            ' The generated document's NF-e record is of model NFCE.
            Assert.Equal("NFCE", objNovo.XmlNFE.Modelo)
        Next
    End Sub

    Private Shared Function fnDocumentos(ByVal p_frm As Form) As Integer()
        Return fnCtl(Of DataGridView)(p_frm, "grdDocumentos").Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, basFaturamentoTalrevelGrid).Documento).ToArray
    End Function
End Class
