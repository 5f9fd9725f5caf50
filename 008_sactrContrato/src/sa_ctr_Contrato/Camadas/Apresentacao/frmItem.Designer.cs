namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    partial class frmItem
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmItem));
            this.titulo = new sa_glo_Componentes.Titulo();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.btnIncluir = new sa_glo_Componentes.Botao();
            this.btnAlterar = new sa_glo_Componentes.Botao();
            this.btnExcluir = new sa_glo_Componentes.Botao();
            this.btnLimpar = new sa_glo_Componentes.Botao();
            this.groupBox6 = new System.Windows.Forms.GroupBox();
            this.txtSequencial = new System.Windows.Forms.TextBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.txtCod = new System.Windows.Forms.TextBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.txtCCustoDesc = new System.Windows.Forms.TextBox();
            this.txtCCustoCod = new System.Windows.Forms.TextBox();
            this.groupBox7 = new System.Windows.Forms.GroupBox();
            this.cmbSitStatus = new System.Windows.Forms.ComboBox();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.txtQTDUND = new System.Windows.Forms.TextBox();
            this.txtUNDMAT = new System.Windows.Forms.TextBox();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.txtDscMat = new System.Windows.Forms.RichTextBox();
            this.groupBox8 = new System.Windows.Forms.GroupBox();
            this.chkEntradas = new System.Windows.Forms.CheckBox();
            this.chkSaidas = new System.Windows.Forms.CheckBox();
            this.txtTPMOV = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.txtValExcedente = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.txtPercIcmss = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.txtPercIcms = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.txtPercIpi = new System.Windows.Forms.TextBox();
            this.cmbSitTrib = new System.Windows.Forms.ComboBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.txtValTotal = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.txtQtdMat = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.txtValUnit = new System.Windows.Forms.TextBox();
            this.groupBox9 = new System.Windows.Forms.GroupBox();
            this.grdItens = new System.Windows.Forms.DataGridView();
            this.Column1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.btnSair = new sa_glo_Componentes.Botao();
            this.groupBox2.SuspendLayout();
            this.groupBox6.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox7.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox8.SuspendLayout();
            this.groupBox9.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grdItens)).BeginInit();
            this.SuspendLayout();
            // 
            // titulo
            // 
            this.titulo.BackColor = System.Drawing.Color.Navy;
            this.titulo.BordaAutomatica = true;
            this.titulo.ComMenu = false;
            this.titulo.Empresa = 0;
            this.titulo.ExibeLogotipo = true;
            this.titulo.ExibeRodape = true;
            this.titulo.Location = new System.Drawing.Point(3, 3);
            this.titulo.Menu = null;
            this.titulo.Name = "titulo";
            this.titulo.RodapeXml = resources.GetString("titulo.RodapeXml");
            this.titulo.Size = new System.Drawing.Size(1202, 53);
            this.titulo.TabIndex = 0;
            this.titulo.TabStop = false;
            this.titulo.TamanhoAutomatico = true;
            this.titulo.Texto = "";
            this.titulo.Titulo = "Item";
            this.titulo.TituloMenor = false;
            this.titulo.Usuario = "";
            this.titulo.Versao = "";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.btnIncluir);
            this.groupBox2.Controls.Add(this.btnAlterar);
            this.groupBox2.Controls.Add(this.btnExcluir);
            this.groupBox2.Controls.Add(this.btnLimpar);
            this.groupBox2.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox2.ForeColor = System.Drawing.Color.Navy;
            this.groupBox2.Location = new System.Drawing.Point(12, 62);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(797, 67);
            this.groupBox2.TabIndex = 16;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Itens do Contrato";
            // 
            // btnIncluir
            // 
            this.btnIncluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireita;
            this.btnIncluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioCentro;
            this.btnIncluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.btnIncluir.CorFonte = System.Drawing.Color.Navy;
            this.btnIncluir.CorFonteClick = System.Drawing.Color.Navy;
            this.btnIncluir.CorFonteFocus = System.Drawing.Color.Navy;
            this.btnIncluir.CorFonteHover = System.Drawing.Color.Navy;
            this.btnIncluir.CorFrente1 = System.Drawing.Color.White;
            this.btnIncluir.CorFrente2 = System.Drawing.Color.LightGray;
            this.btnIncluir.CorFrenteClick1 = System.Drawing.Color.White;
            this.btnIncluir.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            this.btnIncluir.CorFrenteFocus1 = System.Drawing.Color.White;
            this.btnIncluir.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            this.btnIncluir.CorFrenteHover1 = System.Drawing.Color.White;
            this.btnIncluir.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            this.btnIncluir.CorFundo = System.Drawing.Color.DarkGray;
            this.btnIncluir.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            this.btnIncluir.CorFundoFocus = System.Drawing.Color.DarkGray;
            this.btnIncluir.CorFundoHover = System.Drawing.Color.DarkGray;
            this.btnIncluir.CorSombra = System.Drawing.Color.FromArgb(((int)(((byte)(20)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnIncluir.CorSombraClick = System.Drawing.Color.Gray;
            this.btnIncluir.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnIncluir.CorSombraHover = System.Drawing.Color.White;
            this.btnIncluir.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnIncluir.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnIncluir.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnIncluir.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnIncluir.Imagem = global::sa_ctr_Contrato.Properties.Resources.Adicionar;
            this.btnIncluir.Location = new System.Drawing.Point(345, 20);
            this.btnIncluir.Name = "btnIncluir";
            this.btnIncluir.RedimensionarImagem = true;
            this.btnIncluir.Size = new System.Drawing.Size(106, 30);
            this.btnIncluir.TabIndex = 37;
            this.btnIncluir.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnIncluir.Texto = "Incluir";
            this.btnIncluir.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnIncluir_Click);
            // 
            // btnAlterar
            // 
            this.btnAlterar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireita;
            this.btnAlterar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioCentro;
            this.btnAlterar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.btnAlterar.CorFonte = System.Drawing.Color.Navy;
            this.btnAlterar.CorFonteClick = System.Drawing.Color.Navy;
            this.btnAlterar.CorFonteFocus = System.Drawing.Color.Navy;
            this.btnAlterar.CorFonteHover = System.Drawing.Color.Navy;
            this.btnAlterar.CorFrente1 = System.Drawing.Color.White;
            this.btnAlterar.CorFrente2 = System.Drawing.Color.LightGray;
            this.btnAlterar.CorFrenteClick1 = System.Drawing.Color.White;
            this.btnAlterar.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            this.btnAlterar.CorFrenteFocus1 = System.Drawing.Color.White;
            this.btnAlterar.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            this.btnAlterar.CorFrenteHover1 = System.Drawing.Color.White;
            this.btnAlterar.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            this.btnAlterar.CorFundo = System.Drawing.Color.DarkGray;
            this.btnAlterar.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            this.btnAlterar.CorFundoFocus = System.Drawing.Color.DarkGray;
            this.btnAlterar.CorFundoHover = System.Drawing.Color.DarkGray;
            this.btnAlterar.CorSombra = System.Drawing.Color.FromArgb(((int)(((byte)(20)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnAlterar.CorSombraClick = System.Drawing.Color.Gray;
            this.btnAlterar.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnAlterar.CorSombraHover = System.Drawing.Color.White;
            this.btnAlterar.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnAlterar.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnAlterar.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnAlterar.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnAlterar.Imagem = global::sa_ctr_Contrato.Properties.Resources.Ok;
            this.btnAlterar.Location = new System.Drawing.Point(457, 20);
            this.btnAlterar.Name = "btnAlterar";
            this.btnAlterar.RedimensionarImagem = true;
            this.btnAlterar.Size = new System.Drawing.Size(106, 30);
            this.btnAlterar.TabIndex = 36;
            this.btnAlterar.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnAlterar.Texto = "Alterar";
            this.btnAlterar.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnAlterar_Click);
            // 
            // btnExcluir
            // 
            this.btnExcluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireita;
            this.btnExcluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioCentro;
            this.btnExcluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.btnExcluir.CorFonte = System.Drawing.Color.Navy;
            this.btnExcluir.CorFonteClick = System.Drawing.Color.Navy;
            this.btnExcluir.CorFonteFocus = System.Drawing.Color.Navy;
            this.btnExcluir.CorFonteHover = System.Drawing.Color.Navy;
            this.btnExcluir.CorFrente1 = System.Drawing.Color.White;
            this.btnExcluir.CorFrente2 = System.Drawing.Color.LightGray;
            this.btnExcluir.CorFrenteClick1 = System.Drawing.Color.White;
            this.btnExcluir.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            this.btnExcluir.CorFrenteFocus1 = System.Drawing.Color.White;
            this.btnExcluir.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            this.btnExcluir.CorFrenteHover1 = System.Drawing.Color.White;
            this.btnExcluir.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            this.btnExcluir.CorFundo = System.Drawing.Color.DarkGray;
            this.btnExcluir.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            this.btnExcluir.CorFundoFocus = System.Drawing.Color.DarkGray;
            this.btnExcluir.CorFundoHover = System.Drawing.Color.DarkGray;
            this.btnExcluir.CorSombra = System.Drawing.Color.FromArgb(((int)(((byte)(20)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnExcluir.CorSombraClick = System.Drawing.Color.Gray;
            this.btnExcluir.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnExcluir.CorSombraHover = System.Drawing.Color.White;
            this.btnExcluir.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnExcluir.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnExcluir.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnExcluir.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnExcluir.Imagem = global::sa_ctr_Contrato.Properties.Resources.Cancelar;
            this.btnExcluir.Location = new System.Drawing.Point(569, 20);
            this.btnExcluir.Name = "btnExcluir";
            this.btnExcluir.RedimensionarImagem = true;
            this.btnExcluir.Size = new System.Drawing.Size(106, 30);
            this.btnExcluir.TabIndex = 35;
            this.btnExcluir.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnExcluir.Texto = "Excluir";
            this.btnExcluir.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnExcluir_Click);
            // 
            // btnLimpar
            // 
            this.btnLimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireita;
            this.btnLimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioCentro;
            this.btnLimpar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.btnLimpar.CorFonte = System.Drawing.Color.Navy;
            this.btnLimpar.CorFonteClick = System.Drawing.Color.Navy;
            this.btnLimpar.CorFonteFocus = System.Drawing.Color.Navy;
            this.btnLimpar.CorFonteHover = System.Drawing.Color.Navy;
            this.btnLimpar.CorFrente1 = System.Drawing.Color.White;
            this.btnLimpar.CorFrente2 = System.Drawing.Color.LightGray;
            this.btnLimpar.CorFrenteClick1 = System.Drawing.Color.White;
            this.btnLimpar.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            this.btnLimpar.CorFrenteFocus1 = System.Drawing.Color.White;
            this.btnLimpar.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            this.btnLimpar.CorFrenteHover1 = System.Drawing.Color.White;
            this.btnLimpar.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            this.btnLimpar.CorFundo = System.Drawing.Color.DarkGray;
            this.btnLimpar.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            this.btnLimpar.CorFundoFocus = System.Drawing.Color.DarkGray;
            this.btnLimpar.CorFundoHover = System.Drawing.Color.DarkGray;
            this.btnLimpar.CorSombra = System.Drawing.Color.FromArgb(((int)(((byte)(20)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnLimpar.CorSombraClick = System.Drawing.Color.Gray;
            this.btnLimpar.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnLimpar.CorSombraHover = System.Drawing.Color.White;
            this.btnLimpar.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnLimpar.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnLimpar.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnLimpar.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnLimpar.Imagem = global::sa_ctr_Contrato.Properties.Resources.Documento;
            this.btnLimpar.Location = new System.Drawing.Point(681, 20);
            this.btnLimpar.Name = "btnLimpar";
            this.btnLimpar.RedimensionarImagem = true;
            this.btnLimpar.Size = new System.Drawing.Size(104, 30);
            this.btnLimpar.TabIndex = 34;
            this.btnLimpar.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnLimpar.Texto = "Limpar";
            this.btnLimpar.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnLimpar_Click);
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.txtSequencial);
            this.groupBox6.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox6.ForeColor = System.Drawing.Color.Navy;
            this.groupBox6.Location = new System.Drawing.Point(12, 135);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(118, 54);
            this.groupBox6.TabIndex = 17;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "Sequencial";
            // 
            // txtSequencial
            // 
            this.txtSequencial.Enabled = false;
            this.txtSequencial.Location = new System.Drawing.Point(12, 19);
            this.txtSequencial.Name = "txtSequencial";
            this.txtSequencial.Size = new System.Drawing.Size(90, 21);
            this.txtSequencial.TabIndex = 1;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.txtCod);
            this.groupBox1.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox1.ForeColor = System.Drawing.Color.Navy;
            this.groupBox1.Location = new System.Drawing.Point(136, 135);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(132, 54);
            this.groupBox1.TabIndex = 18;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Código";
            // 
            // txtCod
            // 
            this.txtCod.Location = new System.Drawing.Point(7, 20);
            this.txtCod.Name = "txtCod";
            this.txtCod.Size = new System.Drawing.Size(119, 21);
            this.txtCod.TabIndex = 0;
            this.txtCod.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtCod_KeyDown);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.txtCCustoDesc);
            this.groupBox3.Controls.Add(this.txtCCustoCod);
            this.groupBox3.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox3.ForeColor = System.Drawing.Color.Navy;
            this.groupBox3.Location = new System.Drawing.Point(274, 135);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(535, 54);
            this.groupBox3.TabIndex = 19;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Centro de Custo";
            // 
            // txtCCustoDesc
            // 
            this.txtCCustoDesc.Enabled = false;
            this.txtCCustoDesc.Location = new System.Drawing.Point(132, 20);
            this.txtCCustoDesc.Name = "txtCCustoDesc";
            this.txtCCustoDesc.Size = new System.Drawing.Size(390, 21);
            this.txtCCustoDesc.TabIndex = 1;
            // 
            // txtCCustoCod
            // 
            this.txtCCustoCod.Location = new System.Drawing.Point(7, 20);
            this.txtCCustoCod.Name = "txtCCustoCod";
            this.txtCCustoCod.Size = new System.Drawing.Size(119, 21);
            this.txtCCustoCod.TabIndex = 0;
            this.txtCCustoCod.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtCCustoCod_KeyDown);
            // 
            // groupBox7
            // 
            this.groupBox7.Controls.Add(this.cmbSitStatus);
            this.groupBox7.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox7.ForeColor = System.Drawing.Color.Navy;
            this.groupBox7.Location = new System.Drawing.Point(12, 195);
            this.groupBox7.Name = "groupBox7";
            this.groupBox7.Size = new System.Drawing.Size(157, 56);
            this.groupBox7.TabIndex = 24;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Situação";
            // 
            // cmbSitStatus
            // 
            this.cmbSitStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSitStatus.FormattingEnabled = true;
            this.cmbSitStatus.Location = new System.Drawing.Point(10, 19);
            this.cmbSitStatus.Name = "cmbSitStatus";
            this.cmbSitStatus.Size = new System.Drawing.Size(141, 23);
            this.cmbSitStatus.TabIndex = 0;
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.txtQTDUND);
            this.groupBox4.Controls.Add(this.txtUNDMAT);
            this.groupBox4.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox4.ForeColor = System.Drawing.Color.Navy;
            this.groupBox4.Location = new System.Drawing.Point(186, 197);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(170, 54);
            this.groupBox4.TabIndex = 20;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Embalagem";
            // 
            // txtQTDUND
            // 
            this.txtQTDUND.Enabled = false;
            this.txtQTDUND.Location = new System.Drawing.Point(60, 20);
            this.txtQTDUND.Name = "txtQTDUND";
            this.txtQTDUND.Size = new System.Drawing.Size(90, 21);
            this.txtQTDUND.TabIndex = 1;
            // 
            // txtUNDMAT
            // 
            this.txtUNDMAT.Enabled = false;
            this.txtUNDMAT.Location = new System.Drawing.Point(7, 20);
            this.txtUNDMAT.Name = "txtUNDMAT";
            this.txtUNDMAT.Size = new System.Drawing.Size(47, 21);
            this.txtUNDMAT.TabIndex = 0;
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.txtDscMat);
            this.groupBox5.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox5.ForeColor = System.Drawing.Color.Navy;
            this.groupBox5.Location = new System.Drawing.Point(12, 289);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(797, 143);
            this.groupBox5.TabIndex = 38;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Descrição";
            // 
            // txtDscMat
            // 
            this.txtDscMat.Location = new System.Drawing.Point(6, 20);
            this.txtDscMat.Name = "txtDscMat";
            this.txtDscMat.Size = new System.Drawing.Size(778, 101);
            this.txtDscMat.TabIndex = 1;
            this.txtDscMat.Text = "";
            // 
            // groupBox8
            // 
            this.groupBox8.Controls.Add(this.chkEntradas);
            this.groupBox8.Controls.Add(this.chkSaidas);
            this.groupBox8.Controls.Add(this.txtTPMOV);
            this.groupBox8.Controls.Add(this.label9);
            this.groupBox8.Controls.Add(this.label8);
            this.groupBox8.Controls.Add(this.txtValExcedente);
            this.groupBox8.Controls.Add(this.label7);
            this.groupBox8.Controls.Add(this.txtPercIcmss);
            this.groupBox8.Controls.Add(this.label6);
            this.groupBox8.Controls.Add(this.txtPercIcms);
            this.groupBox8.Controls.Add(this.label5);
            this.groupBox8.Controls.Add(this.txtPercIpi);
            this.groupBox8.Controls.Add(this.cmbSitTrib);
            this.groupBox8.Controls.Add(this.label4);
            this.groupBox8.Controls.Add(this.label3);
            this.groupBox8.Controls.Add(this.txtValTotal);
            this.groupBox8.Controls.Add(this.label2);
            this.groupBox8.Controls.Add(this.txtQtdMat);
            this.groupBox8.Controls.Add(this.label1);
            this.groupBox8.Controls.Add(this.txtValUnit);
            this.groupBox8.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox8.ForeColor = System.Drawing.Color.Navy;
            this.groupBox8.Location = new System.Drawing.Point(18, 438);
            this.groupBox8.Name = "groupBox8";
            this.groupBox8.Size = new System.Drawing.Size(791, 137);
            this.groupBox8.TabIndex = 19;
            this.groupBox8.TabStop = false;
            // 
            // chkEntradas
            // 
            this.chkEntradas.AutoSize = true;
            this.chkEntradas.Enabled = false;
            this.chkEntradas.Location = new System.Drawing.Point(613, 91);
            this.chkEntradas.Name = "chkEntradas";
            this.chkEntradas.Size = new System.Drawing.Size(77, 19);
            this.chkEntradas.TabIndex = 19;
            this.chkEntradas.Text = "Entradas";
            this.chkEntradas.UseVisualStyleBackColor = true;
            // 
            // chkSaidas
            // 
            this.chkSaidas.AutoSize = true;
            this.chkSaidas.Enabled = false;
            this.chkSaidas.Location = new System.Drawing.Point(696, 91);
            this.chkSaidas.Name = "chkSaidas";
            this.chkSaidas.Size = new System.Drawing.Size(65, 19);
            this.chkSaidas.TabIndex = 20;
            this.chkSaidas.Text = "Saídas";
            this.chkSaidas.UseVisualStyleBackColor = true;
            // 
            // txtTPMOV
            // 
            this.txtTPMOV.Location = new System.Drawing.Point(426, 89);
            this.txtTPMOV.Name = "txtTPMOV";
            this.txtTPMOV.Size = new System.Drawing.Size(181, 21);
            this.txtTPMOV.TabIndex = 18;
            this.txtTPMOV.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtTPMOV_KeyDown);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(423, 71);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(113, 15);
            this.label9.TabIndex = 17;
            this.label9.Text = "Tipo do Movimento";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(239, 71);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(99, 15);
            this.label8.TabIndex = 15;
            this.label8.Text = "Valor Excedente";
            // 
            // txtValExcedente
            // 
            this.txtValExcedente.Location = new System.Drawing.Point(239, 89);
            this.txtValExcedente.Name = "txtValExcedente";
            this.txtValExcedente.Size = new System.Drawing.Size(181, 21);
            this.txtValExcedente.TabIndex = 14;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(152, 71);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(73, 15);
            this.label7.TabIndex = 13;
            this.label7.Text = "%ICMS Sub.";
            // 
            // txtPercIcmss
            // 
            this.txtPercIcmss.Location = new System.Drawing.Point(152, 89);
            this.txtPercIcmss.Name = "txtPercIcmss";
            this.txtPercIcmss.Size = new System.Drawing.Size(81, 21);
            this.txtPercIcmss.TabIndex = 12;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(79, 71);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(45, 15);
            this.label6.TabIndex = 11;
            this.label6.Text = "%ICMS";
            // 
            // txtPercIcms
            // 
            this.txtPercIcms.Location = new System.Drawing.Point(79, 89);
            this.txtPercIcms.Name = "txtPercIcms";
            this.txtPercIcms.Size = new System.Drawing.Size(67, 21);
            this.txtPercIcms.TabIndex = 10;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(6, 71);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(30, 15);
            this.label5.TabIndex = 9;
            this.label5.Text = "%IPI";
            // 
            // txtPercIpi
            // 
            this.txtPercIpi.Location = new System.Drawing.Point(6, 89);
            this.txtPercIpi.Name = "txtPercIpi";
            this.txtPercIpi.Size = new System.Drawing.Size(67, 21);
            this.txtPercIpi.TabIndex = 8;
            // 
            // cmbSitTrib
            // 
            this.cmbSitTrib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSitTrib.FormattingEnabled = true;
            this.cmbSitTrib.Location = new System.Drawing.Point(578, 34);
            this.cmbSitTrib.Name = "cmbSitTrib";
            this.cmbSitTrib.Size = new System.Drawing.Size(141, 23);
            this.cmbSitTrib.TabIndex = 1;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(575, 16);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(114, 15);
            this.label4.TabIndex = 7;
            this.label4.Text = "Situação Tributária";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(388, 16);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(66, 15);
            this.label3.TabIndex = 5;
            this.label3.Text = "Valor Total";
            // 
            // txtValTotal
            // 
            this.txtValTotal.Location = new System.Drawing.Point(388, 34);
            this.txtValTotal.Name = "txtValTotal";
            this.txtValTotal.Size = new System.Drawing.Size(181, 21);
            this.txtValTotal.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(201, 16);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(72, 15);
            this.label2.TabIndex = 3;
            this.label2.Text = "Quantidade";
            // 
            // txtQtdMat
            // 
            this.txtQtdMat.Location = new System.Drawing.Point(201, 34);
            this.txtQtdMat.Name = "txtQtdMat";
            this.txtQtdMat.Size = new System.Drawing.Size(181, 21);
            this.txtQtdMat.TabIndex = 2;
            this.txtQtdMat.Validating += new System.ComponentModel.CancelEventHandler(this.txtQtdMat_Validating);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(6, 16);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(69, 15);
            this.label1.TabIndex = 1;
            this.label1.Text = "Preço Unit.";
            // 
            // txtValUnit
            // 
            this.txtValUnit.Location = new System.Drawing.Point(6, 34);
            this.txtValUnit.Name = "txtValUnit";
            this.txtValUnit.Size = new System.Drawing.Size(181, 21);
            this.txtValUnit.TabIndex = 0;
            this.txtValUnit.Validating += new System.ComponentModel.CancelEventHandler(this.txtValUnit_Validating);
            // 
            // groupBox9
            // 
            this.groupBox9.Controls.Add(this.grdItens);
            this.groupBox9.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox9.ForeColor = System.Drawing.Color.Navy;
            this.groupBox9.Location = new System.Drawing.Point(815, 62);
            this.groupBox9.Name = "groupBox9";
            this.groupBox9.Size = new System.Drawing.Size(378, 491);
            this.groupBox9.TabIndex = 39;
            this.groupBox9.TabStop = false;
            this.groupBox9.Text = "Itens do Contrato";
            // 
            // grdItens
            // 
            this.grdItens.AllowUserToAddRows = false;
            this.grdItens.AllowUserToDeleteRows = false;
            this.grdItens.AllowUserToResizeColumns = false;
            this.grdItens.AllowUserToResizeRows = false;
            this.grdItens.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells;
            this.grdItens.BackgroundColor = System.Drawing.Color.White;
            this.grdItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.grdItens.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column1,
            this.Column2});
            this.grdItens.Location = new System.Drawing.Point(6, 20);
            this.grdItens.Name = "grdItens";
            this.grdItens.ReadOnly = true;
            this.grdItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.grdItens.Size = new System.Drawing.Size(366, 465);
            this.grdItens.TabIndex = 0;
            this.grdItens.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grdItens_CellDoubleClick);
            // 
            // Column1
            // 
            this.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader;
            this.Column1.HeaderText = "Cod. Item";
            this.Column1.Name = "Column1";
            this.Column1.ReadOnly = true;
            this.Column1.Width = 85;
            // 
            // Column2
            // 
            this.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.Column2.HeaderText = "Descrição";
            this.Column2.Name = "Column2";
            this.Column2.ReadOnly = true;
            // 
            // btnSair
            // 
            this.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireita;
            this.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioCentro;
            this.btnSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.btnSair.CorFonte = System.Drawing.Color.Navy;
            this.btnSair.CorFonteClick = System.Drawing.Color.Navy;
            this.btnSair.CorFonteFocus = System.Drawing.Color.Navy;
            this.btnSair.CorFonteHover = System.Drawing.Color.Navy;
            this.btnSair.CorFrente1 = System.Drawing.Color.White;
            this.btnSair.CorFrente2 = System.Drawing.Color.LightGray;
            this.btnSair.CorFrenteClick1 = System.Drawing.Color.White;
            this.btnSair.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            this.btnSair.CorFrenteFocus1 = System.Drawing.Color.White;
            this.btnSair.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            this.btnSair.CorFrenteHover1 = System.Drawing.Color.White;
            this.btnSair.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            this.btnSair.CorFundo = System.Drawing.Color.DarkGray;
            this.btnSair.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            this.btnSair.CorFundoFocus = System.Drawing.Color.DarkGray;
            this.btnSair.CorFundoHover = System.Drawing.Color.DarkGray;
            this.btnSair.CorSombra = System.Drawing.Color.FromArgb(((int)(((byte)(20)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnSair.CorSombraClick = System.Drawing.Color.Gray;
            this.btnSair.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnSair.CorSombraHover = System.Drawing.Color.White;
            this.btnSair.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.Imagem = global::sa_ctr_Contrato.Properties.Resources.Sair;
            this.btnSair.Location = new System.Drawing.Point(1065, 573);
            this.btnSair.Name = "btnSair";
            this.btnSair.RedimensionarImagem = true;
            this.btnSair.Size = new System.Drawing.Size(122, 29);
            this.btnSair.TabIndex = 40;
            this.btnSair.TamnhoImagem = new System.Drawing.Size(20, 20);
            this.btnSair.Texto = "Sair";
            this.btnSair.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnSair_Click);
            // 
            // frmItem
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(1208, 637);
            this.Controls.Add(this.btnSair);
            this.Controls.Add(this.groupBox9);
            this.Controls.Add(this.groupBox8);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.groupBox6);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.titulo);
            this.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ForeColor = System.Drawing.Color.White;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Name = "frmItem";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmItem";
            this.Load += new System.EventHandler(this.frmItem_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmItem_KeyDown);
            this.groupBox2.ResumeLayout(false);
            this.groupBox6.ResumeLayout(false);
            this.groupBox6.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox7.ResumeLayout(false);
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox5.ResumeLayout(false);
            this.groupBox8.ResumeLayout(false);
            this.groupBox8.PerformLayout();
            this.groupBox9.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.grdItens)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private sa_glo_Componentes.Titulo titulo;
        private System.Windows.Forms.GroupBox groupBox2;
        private sa_glo_Componentes.Botao btnLimpar;
        private sa_glo_Componentes.Botao btnIncluir;
        private sa_glo_Componentes.Botao btnAlterar;
        private sa_glo_Componentes.Botao btnExcluir;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.TextBox txtCod;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.TextBox txtCCustoDesc;
        private System.Windows.Forms.TextBox txtCCustoCod;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.ComboBox cmbSitStatus;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.TextBox txtQTDUND;
        private System.Windows.Forms.TextBox txtUNDMAT;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.RichTextBox txtDscMat;
        private System.Windows.Forms.GroupBox groupBox8;
        private System.Windows.Forms.TextBox txtValUnit;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox txtPercIcmss;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox txtPercIcms;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox txtPercIpi;
        private System.Windows.Forms.ComboBox cmbSitTrib;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtValTotal;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtQtdMat;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox txtValExcedente;
        private System.Windows.Forms.TextBox txtSequencial;
        private System.Windows.Forms.TextBox txtTPMOV;
        private System.Windows.Forms.CheckBox chkEntradas;
        private System.Windows.Forms.CheckBox chkSaidas;
        private System.Windows.Forms.GroupBox groupBox9;
        private System.Windows.Forms.DataGridView grdItens;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column1;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column2;
        internal sa_glo_Componentes.Botao btnSair;
    }
}
