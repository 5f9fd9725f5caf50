/*
 * Works the contract screens end to end on a database, through the static helpers of Tela, and
 * checks what each action stored. Each test either includes a contract through NegAdatbCtr_Geral
 * or types one in on screen. It then reads the stored columns back with SQL and compares them with
 * a joined string. Mensagens wraps the screen work; SemErro and Textos check the messages the
 * screens showed. Amounts are typed with a comma under the pt-BR culture the constructor sets,
 * while the database returns them with a point.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using adatbCtr_Geral.Basica;
using adatbCtr_Geral.Camadas.Negocio;
using sa_ctr_Cadastros;
using sa_ctr_Contrato.Camadas.Apresentacao;
using Xunit;
using static sactrContrato.Tests.Tela;

namespace sactrContrato.Tests
{
    /// <summary>
    /// The jobs of the contract screens, each as a new user does it from the entries the menu calls (company 1, group 1,
    /// user ADMIN of the shipped settings, local MariaDB), and the rules they rest on.
    /// </summary>
    public class ContratoTeste : IDisposable
    {
        public ContratoTeste()
        {
            // xUnit creates a new instance of the class for each test, so every test runs under
            // pt-BR, where a comma is the decimal mark ("1500,5" is 1500.5).
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("pt-BR");
        }

        /// <summary>
        /// NegDocCTR closes its connection in a finalizer, which under Mono hangs once the test domain unloads: the
        /// screens' business objects are finalized here, after each test.
        /// </summary>
        public void Dispose()
        {
            // Collect queues the unreachable objects for finalization, and
            // WaitForPendingFinalizers blocks until those finalizers have run.
            GC.Collect();
            GC.WaitForPendingFinalizers();
        }

        /// <summary>A contract of client 101, included through the business class; returns its code.</summary>
        private static int fnContrato(string identificador)
        {
            NegAdatbCtr_Geral neg = new NegAdatbCtr_Geral(1, "ADMIN");
            // Only the fields these tests need are set. STATUS "0" is the first status entry,
            // Ativo.
            AdatbCtr_Geral obj = new AdatbCtr_Geral { GRPEMPRESA = 1, EMPRESA = 1, CODCADFORCLI = 101, IDENTIFICADOR = identificador, STATUS = "0" };
            // The code comes from SASPGLO_HDR, as it does in the screen's Incluir.
            obj.IDCONTRATO = int.Parse(neg.SASPGLO_HDR("IDCONTRATO"));
            neg.Inserir(obj);
            return obj.IDCONTRATO;
        }

        /// <summary>The maintenance screen with the contract brought by its code; the step runs on the screen the button opens.</summary>
        private static void sbTelaDoContrato(int id, string botao, string tela, Action<Form> passo)
        {
            // The finally block closes the screen even when the step or an assertion fails.
            Form frm = fnAbrir(new frmManutencaoContrato(1, "ADMIN"));
            try
            {
                sbTexto(frm, "txtCodigo", id.ToString());
                // Enter in the code box loads the contract, so the button below acts on it.
                sbTecla(frm, "txtCodigo", Keys.Enter);
                sbModal(tela, passo, () => sbClicar(frm, botao));
            }
            finally
            {
                frm.Close();
            }
        }

        private static string fnCampo(string coluna, string tabela, int id)
        {
            // The SQL is built by concatenation from the fixed names in these tests and an int
            // code.
            return fnValor("SELECT " + coluna + " FROM " + tabela + " WHERE IDCONTRATO = " + id);
        }

        [Fact]
        public void Contratos_IncluiDoisAlteraUmPesquisaEAbre()
        {
            // The suffix marks this test's identifiers, so the range sA to sB in the search finds
            // only the two contracts made here.
            string s = fnSufixo();
            int[] ids = new int[2];
            // Contract i has group i + 1 and type i + 1 of the registers (006), chosen in the lists.
            Func<Form, string> fnGrupoETipo = f => ((basGRUPOCONTRATO)fnCtl<ComboBox>(f, "cmbGrupo").SelectedItem).Idgrupocontrato + "|" + ((basadatbctr_Tpcontrato)fnCtl<ComboBox>(f, "cmbTpContrato").SelectedItem).Codigo;
            using (Mensagens msg = new Mensagens())
            {
                sbModal("frmManutencaoContrato", frm =>
                {
                    for (int i = 0; i < 2; i++)
                    {
                        sbTexto(frm, "txtIdentificador", s + (char)('A' + i));
                        ComboBox cmbGrupo = fnCtl<ComboBox>(frm, "cmbGrupo"), cmbTipo = fnCtl<ComboBox>(frm, "cmbTpContrato");
                        cmbGrupo.SelectedItem = cmbGrupo.Items.Cast<basGRUPOCONTRATO>().First(g => g.Idgrupocontrato == i + 1);
                        cmbTipo.SelectedItem = cmbTipo.Items.Cast<basadatbctr_Tpcontrato>().First(t => t.Codigo == i + 1);
                        // Client 101 is picked through the client lookup with the Right arrow.
                        sbCaptura("frmCapturaCliente", "101", () => sbTecla(frm, "txtCliente", Keys.Right));
                        // The start dates are 15 January and 15 June 2020 (month 1 + i × 5), which
                        // the start-date filter later tells apart.
                        fnCtl<DateTimePicker>(frm, "dtInicio").Value = new DateTime(2020, 1 + i * 5, 15);
                        fnCtl<DateTimePicker>(frm, "dtVenc").Value = new DateTime(2031, 6, 30);
                        sbTexto(frm, "txtValContrato", "1500,5");
                        // Cost centre 301 is picked through its lookup; the Documento button would
                        // save it.
                        sbCaptura("frmCapturaCentroCusto", "301", () => sbTecla(frm, "txtCCusto", Keys.Right));
                        sbClicar(frm, "btnIncluir");
                        // The reload after Incluir keeps 301 in the box, because the new
                        // contract's document has no cost centre of its own.
                        Assert.Equal("301", fnCtl<TextBox>(frm, "txtCCusto").Text);
                        // The code shown after the reload is the one Incluir generated.
                        ids[i] = int.Parse(fnCtl<TextBox>(frm, "txtCodigo").Text);
                        // Limpar is needed before the next contract, since Incluir refuses while a
                        // contract is on screen.
                        sbClicar(frm, "btnLimpar");
                    }
                    sbTexto(frm, "txtCodigo", ids[0].ToString());
                    sbTecla(frm, "txtCodigo", Keys.Enter);
                    // Contract A (i = 0) got group 1 and type 1.
                    Assert.Equal("1|1", fnGrupoETipo(frm));
                    // Contract A is cancelled on 10 March 2031 with a reason and a new amount,
                    // then saved with Alterar.
                    sbEscolher(frm, "cmbStatus", "Cancelado");
                    fnCtl<DateTimePicker>(frm, "dtCanc").Value = new DateTime(2031, 3, 10);
                    fnCtl<DateTimePicker>(frm, "dtCanc").Checked = true;
                    sbTexto(frm, "txtMotCanc", "RESCISAO " + s);
                    sbTexto(frm, "txtValContrato", "12345678,91");
                    sbClicar(frm, "btnAlterar");
                }, () => new NegAdatbCtr_Geral(1, "ADMIN").sbChamaTelaManutencao(1, "ADMIN"));
                // Expected values: STATUS 1 is Cancelado, 1101 is what the row holds for client
                // 101, CONCAT gives the amount with a point, and DTCANC holds 20310310 for the
                // date picked.
                Assert.Equal(new[] { "1", "1101", "12345678.91", "20310310", "RESCISAO " + s, "1", "1" },
                    new[] { "STATUS", "CODCADUNIFORCLI", "CONCAT(VALCONTRATO)", "DTCANC", "MOTCANC", "IDGRUPOCONTRATO", "TPCONTRATO" }.Select(c => fnCampo(c, "adatbCtr_Geral", ids[0])));

                sbModal("frmConsultaContrato", frm =>
                {
                    // Clicks Pesquisar and joins the identifier column (index 1) of the grid.
                    Func<string> fnAchados = () => { sbClicar(frm, "btnPesquisar"); return string.Join(",", fnColuna(frm, "grdContratos", 1)); };
                    sbTexto(frm, "txtIdentIni", s + "A");
                    sbTexto(frm, "txtIdentFim", s + "B");
                    Assert.Equal(s + "A," + s + "B", fnAchados());
                    fnCtl<CheckBox>(frm, "chkStatus").Checked = true;
                    sbEscolher(frm, "cmbStatus", "Cancelado");
                    // Only A is Cancelado.
                    Assert.Equal(s + "A", fnAchados());
                    fnCtl<CheckBox>(frm, "chkStatus").Checked = false;
                    fnCtl<CheckBox>(frm, "chkCanc").Checked = true;
                    fnCtl<DateTimePicker>(frm, "dtCancIni").Value = new DateTime(2031, 3, 1);
                    fnCtl<DateTimePicker>(frm, "dtCancFim").Value = new DateTime(2031, 3, 31);
                    // Only A was cancelled in March 2031.
                    Assert.Equal(s + "A", fnAchados());
                    fnCtl<CheckBox>(frm, "chkCanc").Checked = false;
                    fnCtl<CheckBox>(frm, "chkInicio").Checked = true;
                    fnCtl<DateTimePicker>(frm, "dtInicioIni").Value = new DateTime(2020, 6, 1);
                    fnCtl<DateTimePicker>(frm, "dtInicioFim").Value = new DateTime(2020, 6, 30);
                    // A started in January, so only B falls in June 2020.
                    Assert.Equal(s + "B", fnAchados());
                    fnCtl<CheckBox>(frm, "chkInicio").Checked = false;
                    // The name text, client 101 and the June 2031 due date are all applied, and
                    // both contracts still match.
                    sbTexto(frm, "txtRazSocial", "Alfa");
                    sbCaptura("frmCapturaCliente", "101", () => sbTecla(frm, "txtCliente", Keys.Right));
                    fnCtl<CheckBox>(frm, "chkVenc").Checked = true;
                    fnCtl<DateTimePicker>(frm, "dtVencIni").Value = new DateTime(2031, 6, 1);
                    fnCtl<DateTimePicker>(frm, "dtVencFim").Value = new DateTime(2031, 6, 30);
                    Assert.Equal(s + "A," + s + "B", fnAchados());
                    fnCtl<CheckBox>(frm, "chkTipo").Checked = true;
                    sbTexto(frm, "txtTipo", "3");
                    // Neither contract has type 3.
                    Assert.Equal("", fnAchados());
                    sbTexto(frm, "txtTipo", "2");
                    // With type 2 the grid holds only B, which the double click below opens.
                    fnAchados();
                    // Opening B from the grid shows its identifier, group 2 and type 2.
                    sbModal("frmManutencaoContrato", f => Assert.Equal(s + "B|2|2", fnCtl<TextBox>(f, "txtIdentificador").Text + "|" + fnGrupoETipo(f)),
                        () => sbDuploClique(frm, "grdContratos", 1, s + "B"));
                }, () => NegChamar.sbChamaTelaConsulta("1", 1));
                msg.SemErro();
            }
        }

        /// <summary>The insert and update written as SQL text keep fractional amounts under pt-BR.</summary>
        [Fact]
        public void ContratoEmTexto_GravaValoresFracionados()
        {
            NegAdatbCtr_Geral neg = new NegAdatbCtr_Geral(1, "ADMIN");
            AdatbCtr_Geral obj = new AdatbCtr_Geral { GRPEMPRESA = 1, EMPRESA = 1, CODCADFORCLI = 101, IDENTIFICADOR = fnSufixo(), STATUS = "0", VALCONTRATO = 1500.5, PERCREAJUSTE = 2.5f };
            obj.IDCONTRATO = int.Parse(neg.SASPGLO_HDR("IDCONTRATO"));
            // Both calls write the contract as SQL text; under pt-BR a double prints with a comma.
            // The stored values must still read 1500.5, 2.5 and 250.75.
            neg.InserirContrato(obj);
            obj.VALORFAT = 250.75;
            neg.AlterarContrato(obj);
            Assert.Equal("1500.5|2.5|250.75", fnValor("SELECT CONCAT_WS('|', VALCONTRATO, PERCREAJUSTE, VALORFAT) FROM adatbCtr_Geral WHERE IDCONTRATO = " + obj.IDCONTRATO));
        }

        [Fact]
        public void Itens_IncluiDoisAlteraUmExcluiUm()
        {
            int id = fnContrato(fnSufixo());
            using (Mensagens msg = new Mensagens())
            {
                sbTelaDoContrato(id, "btnItens", "frmItem", frm =>
                {
                    // Two materials are included, each with tipo movimento 51 and cost centre 301.
                    foreach (string cod in new[] { "000102", "000103" })
                    {
                        sbCaptura("frmCapturaRecipiente", cod, () => sbTecla(frm, "txtCod", Keys.Right));
                        sbCaptura("frmCapturaTipoMovimento", "51", () => sbTecla(frm, "txtTPMOV", Keys.Right));
                        sbCaptura("frmCapturaCentroCusto", "301", () => sbTecla(frm, "txtCCustoCod", Keys.Right));
                        sbClicar(frm, "btnIncluir");
                    }
                    // A double click on the row whose column 0 holds 000102 loads that item into
                    // the boxes.
                    sbDuploClique(frm, "grdItens", 0, "000102");
                    // Two backspaces then 5 delete the last two characters of the quantity and
                    // type 5.
                    sbDigitar(frm, "txtQtdMat", "\b\b5");
                    sbSair(frm, "txtQtdMat");
                    sbClicar(frm, "btnAlterar");
                    sbDuploClique(frm, "grdItens", 0, "000103");
                    sbClicar(frm, "btnExcluir");
                    // After the delete, only 000102 is left in the grid.
                    Assert.Equal(new[] { "000102" }, fnColuna(frm, "grdItens", 0));
                });
                msg.SemErro();
                Assert.Contains("Item Removido.", Mensagens.Textos);
            }
            // The stored cost centre reads 000301 for the 301 picked.
            Assert.Equal("000102|5|550|18|51|000301", fnValor("SELECT CONCAT_WS('|', CODMAT, QTDMAT, VALTOTAL, PERCICMS, TPMOV, CCUSTO) FROM ADATBCTR_DOCUME_ITM WHERE IDCONTRATO = " + id));
        }

        /// <summary>An item already in the contract's collection (007, reached late-bound) is not deleted.</summary>
        [Fact]
        public void Itens_ItemNaColetaNaoEExcluido()
        {
            int id = fnContrato(fnSufixo());
            using (Mensagens msg = new Mensagens())
            {
                sbTelaDoContrato(id, "btnItens", "frmItem", frm =>
                {
                    sbCaptura("frmCapturaRecipiente", "000104", () => sbTecla(frm, "txtCod", Keys.Right));
                    sbClicar(frm, "btnIncluir");
                    // The collection row is written straight to the table while the item screen is
                    // open, so the delete that follows finds it.
                    new BancoDados.Dados().sbExecutaComando("INSERT INTO ADATBCTR_COLETA_ITM (IDCONTRATO, IDCOLETA, LOCAL_COLETA, CODITEM) VALUES (" + id + ", 1, 1, '000104')");
                    sbDuploClique(frm, "grdItens", 0, "000104");
                    sbClicar(frm, "btnExcluir");
                });
                msg.SemErro();
                Assert.Contains("O item já está cadastrado na coleta.", Mensagens.Textos);
            }
            // The refused delete leaves the item in the contract's items.
            Assert.Equal("000104", fnCampo("CODMAT", "ADATBCTR_DOCUME_ITM", id));
        }

        [Fact]
        public void Documento_PreencheCabecalhoComAsCapturasESalva()
        {
            int id = fnContrato(fnSufixo());
            using (Mensagens msg = new Mensagens())
            {
                sbTelaDoContrato(id, "btnDocumento", "frmDocumento", frm =>
                {
                    sbCaptura("frmCapturaTransportadora", "2", () => sbTecla(frm, "txtTransportador", Keys.Right));
                    fnCtl<CheckBox>(frm, "chkSaidas").Checked = true;
                    sbCaptura("frmCapturaTipoMovimento", "50", () => sbTecla(frm, "txtTPMov", Keys.Right));
                    sbSair(frm, "txtTPMov");
                    sbCaptura("frmCapturaVendedor", "2", () => sbTecla(frm, "txtVendedor", Keys.Right));
                    sbCaptura("frmCapturaRepComercial", "1", () => sbTecla(frm, "txtRepresentante", Keys.Right));
                    sbCaptura("frmCapturaCFOP", "5933", () => sbTecla(frm, "txtNatOper", Keys.Right));
                    sbTexto(frm, "txtObsDoc", "NOTA DO DOCUMENTO");
                    sbTexto(frm, "txtObsContrato", "NOTA DO CONTRATO");
                    sbClicar(frm, "btnConcluir");
                });
                Assert.Equal("2|50|2|20|1|5933|NOTA DO DOCUMENTO", fnValor("SELECT CONCAT_WS('|', CODCADTRANSP, TPMOV, CODCADVEND, DPTO, CODCADREP, NATOPER, OBS) FROM ADATBCTR_DOCUME WHERE IDCONTRATO = " + id));
                // The contract's note goes to adatbCtr_Geral.OBS, and the document's note goes to
                // ADATBCTR_DOCUME.OBS.
                Assert.Equal("NOTA DO CONTRATO", fnCampo("OBS", "adatbCtr_Geral", id));
                // Opened again, each note is in its own box.
                sbTelaDoContrato(id, "btnDocumento", "frmDocumento", frm =>
                    Assert.Equal(new[] { "NOTA DO DOCUMENTO", "NOTA DO CONTRATO" }, new[] { "txtObsDoc", "txtObsContrato" }.Select(c => fnCtl<Control>(frm, c).Text)));
                msg.SemErro();
                Assert.Contains("Registro Salvo.", Mensagens.Textos);
            }
        }

        [Fact]
        public void DocumentoPersistido_NaoTocaODeOutraEmpresa()
        {
            int id = fnContrato(fnSufixo());
            BancoDados.Dados dados = new BancoDados.Dados();
            // Company 2 gets a document row with the same contract code. It is committed before
            // Persistir runs for company 1.
            dados.sbExecutaComando("INSERT INTO ADATBCTR_DOCUME (GRPEMPRESA, EMPRESA, IDCONTRATO, OBS) VALUES (1, 2, " + id + ", 'DA EMPRESA 2')");
            dados.sbFazCommit();
            new basDocCTR.Camadas.Negocio.NegDocCTR(1, "ADMIN").Persistir(new basDocCTR.Basica.BasDocCTR { GRPEMPRESA = 1, EMPRESA = 1, IDCONTRATO = id, OBS = "DA EMPRESA 1" });
            // Ordered by company: company 1's row holds the new note, and company 2's row is
            // unchanged.
            Assert.Equal("DA EMPRESA 1|DA EMPRESA 2", fnValor("SELECT GROUP_CONCAT(OBS ORDER BY EMPRESA SEPARATOR '|') FROM ADATBCTR_DOCUME WHERE IDCONTRATO = " + id));
        }

        [Fact]
        public void ListagensLimitadas_LeemNoMariaDB()
        {
            fnContrato(fnSufixo());
            // With at least the contract just included, ConsultaTodos(1) must return exactly one
            // row. The other listings may be empty, so they are checked for 0 or 1.
            Assert.Single(new NegAdatbCtr_Geral(1, "ADMIN").ConsultaTodos(1));
            Assert.InRange(new BasAditivo.Camadas.Negocio.NegBasAditivo(1, "ADMIN").ConsultaTodos(1).Count, 0, 1);
            Assert.InRange(new basDoc_Itm.Camadas.Negocio.NegBasDoc_Itm(1, "ADMIN").ConsultaTodos(1).Count, 0, 1);
            Assert.InRange(new basDocCTR.Camadas.Negocio.NegDocCTR(1, "ADMIN").ConsultaTodos(1).Count, 0, 1);
        }

        [Fact]
        public void Aditivos_IncluiUmEAltera()
        {
            string s = fnSufixo();
            int id = fnContrato(s);
            using (Mensagens msg = new Mensagens())
            {
                sbTelaDoContrato(id, "btnAditivos", "frmAditivo", frm =>
                {
                    // "1500,50" under pt-BR must read back as 1500.5 right after Incluir.
                    sbTexto(frm, "txtValTotal", "1500,50");
                    sbTexto(frm, "txtValFatAdd", "100");
                    sbTexto(frm, "txtObjContrato", "ADITIVO " + s);
                    sbClicar(frm, "btnIncluir");
                    Assert.Equal("1500.5", fnCampo("CONCAT(VALORADITIVO)", "ADATBCTR_ADITIVO", id));
                    // Suspenso is the sixth entry, stored as 5, as the last assertion shows.
                    sbEscolher(frm, "cmbStatus", "Suspenso");
                    sbTexto(frm, "txtValTotal", "2000,25");
                    sbClicar(frm, "btnAlterar");
                });
                msg.SemErro();
            }
            Assert.Equal("2000.25|100|5|ADITIVO " + s, fnValor("SELECT CONCAT_WS('|', VALORADITIVO, VALORFAT, STATUS, OBJETO) FROM ADATBCTR_ADITIVO WHERE IDCONTRATO = " + id));
        }

        [Fact]
        public void Licitacao_SalvaEVeOsDadosGuardados()
        {
            int id = fnContrato(fnSufixo());
            using (Mensagens msg = new Mensagens())
            {
                sbTelaDoContrato(id, "btnPublico", "frmPublico", frm =>
                {
                    sbEscolher(frm, "cmbTipo", "Pregão Eletrônico");
                    fnCtl<DateTimePicker>(frm, "dtAssinatura").Value = new DateTime(2024, 3, 1);
                    sbTexto(frm, "txtNumProc", "4711");
                    sbTexto(frm, "txtObjContrato", "COLETA DE RESIDUOS");
                    sbClicar(frm, "btnConluir");
                });
                // Opening the screen again must show the saved type, process number and object.
                sbTelaDoContrato(id, "btnPublico", "frmPublico", frm =>
                {
                    Assert.Equal("Pregão Eletrônico|4711|COLETA DE RESIDUOS", string.Join("|", new[] { "cmbTipo", "txtNumProc", "txtObjContrato" }.Select(c => fnCtl<Control>(frm, c).Text)));
                    // Only the date part is compared, since the picker's Value can carry a time.
                    Assert.Equal(new DateTime(2024, 3, 1), fnCtl<DateTimePicker>(frm, "dtAssinatura").Value.Date);
                });
                msg.SemErro();
            }
            // Pregão Eletrônico is stored as 9, and the signing date is stored as 20240301.
            Assert.Equal("9|20240301|4711", fnValor("SELECT CONCAT_WS('|', TPLICITACAO, DTASSINA, NPROCESSO) FROM adatbCtr_Geral WHERE IDCONTRATO = " + id));
        }
    }
}
