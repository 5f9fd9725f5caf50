namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    partial class frmDocumento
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmDocumento));
            this.titulo = new sa_glo_Componentes.Titulo();
            this.groupBox7 = new System.Windows.Forms.GroupBox();
            this.txtVendedor = new System.Windows.Forms.TextBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.txtRepresentante = new System.Windows.Forms.TextBox();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.txtDepartamento = new System.Windows.Forms.TextBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.txtTransportador = new System.Windows.Forms.TextBox();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.txtNatOper = new System.Windows.Forms.TextBox();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.chkEntradas = new System.Windows.Forms.CheckBox();
            this.chkSaidas = new System.Windows.Forms.CheckBox();
            this.txtTPMov = new System.Windows.Forms.TextBox();
            this.groupBox6 = new System.Windows.Forms.GroupBox();
            this.chkBtnDestinatario = new System.Windows.Forms.RadioButton();
            this.chkBtnEmitente = new System.Windows.Forms.RadioButton();
            this.groupBox8 = new System.Windows.Forms.GroupBox();
            this.chkBtnFora = new System.Windows.Forms.RadioButton();
            this.chkBtnDentro = new System.Windows.Forms.RadioButton();
            this.groupBox9 = new System.Windows.Forms.GroupBox();
            this.SVariacao = new System.Windows.Forms.RadioButton();
            this.CVariacao = new System.Windows.Forms.RadioButton();
            this.cmbTpFat = new System.Windows.Forms.ComboBox();
            this.groupBox10 = new System.Windows.Forms.GroupBox();
            this.txtObsContrato = new System.Windows.Forms.RichTextBox();
            this.groupBox11 = new System.Windows.Forms.GroupBox();
            this.txtObsDoc = new System.Windows.Forms.RichTextBox();
            this.btnSair = new sa_glo_Componentes.Botao();
            this.btnConcluir = new sa_glo_Componentes.Botao();
            this.groupBox7.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox6.SuspendLayout();
            this.groupBox8.SuspendLayout();
            this.groupBox9.SuspendLayout();
            this.groupBox10.SuspendLayout();
            this.groupBox11.SuspendLayout();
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
            this.titulo.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.titulo.Location = new System.Drawing.Point(3, 3);
            this.titulo.Menu = null;
            this.titulo.Name = "titulo";
            this.titulo.RodapeXml = resources.GetString("titulo.RodapeXml");
            this.titulo.Size = new System.Drawing.Size(794, 53);
            this.titulo.TabIndex = 0;
            this.titulo.TabStop = false;
            this.titulo.TamanhoAutomatico = true;
            this.titulo.Texto = "";
            this.titulo.Titulo = "Documento";
            this.titulo.TituloMenor = false;
            this.titulo.Usuario = "";
            this.titulo.Versao = "";
            // 
            // groupBox7
            // 
            this.groupBox7.Controls.Add(this.txtVendedor);
            this.groupBox7.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox7.ForeColor = System.Drawing.Color.Navy;
            this.groupBox7.Location = new System.Drawing.Point(12, 62);
            this.groupBox7.Name = "groupBox7";
            this.groupBox7.Size = new System.Drawing.Size(370, 56);
            this.groupBox7.TabIndex = 22;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Vendedor";
            // 
            // txtVendedor
            // 
            this.txtVendedor.Location = new System.Drawing.Point(6, 20);
            this.txtVendedor.Name = "txtVendedor";
            this.txtVendedor.Size = new System.Drawing.Size(120, 21);
            this.txtVendedor.TabIndex = 1;
            this.txtVendedor.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtVendedor_KeyDown);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.txtRepresentante);
            this.groupBox1.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox1.ForeColor = System.Drawing.Color.Navy;
            this.groupBox1.Location = new System.Drawing.Point(378, 62);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(410, 56);
            this.groupBox1.TabIndex = 23;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Representante";
            // 
            // txtRepresentante
            // 
            this.txtRepresentante.AcceptsTab = true;
            this.txtRepresentante.Location = new System.Drawing.Point(11, 20);
            this.txtRepresentante.Name = "txtRepresentante";
            this.txtRepresentante.Size = new System.Drawing.Size(120, 21);
            this.txtRepresentante.TabIndex = 6;
            this.txtRepresentante.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtRepresentante_KeyDown);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.txtDepartamento);
            this.groupBox2.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox2.ForeColor = System.Drawing.Color.Navy;
            this.groupBox2.Location = new System.Drawing.Point(378, 124);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(410, 56);
            this.groupBox2.TabIndex = 25;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Departamento";
            // 
            // txtDepartamento
            // 
            this.txtDepartamento.Location = new System.Drawing.Point(10, 20);
            this.txtDepartamento.Name = "txtDepartamento";
            this.txtDepartamento.Size = new System.Drawing.Size(120, 21);
            this.txtDepartamento.TabIndex = 7;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.txtTransportador);
            this.groupBox3.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox3.ForeColor = System.Drawing.Color.Navy;
            this.groupBox3.Location = new System.Drawing.Point(12, 124);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(370, 56);
            this.groupBox3.TabIndex = 24;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Transportador";
            // 
            // txtTransportador
            // 
            this.txtTransportador.Location = new System.Drawing.Point(6, 20);
            this.txtTransportador.Name = "txtTransportador";
            this.txtTransportador.Size = new System.Drawing.Size(120, 21);
            this.txtTransportador.TabIndex = 2;
            this.txtTransportador.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtTransportador_KeyDown);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.txtNatOper);
            this.groupBox4.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox4.ForeColor = System.Drawing.Color.Navy;
            this.groupBox4.Location = new System.Drawing.Point(378, 186);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(410, 56);
            this.groupBox4.TabIndex = 27;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Natureza de Operação";
            // 
            // txtNatOper
            // 
            this.txtNatOper.Location = new System.Drawing.Point(11, 22);
            this.txtNatOper.Name = "txtNatOper";
            this.txtNatOper.Size = new System.Drawing.Size(120, 21);
            this.txtNatOper.TabIndex = 8;
            this.txtNatOper.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtNatOper_KeyDown);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.chkEntradas);
            this.groupBox5.Controls.Add(this.chkSaidas);
            this.groupBox5.Controls.Add(this.txtTPMov);
            this.groupBox5.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox5.ForeColor = System.Drawing.Color.Navy;
            this.groupBox5.Location = new System.Drawing.Point(12, 186);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(370, 56);
            this.groupBox5.TabIndex = 26;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Tipo do Movimento";
            // 
            // chkEntradas
            // 
            this.chkEntradas.AutoSize = true;
            this.chkEntradas.Location = new System.Drawing.Point(150, 20);
            this.chkEntradas.Name = "chkEntradas";
            this.chkEntradas.Size = new System.Drawing.Size(77, 19);
            this.chkEntradas.TabIndex = 4;
            this.chkEntradas.Text = "Entradas";
            this.chkEntradas.UseVisualStyleBackColor = true;
            // 
            // chkSaidas
            // 
            this.chkSaidas.AutoSize = true;
            this.chkSaidas.Location = new System.Drawing.Point(233, 20);
            this.chkSaidas.Name = "chkSaidas";
            this.chkSaidas.Size = new System.Drawing.Size(65, 19);
            this.chkSaidas.TabIndex = 5;
            this.chkSaidas.Text = "Saídas";
            this.chkSaidas.UseVisualStyleBackColor = true;
            // 
            // txtTPMov
            // 
            this.txtTPMov.Location = new System.Drawing.Point(7, 20);
            this.txtTPMov.Name = "txtTPMov";
            this.txtTPMov.Size = new System.Drawing.Size(120, 21);
            this.txtTPMov.TabIndex = 3;
            this.txtTPMov.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtTPMov_KeyDown);
            this.txtTPMov.Leave += new System.EventHandler(this.txtTPMov_Leave);
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.chkBtnDestinatario);
            this.groupBox6.Controls.Add(this.chkBtnEmitente);
            this.groupBox6.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox6.ForeColor = System.Drawing.Color.Navy;
            this.groupBox6.Location = new System.Drawing.Point(12, 248);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(196, 56);
            this.groupBox6.TabIndex = 27;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "Frete";
            // 
            // chkBtnDestinatario
            // 
            this.chkBtnDestinatario.AutoSize = true;
            this.chkBtnDestinatario.Location = new System.Drawing.Point(87, 20);
            this.chkBtnDestinatario.Name = "chkBtnDestinatario";
            this.chkBtnDestinatario.Size = new System.Drawing.Size(94, 19);
            this.chkBtnDestinatario.TabIndex = 1;
            this.chkBtnDestinatario.TabStop = true;
            this.chkBtnDestinatario.Text = "Destinatário";
            this.chkBtnDestinatario.UseVisualStyleBackColor = true;
            // 
            // chkBtnEmitente
            // 
            this.chkBtnEmitente.AutoSize = true;
            this.chkBtnEmitente.Location = new System.Drawing.Point(6, 20);
            this.chkBtnEmitente.Name = "chkBtnEmitente";
            this.chkBtnEmitente.Size = new System.Drawing.Size(75, 19);
            this.chkBtnEmitente.TabIndex = 0;
            this.chkBtnEmitente.TabStop = true;
            this.chkBtnEmitente.Text = "Emitente";
            this.chkBtnEmitente.UseVisualStyleBackColor = true;
            // 
            // groupBox8
            // 
            this.groupBox8.Controls.Add(this.chkBtnFora);
            this.groupBox8.Controls.Add(this.chkBtnDentro);
            this.groupBox8.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox8.ForeColor = System.Drawing.Color.Navy;
            this.groupBox8.Location = new System.Drawing.Point(208, 248);
            this.groupBox8.Name = "groupBox8";
            this.groupBox8.Size = new System.Drawing.Size(174, 56);
            this.groupBox8.TabIndex = 28;
            this.groupBox8.TabStop = false;
            this.groupBox8.Text = "ICMS(UF)";
            // 
            // chkBtnFora
            // 
            this.chkBtnFora.AutoSize = true;
            this.chkBtnFora.Location = new System.Drawing.Point(93, 20);
            this.chkBtnFora.Name = "chkBtnFora";
            this.chkBtnFora.Size = new System.Drawing.Size(50, 19);
            this.chkBtnFora.TabIndex = 3;
            this.chkBtnFora.TabStop = true;
            this.chkBtnFora.Text = "Fora";
            this.chkBtnFora.UseVisualStyleBackColor = true;
            // 
            // chkBtnDentro
            // 
            this.chkBtnDentro.AutoSize = true;
            this.chkBtnDentro.Location = new System.Drawing.Point(6, 20);
            this.chkBtnDentro.Name = "chkBtnDentro";
            this.chkBtnDentro.Size = new System.Drawing.Size(63, 19);
            this.chkBtnDentro.TabIndex = 2;
            this.chkBtnDentro.TabStop = true;
            this.chkBtnDentro.Text = "Dentro";
            this.chkBtnDentro.UseVisualStyleBackColor = true;
            // 
            // groupBox9
            // 
            this.groupBox9.Controls.Add(this.SVariacao);
            this.groupBox9.Controls.Add(this.CVariacao);
            this.groupBox9.Controls.Add(this.cmbTpFat);
            this.groupBox9.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox9.ForeColor = System.Drawing.Color.Navy;
            this.groupBox9.Location = new System.Drawing.Point(378, 248);
            this.groupBox9.Name = "groupBox9";
            this.groupBox9.Size = new System.Drawing.Size(410, 56);
            this.groupBox9.TabIndex = 29;
            this.groupBox9.TabStop = false;
            this.groupBox9.Text = "Tipo de Faturamento";
            // 
            // SVariacao
            // 
            this.SVariacao.AutoSize = true;
            this.SVariacao.Location = new System.Drawing.Point(247, 20);
            this.SVariacao.Name = "SVariacao";
            this.SVariacao.Size = new System.Drawing.Size(86, 19);
            this.SVariacao.TabIndex = 0;
            this.SVariacao.TabStop = true;
            this.SVariacao.Text = "C/Variação";
            this.SVariacao.UseVisualStyleBackColor = true;
            this.SVariacao.Visible = false;
            // 
            // CVariacao
            // 
            this.CVariacao.AutoSize = true;
            this.CVariacao.Location = new System.Drawing.Point(160, 20);
            this.CVariacao.Name = "CVariacao";
            this.CVariacao.Size = new System.Drawing.Size(86, 19);
            this.CVariacao.TabIndex = 0;
            this.CVariacao.TabStop = true;
            this.CVariacao.Text = "S/Variação";
            this.CVariacao.UseVisualStyleBackColor = true;
            this.CVariacao.Visible = false;
            // 
            // cmbTpFat
            // 
            this.cmbTpFat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbTpFat.FormattingEnabled = true;
            this.cmbTpFat.Location = new System.Drawing.Point(10, 20);
            this.cmbTpFat.Name = "cmbTpFat";
            this.cmbTpFat.Size = new System.Drawing.Size(121, 23);
            this.cmbTpFat.TabIndex = 9;
            this.cmbTpFat.SelectedIndexChanged += new System.EventHandler(this.cmbTpFat_SelectedIndexChanged);
            // 
            // groupBox10
            // 
            this.groupBox10.Controls.Add(this.txtObsContrato);
            this.groupBox10.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox10.ForeColor = System.Drawing.Color.Navy;
            this.groupBox10.Location = new System.Drawing.Point(378, 310);
            this.groupBox10.Name = "groupBox10";
            this.groupBox10.Size = new System.Drawing.Size(410, 168);
            this.groupBox10.TabIndex = 25;
            this.groupBox10.TabStop = false;
            this.groupBox10.Text = "Observação do Contrato";
            // 
            // txtObsContrato
            // 
            this.txtObsContrato.Location = new System.Drawing.Point(10, 20);
            this.txtObsContrato.Name = "txtObsContrato";
            this.txtObsContrato.Size = new System.Drawing.Size(353, 129);
            this.txtObsContrato.TabIndex = 11;
            this.txtObsContrato.Text = "";
            // 
            // groupBox11
            // 
            this.groupBox11.Controls.Add(this.txtObsDoc);
            this.groupBox11.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox11.ForeColor = System.Drawing.Color.Navy;
            this.groupBox11.Location = new System.Drawing.Point(12, 310);
            this.groupBox11.Name = "groupBox11";
            this.groupBox11.Size = new System.Drawing.Size(370, 168);
            this.groupBox11.TabIndex = 24;
            this.groupBox11.TabStop = false;
            this.groupBox11.Text = "Observação do Documento";
            // 
            // txtObsDoc
            // 
            this.txtObsDoc.AcceptsTab = true;
            this.txtObsDoc.Location = new System.Drawing.Point(0, 20);
            this.txtObsDoc.Name = "txtObsDoc";
            this.txtObsDoc.Size = new System.Drawing.Size(353, 129);
            this.txtObsDoc.TabIndex = 10;
            this.txtObsDoc.Text = "";
            // 
            // btnSair
            // 
            this.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda;
            this.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro;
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
            this.btnSair.CorSombra = System.Drawing.Color.FromArgb(20, 255, 255, 255);
            this.btnSair.CorSombraClick = System.Drawing.Color.Gray;
            this.btnSair.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnSair.CorSombraHover = System.Drawing.Color.White;
            this.btnSair.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.Imagem = global::sa_ctr_Contrato.Properties.Resources.Sair;
            this.btnSair.Location = new System.Drawing.Point(19, 493);
            this.btnSair.Name = "btnSair";
            this.btnSair.RedimensionarImagem = true;
            this.btnSair.Size = new System.Drawing.Size(135, 40);
            this.btnSair.TabIndex = 14;
            this.btnSair.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnSair.Texto = "Sair";
            this.btnSair.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnSair_Click);
            // 
            // btnConcluir
            // 
            this.btnConcluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda;
            this.btnConcluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro;
            this.btnConcluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.btnConcluir.CorFonte = System.Drawing.Color.Navy;
            this.btnConcluir.CorFonteClick = System.Drawing.Color.Navy;
            this.btnConcluir.CorFonteFocus = System.Drawing.Color.Navy;
            this.btnConcluir.CorFonteHover = System.Drawing.Color.Navy;
            this.btnConcluir.CorFrente1 = System.Drawing.Color.White;
            this.btnConcluir.CorFrente2 = System.Drawing.Color.LightGray;
            this.btnConcluir.CorFrenteClick1 = System.Drawing.Color.White;
            this.btnConcluir.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            this.btnConcluir.CorFrenteFocus1 = System.Drawing.Color.White;
            this.btnConcluir.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            this.btnConcluir.CorFrenteHover1 = System.Drawing.Color.White;
            this.btnConcluir.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            this.btnConcluir.CorFundo = System.Drawing.Color.DarkGray;
            this.btnConcluir.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            this.btnConcluir.CorFundoFocus = System.Drawing.Color.DarkGray;
            this.btnConcluir.CorFundoHover = System.Drawing.Color.DarkGray;
            this.btnConcluir.CorSombra = System.Drawing.Color.FromArgb(20, 255, 255, 255);
            this.btnConcluir.CorSombraClick = System.Drawing.Color.Gray;
            this.btnConcluir.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnConcluir.CorSombraHover = System.Drawing.Color.White;
            this.btnConcluir.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConcluir.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConcluir.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConcluir.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConcluir.Imagem = global::sa_ctr_Contrato.Properties.Resources.Documento;
            this.btnConcluir.Location = new System.Drawing.Point(652, 493);
            this.btnConcluir.Name = "btnConcluir";
            this.btnConcluir.RedimensionarImagem = true;
            this.btnConcluir.Size = new System.Drawing.Size(135, 40);
            this.btnConcluir.TabIndex = 13;
            this.btnConcluir.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnConcluir.Texto = "Salvar";
            this.btnConcluir.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnConcluir_Click);
            // 
            // frmDocumento
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(800, 573);
            this.Controls.Add(this.btnSair);
            this.Controls.Add(this.btnConcluir);
            this.Controls.Add(this.groupBox10);
            this.Controls.Add(this.groupBox11);
            this.Controls.Add(this.groupBox9);
            this.Controls.Add(this.groupBox8);
            this.Controls.Add(this.groupBox6);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.titulo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Name = "frmDocumento";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmDocumento";
            this.Load += new System.EventHandler(this.frmDocumento_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmDocumento_KeyDown);
            this.groupBox7.ResumeLayout(false);
            this.groupBox7.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            this.groupBox6.ResumeLayout(false);
            this.groupBox6.PerformLayout();
            this.groupBox8.ResumeLayout(false);
            this.groupBox8.PerformLayout();
            this.groupBox9.ResumeLayout(false);
            this.groupBox9.PerformLayout();
            this.groupBox10.ResumeLayout(false);
            this.groupBox11.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private sa_glo_Componentes.Titulo titulo;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.TextBox txtVendedor;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.TextBox txtRepresentante;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.TextBox txtTransportador;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.TextBox txtNatOper;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.RadioButton chkBtnDestinatario;
        private System.Windows.Forms.RadioButton chkBtnEmitente;
        private System.Windows.Forms.GroupBox groupBox8;
        private System.Windows.Forms.RadioButton chkBtnFora;
        private System.Windows.Forms.RadioButton chkBtnDentro;
        private System.Windows.Forms.GroupBox groupBox9;
        private System.Windows.Forms.ComboBox cmbTpFat;
        private System.Windows.Forms.GroupBox groupBox10;
        private System.Windows.Forms.RichTextBox txtObsContrato;
        private System.Windows.Forms.GroupBox groupBox11;
        private System.Windows.Forms.RichTextBox txtObsDoc;
        private sa_glo_Componentes.Botao btnConcluir;
        private sa_glo_Componentes.Botao btnSair;
        private System.Windows.Forms.TextBox txtDepartamento;
        private System.Windows.Forms.TextBox txtTPMov;
        private System.Windows.Forms.CheckBox chkEntradas;
        private System.Windows.Forms.CheckBox chkSaidas;
        private System.Windows.Forms.RadioButton SVariacao;
        private System.Windows.Forms.RadioButton CVariacao;
    }
}
