/*
 * Windows Forms screen for entering and editing one addendum record for a contract handed in by
 * the caller. The constructor keeps the company number and contract and builds two business
 * objects, and Load fills the title bar and status list and then blanks the inputs. Incluir builds
 * a new record from the inputs, takes its id from negGeral, persists it and keeps it in
 * objAditivoConsulta. Alterar copies the inputs onto that kept record and persists it again, so it
 * needs an earlier Incluir in the same session. Buttons and Ctrl shortcuts reach the same methods,
 * and errors are shown through MostraMsg.
 */
namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    using sa_ctr_Contrato;
    using sa_ctr_Cadastros;
    using sa_glo_Componentes;
    using sa_glo_FuncoesGlobais;
    using sa_seg_Seguranca;
    using System;
    using System.Diagnostics;
    using System.Windows.Forms;
    using adatbCtr_Geral.Basica;
    using adatbCtr_Geral.Camadas.Negocio;
    using BasAditivo.Camadas.Negocio;
    using BasAditivo.Basica;

    public partial class frmAditivo : Form
    {
        /// <summary>
        /// Supplies IDCONTRATO for a new record, plus EMPRESA and CODCADFORCLI for the status
        /// refresh after each save.
        /// </summary>
        private AdatbCtr_Geral objContrato;
        /// <summary>
        /// Last record saved by Incluir; Alterar edits and re-persists this same object, and Limpar
        /// does not reset it.
        /// </summary>
        private basAditivo objAditivoConsulta;
        private NegAdatbCtr_Geral negGeral;
        private NegBasAditivo negAditivo;

        /// <summary>
        /// Company number from the caller, written to the record and the title bar; permission
        /// checks use Configuracao.Config.Empresa instead.
        /// </summary>
        private int Empresa;

        public frmAditivo(int p_Empresa, AdatbCtr_Geral p_objContrato)
        {
            InitializeComponent();

            this.Empresa = p_Empresa;
            objContrato = p_objContrato;

            negGeral = new NegAdatbCtr_Geral(p_Empresa, Configuracao.Config.Usuario);
            negAditivo = new NegBasAditivo(p_Empresa, Configuracao.Config.Usuario);


        }

        private void frmAditivo_Load(object sender, EventArgs e)
        {
            try
            {
                CarregarTela();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        /// <summary>
        /// KeyPreview is set on the form, so these keys arrive here before the focused control sees
        /// them. The tests are separate ifs, not else-if, and each one is checked on every key.
        /// </summary>
        private void frmAditivo_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Escape)
                {
                    this.Close();
                }

                if (e.Control && e.KeyCode == Keys.I)
                {
                    Incluir();
                }

                if (e.Control && e.KeyCode == Keys.A)
                {
                    Alterar();
                }

                if (e.Control && e.KeyCode == Keys.E)
                {
                    Excluir();
                }

                if (e.Control && e.KeyCode == Keys.M)
                {
                    Limpar();
                }

            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        #region Eventos

        private void btnIncluir_Click(object sender, EventArgs e)
        {
            try
            {
                Incluir();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        private void btnAlterar_Click(object sender, EventArgs e)
        {
            try
            {
                Alterar();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        private void btnExcluir_Click(object sender, EventArgs e)
        {
        }

        private void btnLimpar_Click(object sender, EventArgs e)
        {
            try
            {
                Limpar();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        /// <summary>
        /// Lets through only digits, backspace and one comma. A typed comma is dropped when the box
        /// already holds one: with "12,5", IndexOf(',') returns 2, not -1, so Handled is set.
        /// </summary>
        private void txtValTotal_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar < '0' || e.KeyChar > '9')
            {
                if (e.KeyChar != '\b'
                   && !(e.KeyChar == Convert.ToChar(",")))
                {
                    e.Handled = true;
                    return;
                }
            }

            // Only a comma reaches this check among non-digit keys; digits and backspace pass
            // through untouched.
            if (e.KeyChar == Convert.ToChar(",") && (sender as System.Windows.Forms.TextBox).Text.IndexOf(e.KeyChar) != -1)
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Same filter as txtValTotal_KeyPress, so both value boxes reach the float parse in
        /// Incluir and Alterar as digits with at most one comma.
        /// </summary>
        private void txtValFatAdd_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar < '0' || e.KeyChar > '9')
            {
                if (e.KeyChar != '\b'
                   && !(e.KeyChar == Convert.ToChar(",")))
                {
                    e.Handled = true;
                    return;
                }
            }

            if (e.KeyChar == Convert.ToChar(",") && (sender as System.Windows.Forms.TextBox).Text.IndexOf(e.KeyChar) != -1)
            {
                e.Handled = true;
            }
        }

        #endregion

        #region Metodos

        /// <summary>
        /// Writes the assembly file version into title message slot 1 and the operator into slot 2.
        /// </summary>
        private void CarregarTela()
        {

            this.titulo.sbAlteraMensagem(1, "Versão: " + System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion);
            this.titulo.sbAlteraMensagem(2, "Operador: " + Configuracao.Config.Usuario);
            this.titulo.Empresa = Empresa;

            // The list must be filled before Limpar, because Limpar sets SelectedIndex to 0, and
            // on an empty ComboBox that throws ArgumentOutOfRangeException.
            CarragarCmbStatus();

            this.Limpar();


        }

        /// <summary>
        /// The position of each entry is what gets stored: STATUS is written as
        /// SelectedIndex.ToString(), so "Ativo" saves "0" and "Vencido" saves "6". Reordering or
        /// inserting entries changes the meaning of stored values.
        /// </summary>
        private void CarragarCmbStatus()
        {
            cmbStatus.Items.Clear();

            cmbStatus.Items.Add("Ativo");
            cmbStatus.Items.Add("Cancelado");
            cmbStatus.Items.Add("Concluído");
            cmbStatus.Items.Add("Em negociação");
            cmbStatus.Items.Add("Suspenso (Não Faturando)");
            cmbStatus.Items.Add("Suspenso");
            cmbStatus.Items.Add("Vencido");
            cmbStatus.SelectedIndex = 0;
        }

        private void Incluir()
        {
            // Nothing happens when the permission check for CTR_ADITIVO/INCLUIR returns false; no
            // message is shown.
            if (negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_ADITIVO", "INCLUIR"))
            {
                basAditivo objAditivo = new basAditivo();

                // Int32.Parse throws FormatException if the configured origin company is not
                // numeric, and the caller's catch then shows it.
                objAditivo.GRPEMPRESA = Int32.Parse(Configuracao.Config.IN_EmpresaOrigem);
                objAditivo.EMPRESA = Empresa;
                objAditivo.IDCONTRATO = objContrato.IDCONTRATO;
                // The new id comes from the SASPGLO_HDR call on negGeral with the key "IDADITIVO",
                // and it is shown in txtCodigo after saving.
                objAditivo.IDADITIVO = Int32.Parse(negGeral.SASPGLO_HDR("IDADITIVO"));
                // The key filter lets only a comma through as separator, so "1234,5" is read as
                // 1234.5 in any culture; an empty box stores 0.
                objAditivo.VALORADITIVO = txtValTotal.Text != "" ? float.Parse(txtValTotal.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) : 0;
                objAditivo.VALORFAT = txtValFatAdd.Text != "" ? float.Parse(txtValFatAdd.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) : 0;
                objAditivo.DTINICIO = Globais.fnConverterData(dtIni.Value);
                objAditivo.DTPUBLICA = Globais.fnConverterData(dtPub.Value);
                objAditivo.DTASSINA = Globais.fnConverterData(dtAssinatura.Value);
                objAditivo.DTVENC = Globais.fnConverterData(dtVenc.Value);
                objAditivo.DTCANC = Globais.fnConverterData(dtCanc.Value);
                objAditivo.OBJETO = txtObjContrato.Text;
                // Stored as the list position, not the label; see CarragarCmbStatus.
                objAditivo.STATUS = cmbStatus.SelectedIndex.ToString();
                objAditivo.DTINC = Globais.fnConverterData(DateTime.Now);
                // TimeOfDay.ToString() gives "hh:mm:ss.fffffff", so removing the colons and
                // keeping six characters yields hhmmss, for example 14:33:18.1234567 gives
                // "143318".
                objAditivo.HRINC = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);
                objAditivo.DTATU = Globais.fnConverterData(DateTime.Now);
                objAditivo.HRATU = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);
                objAditivo.USUARIO = Configuracao.Config.Usuario;

                MostraMsg.sbMsgOk("Operação realizada com sucesso.", "AVISO", ImagemMsg.OK);

                negAditivo.Persistir(objAditivo);

                // Keeping the saved object here is what lets Alterar update the record that was
                // just included.
                objAditivoConsulta = objAditivo;

                txtCodigo.Text = objAditivo.IDADITIVO.ToString();

                // After saving, a status update runs for the contract's company and CODCADFORCLI,
                // as it does in Alterar.
                negsatbcad_cl_rel negociacao = new negsatbcad_cl_rel();
                negociacao.sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI);

            }
        }

        /// <summary>
        /// Reads objAditivoConsulta without checking it, so it relies on an earlier Incluir;
        /// otherwise the null reference reaches the caller's catch and is shown as an error.
        /// </summary>
        private void Alterar()
        {
            if (negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_ADITIVO", "ALTERAR"))
            {

                objAditivoConsulta.DTINICIO = Globais.fnConverterData(dtIni.Value);
                objAditivoConsulta.DTPUBLICA = Globais.fnConverterData(dtPub.Value);
                objAditivoConsulta.DTASSINA = Globais.fnConverterData(dtAssinatura.Value);
                objAditivoConsulta.DTVENC = Globais.fnConverterData(dtVenc.Value);
                objAditivoConsulta.DTCANC = Globais.fnConverterData(dtCanc.Value);
                objAditivoConsulta.STATUS = cmbStatus.SelectedIndex.ToString();
                // Read as in Incluir; empty still stores 0.
                objAditivoConsulta.VALORADITIVO = txtValTotal.Text != "" ? float.Parse(txtValTotal.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) : 0;
                objAditivoConsulta.VALORFAT = txtValFatAdd.Text != "" ? float.Parse(txtValFatAdd.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) : 0;
                objAditivoConsulta.OBJETO = txtObjContrato.Text;
                // Only the update stamp is refreshed here; the DTINC/HRINC set by Incluir remain
                // as they were.
                objAditivoConsulta.DTATU = Globais.fnConverterData(DateTime.Now);
                objAditivoConsulta.HRATU = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);

                negAditivo.Persistir(objAditivoConsulta);

                negsatbcad_cl_rel negociacao = new negsatbcad_cl_rel();
                negociacao.sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI);

                MostraMsg.sbMsgOk("Operação realizada com sucesso.", "AVISO", ImagemMsg.OK);
            }
        }

        private void Excluir()
        {
            try
            {
                if (!negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_ADITIVO", "EXCLUIR"))
                {
                    return;
                }
            }
            catch (Exception erro)
            {
                throw erro;
            }
        }

        /// <summary>
        /// Resets the inputs to blank, the first status and today's date, but keeps
        /// objAditivoConsulta, so a later Alterar still targets the last included record.
        /// </summary>
        private void Limpar()
        {
            txtCodigo.Text = "";
            txtValFatAdd.Text = "";
            txtValTotal.Text = "";
            txtObjContrato.Text = "";
            // Depends on cmbStatus already holding items, which CarregarTela ensures by filling it
            // first.
            cmbStatus.SelectedIndex = 0;
            dtIni.Value = DateTime.Now;
            dtPub.Value = DateTime.Now;
            dtAssinatura.Value = DateTime.Now;
            dtVenc.Value = DateTime.Now;
            dtCanc.Value = DateTime.Now;
        }

        #endregion

        private void btnSair_Click(object sender, EventArgs e)
        {
            try
            {
                Close();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }

        }
    }
}
