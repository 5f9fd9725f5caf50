/*
 * Edits the item list of a single contract object handed in by the caller. A grid shows its items
 * sorted by material code, and double-clicking a row copies that item into the edit fields.
 * Include, alter and delete build or pass a BasDoc_Itm to the item business object, then replace
 * the contract's item list with a fresh query and rebuild the screen. The objSelecionado field
 * decides the mode: include refuses while an item is selected, alter and delete require one, and
 * Limpar clears it. Each write asks for confirmation first and then runs a permission check.
 * Lookup fields are filled by pressing the Right arrow key.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Reflection;
using sa_glo_Componentes;
using Microsoft.VisualBasic;
using sa_glo_FuncoesGlobais;
using sa_seg_Seguranca;
using System.Diagnostics;
using sa_ctr_Cadastros;
using sa_log_OrdemServico;
using sa_ctr_Coleta;

namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    public partial class frmItem : Form
    {
        /// <summary>
        /// Contract whose ItensDocumento list backs the grid. The list is replaced after each
        /// successful include, alter or delete, and reordered by CODMAT in MontaGrid, so grid row
        /// indexes line up with list indexes.
        /// </summary>
        adatbCtr_Geral.Basica.AdatbCtr_Geral objContrato;
        adatbCtr_Geral.Camadas.Negocio.NegAdatbCtr_Geral negGeral;
        basDoc_Itm.Camadas.Negocio.NegBasDoc_Itm negItem;
        private int Empresa;
        sa_log_OrdemServico.negCentroCusto negCCusto;
        /// <summary>
        /// Item last copied into the fields by a grid double-click, or null when nothing is
        /// selected. Incluir treats non-null as a duplicate, Alterar reuses its ITEM number,
        /// Excluir passes it to Deletar, and Limpar resets it to null.
        /// </summary>
        basDoc_Itm.Basica.BasDoc_Itm objSelecionado;

        #region      Eventos

        /// <summary>
        /// Builds the three business objects from the given company and the configured user.
        /// negCCusto reads the Empresa field, which is assigned just before it, so it gets the same
        /// company value.
        /// </summary>
        public frmItem(int p_Empresa, adatbCtr_Geral.Basica.AdatbCtr_Geral p_objContrato)
        {
            InitializeComponent();
            Empresa = p_Empresa;
            objContrato = p_objContrato;
            negGeral = new adatbCtr_Geral.Camadas.Negocio.NegAdatbCtr_Geral(p_Empresa, Configuracao.Config.Usuario);
            negItem = new basDoc_Itm.Camadas.Negocio.NegBasDoc_Itm(p_Empresa, Configuracao.Config.Usuario);
            negCCusto = new negCentroCusto(Empresa, Configuracao.Config.Usuario);
        }

        /// <summary>
        /// A failure while filling the screen is reported through MostraMsg rather than stopping
        /// the form from opening.
        /// </summary>
        private void frmItem_Load(object sender, EventArgs e)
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

        private void frmItem_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Escape)
                {
                    Close();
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

        /// <summary>
        /// Each button handler runs the same routine as its keyboard shortcut and shows any
        /// exception through MostraMsg. Incluir has no handler of its own, so its parse errors
        /// surface here or in frmItem_KeyDown.
        /// </summary>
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
            try
            {
                Excluir();
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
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
        /// Only the Right arrow opens the movement-type capture; all other keys type normally into
        /// the box.
        /// </summary>
        private void txtTPMOV_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturaTipoDeMovimento();
                }
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        /// <summary>
        /// The Right arrow opens the recipient capture, which fills code, description, packaging,
        /// prices and tax percentages in one step.
        /// </summary>
        private void txtCod_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturaRecipiente();
                }
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
}
        /// <summary>
        /// The Right arrow opens the cost-centre capture, which fills both the code box and the
        /// description box.
        /// </summary>
        private void txtCCustoCod_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Right)
                {
                    CapturarCentroDeCusto();
                }
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        /// <summary>
        /// A double-click on the header gives RowIndex -1, so only data rows select an item. The
        /// row index is used directly on ItensDocumento, which MontaGrid keeps in the same order as
        /// the rows.
        /// </summary>
        private void grdItens_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                if (e.RowIndex >= 0)
                {
                    SelecionarItem(e.RowIndex);
                }
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        private void txtValUnit_Validating(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                txtValTotal.Text = (Convert.ToDouble(txtValUnit.Text) * Convert.ToDouble(txtQtdMat.Text)).ToString();
            }
            catch (Exception)
            {
                txtValTotal.Text = "0";
            }
        }

        /// <summary>
        /// Same calculation as txtValUnit_Validating, so leaving either of the two boxes refreshes
        /// the total.
        /// </summary>
        private void txtQtdMat_Validating(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                txtValTotal.Text = (Convert.ToDouble(txtValUnit.Text) * Convert.ToDouble(txtQtdMat.Text)).ToString();
            }
            catch (Exception)
            {
                txtValTotal.Text = "0";
            }
        }

        #endregion
        #region     Metodos

        /// <summary>
        /// Copies every field of the chosen item into the boxes. STATUS must be 0 to 7 and SITTRIB
        /// must parse to 0 to 4, matching the combo lists, or setting SelectedIndex throws.
        /// </summary>
        private void SelecionarItem(int Index)
        {
            objSelecionado = objContrato.ItensDocumento[Index];
            txtSequencial.Text = objSelecionado.ITEM.ToString();
            txtCod.Text = objSelecionado.CODMAT;
            cmbSitStatus.SelectedIndex = objSelecionado.STATUS;
            txtUNDMAT.Text = objSelecionado.UNDMAT;
            txtQTDUND.Text = objSelecionado.QTDUND.ToString();
            txtDscMat.Text = objSelecionado.DSCMAT;
            txtValUnit.Text = objSelecionado.VALUNIT.ToString();
            txtQtdMat.Text = objSelecionado.QTDMAT.ToString();
            // Only the total goes through Globais.fnFormataValor; the other numbers are shown with
            // plain ToString.
            txtValTotal.Text = Globais.fnFormataValor(objSelecionado.VALTOTAL).ToString();
            cmbSitTrib.SelectedIndex = Int32.Parse(objSelecionado.SITTRIB);
            txtCCustoCod.Text = objSelecionado.CCUSTO;
            // The cost-centre description is looked up only for a non-empty code, and the first
            // result's Descricao is used.
            txtCCustoDesc.Text = objSelecionado.CCUSTO == "" ? "" : negCCusto.fnConsultaTipo3(objSelecionado.CCUSTO)[0].Descricao;
            txtPercIpi.Text = objSelecionado.PERCIPI.ToString();
            txtPercIcms.Text = objSelecionado.PERCICMS.ToString();
            txtPercIcmss.Text = objSelecionado.PERCICMSS.ToString();
            txtValExcedente.Text = objSelecionado.VALEXCEDENTE.ToString();
            txtTPMOV.Text = objSelecionado.TPMOV.ToString();
        }

        private void CarregarTela()
        {
            titulo.sbAlteraMensagem(1, "Versão: " + FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).FileVersion);
            titulo.sbAlteraMensagem(2, "Operador: " + Configuracao.Config.Usuario);
            titulo.Empresa = Empresa;
            CarregarCMBSit();
            CarregarCMBSitTrib();
            txtCCustoCod.Enabled = Configuracao.Config.IN_AdaptaIntegrado != "NAO" ? true : false;
            MontaGrid();
        }

        /// <summary>
        /// Sorts the contract's list itself by CODMAT and writes it back, then adds one code and
        /// description row per item. Sorting the list, not only the grid, keeps row index equal to
        /// list index for SelecionarItem.
        /// </summary>
        private void MontaGrid()
        {
            grdItens.Rows.Clear();
            objContrato.ItensDocumento = objContrato.ItensDocumento.OrderBy(p => p.CODMAT).ToList();
            foreach (basDoc_Itm.Basica.BasDoc_Itm item in objContrato.ItensDocumento)
            {
                grdItens.Rows.Add(item.CODMAT, item.DSCMAT);
            }
        }

        /// <summary>
        /// Rejects an empty code, then a duplicate or a selected item, then asks for confirmation,
        /// then checks the INCLUIR_ITEM permission. The numeric boxes go through float.Parse and
        /// Int32.Parse, so an empty or non-numeric box throws before Persistir is reached.
        /// </summary>
        private void Incluir()
        {
            if (txtCod.Text == "")
            {
                MostraMsg.sbMsgOk("Código inválido", "AVISO", ImagemMsg.Exc);
                return;
            }

            // Codes are compared after Trim on both sides, so "ABC " and "ABC" count as the same
            // item.
            basDoc_Itm.Basica.BasDoc_Itm item = objContrato.ItensDocumento.Find(p => p.CODMAT.Trim() == txtCod.Text.Trim());

            if ((objSelecionado != null) || (item != null))
            {
                MostraMsg.sbMsgOk("Item já está inserido.", "AVISO", ImagemMsg.Exc);
                return;
            }
            if (MostraMsg.sbMsgOkCancel("Deseja incluir um novo item?", "AVISO", ImagemMsg.Exc, Cor.PretoBranco) == MsgBoxResult.Ok)
            {
                if (!negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_GERAL", "INCLUIR_ITEM"))
                {
                    return;
                }
                basDoc_Itm.Basica.BasDoc_Itm objItem = new basDoc_Itm.Basica.BasDoc_Itm();
                objItem.GRPEMPRESA = objContrato.GRPEMPRESA;
                objItem.EMPRESA = objContrato.EMPRESA;
                // The new item number is the SASPGLO_HDR result for "SEQITEM", which must parse as
                // an int.
                objItem.ITEM = Int32.Parse(negGeral.SASPGLO_HDR("SEQITEM"));
                objItem.CODMAT = txtCod.Text;
                objItem.CODMAT2 = txtCod.Text;
                objItem.IDCONTRATO = objContrato.IDCONTRATO;
                objItem.STATUS = cmbSitStatus.SelectedIndex;
                objItem.UNDMAT = txtUNDMAT.Text;
                objItem.QTDUND = float.Parse(txtQTDUND.Text);
                objItem.DSCMAT = txtDscMat.Text;
                objItem.VALUNIT = float.Parse(txtValUnit.Text);
                // The quantity is parsed as an int, so a quantity with decimals throws here even
                // though the total calculation accepted it.
                objItem.QTDMAT = Int32.Parse(txtQtdMat.Text);
                objItem.VALTOTAL = float.Parse(txtValTotal.Text);
                objItem.SITTRIB = cmbSitTrib.SelectedIndex.ToString();
                objItem.CCUSTO = txtCCustoCod.Text;
                objItem.PERCIPI = float.Parse(txtPercIpi.Text);
                objItem.PERCICMS = float.Parse(txtPercIcms.Text);
                objItem.PERCICMSS = float.Parse(txtPercIcmss.Text);
                objItem.VALEXCEDENTE = float.Parse(txtValExcedente.Text);
                // The movement type is optional on include; an empty box stores 0.
                objItem.TPMOV = txtTPMOV.Text == "" ? 0 : Int32.Parse(txtTPMOV.Text);
                objItem.DTINC = Globais.fnConverterData(DateTime.Now);
                // TimeOfDay.ToString gives "hh:mm:ss" plus any fraction. Removing the colons and
                // keeping 6 characters gives hhmmss; for example, 14:05:09.123 becomes "140509".
                objItem.HRINC = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);
                objItem.DTATU = Globais.fnConverterData(DateTime.Now);
                objItem.HRATU = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);
                objItem.USUARIO = Configuracao.Config.Usuario;
                // After persisting, the new sequence is shown and the item list is re-queried.
                // sbAlterarStatusCalces is then called with the contract's company and
                // CODCADFORCLI, and the form is cleared and reloaded.
                negItem.Persistir(objItem);
                MostraMsg.sbMsgOk("Item incluído com sucesso.", "AVISO");
                txtSequencial.Text = objItem.ITEM.ToString();
                // Re-queries by origin company, company and contract id, so the grid reflects what
                // the item object now returns, not only the local change.
                objContrato.ItensDocumento = negItem.Consulta02(Int32.Parse(Configuracao.Config.IN_EmpresaOrigem), Empresa,objContrato.IDCONTRATO);
                new negsatbcad_cl_rel().sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI);
                Limpar();
                CarregarTela();
            }
        }

        /// <summary>
        /// Requires a selected item, asks for confirmation and then checks the ALTERAR_ITEM
        /// permission. It keeps the selected ITEM number and takes every other field from the
        /// boxes, so the code can change too. Only DTATU and HRATU are set; DTINC, HRINC and
        /// USUARIO are left unset on the new object.
        /// </summary>
        private void Alterar()
        {
            try
            {
                if (objSelecionado != null)
                {
                    if (MostraMsg.sbMsgOkCancel("Deseja realizar alteração?", "AVISO", ImagemMsg.Exc, Cor.PretoBranco) == MsgBoxResult.Ok)
                    {
                        if (!negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_GERAL", "ALTERAR_ITEM"))
                        {
                            return;
                        }
                        basDoc_Itm.Basica.BasDoc_Itm objItem = new basDoc_Itm.Basica.BasDoc_Itm();
                        objItem.GRPEMPRESA = objContrato.GRPEMPRESA;
                        objItem.EMPRESA = objContrato.EMPRESA;
                        objItem.ITEM = objSelecionado.ITEM;
                        objItem.CODMAT = txtCod.Text;
                        objItem.CODMAT2 = txtCod.Text;
                        objItem.IDCONTRATO = objContrato.IDCONTRATO;
                        objItem.STATUS = cmbSitStatus.SelectedIndex;
                        objItem.UNDMAT = txtUNDMAT.Text;
                        objItem.QTDUND = float.Parse(txtQTDUND.Text);
                        objItem.DSCMAT = txtDscMat.Text;
                        objItem.VALUNIT = float.Parse(txtValUnit.Text);
                        objItem.QTDMAT = Int32.Parse(txtQtdMat.Text);
                        objItem.VALTOTAL = float.Parse(txtValTotal.Text);
                        objItem.SITTRIB = cmbSitTrib.SelectedIndex.ToString();
                        objItem.CCUSTO = txtCCustoCod.Text;
                        objItem.PERCIPI = float.Parse(txtPercIpi.Text);
                        objItem.PERCICMS = float.Parse(txtPercIcms.Text);
                        objItem.PERCICMSS = float.Parse(txtPercIcmss.Text);
                        objItem.VALEXCEDENTE = float.Parse(txtValExcedente.Text);
                        // Unlike Incluir, an empty movement type is not mapped to 0; Int32.Parse
                        // throws and the catch below reports it.
                        objItem.TPMOV = Int32.Parse(txtTPMOV.Text);
                        objItem.DTATU = Globais.fnConverterData(DateTime.Now);
                        objItem.HRATU = DateTime.Now.TimeOfDay.ToString().Replace(":", "").Substring(0, 6);
                        negItem.Persistir(objItem);
                        objContrato.ItensDocumento = negItem.Consulta02(Int32.Parse(Configuracao.Config.IN_EmpresaOrigem), Empresa,objContrato.IDCONTRATO);
                        new negsatbcad_cl_rel().sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI);
                        Limpar();
                        CarregarTela();
                        // The success message comes after the reload, whereas Incluir shows it
                        // before re-querying.
                        MostraMsg.sbMsgOk("Alteração Concluída.", "AVISO", ImagemMsg.OK);
                    }
                }
                else
                {
                    MostraMsg.sbMsgOk("Nenhum Item Selecionado", "AVISO", ImagemMsg.Exc);
                    return;
                }

            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        private void Excluir()
        {
            try
            {
                if (objSelecionado != null)
                {
                    // An item already registered in the coleta cannot be deleted. This check runs
                    // before the confirmation and the permission check. 007 (VB) references this
                    // assembly, so its negColetaItems is reached late-bound.
                    if (((dynamic)Activator.CreateInstance(Type.GetType("sa_ctr_Coleta.negColetaItems, sactrColeta", true), Configuracao.Config.Empresa, Configuracao.Config.Usuario)).fnConsultaCodItem(objContrato.IDCONTRATO.ToString(), objSelecionado.CODMAT))
                    {
                        MostraMsg.sbMsgOk("O item já está cadastrado na coleta.", "AVISO", ImagemMsg.Exc);
                    }
                    else if (MostraMsg.sbMsgOkCancel("Deseja excluir item?", "AVISO", ImagemMsg.Exc, Cor.PretoBranco) == MsgBoxResult.Ok)
                    {
                        if (!negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_GERAL", "EXCLUIR_ITEM"))
                        {
                            return;
                        }
                        // The selected object is passed to Deletar as is. The list is then
                        // re-queried and the form cleared; sbAlterarStatusCalces is not called on
                        // this path.
                        negItem.Deletar(objSelecionado);
                        objContrato.ItensDocumento = negItem.Consulta02(Int32.Parse(Configuracao.Config.IN_EmpresaOrigem), Empresa, objContrato.IDCONTRATO);
                        Limpar();
                        MostraMsg.sbMsgOk("Item Removido.", "AVISO", ImagemMsg.OK);
                        CarregarTela();
                    }
                }
                else
                {
                    MostraMsg.sbMsgOk("Nenhum Item Selecionando.", "AVISO", ImagemMsg.Exc);
                    return;
                }
            }
            catch (Exception erro)
            {
                MostraMsg.sbMsgErro(erro, Configuracao.Config.Usuario);
            }
        }

        /// <summary>
        /// Empties every box, puts both combos back to index 0 and clears objSelecionado, returning
        /// the form to include mode. The grid and the contract list are left as they are.
        /// </summary>
        private void Limpar()
        {
            txtSequencial.Text = "";
            txtCod.Text = "";
            txtCCustoCod.Text = "";
            txtCCustoDesc.Text = "";
            cmbSitStatus.SelectedIndex = 0;
            txtUNDMAT.Text = "";
            txtQTDUND.Text = "";
            txtDscMat.Text = "";
            txtValUnit.Text = "";
            txtQtdMat.Text = "";
            txtValTotal.Text = "";
            cmbSitTrib.SelectedIndex = 0;
            txtPercIpi.Text = "";
            txtPercIcms.Text = "";
            txtPercIcmss.Text = "";
            txtValExcedente.Text = "";
            txtTPMOV.Text = "";
            objSelecionado = null;
        }

        /// <summary>
        /// A null capture result empties the box; otherwise the box shows the chosen Codigo.
        /// </summary>
        private void CapturaTipoDeMovimento()
        {
            sa_cad_TipoMovimento.basTipoMovimento objTipoMov = new sa_cad_TipoMovimento.negTipoMovimento(Empresa, Configuracao.Config.Usuario).fnCapturaMovimentoPorServico();
            txtTPMOV.Text = objTipoMov != null ? objTipoMov.Codigo.ToString() : "";
        }

        /// <summary>
        /// The position of each entry is the STATUS number stored for the item, so inserting or
        /// reordering entries changes the meaning of stored values.
        /// </summary>
        private void CarregarCMBSit()
        {
            cmbSitStatus.Items.Clear();
            cmbSitStatus.Items.Add("Item Ativo");
            cmbSitStatus.Items.Add("Item Bloqueado");
            cmbSitStatus.Items.Add("Item para Faturamento Especial");
            cmbSitStatus.Items.Add("Item Especial p/Fat. de Empenho");
            cmbSitStatus.Items.Add("Item Especial p/Fat. Mínimo");
            cmbSitStatus.Items.Add("Item Contratado de Ressarciemtnjo de Extravio");
            cmbSitStatus.Items.Add("Item Contratado de Determinante p/ Fat. Mínimo");
            cmbSitStatus.Items.Add("Item Especial p/ Fat. de Frete");
            cmbSitStatus.SelectedIndex = 0;
        }

        /// <summary>
        /// SITTRIB is stored as the selected index in text form; for example, "Tributado" is stored
        /// as "1".
        /// </summary>
        private void CarregarCMBSitTrib()
        {
            cmbSitTrib.Items.Clear();
            cmbSitTrib.Items.Add("Isento");
            cmbSitTrib.Items.Add("Tributado");
            cmbSitTrib.Items.Add("Não Tributado");
            cmbSitTrib.Items.Add("Tributado/ Substituto");
            cmbSitTrib.Items.Add("Tributado ISS");
            cmbSitTrib.SelectedIndex = 0;
        }

        /// <summary>
        /// Does nothing if the capture returns null. Otherwise the ICMS rate comes from ItemICMS
        /// using the configured company and MAT_PercIsen, and it fills both ICMS boxes. Packaging
        /// comes from ConsultaUNDMAT using the captured Codigo, while the code box gets
        /// MAT_CodItem. For example, price "3" and quantity "5" give a total of "15". Status, tax
        /// situation and cost centre are left unchanged.
        /// </summary>
        private void CapturaRecipiente()
        {
            basCadastroRecipienteExtendido objCad = new negCadastroRecipiente(Empresa, Configuracao.Config.Usuario).sbCapturarRecipiente();
            if (objCad != null)
            {
                string PercIcms = negItem.ItemICMS(Configuracao.Config.Empresa.ToString(), objCad.MAT_PercIsen);
                basDoc_Itm.Basica.BasDoc_Itm item = negItem.ConsultaUNDMAT(objCad.Codigo, Empresa,Int32.Parse(Configuracao.Config.IN_EmpresaOrigem));
                txtCod.Text = objCad.MAT_CodItem.Trim();
                txtDscMat.Text = objCad.Descricao.Trim();
                txtUNDMAT.Text = item.UNDMAT.Trim();
                txtQTDUND.Text = item.QTDUND.ToString();
                txtValUnit.Text = objCad.MAT_PrcItem;
                txtQtdMat.Text = objCad.MAT_QtdItAtu;
                txtValTotal.Text = (double.Parse(objCad.MAT_PrcItem) * double.Parse(objCad.MAT_QtdItAtu)).ToString();
                txtPercIpi.Text = "0";
                txtPercIcms.Text = PercIcms;
                txtPercIcmss.Text = PercIcms;
                txtValExcedente.Text = "0";
            }
        }

        /// <summary>
        /// The code is left-padded with zeros to IN_TamCodigoItem characters; for example, 42 with
        /// a length of 6 becomes "000042".
        /// </summary>
        private void CapturarCentroDeCusto()
        {
            basCentroCusto objCad = negCCusto.fnChamaCaptura();
            if (objCad != null)
            {
                txtCCustoCod.Text = objCad.Ccusto.ToString().PadLeft(Int32.Parse(Configuracao.Config.IN_TamCodigoItem), '0');  
                txtCCustoDesc.Text = objCad.Descricao;
            }
        }

        #endregion
        #region     Botoes

        /// <summary>
        /// Closes the form, the same as pressing Esc.
        /// </summary>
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

        #endregion
    }
}
