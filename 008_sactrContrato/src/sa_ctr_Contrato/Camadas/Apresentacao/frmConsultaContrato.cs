/*
 * Searches a company's contracts and opens one for maintenance. Pesquisar builds a
 * BasFiltroContrato from the screen through fnFiltro and hands it to the business object. It keeps
 * the result in Lista and adds one grid row per contract in the same order, so a row index is also
 * a Lista index. Abrir relies on that match to pick the contract it passes to
 * frmManutencaoContrato, then searches again once that screen closes. The buttons, the grid double
 * click and the client key all run through sbTratar, so an exception ends in the error dialog
 * instead of leaving the event.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using adatbCtr_Geral.Basica;
using adatbCtr_Geral.Camadas.Negocio;
using Configuracao;
using sa_cad_Cliente;
using sa_ctr_Contrato.Basica;
using sa_glo_Componentes;
using sa_glo_FuncoesGlobais;

namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    /// <summary>
    /// Contract search: the filters of BasFiltroContrato (a checked box turns a type, date or status filter on; the
    /// contract and identifier ranges and the client apply when filled), the contracts found in the grid, and the chosen
    /// one opened in the maintenance screen (Abrir or a double click).
    /// </summary>
    public partial class frmConsultaContrato : Form
    {
        /// <summary>
        /// The company group as text, passed unchanged to each search.
        /// </summary>
        private string GRPEmpresa;
        private int Empresa;
        private NegAdatbCtr_Geral negGeral;
        /// <summary>
        /// The contracts of the last search, in grid order. Abrir indexes it by the current row, so
        /// it is replaced or cleared only together with the grid rows (Pesquisar, Limpar).
        /// </summary>
        private List<AdatbCtr_Geral> Lista = new List<AdatbCtr_Geral>();

        private TextBox txtContratoIni, txtContratoFim, txtIdentIni, txtIdentFim, txtTipo, txtCliente, txtRazSocial;
        private CheckBox chkTipo, chkInicio, chkVenc, chkEmissao, chkCanc, chkStatus, chkReajuste;
        /// <summary>
        /// In each array, index 0 is the "from" picker and index 1 is the "to" picker, as fnPeriodo
        /// builds them.
        /// </summary>
        private DateTimePicker[] dtInicio, dtVenc, dtEmissao, dtCanc, dtReajuste;
        /// <summary>
        /// The position of each entry is the status code. fnFiltro sends SelectedIndex as STATUS,
        /// and Pesquisar shows a stored code as the entry at that position; for example, code 1 is
        /// Cancelado. Changing the order of the entries changes what every code means.
        /// </summary>
        private ComboBox cmbStatus;
        private DataGridView grdContratos;

        public frmConsultaContrato(string GRPEmpresa, int Empresa)
        {
            this.GRPEmpresa = GRPEmpresa;
            this.Empresa = Empresa;
            InitializeComponent();
            negGeral = new NegAdatbCtr_Geral(Empresa, Config.Usuario);
        }

        /// <summary>
        /// Builds the screen in code. Each date filter's check box is created inline, stored in its
        /// field and passed to fnPeriodo in the same expression. The double click opens only on a
        /// data row, since a header row gives index -1. With KeyPreview the form sees Escape before
        /// the focused control and closes.
        /// </summary>
        private void InitializeComponent()
        {
            Name = "frmConsultaContrato";
            Text = "Consulta de Contratos";
            ClientSize = new Size(700, 560);
            StartPosition = FormStartPosition.CenterScreen;
            KeyPreview = true;
            txtContratoIni = fnTexto("txtContratoIni", "Contrato de:", 12, 12, 80);
            txtContratoFim = fnTexto("txtContratoFim", "até:", 240, 12, 80);
            txtIdentIni = fnTexto("txtIdentIni", "Identificador de:", 12, 40, 80);
            txtIdentFim = fnTexto("txtIdentFim", "até:", 240, 40, 100);
            chkTipo = fnMarca("chkTipo", "Tipo de contrato:", 12, 68);
            txtTipo = new TextBox { Name = "txtTipo", Location = new Point(150, 68), Width = 80 };
            chkStatus = fnMarca("chkStatus", "Status:", 240, 68);
            cmbStatus = new ComboBox { Name = "cmbStatus", Location = new Point(378, 68), Width = 200, DropDownStyle = ComboBoxStyle.DropDownList };
            cmbStatus.Items.AddRange(new object[] { "Ativo", "Cancelado", "Concluído", "Em negociação", "Suspenso (Não Faturando)", "Suspenso", "Vencido" });
            cmbStatus.SelectedIndex = 0;
            Controls.AddRange(new Control[] { txtTipo, cmbStatus });
            dtInicio = fnPeriodo(chkInicio = fnMarca("chkInicio", "Início:", 12, 96), 96);
            dtVenc = fnPeriodo(chkVenc = fnMarca("chkVenc", "Vencimento:", 12, 124), 124);
            dtEmissao = fnPeriodo(chkEmissao = fnMarca("chkEmissao", "Emissão fatura:", 12, 152), 152);
            dtCanc = fnPeriodo(chkCanc = fnMarca("chkCanc", "Cancelamento:", 12, 180), 180);
            dtReajuste = fnPeriodo(chkReajuste = fnMarca("chkReajuste", "Próx. reajuste:", 12, 208), 208);
            txtCliente = fnTexto("txtCliente", "Cliente (→):", 12, 236, 80);
            txtRazSocial = fnTexto("txtRazSocial", "Razão social:", 240, 236, 300);
            grdContratos = new DataGridView
            {
                Name = "grdContratos", Location = new Point(12, 270), Size = new Size(676, 236), ReadOnly = true, AllowUserToAddRows = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false, RowHeadersVisible = false
            };
            grdContratos.Columns.Add("colContrato", "Contrato");
            grdContratos.Columns.Add("colIdentificador", "Identificador");
            grdContratos.Columns.Add("colCliente", "Cliente");
            grdContratos.Columns.Add("colStatus", "Status");
            grdContratos.Columns.Add("colInicio", "Início");
            grdContratos.Columns.Add("colVencimento", "Vencimento");
            grdContratos.CellDoubleClick += (s, e) => sbTratar(() => { if (e.RowIndex >= 0) Abrir(); });
            Controls.Add(grdContratos);
            fnBotao("btnPesquisar", "&Pesquisar", 300, 520, Pesquisar);
            fnBotao("btnAbrir", "&Abrir", 400, 520, Abrir);
            fnBotao("btnLimpar", "&Limpar", 500, 520, Limpar);
            fnBotao("btnSair", "&Sair", 600, 520, Close);
            txtCliente.KeyDown += (s, e) => sbTratar(() => { if (e.KeyCode == Keys.Right) CapturaCliente(); });
            KeyDown += (s, e) => { if (e.KeyCode == Keys.Escape) Close(); };
        }

        #region Montagem da tela

        /// <summary>
        /// The label goes at x, 3 pixels lower to line up with the text, and the box goes 138
        /// pixels to the right. The box is returned so the caller can keep it in a field.
        /// </summary>
        private TextBox fnTexto(string nome, string rotulo, int x, int y, int largura)
        {
            Controls.Add(new Label { Text = rotulo, Location = new Point(x, y + 3), AutoSize = true });
            TextBox txt = new TextBox { Name = nome, Location = new Point(x + 138, y), Width = largura };
            Controls.Add(txt);
            return txt;
        }

        private CheckBox fnMarca(string nome, string texto, int x, int y)
        {
            CheckBox chk = new CheckBox { Name = nome, Text = texto, Location = new Point(x, y), Width = 130 };
            Controls.Add(chk);
            return chk;
        }

        /// <summary>
        /// The two dates (from, to) of a date filter, beside its check box.
        /// </summary>
        private DateTimePicker[] fnPeriodo(CheckBox chk, int y)
        {
            DateTimePicker[] dts = new DateTimePicker[2];
            for (int i = 0; i < 2; i++)
            {
                // The picker names come from the check box's name: chkCanc gives dtCancIni and
                // dtCancFim, placed at x 150 and 378. Renaming a check box therefore renames its
                // pickers.
                dts[i] = new DateTimePicker { Name = chk.Name.Replace("chk", "dt") + (i == 0 ? "Ini" : "Fim"), Location = new Point(150 + i * 228, y), Width = 120, Format = DateTimePickerFormat.Short };
                Controls.Add(dts[i]);
            }
            return dts;
        }

        private void fnBotao(string nome, string texto, int x, int y, Action acao)
        {
            Button btn = new Button { Name = nome, Text = texto, Location = new Point(x, y), Size = new Size(90, 28) };
            // The action runs inside sbTratar, so an error in any button ends in the error dialog.
            btn.Click += (s, e) => sbTratar(acao);
            Controls.Add(btn);
        }

        private void sbTratar(Action acao)
        {
            try
            {
                acao();
            }
            catch (Exception erro)
            {
                // The exception is shown and not rethrown. The action stops where it failed and
                // keeps whatever it had already changed.
                MostraMsg.sbMsgErro(erro, Config.Usuario);
            }
        }

        private static int fnInt(string texto)
        {
            int valor;
            // Empty or non-numeric text gives 0: " 7 " gives 7, and "12a" gives 0.
            return int.TryParse(texto.Trim(), out valor) ? valor : 0;
        }

        #endregion

        #region Metodos

        /// <summary>
        /// The filter the screen describes; an empty upper bound of a range takes the lower one.
        /// </summary>
        private BasFiltroContrato fnFiltro()
        {
            BasFiltroContrato objFiltro = new BasFiltroContrato();
            objFiltro.IDCONTRATOINI = fnInt(txtContratoIni.Text);
            // An empty upper bound copies the lower one, so typing only 25 in the first box
            // searches contracts 25 to 25.
            objFiltro.IDCONTRATOFIM = txtContratoFim.Text.Trim() == "" ? objFiltro.IDCONTRATOINI : fnInt(txtContratoFim.Text);
            objFiltro.IDENTIFICADORINI = txtIdentIni.Text.Trim();
            objFiltro.IDENTIFICADORFIM = txtIdentFim.Text.Trim() == "" ? objFiltro.IDENTIFICADORINI : txtIdentFim.Text.Trim();
            objFiltro.HabilitarTpContrato = chkTipo.Checked;
            // The type, status and date values are filled even when their box is unchecked. Only
            // the Habilitar flags say whether each filter counts.
            objFiltro.TPCONTRATO = fnInt(txtTipo.Text);
            objFiltro.HabilitarStatus = chkStatus.Checked;
            // The status is sent as the list position, the same code Pesquisar turns back into
            // text.
            objFiltro.STATUS = cmbStatus.SelectedIndex;
            objFiltro.HabilitarDataInicio = chkInicio.Checked;
            // Both ends of every period are converted by Globais.fnConverterData, whether or not
            // the period is enabled.
            objFiltro.DTINICIOINI = Globais.fnConverterData(dtInicio[0].Value);
            objFiltro.DTINICIOFIM = Globais.fnConverterData(dtInicio[1].Value);
            objFiltro.HabilitarDataVencimento = chkVenc.Checked;
            objFiltro.DTVENCINI = Globais.fnConverterData(dtVenc[0].Value);
            objFiltro.DTVENCFIM = Globais.fnConverterData(dtVenc[1].Value);
            objFiltro.HabilitarDataEmissao = chkEmissao.Checked;
            objFiltro.DTPRXEMISFATINI = Globais.fnConverterData(dtEmissao[0].Value);
            objFiltro.DTPRXEMISFATFIM = Globais.fnConverterData(dtEmissao[1].Value);
            objFiltro.HabilitarDataCancelamento = chkCanc.Checked;
            objFiltro.DTCANCINI = Globais.fnConverterData(dtCanc[0].Value);
            objFiltro.DTCANCFIM = Globais.fnConverterData(dtCanc[1].Value);
            objFiltro.HabilitarDataReajuste = chkReajuste.Checked;
            objFiltro.DTPRXREAJUSTEINI = Globais.fnConverterData(dtReajuste[0].Value);
            objFiltro.DTPRXREAJUSTEFIM = Globais.fnConverterData(dtReajuste[1].Value);
            // Gives 0 when the client box is empty or not a number.
            objFiltro.CODCADFORCLI = fnInt(txtCliente.Text);
            objFiltro.RazaoSocialCliente = txtRazSocial.Text;
            return objFiltro;
        }

        private void Pesquisar()
        {
            // Lista is replaced before the grid is rebuilt, so both hold the same contracts in the
            // same order.
            Lista = negGeral.ConsultaPesquisa(GRPEmpresa, Empresa, fnFiltro());
            grdContratos.Rows.Clear();
            foreach (AdatbCtr_Geral obj in Lista)
            {
                // A numeric code below the number of entries shows as that entry's text; "4" shows
                // Suspenso (Não Faturando). A larger code shows the stored text as it is. Text
                // that is not a number is read as 0 by fnInt and shows the first entry.
                int intStatus = fnInt(obj.STATUS);
                grdContratos.Rows.Add(obj.IDCONTRATO, obj.IDENTIFICADOR, obj.CODCADFORCLI, intStatus < cmbStatus.Items.Count ? cmbStatus.Items[intStatus] : obj.STATUS,
                    Globais.fnFormatarData(obj.DTINICIO), Globais.fnFormatarData(obj.DTVENC));
            }
        }

        /// <summary>
        /// Opens the contract of the current row in the maintenance screen, then searches again.
        /// </summary>
        private void Abrir()
        {
            // CurrentRow is null when the grid has no rows, as before a search or after Limpar.
            if (grdContratos.CurrentRow == null)
            {
                MostraMsg.sbMsgOk("Nenhum contrato selecionado.", "AVISO", ImagemMsg.Exc);
                return;
            }
            // A form shown with ShowDialog is not disposed when it closes, so the using block
            // disposes it.
            using (frmManutencaoContrato frm = new frmManutencaoContrato(Empresa, Config.Usuario))
            {
                // Uses the row index as the Lista index, which holds as long as the rows stay in
                // the order Pesquisar added them.
                frm.sbCarregarContrato(Lista[grdContratos.CurrentRow.Index].IDCONTRATO);
                frm.ShowDialog(this);
            }
            // Searching again with the same filters shows what the maintenance screen saved and
            // rebuilds Lista with it.
            Pesquisar();
        }

        private void Limpar()
        {
            foreach (TextBox txt in new[] { txtContratoIni, txtContratoFim, txtIdentIni, txtIdentFim, txtTipo, txtCliente, txtRazSocial })
            {
                txt.Text = "";
            }
            // Only the check boxes are reset, which turns those filters off. The status list and
            // the date pickers keep their values.
            foreach (CheckBox chk in new[] { chkTipo, chkInicio, chkVenc, chkEmissao, chkCanc, chkStatus, chkReajuste })
            {
                chk.Checked = false;
            }
            grdContratos.Rows.Clear();
            Lista.Clear();
        }

        private void CapturaCliente()
        {
            // A null result leaves the client box unchanged. The company name box is not filled
            // here.
            basCliente objCliente = new negCliente(Empresa, Config.Usuario).fnChamarTelaCaptura();
            if (objCliente != null)
            {
                txtCliente.Text = objCliente.Codcliente;
            }
        }

        #endregion
    }
}
