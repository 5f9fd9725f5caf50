/*
 * On load, fills the title banner's message slots with the executing assembly's file version and
 * the operator from Config.Usuario, then hands it the company code given to the constructor.
 */
using System;
using System.Diagnostics;
using System.Reflection;
using System.Windows.Forms;
using System.Data.SqlClient;
using Configuracao;
using sa_glo_Componentes;
using sa_glo_FuncoesGlobais;

namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    public partial class frmDadosColeta : Form
    {
        /// <summary>
        /// Company code from the constructor, copied onto the title on load.
        /// </summary>
        private int Empresa;

        public frmDadosColeta(int p_Empresa, string p_Usuario)
        {
            InitializeComponent();
            Empresa = p_Empresa;
        }

        private void frmDadosColeta_Load(object sender, EventArgs e)
        {
            try
            {
                CarregarTela();
            }
            catch (Exception ex)
            {
                // Load errors are shown through MostraMsg instead of propagating, so the form
                // still opens.
                MostraMsg.sbMsgErro(ex, Config.Usuario);
            }
        }

        private void CarregarTela()
        {
            titulo.sbAlteraMensagem(1, "Versão: " + System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion);
            titulo.sbAlteraMensagem(2, "Operador: " + Config.Usuario);
            // Overrides the zero company set in InitializeComponent.
            titulo.Empresa = Empresa;
        }
    }
}
