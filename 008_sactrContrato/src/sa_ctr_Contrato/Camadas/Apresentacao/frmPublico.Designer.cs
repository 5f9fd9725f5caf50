namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    partial class frmPublico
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPublico));
            this.titulo = new sa_glo_Componentes.Titulo();
            this.groupBox7 = new System.Windows.Forms.GroupBox();
            this.cmbTipo = new System.Windows.Forms.ComboBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.dtAssinatura = new System.Windows.Forms.DateTimePicker();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.dtPublicacao = new System.Windows.Forms.DateTimePicker();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.dtProcesso = new System.Windows.Forms.DateTimePicker();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.txtNumProc = new System.Windows.Forms.TextBox();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.txtObjContrato = new System.Windows.Forms.RichTextBox();
            this.btnConluir = new sa_glo_Componentes.Botao();
            this.btnSair = new sa_glo_Componentes.Botao();
            this.groupBox7.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox5.SuspendLayout();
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
            this.titulo.Size = new System.Drawing.Size(1047, 53);
            this.titulo.TabIndex = 0;
            this.titulo.TabStop = false;
            this.titulo.TamanhoAutomatico = true;
            this.titulo.Texto = "";
            this.titulo.Titulo = "Público";
            this.titulo.TituloMenor = false;
            this.titulo.Usuario = "";
            this.titulo.Versao = "";
            // 
            // groupBox7
            // 
            this.groupBox7.Controls.Add(this.cmbTipo);
            this.groupBox7.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox7.ForeColor = System.Drawing.Color.Navy;
            this.groupBox7.Location = new System.Drawing.Point(8, 62);
            this.groupBox7.Name = "groupBox7";
            this.groupBox7.Size = new System.Drawing.Size(157, 56);
            this.groupBox7.TabIndex = 23;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Tipo";
            // 
            // cmbTipo
            // 
            this.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbTipo.FormattingEnabled = true;
            this.cmbTipo.Location = new System.Drawing.Point(10, 19);
            this.cmbTipo.Name = "cmbTipo";
            this.cmbTipo.Size = new System.Drawing.Size(141, 23);
            this.cmbTipo.TabIndex = 0;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.dtAssinatura);
            this.groupBox1.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox1.ForeColor = System.Drawing.Color.Navy;
            this.groupBox1.Location = new System.Drawing.Point(171, 62);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(119, 56);
            this.groupBox1.TabIndex = 24;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Data Assinatura";
            // 
            // dtAssinatura
            // 
            this.dtAssinatura.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtAssinatura.Location = new System.Drawing.Point(6, 20);
            this.dtAssinatura.Name = "dtAssinatura";
            this.dtAssinatura.Size = new System.Drawing.Size(104, 21);
            this.dtAssinatura.TabIndex = 8;
            this.dtAssinatura.Value = new System.DateTime(2020, 2, 6, 14, 33, 18, 0);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.dtPublicacao);
            this.groupBox2.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox2.ForeColor = System.Drawing.Color.Navy;
            this.groupBox2.Location = new System.Drawing.Point(296, 62);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(124, 56);
            this.groupBox2.TabIndex = 25;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Data Publicação";
            // 
            // dtPublicacao
            // 
            this.dtPublicacao.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtPublicacao.Location = new System.Drawing.Point(6, 20);
            this.dtPublicacao.Name = "dtPublicacao";
            this.dtPublicacao.Size = new System.Drawing.Size(101, 21);
            this.dtPublicacao.TabIndex = 9;
            this.dtPublicacao.Value = new System.DateTime(2020, 2, 6, 14, 33, 18, 0);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.dtProcesso);
            this.groupBox3.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox3.ForeColor = System.Drawing.Color.Navy;
            this.groupBox3.Location = new System.Drawing.Point(426, 62);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(119, 56);
            this.groupBox3.TabIndex = 26;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Data Processo";
            // 
            // dtProcesso
            // 
            this.dtProcesso.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtProcesso.Location = new System.Drawing.Point(6, 20);
            this.dtProcesso.Name = "dtProcesso";
            this.dtProcesso.Size = new System.Drawing.Size(102, 21);
            this.dtProcesso.TabIndex = 10;
            this.dtProcesso.Value = new System.DateTime(2020, 2, 6, 14, 33, 18, 0);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.txtNumProc);
            this.groupBox4.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox4.ForeColor = System.Drawing.Color.Navy;
            this.groupBox4.Location = new System.Drawing.Point(551, 62);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(484, 56);
            this.groupBox4.TabIndex = 27;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Nº Processo";
            // 
            // txtNumProc
            // 
            this.txtNumProc.Location = new System.Drawing.Point(6, 20);
            this.txtNumProc.Name = "txtNumProc";
            this.txtNumProc.Size = new System.Drawing.Size(472, 21);
            this.txtNumProc.TabIndex = 2;
            this.txtNumProc.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtNumProc_KeyPress);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.txtObjContrato);
            this.groupBox5.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.groupBox5.ForeColor = System.Drawing.Color.Navy;
            this.groupBox5.Location = new System.Drawing.Point(8, 124);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(1033, 305);
            this.groupBox5.TabIndex = 25;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Objeto do Contrato";
            // 
            // txtObjContrato
            // 
            this.txtObjContrato.Location = new System.Drawing.Point(10, 20);
            this.txtObjContrato.Name = "txtObjContrato";
            this.txtObjContrato.Size = new System.Drawing.Size(1017, 279);
            this.txtObjContrato.TabIndex = 0;
            this.txtObjContrato.Text = "";
            // 
            // btnConluir
            // 
            this.btnConluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireita;
            this.btnConluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioCentro;
            this.btnConluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.btnConluir.CorFonte = System.Drawing.Color.Navy;
            this.btnConluir.CorFonteClick = System.Drawing.Color.Navy;
            this.btnConluir.CorFonteFocus = System.Drawing.Color.Navy;
            this.btnConluir.CorFonteHover = System.Drawing.Color.Navy;
            this.btnConluir.CorFrente1 = System.Drawing.Color.White;
            this.btnConluir.CorFrente2 = System.Drawing.Color.LightGray;
            this.btnConluir.CorFrenteClick1 = System.Drawing.Color.White;
            this.btnConluir.CorFrenteClick2 = System.Drawing.Color.SteelBlue;
            this.btnConluir.CorFrenteFocus1 = System.Drawing.Color.White;
            this.btnConluir.CorFrenteFocus2 = System.Drawing.Color.LightGray;
            this.btnConluir.CorFrenteHover1 = System.Drawing.Color.White;
            this.btnConluir.CorFrenteHover2 = System.Drawing.Color.LightBlue;
            this.btnConluir.CorFundo = System.Drawing.Color.DarkGray;
            this.btnConluir.CorFundoClick = System.Drawing.Color.CornflowerBlue;
            this.btnConluir.CorFundoFocus = System.Drawing.Color.DarkGray;
            this.btnConluir.CorFundoHover = System.Drawing.Color.DarkGray;
            this.btnConluir.CorSombra = System.Drawing.Color.FromArgb(20, 255, 255, 255);
            this.btnConluir.CorSombraClick = System.Drawing.Color.Gray;
            this.btnConluir.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnConluir.CorSombraHover = System.Drawing.Color.White;
            this.btnConluir.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConluir.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConluir.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConluir.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnConluir.Imagem = global::sa_ctr_Contrato.Properties.Resources.Ok;
            this.btnConluir.Location = new System.Drawing.Point(900, 435);
            this.btnConluir.Name = "btnConluir";
            this.btnConluir.RedimensionarImagem = true;
            this.btnConluir.Size = new System.Drawing.Size(135, 40);
            this.btnConluir.TabIndex = 31;
            this.btnConluir.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnConluir.Texto = "Concluir";
            this.btnConluir.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnConluir_Click);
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
            this.btnSair.CorSombra = System.Drawing.Color.FromArgb(20, 255, 255, 255);
            this.btnSair.CorSombraClick = System.Drawing.Color.Gray;
            this.btnSair.CorSombraFocus = System.Drawing.Color.Blue;
            this.btnSair.CorSombraHover = System.Drawing.Color.White;
            this.btnSair.FonteClick = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteFocus = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteHover = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.FonteNormal = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.btnSair.Imagem = global::sa_ctr_Contrato.Properties.Resources.Sair;
            this.btnSair.Location = new System.Drawing.Point(18, 435);
            this.btnSair.Name = "btnSair";
            this.btnSair.RedimensionarImagem = true;
            this.btnSair.Size = new System.Drawing.Size(135, 40);
            this.btnSair.TabIndex = 32;
            this.btnSair.TamnhoImagem = new System.Drawing.Size(24, 24);
            this.btnSair.Texto = "Sair";
            this.btnSair.Click += new sa_glo_Componentes.Botao.ClickEventHandler(this.btnSair_Click);
            // 
            // frmPublico
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(1053, 503);
            this.Controls.Add(this.btnSair);
            this.Controls.Add(this.btnConluir);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.titulo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Name = "frmPublico";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmPublico";
            this.Load += new System.EventHandler(this.frmPublico_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmPublico_KeyDown);
            this.groupBox7.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox5.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private sa_glo_Componentes.Titulo titulo;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.ComboBox cmbTipo;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.TextBox txtNumProc;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.RichTextBox txtObjContrato;
        private sa_glo_Componentes.Botao btnConluir;
        private sa_glo_Componentes.Botao btnSair;
        private System.Windows.Forms.DateTimePicker dtAssinatura;
        private System.Windows.Forms.DateTimePicker dtPublicacao;
        private System.Windows.Forms.DateTimePicker dtProcesso;
    }
}
