/*
 * Edits one contract at a time and opens its related screens. objContrato is the shared state:
 * null means a blank screen ready for Incluir. sbCarregarContrato sets it from the database and
 * fills the controls; Alterar then writes the controls back through TelaParaContrato and
 * Persistir. Incluir, Alterar and AbrirTela all end by calling sbCarregarContrato again, so the
 * object and the screen are read back from what was stored. Buttons, Load and the code, client and
 * cost-centre keys run inside sbTratar. The four business objects are disposed when the form
 * closes.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using adatbCtr_Geral.Basica;
using adatbCtr_Geral.Camadas.Negocio;
using basDocCTR.Basica;
using basDocCTR.Camadas.Negocio;
using basDoc_Itm.Camadas.Negocio;
using BasAditivo.Camadas.Negocio;
using Configuracao;
using sa_cad_Cliente;
using sa_ctr_Cadastros;
using sa_glo_Componentes;
using sa_glo_FuncoesGlobais;
using sa_log_OrdemServico;
using sa_seg_Seguranca;

namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    /// <summary>
    /// Contract maintenance: includes, changes and shows one contract (its client picked with the client lookup, Right
    /// arrow in the client box; Enter in the code box brings a contract) and opens, for the contract on screen, its items,
    /// document, amendments, public-tender data and collection screens. After each of those closes the contract is read
    /// again, so the screen and the object handed to the next screen hold what they saved.
    /// </summary>
    public partial class frmManutencaoContrato : Form
    {
        private int Empresa;
        /// <summary>
        /// Used for the lookups, the register lists and the related screens. The business objects
        /// and the saved USUARIO use Config.Usuario instead.
        /// </summary>
        private string Usuario;
        /// <summary>
        /// The contract on screen, with Documento, ItensDocumento and Aditivo filled; null while none is.
        /// </summary>
        private AdatbCtr_Geral objContrato;
        private NegAdatbCtr_Geral negGeral;
        private NegDocCTR negDoc;
        private NegBasDoc_Itm negItem;
        private NegBasAditivo negAditivo;

        private TextBox txtCodigo, txtIdentificador, txtCliente, txtRazSocial, txtValContrato, txtValorFat, txtCCusto, txtMotCanc;
        /// <summary>
        /// cmbStatus has the same seven entries, in the same order, as the search screen. The
        /// selected position is the status code written to STATUS.
        /// </summary>
        private ComboBox cmbStatus, cmbTpContrato, cmbGrupo;
        /// <summary>
        /// dtCanc's check box, not its date, decides whether a cancellation date is saved.
        /// </summary>
        private DateTimePicker dtInicio, dtVenc, dtPrxEmisFat, dtPrxReajuste, dtCanc;

        public frmManutencaoContrato(int Empresa, string Usuario)
        {
            this.Empresa = Empresa;
            this.Usuario = Usuario;
            InitializeComponent();
            // InitializeComponent has already read the type and group registers through their own
            // business objects. The contract business objects are created only here, after it.
            negGeral = new NegAdatbCtr_Geral(Empresa, Config.Usuario);
            negDoc = new NegDocCTR(Empresa, Config.Usuario);
            negItem = new NegBasDoc_Itm(Empresa, Config.Usuario);
            negAditivo = new NegBasAditivo(Empresa, Config.Usuario);
        }

        /// <summary>
        /// Builds the controls and wires their events. The type and group lists are read from their
        /// registers when the form is created; the group list uses the company group in
        /// Config.IN_EmpresaOrigem. The related-screen buttons pass lambdas to AbrirTela, so each
        /// screen is built only after the objContrato check and receives the object as it is at
        /// that moment. The collection screen is created by type name from sactrColeta;
        /// Type.GetType with true throws when that type cannot be found, and sbTratar shows the
        /// error. Enter in the code box calls int.Parse, so a non-numeric code also ends in the
        /// error dialog. Load clears the screen only when no contract was loaded before it was
        /// shown.
        /// </summary>
        private void InitializeComponent()
        {
            Name = "frmManutencaoContrato";
            Text = "Manutenção de Contratos";
            ClientSize = new Size(660, 400);
            StartPosition = FormStartPosition.CenterScreen;
            KeyPreview = true;
            txtCodigo = fnTexto("txtCodigo", "Contrato:", 12, 12, 80);
            txtIdentificador = fnTexto("txtIdentificador", "Identificador:", 320, 12, 180);
            cmbTpContrato = fnLista("cmbTpContrato", "Tipo de contrato:", 12, 42, 170, new negadatbctr_Tpcontrato(Empresa, Usuario).fnconsulta(new basadatbctr_Tpcontrato()).ToArray());
            cmbStatus = new ComboBox { Name = "cmbStatus", Location = new Point(420, 42), Width = 200, DropDownStyle = ComboBoxStyle.DropDownList };
            cmbStatus.Items.AddRange(new object[] { "Ativo", "Cancelado", "Concluído", "Em negociação", "Suspenso (Não Faturando)", "Suspenso", "Vencido" });
            fnRotulo("Status:", 320, 42);
            Controls.Add(cmbStatus);
            txtCliente = fnTexto("txtCliente", "Cliente (→):", 12, 72, 80);
            txtRazSocial = new TextBox { Name = "txtRazSocial", Location = new Point(220, 72), Width = 400, ReadOnly = true, TabStop = false };
            Controls.Add(txtRazSocial);
            dtInicio = fnData("dtInicio", "Início:", 12, 102);
            dtVenc = fnData("dtVenc", "Vencimento:", 320, 102);
            dtPrxEmisFat = fnData("dtPrxEmisFat", "Próx. emissão fatura:", 12, 132);
            dtPrxReajuste = fnData("dtPrxReajuste", "Próx. reajuste:", 320, 132);
            txtValContrato = fnTexto("txtValContrato", "Valor do contrato:", 12, 162, 100);
            txtValorFat = fnTexto("txtValorFat", "Valor de faturamento:", 320, 162, 100);
            txtCCusto = fnTexto("txtCCusto", "Centro de custo (→):", 12, 192, 80);
            negGRUPOCONTRATO negGrupo = new negGRUPOCONTRATO(Empresa, Usuario);
            cmbGrupo = fnLista("cmbGrupo", "Grupo de contrato:", 320, 192, 180, negGrupo.fnConsultaTodosPorEmpresa(int.Parse(Config.IN_EmpresaOrigem)).ToArray());
            negGrupo.Dispose();
            // Checked when the contract has a cancellation date.
            dtCanc = fnData("dtCanc", "Cancelamento:", 12, 222);
            dtCanc.ShowCheckBox = true;
            txtMotCanc = fnTexto("txtMotCanc", "Motivo do cancel.:", 320, 222, 180);
            fnBotao("btnIncluir", "&Incluir", 12, 254, Incluir);
            fnBotao("btnAlterar", "&Alterar", 112, 254, Alterar);
            fnBotao("btnLimpar", "&Limpar", 212, 254, Limpar);
            fnBotao("btnItens", "I&tens", 12, 290, () => AbrirTela(() => new frmItem(Empresa, objContrato)));
            fnBotao("btnDocumento", "&Documento", 112, 290, () => AbrirTela(() => new frmDocumento(Empresa, Usuario, objContrato, fnInt(txtCCusto.Text))));
            fnBotao("btnAditivos", "Aditi&vos", 212, 290, () => AbrirTela(() => new frmAditivo(Empresa, objContrato)));
            fnBotao("btnPublico", "Lici&tação", 312, 290, () => AbrirTela(() => new frmPublico(Empresa, objContrato)));
            // 007 (VB) references this assembly, so its collection screen is reached late-bound.
            fnBotao("btnColeta", "&Coleta", 512, 290, () => AbrirTela(() => (Form)Activator.CreateInstance(Type.GetType("sa_ctr_Coleta.frmCadColeta, sactrColeta", true), Empresa, Usuario, objContrato)));
            fnBotao("btnSair", "&Sair", 528, 350, Close);
            txtCodigo.KeyDown += (s, e) => sbTratar(() => { if (e.KeyCode == Keys.Enter && txtCodigo.Text.Trim() != "") sbCarregarContrato(int.Parse(txtCodigo.Text)); });
            txtCliente.KeyDown += (s, e) => sbTratar(() => { if (e.KeyCode == Keys.Right) CapturaCliente(); });
            txtCCusto.KeyDown += (s, e) => sbTratar(() => { if (e.KeyCode == Keys.Right) CapturaCentroCusto(); });
            KeyDown += (s, e) => { if (e.KeyCode == Keys.Escape) Close(); };
            // The business objects close their connections with the screen.
            FormClosed += (s, e) => { negGeral.Dispose(); negDoc.Dispose(); negItem.Dispose(); negAditivo.Dispose(); };
            Load += (s, e) => sbTratar(() => { if (objContrato == null) Limpar(); });
        }

        #region Montagem da tela

        private void fnRotulo(string texto, int x, int y)
        {
            Controls.Add(new Label { Text = texto, Location = new Point(x, y + 3), AutoSize = true });
        }

        private TextBox fnTexto(string nome, string rotulo, int x, int y, int largura)
        {
            fnRotulo(rotulo, x, y);
            TextBox txt = new TextBox { Name = nome, Location = new Point(x + 128, y), Width = largura };
            Controls.Add(txt);
            return txt;
        }

        /// <summary>
        /// A list of registered entries (006), shown by their description.
        /// </summary>
        private ComboBox fnLista(string nome, string rotulo, int x, int y, int largura, object[] itens)
        {
            fnRotulo(rotulo, x, y);
            // The items show their Descricao property. They stay the register objects, which
            // sbCarregarContrato and TelaParaContrato cast back to read their codes.
            ComboBox cmb = new ComboBox { Name = nome, Location = new Point(x + 128, y), Width = largura, DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = "Descricao" };
            cmb.Items.AddRange(itens);
            Controls.Add(cmb);
            return cmb;
        }

        private DateTimePicker fnData(string nome, string rotulo, int x, int y)
        {
            fnRotulo(rotulo, x, y);
            DateTimePicker dt = new DateTimePicker { Name = nome, Location = new Point(x + 128, y), Width = 120, Format = DateTimePickerFormat.Short };
            Controls.Add(dt);
            return dt;
        }

        private void fnBotao(string nome, string texto, int x, int y, Action acao)
        {
            Button btn = new Button { Name = nome, Text = texto, Location = new Point(x, y), Size = new Size(96, 28) };
            btn.Click += (s, e) => sbTratar(acao);
            Controls.Add(btn);
        }

        /// <summary>
        /// Runs a screen action and shows any error in the standard error dialog.
        /// </summary>
        private void sbTratar(Action acao)
        {
            try
            {
                acao();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Config.Usuario);
            }
        }

        private static int fnInt(string texto)
        {
            int valor;
            return int.TryParse(texto.Trim(), out valor) ? valor : 0;
        }

        private static double fnValor(string texto)
        {
            // Empty text gives 0. Other text is parsed with the current culture (under pt-BR,
            // "1500,5" is 1500.5), and text that is not a number throws before Inserir or
            // Persistir runs.
            return texto.Trim() == "" ? 0 : double.Parse(texto);
        }

        private static DateTime fnParaData(string data)
        {
            // Any result of fnConverterData that is not a DateTime makes the picker show today.
            object objData = Globais.fnConverterData(data);
            return objData is DateTime ? (DateTime)objData : DateTime.Today;
        }

        #endregion

        #region Metodos

        /// <summary>
        /// Reads the contract of the company with its document, items and amendments and shows it; a code that does not
        /// exist leaves the screen as it is.
        /// </summary>
        public void sbCarregarContrato(int IDCONTRATO)
        {
            // The company group comes from the settings, not from the caller, and every read below
            // pairs it with Empresa.
            int GrpEmpresa = int.Parse(Config.IN_EmpresaOrigem);
            // If several rows match, only the first is used.
            AdatbCtr_Geral objLido = negGeral.Consulta01(GrpEmpresa, Empresa, IDCONTRATO).FirstOrDefault();
            if (objLido == null)
            {
                MostraMsg.sbMsgOk("Contrato não encontrado.", "AVISO", ImagemMsg.Aviso);
                return;
            }
            // objContrato changes only after a successful read, so an unknown code keeps the
            // previous contract and its screen.
            objContrato = objLido;
            // A new, empty BasDocCTR is used when the contract has no document, so
            // Documento.CENTRO_CUSTO can be read below without a null check.
            objContrato.Documento = negDoc.Consulta01(GrpEmpresa, Empresa, IDCONTRATO).FirstOrDefault() ?? new BasDocCTR();
            objContrato.ItensDocumento = negItem.Consulta02(GrpEmpresa, Empresa, IDCONTRATO);
            objContrato.Aditivo = negAditivo.Consulta02(GrpEmpresa, Empresa, IDCONTRATO);

            txtCodigo.Text = objContrato.IDCONTRATO.ToString();
            // The code cannot be edited while a contract is shown; Limpar makes it editable again.
            txtCodigo.ReadOnly = true;
            txtIdentificador.Text = objContrato.IDENTIFICADOR;
            // FindIndex gives -1 when the stored type is not in the list, which leaves no type
            // selected.
            cmbTpContrato.SelectedIndex = cmbTpContrato.Items.Cast<basadatbctr_Tpcontrato>().ToList().FindIndex(t => t.Codigo == objContrato.TPCONTRATO);
            cmbGrupo.SelectedIndex = cmbGrupo.Items.Cast<basGRUPOCONTRATO>().ToList().FindIndex(g => g.Idgrupocontrato == objContrato.IDGRUPOCONTRATO);
            // A non-numeric code or one past the last entry selects the first entry. For example,
            // "5" selects Suspenso and "9" selects Ativo.
            cmbStatus.SelectedIndex = fnInt(objContrato.STATUS) < cmbStatus.Items.Count ? fnInt(objContrato.STATUS) : 0;
            txtCliente.Text = objContrato.CODCADFORCLI.ToString();
            // The company name is found by matching the code, as text, in the list
            // fnConsultaCaptura returns for an empty argument. No match leaves the box empty.
            basCliente objCliente = new negCliente(Empresa, Usuario).fnConsultaCaptura("").Find(p => p.Codcliente == txtCliente.Text);
            txtRazSocial.Text = objCliente != null ? objCliente.Razsocial : "";
            dtInicio.Value = fnParaData(objContrato.DTINICIO);
            dtVenc.Value = fnParaData(objContrato.DTVENC);
            dtPrxEmisFat.Value = fnParaData(objContrato.DTPRXEMISFAT);
            dtPrxReajuste.Value = fnParaData(objContrato.DTPRXREAJUSTE);
            txtValContrato.Text = objContrato.VALCONTRATO.ToString();
            txtValorFat.Text = objContrato.VALORFAT.ToString();
            dtCanc.Value = fnParaData(objContrato.DTCANC);
            // A blank stored date leaves the box unchecked, so the next save writes the date back
            // empty.
            dtCanc.Checked = objContrato.DTCANC.Trim() != "";
            txtMotCanc.Text = objContrato.MOTCANC;
            // A document without a cost centre (as a new contract's) keeps the one picked on screen, which Documento saves.
            if (objContrato.Documento.CENTRO_CUSTO != "")
            {
                txtCCusto.Text = objContrato.Documento.CENTRO_CUSTO;
            }
        }

        /// <summary>
        /// Copies the screen into the contract: the fields the screen shows plus the change stamp.
        /// </summary>
        private void TelaParaContrato(AdatbCtr_Geral obj)
        {
            obj.IDENTIFICADOR = txtIdentificador.Text.Trim();
            // No selection (-1) saves 0.
            obj.TPCONTRATO = cmbTpContrato.SelectedIndex < 0 ? 0 : ((basadatbctr_Tpcontrato)cmbTpContrato.SelectedItem).Codigo;
            obj.IDGRUPOCONTRATO = cmbGrupo.SelectedIndex < 0 ? 0 : ((basGRUPOCONTRATO)cmbGrupo.SelectedItem).Idgrupocontrato;
            // Saves the list position as text; Cancelado gives "1".
            obj.STATUS = cmbStatus.SelectedIndex.ToString();
            // fnValidar has already required a number other than 0 here.
            obj.CODCADFORCLI = int.Parse(txtCliente.Text);
            // fnInt turns a non-numeric answer from fnCodCadUniForCli into 0.
            obj.CODCADUNIFORCLI = fnInt(negGeral.fnCodCadUniForCli(txtCliente.Text.Trim()));
            obj.DTINICIO = Globais.fnConverterData(dtInicio.Value);
            obj.DTVENC = Globais.fnConverterData(dtVenc.Value);
            obj.DTPRXEMISFAT = Globais.fnConverterData(dtPrxEmisFat.Value);
            obj.DTPRXREAJUSTE = Globais.fnConverterData(dtPrxReajuste.Value);
            obj.VALCONTRATO = fnValor(txtValContrato.Text);
            obj.VALORFAT = fnValor(txtValorFat.Text);
            // An unchecked box saves an empty date, which sbCarregarContrato reads back as "not
            // cancelled".
            obj.DTCANC = dtCanc.Checked ? Globais.fnConverterData(dtCanc.Value) : "";
            obj.MOTCANC = txtMotCanc.Text.Trim();
            // The same moment is used for the date and the hour, and Incluir copies both into
            // DTINC and HRINC.
            obj.DTATU = Globais.fnConverterData(DateTime.Now);
            obj.HRATU = Globais.fnConverterHora(DateTime.Now);
            obj.USUARIO = Config.Usuario;
        }

        private bool fnValidar()
        {
            // fnInt gives 0 for empty or non-numeric text, so both are refused.
            if (fnInt(txtCliente.Text) == 0)
            {
                MostraMsg.sbMsgOk("Selecione o cliente do contrato.", "AVISO", ImagemMsg.Aviso);
                return false;
            }
            return true;
        }

        private void Incluir()
        {
            // A contract on screen must be cleared first; changes to it go through Alterar.
            if (objContrato != null)
            {
                MostraMsg.sbMsgOk("Há um contrato na tela: limpe a tela para incluir outro.", "AVISO", ImagemMsg.Exc);
                return;
            }
            // Validation runs first, then the user must hold INCLUIR on CTR_GERAL.
            if (!fnValidar() || !negSeguranca.fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_GERAL", "INCLUIR"))
            {
                return;
            }
            AdatbCtr_Geral obj = new AdatbCtr_Geral();
            obj.GRPEMPRESA = int.Parse(Config.IN_EmpresaOrigem);
            obj.EMPRESA = Empresa;
            // The new code is taken from SASPGLO_HDR before the row is written, and parsed as a
            // number.
            obj.IDCONTRATO = int.Parse(negGeral.SASPGLO_HDR("IDCONTRATO"));
            obj.TPFORCLI = "C";
            TelaParaContrato(obj);
            obj.DTINC = obj.DTATU;
            obj.HRINC = obj.HRATU;
            negGeral.Inserir(obj);
            // Reading the contract back sets objContrato, fills the screen and locks the code, so
            // a second Incluir click is refused.
            sbCarregarContrato(obj.IDCONTRATO);
            MostraMsg.sbMsgOk("Contrato " + obj.IDCONTRATO + " incluído.", "AVISO", ImagemMsg.Certo);
        }

        private void Alterar()
        {
            if (objContrato == null)
            {
                MostraMsg.sbMsgOk("Nenhum contrato na tela.", "AVISO", ImagemMsg.Exc);
                return;
            }
            if (!fnValidar() || !negSeguranca.fnChecaSeguranca(Config.Empresa, Config.Usuario, "CTR_GERAL", "ALTERAR"))
            {
                return;
            }
            // The fields are copied into the loaded object itself, so the columns the screen does
            // not show go to Persistir as they were read.
            TelaParaContrato(objContrato);
            negGeral.Persistir(objContrato);
            sbCarregarContrato(objContrato.IDCONTRATO);
            MostraMsg.sbMsgOk("Alteração concluída.", "AVISO", ImagemMsg.OK);
        }

        private void Limpar()
        {
            objContrato = null;
            foreach (TextBox txt in new[] { txtCodigo, txtIdentificador, txtCliente, txtRazSocial, txtValContrato, txtValorFat, txtCCusto, txtMotCanc })
            {
                txt.Text = "";
            }
            txtCodigo.ReadOnly = false;
            cmbStatus.SelectedIndex = 0;
            // Setting -1 clears the selection of both lists.
            cmbTpContrato.SelectedIndex = cmbGrupo.SelectedIndex = -1;
            foreach (DateTimePicker dt in new[] { dtInicio, dtVenc, dtPrxEmisFat, dtPrxReajuste, dtCanc })
            {
                dt.Value = DateTime.Today;
            }
            // Set after the loop so that the cancellation date starts switched off.
            dtCanc.Checked = false;
        }

        /// <summary>
        /// Opens a screen of the contract on screen and, once it closes, reads the contract again.
        /// </summary>
        private void AbrirTela(Func<Form> fnTela)
        {
            if (objContrato == null)
            {
                MostraMsg.sbMsgOk("Inclua ou traga um contrato primeiro.", "AVISO", ImagemMsg.Exc);
                return;
            }
            // The dialog is disposed once it closes, because ShowDialog does not dispose it.
            using (Form frm = fnTela())
            {
                frm.ShowDialog(this);
            }
            // Reading the contract again picks up what the closed screen saved, before the next
            // screen gets objContrato.
            sbCarregarContrato(objContrato.IDCONTRATO);
        }

        private void CapturaCliente()
        {
            basCliente objCliente = new negCliente(Empresa, Usuario).fnChamarTelaCaptura();
            if (objCliente != null)
            {
                txtCliente.Text = objCliente.Codcliente;
                // Both boxes are filled from the lookup here; sbCarregarContrato finds the name
                // from the code on its own.
                txtRazSocial.Text = objCliente.Razsocial;
            }
        }

        private void CapturaCentroCusto()
        {
            basCentroCusto objCCusto = new negCentroCusto(Empresa, Usuario).fnChamaCaptura();
            if (objCCusto != null)
            {
                // The number is shown as text; the Documento button turns it back with fnInt.
                txtCCusto.Text = objCCusto.Ccusto.ToString();
            }
        }

        #endregion
    }
}
