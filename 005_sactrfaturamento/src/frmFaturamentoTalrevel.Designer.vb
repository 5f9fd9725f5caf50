<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaturamentoTalrevel
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaturamentoTalrevel))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConfigInicialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkDataFatura = New System.Windows.Forms.CheckBox()
        Me.dtpDataFim = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataIni = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnPesquisar = New sa_glo_Componentes.Botao()
        Me.txtIdContrato = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNumNF = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSEQ = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodCli = New System.Windows.Forms.TextBox()
        Me.btnGerar = New sa_glo_Componentes.Botao()
        Me.btnSair = New sa_glo_Componentes.Botao()
        Me.grdDocumentos = New System.Windows.Forms.DataGridView()
        Me.lblRegistros = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdDocumentos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Titulo1
        '
        Me.Titulo1.BackColor = System.Drawing.Color.Navy
        Me.Titulo1.BordaAutomatica = True
        Me.Titulo1.ComMenu = False
        Me.Titulo1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Titulo1.Empresa = 0
        Me.Titulo1.ExibeLogotipo = True
        Me.Titulo1.ExibeRodape = True
        Me.Titulo1.Location = New System.Drawing.Point(3, 3)
        Me.Titulo1.Menu = Nothing
        Me.Titulo1.Name = "Titulo1"
        Me.Titulo1.RodapeXml = resources.GetString("Titulo1.RodapeXml")
        Me.Titulo1.Size = New System.Drawing.Size(754, 53)
        Me.Titulo1.TabIndex = 0
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Faturamento - CTR (Talrevel)"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigInicialToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(148, 26)
        '
        'ConfigInicialToolStripMenuItem
        '
        Me.ConfigInicialToolStripMenuItem.Name = "ConfigInicialToolStripMenuItem"
        Me.ConfigInicialToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ConfigInicialToolStripMenuItem.Text = "Config. Inicial"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDataFatura)
        Me.GroupBox1.Controls.Add(Me.dtpDataFim)
        Me.GroupBox1.Controls.Add(Me.dtpDataIni)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btnPesquisar)
        Me.GroupBox1.Controls.Add(Me.txtIdContrato)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtNumNF)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSEQ)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCodCli)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(736, 131)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtros"
        '
        'chkDataFatura
        '
        Me.chkDataFatura.AutoSize = True
        Me.chkDataFatura.Checked = True
        Me.chkDataFatura.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDataFatura.Location = New System.Drawing.Point(426, 28)
        Me.chkDataFatura.Name = "chkDataFatura"
        Me.chkDataFatura.Size = New System.Drawing.Size(15, 14)
        Me.chkDataFatura.TabIndex = 14
        Me.chkDataFatura.UseVisualStyleBackColor = True
        '
        'dtpDataFim
        '
        Me.dtpDataFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataFim.Location = New System.Drawing.Point(638, 23)
        Me.dtpDataFim.Name = "dtpDataFim"
        Me.dtpDataFim.Size = New System.Drawing.Size(89, 21)
        Me.dtpDataFim.TabIndex = 13
        '
        'dtpDataIni
        '
        Me.dtpDataIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataIni.Location = New System.Drawing.Point(523, 23)
        Me.dtpDataIni.Name = "dtpDataIni"
        Me.dtpDataIni.Size = New System.Drawing.Size(89, 21)
        Me.dtpDataIni.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(618, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "à"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(444, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Data Fatura:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(221, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Contrato:"
        '
        'btnPesquisar
        '
        Me.btnPesquisar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Right
        Me.btnPesquisar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Left
        Me.btnPesquisar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnPesquisar.CorFonte = System.Drawing.Color.Navy
        Me.btnPesquisar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnPesquisar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnPesquisar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnPesquisar.CorFrente1 = System.Drawing.Color.White
        Me.btnPesquisar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnPesquisar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnPesquisar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnPesquisar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnPesquisar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnPesquisar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnPesquisar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnPesquisar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnPesquisar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnPesquisar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnPesquisar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnPesquisar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPesquisar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnPesquisar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnPesquisar.CorSombraHover = System.Drawing.Color.White
        Me.btnPesquisar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnPesquisar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnPesquisar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnPesquisar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnPesquisar.Imagem = CType(resources.GetObject("btnPesquisar.Imagem"), System.Drawing.Image)
        Me.btnPesquisar.Location = New System.Drawing.Point(587, 94)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.RedimensionarImagem = True
        Me.btnPesquisar.Size = New System.Drawing.Size(127, 31)
        Me.btnPesquisar.TabIndex = 4
        Me.btnPesquisar.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnPesquisar.Texto = "Pesquisar"
        '
        'txtIdContrato
        '
        Me.txtIdContrato.Location = New System.Drawing.Point(301, 64)
        Me.txtIdContrato.Name = "txtIdContrato"
        Me.txtIdContrato.Size = New System.Drawing.Size(68, 21)
        Me.txtIdContrato.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(221, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "NumNF:"
        '
        'txtNumNF
        '
        Me.txtNumNF.Location = New System.Drawing.Point(301, 23)
        Me.txtNumNF.Name = "txtNumNF"
        Me.txtNumNF.Size = New System.Drawing.Size(68, 21)
        Me.txtNumNF.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Num. Documento:"
        '
        'txtSEQ
        '
        Me.txtSEQ.Location = New System.Drawing.Point(126, 61)
        Me.txtSEQ.Name = "txtSEQ"
        Me.txtSEQ.Size = New System.Drawing.Size(68, 21)
        Me.txtSEQ.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Cód. Cliente:"
        '
        'txtCodCli
        '
        Me.txtCodCli.Location = New System.Drawing.Point(126, 23)
        Me.txtCodCli.Name = "txtCodCli"
        Me.txtCodCli.Size = New System.Drawing.Size(68, 21)
        Me.txtCodCli.TabIndex = 0
        '
        'btnGerar
        '
        Me.btnGerar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Right
        Me.btnGerar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Left
        Me.btnGerar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnGerar.CorFonte = System.Drawing.Color.Navy
        Me.btnGerar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnGerar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnGerar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnGerar.CorFrente1 = System.Drawing.Color.White
        Me.btnGerar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnGerar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnGerar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnGerar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnGerar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnGerar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnGerar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnGerar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnGerar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnGerar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnGerar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnGerar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnGerar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnGerar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnGerar.CorSombraHover = System.Drawing.Color.White
        Me.btnGerar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnGerar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnGerar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnGerar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnGerar.Imagem = CType(resources.GetObject("btnGerar.Imagem"), System.Drawing.Image)
        Me.btnGerar.Location = New System.Drawing.Point(525, 476)
        Me.btnGerar.Name = "btnGerar"
        Me.btnGerar.RedimensionarImagem = True
        Me.btnGerar.Size = New System.Drawing.Size(99, 31)
        Me.btnGerar.TabIndex = 3
        Me.btnGerar.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnGerar.Texto = "&Gerar"
        '
        'btnSair
        '
        Me.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Right
        Me.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Left
        Me.btnSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSair.CorFonte = System.Drawing.Color.Navy
        Me.btnSair.CorFonteClick = System.Drawing.Color.Navy
        Me.btnSair.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnSair.CorFonteHover = System.Drawing.Color.Navy
        Me.btnSair.CorFrente1 = System.Drawing.Color.White
        Me.btnSair.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnSair.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnSair.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnSair.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnSair.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnSair.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnSair.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnSair.CorFundo = System.Drawing.Color.DarkGray
        Me.btnSair.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnSair.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnSair.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnSair.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSair.CorSombraClick = System.Drawing.Color.Gray
        Me.btnSair.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnSair.CorSombraHover = System.Drawing.Color.White
        Me.btnSair.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSair.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSair.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSair.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSair.Imagem = CType(resources.GetObject("btnSair.Imagem"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(642, 476)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(97, 31)
        Me.btnSair.TabIndex = 4
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnSair.Texto = "Sair"
        '
        'grdDocumentos
        '
        Me.grdDocumentos.AllowUserToAddRows = False
        Me.grdDocumentos.AllowUserToDeleteRows = False
        Me.grdDocumentos.AllowUserToResizeColumns = False
        Me.grdDocumentos.AllowUserToResizeRows = False
        Me.grdDocumentos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdDocumentos.BackgroundColor = System.Drawing.Color.White
        Me.grdDocumentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDocumentos.Location = New System.Drawing.Point(12, 199)
        Me.grdDocumentos.MultiSelect = False
        Me.grdDocumentos.Name = "grdDocumentos"
        Me.grdDocumentos.ReadOnly = True
        Me.grdDocumentos.Size = New System.Drawing.Size(736, 260)
        Me.grdDocumentos.TabIndex = 5
        '
        'lblRegistros
        '
        Me.lblRegistros.AutoSize = True
        Me.lblRegistros.Location = New System.Drawing.Point(18, 476)
        Me.lblRegistros.Name = "lblRegistros"
        Me.lblRegistros.Size = New System.Drawing.Size(0, 15)
        Me.lblRegistros.TabIndex = 6
        '
        'frmFaturamentoTalrevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(760, 538)
        Me.Controls.Add(Me.lblRegistros)
        Me.Controls.Add(Me.grdDocumentos)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnGerar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Titulo1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmFaturamentoTalrevel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFaturamentoTalrevel"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdDocumentos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ConfigInicialToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnGerar As sa_glo_Componentes.Botao
    Friend WithEvents btnPesquisar As sa_glo_Componentes.Botao
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSEQ As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCodCli As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtIdContrato As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNumNF As TextBox
    Friend WithEvents dtpDataFim As DateTimePicker
    Friend WithEvents dtpDataIni As DateTimePicker
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents chkDataFatura As CheckBox
    Friend WithEvents grdDocumentos As DataGridView
    Friend WithEvents lblRegistros As Label
End Class
