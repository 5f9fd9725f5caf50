namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    partial class frmAditivo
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

        private static void sbConfigurarBotao(sa_glo_Componentes.Botao botao)
        {
            botao.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireita;
            botao.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioCentro;
            botao.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            botao.CorFonte = System.Drawing.Color.Navy;
            botao.CorFonteClick = System.Drawing.Color.Navy;
            botao.CorFonteFocus = System.Drawing.Color.Navy;
            botao.CorFonteHover = System.Drawing.Color.Navy;
            botao.CorFrente1 = System.Drawing.Color.White;
            botao.CorFrente2 = System.Drawing.Color.LightGray;
            botao.CorFrenteClick1 = System.Drawing.Color.White;
            botao.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            botao.CorFrenteFocus1 = System.Drawing.Color.White;
            botao.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            botao.CorFrenteHover1 = System.Drawing.Color.White;
            botao.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            botao.CorFundo = System.Drawing.Color.DarkGray;
            botao.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            botao.CorFundoFocus = System.Drawing.Color.DarkGray;
            botao.CorFundoHover = System.Drawing.Color.DarkGray;
            botao.CorSombra = System.Drawing.Color.FromArgb(20, 255, 255, 255);
            botao.CorSombraClick = System.Drawing.Color.Gray;
            botao.CorSombraFocus = System.Drawing.Color.Blue;
            botao.CorSombraHover = System.Drawing.Color.White;
            botao.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            botao.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            botao.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            botao.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            botao.RedimensionarImagem = true;
        }

        private static void sbConfigurarGrupo(System.Windows.Forms.GroupBox grupo, string nome, string texto, System.Drawing.Point local, System.Drawing.Size tamanho, int indice)
        {
            grupo.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            grupo.ForeColor = System.Drawing.Color.Navy;
            grupo.Location = local;
            grupo.Name = nome;
            grupo.Size = tamanho;
            grupo.TabIndex = indice;
            grupo.TabStop = false;
            grupo.Text = texto;
        }

        private static void sbConfigurarData(System.Windows.Forms.DateTimePicker data, string nome, int indice)
        {
            data.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            data.Location = new System.Drawing.Point(6, 20);
            data.Name = nome;
            data.Size = new System.Drawing.Size(101, 21);
            data.TabIndex = indice;
            data.Value = new System.DateTime(2020, 2, 6, 14, 33, 18, 0);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAditivo));
            this.titulo = new sa_glo_Componentes.Titulo();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.btnIncluir = new sa_glo_Componentes.Botao();
            this.btnAlterar = new sa_glo_Componentes.Botao();
            this.btnExcluir = new sa_glo_Componentes.Botao();
            this.btnLimpar = new sa_glo_Componentes.Botao();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.dtIni = new System.Windows.Forms.DateTimePicker();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.txtCodigo = new System.Windows.Forms.TextBox();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.dtPub = new System.Windows.Forms.DateTimePicker();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.dtVenc = new System.Windows.Forms.DateTimePicker();
            this.groupBox6 = new System.Windows.Forms.GroupBox();
            this.dtAssinatura = new System.Windows.Forms.DateTimePicker();
            this.groupBox7 = new System.Windows.Forms.GroupBox();
            this.dtCanc = new System.Windows.Forms.DateTimePicker();
            this.groupBox8 = new System.Windows.Forms.GroupBox();
            this.cmbStatus = new System.Windows.Forms.ComboBox();
            this.groupBox9 = new System.Windows.Forms.GroupBox();
            this.txtValTotal = new System.Windows.Forms.TextBox();
            this.groupBox10 = new System.Windows.Forms.GroupBox();
            this.txtValFatAdd = new System.Windows.Forms.TextBox();
            this.groupBox11 = new System.Windows.Forms.GroupBox();
            this.txtObjContrato = new System.Windows.Forms.RichTextBox();
            this.btnSair = new sa_glo_Componentes.Botao();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox6.SuspendLayout();
            this.groupBox7.SuspendLayout();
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
            this.titulo.ForeColor = System.Drawing.Color.Navy;
            this.titulo.Location = new System.Drawing.Point(3, 3);
            this.titulo.Menu = null;
            this.titulo.Name = "titulo";
            this.titulo.RodapeXml = resources.GetString("titulo.RodapeXml");
            this.titulo.Size = new System.Drawing.Size(1039, 53);
            this.titulo.TabIndex = 0;
            this.titulo.TabStop = false;
            this.titulo.TamanhoAutomatico = true;
            this.titulo.Texto = "";
            this.titulo.Titulo = "Aditivo";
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
            sbConfigurarGrupo(this.groupBox2, "groupBox2", "Itens do contrato", new System.Drawing.Point(12, 62), new System.Drawing.Size(1021, 67), 17);
            // 
            // btnIncluir
            // 
            sbConfigurarBotao(this.btnIncluir);
            this.btnIncluir.Imagem = global::sa_ctr_Contrato.Properties.Resources.Adicionar;
            this.btnIncluir.Location = new System.Drawing.Point(559, 20);
            this.btnIncluir.Name = "btnIncluir";
            this.btnIncluir.Size = new System.Drawing.Size(106, 30);
            this.btnIncluir.TabIndex = 1;
            this.btnIncluir.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnIncluir.Texto = "Incluir";
            this.btnIncluir.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnIncluir_Click);
            // 
            // btnAlterar
            // 
            sbConfigurarBotao(this.btnAlterar);
            this.btnAlterar.Imagem = global::sa_ctr_Contrato.Properties.Resources.Ok;
            this.btnAlterar.Location = new System.Drawing.Point(671, 20);
            this.btnAlterar.Name = "btnAlterar";
            this.btnAlterar.Size = new System.Drawing.Size(106, 30);
            this.btnAlterar.TabIndex = 2;
            this.btnAlterar.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnAlterar.Texto = "Alterar";
            this.btnAlterar.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnAlterar_Click);
            // 
            // btnExcluir
            // 
            sbConfigurarBotao(this.btnExcluir);
            this.btnExcluir.Imagem = global::sa_ctr_Contrato.Properties.Resources.Cancelar;
            this.btnExcluir.Location = new System.Drawing.Point(783, 20);
            this.btnExcluir.Name = "btnExcluir";
            this.btnExcluir.Size = new System.Drawing.Size(106, 30);
            this.btnExcluir.TabIndex = 3;
            this.btnExcluir.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnExcluir.Texto = "Excluir";
            this.btnExcluir.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnExcluir_Click);
            // 
            // btnLimpar
            // 
            sbConfigurarBotao(this.btnLimpar);
            this.btnLimpar.Imagem = global::sa_ctr_Contrato.Properties.Resources.Documento;
            this.btnLimpar.Location = new System.Drawing.Point(895, 20);
            this.btnLimpar.Name = "btnLimpar";
            this.btnLimpar.Size = new System.Drawing.Size(104, 30);
            this.btnLimpar.TabIndex = 4;
            this.btnLimpar.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnLimpar.Texto = "Limpar";
            this.btnLimpar.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnLimpar_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.dtIni);
            sbConfigurarGrupo(this.groupBox3, "groupBox3", "Data Inicial", new System.Drawing.Point(135, 145), new System.Drawing.Size(142, 54), 40);
            // 
            // dtIni
            // 
            sbConfigurarData(this.dtIni, "dtIni", 5);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.txtCodigo);
            sbConfigurarGrupo(this.groupBox1, "groupBox1", "Código", new System.Drawing.Point(12, 145), new System.Drawing.Size(131, 54), 39);
            // 
            // txtCodigo
            // 
            this.txtCodigo.Enabled = false;
            this.txtCodigo.Location = new System.Drawing.Point(6, 21);
            this.txtCodigo.Name = "txtCodigo";
            this.txtCodigo.Size = new System.Drawing.Size(98, 21);
            this.txtCodigo.TabIndex = 13;
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.dtPub);
            sbConfigurarGrupo(this.groupBox4, "groupBox4", "Data Publicação", new System.Drawing.Point(277, 145), new System.Drawing.Size(131, 54), 41);
            // 
            // dtPub
            // 
            sbConfigurarData(this.dtPub, "dtPub", 6);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.dtVenc);
            sbConfigurarGrupo(this.groupBox5, "groupBox5", "Data Vencimento", new System.Drawing.Point(550, 145), new System.Drawing.Size(136, 54), 43);
            // 
            // dtVenc
            // 
            sbConfigurarData(this.dtVenc, "dtVenc", 8);
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.dtAssinatura);
            sbConfigurarGrupo(this.groupBox6, "groupBox6", "Data Assinatura", new System.Drawing.Point(408, 145), new System.Drawing.Size(142, 54), 42);
            // 
            // dtAssinatura
            // 
            sbConfigurarData(this.dtAssinatura, "dtAssinatura", 7);
            // 
            // groupBox7
            // 
            this.groupBox7.Controls.Add(this.dtCanc);
            sbConfigurarGrupo(this.groupBox7, "groupBox7", "Data de Cancelamento", new System.Drawing.Point(683, 145), new System.Drawing.Size(155, 54), 44);
            // 
            // dtCanc
            // 
            sbConfigurarData(this.dtCanc, "dtCanc", 9);
            // 
            // groupBox8
            // 
            this.groupBox8.Controls.Add(this.cmbStatus);
            sbConfigurarGrupo(this.groupBox8, "groupBox8", "Status", new System.Drawing.Point(834, 145), new System.Drawing.Size(199, 54), 45);
            // 
            // cmbStatus
            // 
            this.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbStatus.FormattingEnabled = true;
            this.cmbStatus.ItemHeight = 15;
            this.cmbStatus.Location = new System.Drawing.Point(10, 19);
            this.cmbStatus.Name = "cmbStatus";
            this.cmbStatus.Size = new System.Drawing.Size(167, 23);
            this.cmbStatus.TabIndex = 0;
            // 
            // groupBox9
            // 
            this.groupBox9.Controls.Add(this.txtValTotal);
            sbConfigurarGrupo(this.groupBox9, "groupBox9", "Valor Total Aditivo", new System.Drawing.Point(12, 227), new System.Drawing.Size(274, 54), 46);
            // 
            // txtValTotal
            // 
            this.txtValTotal.Location = new System.Drawing.Point(7, 20);
            this.txtValTotal.Name = "txtValTotal";
            this.txtValTotal.Size = new System.Drawing.Size(260, 21);
            this.txtValTotal.TabIndex = 11;
            this.txtValTotal.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtValTotal_KeyPress);
            // 
            // groupBox10
            // 
            this.groupBox10.Controls.Add(this.txtValFatAdd);
            sbConfigurarGrupo(this.groupBox10, "groupBox10", "Valor Fatura Aditivo", new System.Drawing.Point(285, 227), new System.Drawing.Size(265, 54), 47);
            // 
            // txtValFatAdd
            // 
            this.txtValFatAdd.Location = new System.Drawing.Point(7, 20);
            this.txtValFatAdd.Name = "txtValFatAdd";
            this.txtValFatAdd.Size = new System.Drawing.Size(252, 21);
            this.txtValFatAdd.TabIndex = 12;
            this.txtValFatAdd.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtValFatAdd_KeyPress);
            // 
            // groupBox11
            // 
            this.groupBox11.Controls.Add(this.txtObjContrato);
            sbConfigurarGrupo(this.groupBox11, "groupBox11", "Objeto do Contrato", new System.Drawing.Point(19, 287), new System.Drawing.Size(1014, 186), 48);
            // 
            // txtObjContrato
            // 
            this.txtObjContrato.Location = new System.Drawing.Point(10, 20);
            this.txtObjContrato.Name = "txtObjContrato";
            this.txtObjContrato.Size = new System.Drawing.Size(998, 139);
            this.txtObjContrato.TabIndex = 13;
            this.txtObjContrato.Text = "";
            // 
            // btnSair
            // 
            sbConfigurarBotao(this.btnSair);
            this.btnSair.Imagem = global::sa_ctr_Contrato.Properties.Resources.Sair;
            this.btnSair.Location = new System.Drawing.Point(905, 492);
            this.btnSair.Name = "btnSair";
            this.btnSair.Size = new System.Drawing.Size(122, 29);
            this.btnSair.TabIndex = 49;
            this.btnSair.TamnhoImagem = new System.Drawing.Size(20, 20);
            this.btnSair.Texto = "Sair";
            this.btnSair.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnSair_Click);
            // 
            // frmAditivo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(1045, 551);
            this.Controls.Add(this.btnSair);
            this.Controls.Add(this.groupBox11);
            this.Controls.Add(this.groupBox10);
            this.Controls.Add(this.groupBox9);
            this.Controls.Add(this.groupBox8);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.groupBox6);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.titulo);
            this.Controls.Add(this.groupBox1);
            this.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Name = "frmAditivo";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmAditivo";
            this.Load += new System.EventHandler(this.frmAditivo_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmAditivo_KeyDown);
            this.groupBox2.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.groupBox6.ResumeLayout(false);
            this.groupBox7.ResumeLayout(false);
            this.groupBox8.ResumeLayout(false);
            this.groupBox9.ResumeLayout(false);
            this.groupBox9.PerformLayout();
            this.groupBox10.ResumeLayout(false);
            this.groupBox10.PerformLayout();
            this.groupBox11.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.GroupBox groupBox2;
        private sa_glo_Componentes.Botao btnIncluir;
        private sa_glo_Componentes.Botao btnAlterar;
        private sa_glo_Componentes.Botao btnExcluir;
        private sa_glo_Componentes.Botao btnLimpar;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.DateTimePicker dtIni;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.DateTimePicker dtPub;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.DateTimePicker dtVenc;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.DateTimePicker dtAssinatura;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.DateTimePicker dtCanc;
        private System.Windows.Forms.GroupBox groupBox8;
        private System.Windows.Forms.ComboBox cmbStatus;
        private System.Windows.Forms.GroupBox groupBox9;
        private System.Windows.Forms.TextBox txtValTotal;
        private System.Windows.Forms.GroupBox groupBox10;
        private System.Windows.Forms.TextBox txtValFatAdd;
        private System.Windows.Forms.GroupBox groupBox11;
        private System.Windows.Forms.RichTextBox txtObjContrato;
        internal sa_glo_Componentes.Titulo titulo;
        private System.Windows.Forms.TextBox txtCodigo;
        internal sa_glo_Componentes.Botao btnSair;
    }
}
