/*
 * Edits a contract's tender data: the tender type, three dates, the process number and the
 * contract object text. On load, the form fills a fixed type list. If a contract with a saved type
 * was passed in, it copies that contract's values into the controls. Concluir builds a fresh
 * record from the controls, the current date and time and the user, then passes it to
 * NegAdatbCtr_Geral.AlterarPublico. Every event handler reports exceptions through
 * MostraMsg.sbMsgErro with the current user.
 */
using adatbCtr_Geral.Basica;
using adatbCtr_Geral.Camadas.Negocio;
using System;
using System.Windows.Forms;
using sa_glo_Componentes;
using sa_ctr_Contrato.Properties;
using sa_glo_FuncoesGlobais;
using System.Diagnostics;
using System.Reflection;
using Configuracao;

namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    public partial class frmPublico : Form
    {
        /// <summary>
        /// Set only by the second constructor. It supplies the values CarregarTela shows and the
        /// IDCONTRATO that Concluir writes.
        /// </summary>
        AdatbCtr_Geral objContratoManutencao;
        NegAdatbCtr_Geral negGeral;
        int Empresa;

        /// <summary>
        /// Takes the user explicitly for the business object, and passes no contract.
        /// </summary>
        public frmPublico(int p_Empresa, string p_Usuario)
        {
            InitializeComponent();

            Empresa = p_Empresa;
            this.negGeral = new NegAdatbCtr_Geral(p_Empresa, p_Usuario);
        }

        /// <summary>
        /// Takes the contract to edit, and gets the business object's user from Config.Usuario.
        /// </summary>
        public frmPublico(int p_Empresa, AdatbCtr_Geral p_geral)
        {
            InitializeComponent();

            Empresa = p_Empresa;
            objContratoManutencao = p_geral;
            this.negGeral = new NegAdatbCtr_Geral(p_Empresa, Config.Usuario);
        }

        private void frmPublico_Load(object sender, EventArgs e)
        {
            try
            {
                CarregarTela();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Config.Usuario);
            }
        }

        private void frmPublico_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // The form sees this key before the focused control because the designer sets
                // KeyPreview to true.
                if (e.KeyCode.Equals(Keys.Escape))
                {
                    this.Close();
                }
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Config.Usuario);
            }
        }

        private void btnSair_Click(object sender, EventArgs e)
        {
            try
            {
                this.Close();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Config.Usuario);
            }
        }

        private void btnConluir_Click(object sender, EventArgs e)
        {
            try
            {
                Concluir();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Config.Usuario);
            }
        }

        private void txtNumProc_KeyPress(object sender, KeyPressEventArgs e)
        {
            try
            {
                // Accepts only the digits '0' to '9' (codes 48 to 57) and backspace (8). Any other
                // key is marked handled and not inserted, so typing "a" (97) is dropped.
                if ((e.KeyChar < 48 || e.KeyChar > 57) && e.KeyChar != 8)
                {
                    e.Handled = true;
                }
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Config.Usuario);
            }
        }

        #region Metodos

        private void CarregarTela()
        {
            // Slots 1 and 2 of the header show the assembly file version and the operator.
            titulo.sbAlteraMensagem(1, "Versão: " +  FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).FileVersion);
            titulo.sbAlteraMensagem(2, "Operador: " + Config.Usuario);
            titulo.Empresa = Empresa;

            CarregarCmbTipo();
            // A contract whose tender data was saved shows it, so Concluir does not overwrite it with defaults.
            if (objContratoManutencao != null && objContratoManutencao.TPLICITACAO != "")
            {
                // TPLICITACAO holds the list index as text, so "3" selects "Tomada de preço". This
                // only works after CarregarCmbTipo has filled the list.
                cmbTipo.SelectedIndex = Int32.Parse(objContratoManutencao.TPLICITACAO);
                dtAssinatura.Value = (DateTime)Globais.fnConverterData(objContratoManutencao.DTASSINA);
                dtPublicacao.Value = (DateTime)Globais.fnConverterData(objContratoManutencao.DTPUBLICA);
                dtProcesso.Value = (DateTime)Globais.fnConverterData(objContratoManutencao.DTPROCESSO);
                txtNumProc.Text = objContratoManutencao.NPROCESSO;
                txtObjContrato.Text = objContratoManutencao.OBJETO;
            }
        }

        private void CarregarCmbTipo()
        {
            // Item order defines the stored codes, because the selected index is what gets saved.
            // Inserting or reordering items changes the meaning of saved values. Index 0 is the
            // placeholder.
            cmbTipo.Items.Add("Escolha uma Opção");
            cmbTipo.Items.Add("Concurso");
            cmbTipo.Items.Add("Convite");
            cmbTipo.Items.Add("Tomada de preço");
            cmbTipo.Items.Add("Concorrência");
            cmbTipo.Items.Add("Dispensável");
            cmbTipo.Items.Add("Inexigível");
            cmbTipo.Items.Add("Não Aplicável");
            cmbTipo.Items.Add("Pregão Presencial");
            cmbTipo.Items.Add("Pregão Eletrônico");
            cmbTipo.SelectedIndex = 0;
        }

        private void Concluir()
        {
            AdatbCtr_Geral contrato = new AdatbCtr_Geral();

            // Index 0 is the "Escolha uma Opção" placeholder, so nothing is saved until a real
            // type is picked.
            if (cmbTipo.SelectedIndex != 0)
            {
                contrato.IDCONTRATO = objContratoManutencao.IDCONTRATO;
                contrato.TPLICITACAO = cmbTipo.SelectedIndex.ToString();
                contrato.DTASSINA = Globais.fnConverterData(dtAssinatura.Value);
                contrato.DTPUBLICA = Globais.fnConverterData(dtPublicacao.Value);
                contrato.DTPROCESSO = Globais.fnConverterData(dtProcesso.Value);
                contrato.NPROCESSO = txtNumProc.Text;
                contrato.OBJETO = txtObjContrato.Text;
                contrato.DTATU = Globais.fnConverterData(DateTime.Now);
                // TimeOfDay.ToString gives something like "14:33:18.1234567". Dropping the colons
                // gives "143318.1234567", and the first 6 characters, "143318", are HHmmss.
                contrato.HRATU = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);
                contrato.USUARIO = Config.Usuario;

                this.negGeral.AlterarPublico(contrato);
            }
            else
                MostraMsg.sbMsgOk("Selecione um tipo de licitação.", "AVISO", ImagemMsg.Aviso);
        }

        #endregion
    }
}
