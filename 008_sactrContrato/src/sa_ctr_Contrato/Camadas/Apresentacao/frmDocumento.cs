/*
 * Loads a contract's document data (seller, carrier, movement type, representative, department,
 * operation nature, freight and ICMS options, two notes) into the form and writes it back through
 * NegDocCTR and NegAdatbCtr_Geral. Code fields are filled either by typing or by pressing the
 * Right arrow, which opens a lookup screen. Every event handler wraps its work in try/catch and
 * reports errors through MostraMsg.sbMsgErro, so a failure shows a message and leaves the form
 * open. TPMovEhValido is shared state: ValidaTipoMovimento sets it on load and whenever the
 * movement field loses focus, and Salvar refuses to save while it is false.
 */
using System;
using System.Windows.Forms;
using adatbCtr_Geral.Basica;
using adatbCtr_Geral.Camadas.Negocio;
using basDocCTR.Basica;
using basDocCTR.Camadas.Negocio;
using sa_cad_CFOP;
using sa_cad_RepComercial;
using sa_cad_TipoMovimento;
using sa_cad_transportadora;
using sa_cad_Vendedor;
using sa_ctr_Cadastros;
using Configuracao;
using sa_glo_Componentes;
using sa_glo_FuncoesGlobais;
using System.Diagnostics;
using System.Reflection;

namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    public partial class frmDocumento : Form
    {
        /// <summary>
        /// Contract being edited. It is set only by the four-argument constructor; CarregarTela
        /// loads fields from it only when it is not null, and Salvar reads its IDCONTRATO and
        /// replaces its Documento.
        /// </summary>
        public AdatbCtr_Geral objContrato;
        private NegDocCTR negDoc;
        private NegAdatbCtr_Geral negGeral;
        private int CentroDeCusto;
        private negTipoMovimento negTipo;
        /// <summary>
        /// Starts false, so a save is refused until ValidaTipoMovimento has run at least once and
        /// found the code.
        /// </summary>
        private bool TPMovEhValido;
        private int Empresa;

        /// <summary>
        /// Both constructors pass Config.Usuario to the business objects rather than p_Usuario.
        /// This one leaves objContrato, CentroDeCusto and negTipo unset.
        /// </summary>
        public frmDocumento(int p_Empresa, string p_Usuario)
        {
            InitializeComponent();
            Empresa = p_Empresa;
            negDoc = new NegDocCTR(p_Empresa, Config.Usuario);
            negGeral = new NegAdatbCtr_Geral(p_Empresa, Config.Usuario);
        }

        /// <summary>
        /// Stores the contract and cost center that Salvar later uses, and creates negTipo, which
        /// ValidaTipoMovimento needs.
        /// </summary>
        public frmDocumento(int p_Empresa, string p_Usuario, AdatbCtr_Geral p_obj, int CCusto)
        {
            InitializeComponent();
            Empresa = p_Empresa;
            objContrato = p_obj;
            CentroDeCusto = CCusto;
            negDoc = new NegDocCTR(p_Empresa, Config.Usuario);
            negGeral = new NegAdatbCtr_Geral(p_Empresa, Config.Usuario);
            negTipo = new negTipoMovimento(p_Empresa, Config.Usuario);
        }

        private void frmDocumento_Load(object sender, EventArgs e)
        {
            try
            {
                CarregarTela();
            }
            catch (Exception err)
            {
                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        /// <summary>
        /// KeyPreview is on for this form, so Escape closes it even while a child control has
        /// focus.
        /// </summary>
        private void frmDocumento_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Escape)
                {
                    Close();
                }
            }
            catch (Exception err)
            {
                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        #region ONCLICK
        private void btnSair_Click(object sender, EventArgs e)
        {
            try
            {
                Close();
            }
            catch (Exception err)
            {
                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        private void btnConcluir_Click(object sender, EventArgs e)
        {
            try
            {
                Salvar();
            }
            catch (Exception err)
            {

                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        /// <summary>
        /// In each of the code text boxes, only the Right arrow key opens the lookup screen; any
        /// other key is left to the text box.
        /// </summary>
        private void txtTPMov_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturaTipoDeMovimento();
                }
            }
            catch (Exception err)
            {

                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        private void txtTransportador_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturaTransp();
                }
            }
            catch (Exception err)
            {

                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        private void txtVendedor_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturaVendedor();
                }
            }
            catch (Exception err)
            {

                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        private void txtRepresentante_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturaRepresetante();
                }
            }
            catch (Exception err)
            {
                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        private void txtNatOper_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturaNaturezaDeOperacao();
                }
            }
            catch (Exception err)
            {
                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        /// <summary>
        /// Index 1 is "Especial" (see CarregaCmbVencFatura), the only choice that shows the
        /// variation radio buttons. For example, picking "p/Peso" (index 2) hides them again.
        /// </summary>
        private void cmbTpFat_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (cmbTpFat.SelectedIndex != 1)
                {
                    SVariacao.Visible = false;
                    CVariacao.Visible = false;
                }
                else
                {
                    SVariacao.Visible = true;
                    CVariacao.Visible = true;
                }
            }
            catch (Exception err)
            {
                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }

        /// <summary>
        /// Re-checks the typed code each time focus leaves the field, so a code picked with the
        /// Right arrow is only validated on leaving.
        /// </summary>
        private void txtTPMov_Leave(object sender, EventArgs e)
        {
            try
            {
                ValidaTipoMovimento();
            }
            catch (Exception err)
            {

                MostraMsg.sbMsgErro(err, Config.Usuario);
            }
        }
        #endregion

        /// <summary>
        /// Defaults (Emitente, Dentro, "Normal") are set before CarregarContrato, so the contract's
        /// stored values override them. The movement code is validated right after loading so that
        /// TPMovEhValido matches the loaded code.
        /// </summary>
        private void CarregarTela()
        {
            titulo.sbAlteraMensagem(1, "Versão: " + FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).FileVersion);
            titulo.sbAlteraMensagem(2, "Operador: " + Config.Usuario);
            titulo.Empresa = Empresa;
            CarregaCmbVencFatura();
            chkBtnEmitente.Checked = true;
            chkBtnDentro.Checked = true;

            if (objContrato != null)
            {
                CarregarContrato();
                ValidaTipoMovimento();
            }
        }

        private void CarregarContrato()
        {
            txtVendedor.Text = objContrato.Documento.CODCADVEND.ToString();
            txtTransportador.Text = objContrato.Documento.CODCADTRANSP.ToString();
            txtTPMov.Text = objContrato.Documento.TPMOV.ToString();
            txtRepresentante.Text = objContrato.Documento.CODCADREP.ToString();
            txtDepartamento.Text = objContrato.Documento.DPTO.ToString();
            txtNatOper.Text = objContrato.Documento.NATOPER.ToString();
            txtObsDoc.Text = objContrato.Documento.OBS;
            txtObsContrato.Text = objContrato.OBS;
            // RESFRETE "0" checks Destinatario. Any other value sets it false, which leaves the
            // Emitente default checked.
            chkBtnDestinatario.Checked = objContrato.Documento.RESFRETE == "0" ? true : false;
            // A LOCALICMS other than "1" unchecks Dentro without checking Fora, so neither option
            // may be selected. Salvar then maps the unchecked Dentro to "0".
            chkBtnDentro.Checked = objContrato.Documento.LOCALICMS == "1" ? true : false;
        }

        /// <summary>
        /// The item order fixes the indexes: 0 Normal, 1 Especial, 2 p/Peso.
        /// cmbTpFat_SelectedIndexChanged depends on index 1.
        /// </summary>
        private void CarregaCmbVencFatura()
        {
            cmbTpFat.Items.Clear();
            cmbTpFat.Items.Add("Normal");
            cmbTpFat.Items.Add("Especial");
            cmbTpFat.Items.Add("p/Peso");
            cmbTpFat.SelectedIndex = 0;
        }

        /// <summary>
        /// Checks run in order (seller, operation nature, movement type filled, movement type
        /// valid), and the first failure shows a warning and returns without writing anything.
        /// Transporter, representative and department may be empty and then become 0.
        /// </summary>
        private void Salvar()
        {
            BasDocCTR obj = new BasDocCTR();
            if (txtVendedor.Text == "")
            {
                MostraMsg.sbMsgOk("Nenhum vendedor não selecionado.", "AVISO", ImagemMsg.Aviso);
                return;
            }
            if (txtNatOper.Text == "")
            {
                MostraMsg.sbMsgOk("Selecione uma natureza de operação.", "AVISO", ImagemMsg.Aviso);
                return;
            }
            if (txtTPMov.Text == "")
            {
                MostraMsg.sbMsgOk("Selecione um tipo de movimento.", "AVISO", ImagemMsg.Aviso);
                return;
            }
            if (!TPMovEhValido)
            {
                MostraMsg.sbMsgOk("O tipo de movimento não é válido.", "AVISO", ImagemMsg.Aviso);
                return;
            }
            obj.GRPEMPRESA = int.Parse(Config.IN_EmpresaOrigem);
            obj.EMPRESA = Empresa;
            obj.IDCONTRATO = objContrato.IDCONTRATO;
            // int.Parse takes the raw text, so these fields must hold digits only.
            obj.CODCADVEND = txtVendedor.Text != "" ? int.Parse(txtVendedor.Text) : 0;
            obj.CODCADTRANSP = txtTransportador.Text != "" ? int.Parse(txtTransportador.Text) : 0;
            obj.TPMOV = txtTPMov.Text != "" ? int.Parse(txtTPMov.Text) : 0;
            obj.CODCADREP = txtRepresentante.Text != "" ? int.Parse(txtRepresentante.Text) : 0;
            obj.DPTO = txtDepartamento.Text != "" ? int.Parse(txtDepartamento.Text) : 0;
            obj.NATOPER = txtNatOper.Text != "" ? int.Parse(txtNatOper.Text) : 0;
            // Stored flags: Destinatario checked gives RESFRETE "0", Emitente gives "1". Dentro
            // checked gives LOCALICMS "1", otherwise "0".
            obj.RESFRETE = chkBtnDestinatario.Checked ? "0" : "1";
            obj.LOCALICMS = chkBtnDentro.Checked ? "1" : "0";
            obj.OBS = txtObsDoc.Text;
            obj.DTATU = Globais.fnConverterData(DateTime.Now);
            // Builds HHMMSS from the time of day. For example, "14:05:09.1234567" becomes
            // "140509.1234567" after removing colons, then "140509" after the first six
            // characters.
            obj.HRATU = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);
            obj.USUARIO = Config.Usuario;
            // The cost center is filled only when one was passed and Config.IN_AdaptaIntegrado is
            // "SIM". For example, 12 with "SIM" gives "12", and 0 or any other setting gives "".
            obj.CENTRO_CUSTO = CentroDeCusto != 0 && Config.IN_AdaptaIntegrado == "SIM" ? CentroDeCusto.ToString() : "";
            // The document row is written before the contract note (inserted when the update finds
            // no row, "23"). objContrato.Documento is replaced only after both calls return, so a
            // failure leaves the in-memory contract unchanged.
            try { negDoc.Alterar(obj); }
            catch (Exception exDoc) when (exDoc.Message.StartsWith("23")) { obj.DTINC = obj.DTATU; obj.HRINC = obj.HRATU; negDoc.Inserir(obj); }
            // Writes the contract note separately from the document row, using the same contract
            // id.
            negGeral.AlterarOBSContrato(txtObsContrato.Text, objContrato.IDCONTRATO);
            objContrato.Documento = obj;
            // Runs after both writes and after the in-memory document is replaced, just before the
            // success message.
            new negsatbcad_cl_rel().sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI);
            MostraMsg.sbMsgOk("Registro Salvo.", "AVISO", ImagemMsg.Certo);
        }

        /// <summary>
        /// An empty result from the lookup clears the field, unlike the operation-nature lookup,
        /// which keeps the previous code.
        /// </summary>
        private void CapturaTransp()
        {
            basTransportadora objT = new negTransportadora(Empresa, Config.Usuario).fnCaptura();
            txtTransportador.Text = objT != null ? objT.Codtransp.ToString() : "";
        }

        /// <summary>
        /// The Entradas and Saidas checkboxes are passed to the lookup. A cancelled lookup leaves
        /// the current code in place, and the new code is not validated until focus leaves the
        /// field.
        /// </summary>
        private void CapturaTipoDeMovimento()
        {
            basTipoMovimento objTMov = negTipoMovimento.fnAbreTelaCaptura(Empresa, Config.Usuario,chkEntradas.Checked, chkSaidas.Checked);
            if (objTMov != null)
            {
                txtTPMov.Text = objTMov.Codigo.ToString();
            }
        }

        /// <summary>
        /// Choosing a seller also overwrites the department with that seller's department.
        /// </summary>
        private void CapturaVendedor()
        {
            basVendedor objVend = negVendedor.fnChamaTelaConsulta(Empresa, Config.Usuario,true);
            if (objVend != null)
            {
                txtVendedor.Text = objVend.Codvend.ToString();
                txtDepartamento.Text = objVend.Depto.ToString();
            }
        }

        /// <summary>
        /// A null result clears the representative field.
        /// </summary>
        private void CapturaRepresetante()
        {
            basRepComercialResumo objrep = new negRepComercial(Empresa, Config.Usuario).fnAbreTelaCaptura(Empresa, Config.Usuario);
            txtRepresentante.Text = objrep != null ? objrep.Codrepcom.ToString() : "";
        }

        /// <summary>
        /// A null result keeps whatever code was already typed.
        /// </summary>
        private void CapturaNaturezaDeOperacao()
        {
            basCFOP objCFOP = negCFOP.sbAbreTelaCaptura(Empresa, Config.Usuario);
            txtNatOper.Text = objCFOP != null ? objCFOP.Codigo.ToString() : txtNatOper.Text;
        }

        /// <summary>
        /// The code counts as valid when fnConsulta01 returns at least one row for this company and
        /// code. Otherwise a warning is shown and the flag is cleared, and Salvar checks that flag.
        /// </summary>
        private void ValidaTipoMovimento()
        {
            if (negTipo.fnConsulta01(Empresa, int.Parse(txtTPMov.Text)).Count == 0)
            {
                MostraMsg.sbMsgOk("Tipo de movimento inválido", "AVISO!", ImagemMsg.Aviso);
                TPMovEhValido = false;
            }
            else
            {
                TPMovEhValido = true;
            }
        }
    }
}
