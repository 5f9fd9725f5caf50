<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailNota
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailNota))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpDataFinal = New System.Windows.Forms.DateTimePicker()
        Me.cmbBanco = New System.Windows.Forms.ComboBox()
        Me.dtpDataInicial = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkDt = New System.Windows.Forms.CheckBox()
        Me.txtCodCliente = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.txtNumRPS = New System.Windows.Forms.TextBox()
        Me.txtNumNota = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNumDoc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnPesquisar = New sa_glo_Componentes.Botao()
        Me.btnGerar = New sa_glo_Componentes.Botao()
        Me.grdClientes = New System.Windows.Forms.DataGridView()
        Me.chkSel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cbSelecionarTudo = New System.Windows.Forms.CheckBox()
        Me.mnuConfig = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConfiguraçãoDeMensagemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ckMostrarEmailEnviado = New System.Windows.Forms.CheckBox()
        Me.btnSair = New sa_glo_Componentes.Botao()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'Titulo1
        '
        Me.Titulo1.BackColor = System.Drawing.Color.Navy
        Me.Titulo1.BordaAutomatica = True
        Me.Titulo1.ComMenu = True
        Me.Titulo1.Empresa = 0
        Me.Titulo1.ExibeLogotipo = True
        Me.Titulo1.ExibeRodape = True
        Me.Titulo1.Location = New System.Drawing.Point(3, 3)
        Me.Titulo1.Menu = Nothing
        Me.Titulo1.Name = "Titulo1"
        Me.Titulo1.RodapeXml = resources.GetString("Titulo1.RodapeXml")
        Me.Titulo1.Size = New System.Drawing.Size(1051, 53)
        Me.Titulo1.TabIndex = 1
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Envio de Notas e Boletos"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpDataFinal)
        Me.GroupBox1.Controls.Add(Me.cmbBanco)
        Me.GroupBox1.Controls.Add(Me.dtpDataInicial)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.chkDt)
        Me.GroupBox1.Controls.Add(Me.txtCodCliente)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtValor)
        Me.GroupBox1.Controls.Add(Me.txtNumRPS)
        Me.GroupBox1.Controls.Add(Me.txtNumNota)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNumDoc)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(12, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1033, 75)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtro"
        '
        'dtpDataFinal
        '
        Me.dtpDataFinal.Enabled = False
        Me.dtpDataFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataFinal.Location = New System.Drawing.Point(248, 42)
        Me.dtpDataFinal.Name = "dtpDataFinal"
        Me.dtpDataFinal.Size = New System.Drawing.Size(103, 21)
        Me.dtpDataFinal.TabIndex = 52
        '
        'cmbBanco
        '
        Me.cmbBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanco.FormattingEnabled = True
        Me.cmbBanco.Location = New System.Drawing.Point(422, 43)
        Me.cmbBanco.Name = "cmbBanco"
        Me.cmbBanco.Size = New System.Drawing.Size(483, 23)
        Me.cmbBanco.TabIndex = 5
        '
        'dtpDataInicial
        '
        Me.dtpDataInicial.Enabled = False
        Me.dtpDataInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataInicial.Location = New System.Drawing.Point(117, 42)
        Me.dtpDataInicial.Name = "dtpDataInicial"
        Me.dtpDataInicial.Size = New System.Drawing.Size(105, 21)
        Me.dtpDataInicial.TabIndex = 51
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(228, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 15)
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "a"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(376, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 15)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Banco:"
        '
        'chkDt
        '
        Me.chkDt.AutoSize = True
        Me.chkDt.Location = New System.Drawing.Point(7, 45)
        Me.chkDt.Name = "chkDt"
        Me.chkDt.Size = New System.Drawing.Size(104, 19)
        Me.chkDt.TabIndex = 6
        Me.chkDt.Text = "Data Emissão"
        Me.chkDt.UseVisualStyleBackColor = True
        '
        'txtCodCliente
        '
        Me.txtCodCliente.Location = New System.Drawing.Point(85, 13)
        Me.txtCodCliente.MaxLength = 150
        Me.txtCodCliente.Name = "txtCodCliente"
        Me.txtCodCliente.Size = New System.Drawing.Size(90, 21)
        Me.txtCodCliente.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 15)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Cód. Cliente:"
        '
        'txtValor
        '
        Me.txtValor.Location = New System.Drawing.Point(457, 13)
        Me.txtValor.MaxLength = 16
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(90, 21)
        Me.txtValor.TabIndex = 2
        '
        'txtNumRPS
        '
        Me.txtNumRPS.Location = New System.Drawing.Point(815, 13)
        Me.txtNumRPS.MaxLength = 16
        Me.txtNumRPS.Name = "txtNumRPS"
        Me.txtNumRPS.Size = New System.Drawing.Size(90, 21)
        Me.txtNumRPS.TabIndex = 4
        '
        'txtNumNota
        '
        Me.txtNumNota.Location = New System.Drawing.Point(661, 13)
        Me.txtNumNota.MaxLength = 16
        Me.txtNumNota.Name = "txtNumNota"
        Me.txtNumNota.Size = New System.Drawing.Size(90, 21)
        Me.txtNumNota.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(417, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Valor:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(781, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 15)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "RPS:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(573, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Nº Nota Fiscal:"
        '
        'txtNumDoc
        '
        Me.txtNumDoc.Location = New System.Drawing.Point(297, 13)
        Me.txtNumDoc.MaxLength = 16
        Me.txtNumDoc.Name = "txtNumDoc"
        Me.txtNumDoc.Size = New System.Drawing.Size(90, 21)
        Me.txtNumDoc.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(205, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Nº Documento:"
        '
        'btnPesquisar
        '
        Me.btnPesquisar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnPesquisar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnPesquisar.Imagem = My.Resources.Resources.Pesquisar
        Me.btnPesquisar.Location = New System.Drawing.Point(923, 143)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.RedimensionarImagem = True
        Me.btnPesquisar.Size = New System.Drawing.Size(122, 30)
        Me.btnPesquisar.TabIndex = 9
        Me.btnPesquisar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnPesquisar.Texto = "&Pesquisar"
        '
        'btnGerar
        '
        Me.btnGerar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnGerar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnGerar.Imagem = My.Resources.Resources.Enviar
        Me.btnGerar.Location = New System.Drawing.Point(814, 571)
        Me.btnGerar.Name = "btnGerar"
        Me.btnGerar.RedimensionarImagem = True
        Me.btnGerar.Size = New System.Drawing.Size(143, 30)
        Me.btnGerar.TabIndex = 9
        Me.btnGerar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnGerar.Texto = "&Enviar E-mail"
        '
        'grdClientes
        '
        Me.grdClientes.AllowUserToAddRows = False
        Me.grdClientes.AllowUserToDeleteRows = False
        Me.grdClientes.AllowUserToResizeColumns = False
        Me.grdClientes.AllowUserToResizeRows = False
        Me.grdClientes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdClientes.BackgroundColor = System.Drawing.Color.White
        Me.grdClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkSel})
        Me.grdClientes.Location = New System.Drawing.Point(12, 176)
        Me.grdClientes.MultiSelect = False
        Me.grdClientes.Name = "grdClientes"
        Me.grdClientes.ReadOnly = True
        Me.grdClientes.RowHeadersVisible = False
        Me.grdClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdClientes.Size = New System.Drawing.Size(1033, 389)
        Me.grdClientes.TabIndex = 30
        Me.grdClientes.TabStop = False
        '
        'chkSel
        '
        Me.chkSel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.chkSel.HeaderText = "Sel."
        Me.chkSel.Name = "chkSel"
        Me.chkSel.ReadOnly = True
        Me.chkSel.Width = 34
        '
        'cbSelecionarTudo
        '
        Me.cbSelecionarTudo.AutoSize = True
        Me.cbSelecionarTudo.Location = New System.Drawing.Point(14, 151)
        Me.cbSelecionarTudo.Name = "cbSelecionarTudo"
        Me.cbSelecionarTudo.Size = New System.Drawing.Size(124, 19)
        Me.cbSelecionarTudo.TabIndex = 6
        Me.cbSelecionarTudo.Text = "Selecionar Todos"
        Me.cbSelecionarTudo.UseVisualStyleBackColor = True
        '
        'mnuConfig
        '
        Me.mnuConfig.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfiguraçãoDeMensagemToolStripMenuItem})
        Me.mnuConfig.Name = "mnuConfig"
        Me.mnuConfig.Size = New System.Drawing.Size(267, 26)
        '
        'ConfiguraçãoDeMensagemToolStripMenuItem
        '
        Me.ConfiguraçãoDeMensagemToolStripMenuItem.Name = "ConfiguraçãoDeMensagemToolStripMenuItem"
        Me.ConfiguraçãoDeMensagemToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+C"
        Me.ConfiguraçãoDeMensagemToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ConfiguraçãoDeMensagemToolStripMenuItem.Text = "Configuração de Mensagem"
        '
        'ckMostrarEmailEnviado
        '
        Me.ckMostrarEmailEnviado.AutoSize = True
        Me.ckMostrarEmailEnviado.Location = New System.Drawing.Point(148, 151)
        Me.ckMostrarEmailEnviado.Name = "ckMostrarEmailEnviado"
        Me.ckMostrarEmailEnviado.Size = New System.Drawing.Size(142, 19)
        Me.ckMostrarEmailEnviado.TabIndex = 6
        Me.ckMostrarEmailEnviado.Text = "Mostrar Já Enviados"
        Me.ckMostrarEmailEnviado.UseVisualStyleBackColor = True
        '
        'btnSair
        '
        Me.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnSair.Imagem = My.Resources.Resources.Sair
        Me.btnSair.Location = New System.Drawing.Point(963, 571)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(82, 30)
        Me.btnSair.TabIndex = 9
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSair.Texto = "Sair"
        '
        'frmEmailNota
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1057, 622)
        Me.Controls.Add(Me.grdClientes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ckMostrarEmailEnviado)
        Me.Controls.Add(Me.cbSelecionarTudo)
        Me.Controls.Add(Me.Titulo1)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnGerar)
        Me.Controls.Add(Me.btnPesquisar)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmEmailNota"
        Me.Text = "frmEmailNota"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdClientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuConfig.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNumDoc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnPesquisar As sa_glo_Componentes.Botao
    Friend WithEvents cmbBanco As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents txtNumRPS As System.Windows.Forms.TextBox
    Friend WithEvents txtNumNota As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdClientes As System.Windows.Forms.DataGridView
    Friend WithEvents btnGerar As sa_glo_Componentes.Botao
    Friend WithEvents cbSelecionarTudo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents mnuConfig As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConfiguraçãoDeMensagemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckMostrarEmailEnviado As System.Windows.Forms.CheckBox
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents dtpDataFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDataInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkDt As System.Windows.Forms.CheckBox
End Class
