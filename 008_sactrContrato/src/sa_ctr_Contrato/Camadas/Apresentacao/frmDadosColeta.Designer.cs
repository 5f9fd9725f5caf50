namespace sa_ctr_Contrato.Camadas.Apresentacao
{
    partial class frmDadosColeta
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmDadosColeta));
            this.titulo = new sa_glo_Componentes.Titulo();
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
            this.titulo.Size = new System.Drawing.Size(927, 53);
            this.titulo.TabIndex = 0;
            this.titulo.TabStop = false;
            this.titulo.TamanhoAutomatico = true;
            this.titulo.Texto = "";
            this.titulo.Titulo = "Dados Coleta";
            this.titulo.TituloMenor = false;
            this.titulo.Usuario = "";
            this.titulo.Versao = "";
            // 
            // frmDadosColeta
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(933, 520);
            this.Controls.Add(this.titulo);
            this.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ForeColor = System.Drawing.Color.White;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Name = "frmDadosColeta";
            this.Text = "frmDadosColeta";
            this.Load += new System.EventHandler(this.frmDadosColeta_Load);
            this.ResumeLayout(false);

        }

        #endregion

        internal sa_glo_Componentes.Titulo titulo;
    }
}
