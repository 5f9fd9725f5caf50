<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrpEmpresa
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrpEmpresa))
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.btnpesquiar = New sa_glo_Componentes.Botao()
        Me.LimparToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparCtrlMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairEscToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.btnIncluir = New sa_glo_Componentes.Botao()
        Me.lbl = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.lbldescrição = New System.Windows.Forms.Label()
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.DATAATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HORAATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HORAINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DATAINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCRIÇÃO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CÓDIGO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.dgvconsulta = New System.Windows.Forms.DataGridView()
        Me.btnAlterar = New sa_glo_Componentes.Botao()
        Me.btnExcluir = New sa_glo_Componentes.Botao()
        Me.btnLimpar = New sa_glo_Componentes.Botao()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.dgvconsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnsair
        '
        Me.btnsair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnsair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnsair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnsair.CorFonte = System.Drawing.Color.Navy
        Me.btnsair.CorFonteClick = System.Drawing.Color.Navy
        Me.btnsair.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnsair.CorFonteHover = System.Drawing.Color.Navy
        Me.btnsair.CorFrente1 = System.Drawing.Color.White
        Me.btnsair.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnsair.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnsair.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnsair.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnsair.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnsair.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnsair.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnsair.CorFundo = System.Drawing.Color.DarkGray
        Me.btnsair.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnsair.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnsair.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnsair.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnsair.CorSombraClick = System.Drawing.Color.Gray
        Me.btnsair.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnsair.CorSombraHover = System.Drawing.Color.White
        Me.btnsair.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsair.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsair.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsair.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsair.Imagem = My.Resources.Resources.Sair
        Me.btnsair.Location = New System.Drawing.Point(642, 387)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.RedimensionarImagem = True
        Me.btnsair.Size = New System.Drawing.Size(98, 23)
        Me.btnsair.TabIndex = 4
        Me.btnsair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsair.Texto = "Sair"
        '
        'btnpesquiar
        '
        Me.btnpesquiar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnpesquiar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnpesquiar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnpesquiar.CorFonte = System.Drawing.Color.Navy
        Me.btnpesquiar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnpesquiar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnpesquiar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnpesquiar.CorFrente1 = System.Drawing.Color.White
        Me.btnpesquiar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnpesquiar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnpesquiar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnpesquiar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnpesquiar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnpesquiar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnpesquiar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnpesquiar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnpesquiar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnpesquiar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnpesquiar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnpesquiar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnpesquiar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnpesquiar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnpesquiar.CorSombraHover = System.Drawing.Color.White
        Me.btnpesquiar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnpesquiar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnpesquiar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnpesquiar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnpesquiar.Imagem = My.Resources.Resources.Pesquisar
        Me.btnpesquiar.Location = New System.Drawing.Point(642, 129)
        Me.btnpesquiar.Name = "btnpesquiar"
        Me.btnpesquiar.RedimensionarImagem = True
        Me.btnpesquiar.Size = New System.Drawing.Size(116, 23)
        Me.btnpesquiar.TabIndex = 2
        Me.btnpesquiar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnpesquiar.Texto = "Pesquisar"
        '
        'LimparToolStripMenuItem
        '
        Me.LimparToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LimparToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LimparToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LimparToolStripMenuItem.Name = "LimparToolStripMenuItem"
        Me.LimparToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LimparToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.LimparToolStripMenuItem.Text = "Limpar                  [Ctrl + M]"
        Me.LimparToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LimparToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'IncluirToolStripMenuItem
        '
        Me.IncluirToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.IncluirToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.IncluirToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IncluirToolStripMenuItem.Name = "IncluirToolStripMenuItem"
        Me.IncluirToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncluirToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.IncluirToolStripMenuItem.Text = "Incluir                    [Ctrl + I]"
        Me.IncluirToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IncluirToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'AlterarToolStripMenuItem
        '
        Me.AlterarToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AlterarToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AlterarToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlterarToolStripMenuItem.Name = "AlterarToolStripMenuItem"
        Me.AlterarToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AlterarToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.AlterarToolStripMenuItem.Text = "Alterar                   [Ctrl + A]"
        Me.AlterarToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlterarToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'AtualizaçãoToolStripMenuItem
        '
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlterarToolStripMenuItem, Me.IncluirToolStripMenuItem, Me.LimparToolStripMenuItem, Me.LimparCtrlMToolStripMenuItem})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização "
        '
        'LimparCtrlMToolStripMenuItem
        '
        Me.LimparCtrlMToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LimparCtrlMToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LimparCtrlMToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LimparCtrlMToolStripMenuItem.Name = "LimparCtrlMToolStripMenuItem"
        Me.LimparCtrlMToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LimparCtrlMToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.LimparCtrlMToolStripMenuItem.Text = "Excluir                   [Ctrl + E]"
        Me.LimparCtrlMToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LimparCtrlMToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'SairEscToolStripMenuItem
        '
        Me.SairEscToolStripMenuItem.Name = "SairEscToolStripMenuItem"
        Me.SairEscToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SairEscToolStripMenuItem.Text = "Sair                    [Esc]"
        '
        'Titulo1
        '
        Me.Titulo1.BackColor = System.Drawing.Color.Navy
        Me.Titulo1.BordaAutomatica = True
        Me.Titulo1.ComMenu = True
        Me.Titulo1.Empresa = 1
        Me.Titulo1.ExibeLogotipo = True
        Me.Titulo1.ExibeRodape = True
        Me.Titulo1.Location = New System.Drawing.Point(3, 3)
        Me.Titulo1.Menu = Nothing
        Me.Titulo1.Name = "Titulo1"
        Me.Titulo1.RodapeXml = resources.GetString("Titulo1.RodapeXml")
        Me.Titulo1.Size = New System.Drawing.Size(767, 53)
        Me.Titulo1.TabIndex = 27
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Manutenção dos grupos de contrato"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'btnIncluir
        '
        Me.btnIncluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnIncluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnIncluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnIncluir.CorFonte = System.Drawing.Color.Navy
        Me.btnIncluir.CorFonteClick = System.Drawing.Color.Navy
        Me.btnIncluir.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnIncluir.CorFonteHover = System.Drawing.Color.Navy
        Me.btnIncluir.CorFrente1 = System.Drawing.Color.White
        Me.btnIncluir.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnIncluir.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnIncluir.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnIncluir.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnIncluir.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnIncluir.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnIncluir.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnIncluir.CorFundo = System.Drawing.Color.DarkGray
        Me.btnIncluir.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnIncluir.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnIncluir.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnIncluir.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIncluir.CorSombraClick = System.Drawing.Color.Gray
        Me.btnIncluir.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnIncluir.CorSombraHover = System.Drawing.Color.White
        Me.btnIncluir.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnIncluir.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnIncluir.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnIncluir.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnIncluir.Imagem = My.Resources.Resources.Adicionar
        Me.btnIncluir.Location = New System.Drawing.Point(222, 387)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.RedimensionarImagem = True
        Me.btnIncluir.Size = New System.Drawing.Size(98, 23)
        Me.btnIncluir.TabIndex = 3
        Me.btnIncluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnIncluir.Texto = "Incluir"
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl.ForeColor = System.Drawing.Color.Navy
        Me.lbl.Location = New System.Drawing.Point(36, 91)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(52, 15)
        Me.lbl.TabIndex = 26
        Me.lbl.Text = "CÓDIGO"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(36, 111)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(66, 20)
        Me.txtCodigo.TabIndex = 25
        '
        'lbldescrição
        '
        Me.lbldescrição.AutoSize = True
        Me.lbldescrição.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbldescrição.ForeColor = System.Drawing.Color.Navy
        Me.lbldescrição.Location = New System.Drawing.Point(132, 91)
        Me.lbldescrição.Name = "lbldescrição"
        Me.lbldescrição.Size = New System.Drawing.Size(74, 15)
        Me.lbldescrição.TabIndex = 24
        Me.lbldescrição.Text = "DESCRIÇÃO"
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairEscToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(135, 111)
        Me.txtDescricao.MaxLength = 100
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(478, 20)
        Me.txtDescricao.TabIndex = 1
        '
        'DATAATU
        '
        Me.DATAATU.HeaderText = "DATAATU"
        Me.DATAATU.Name = "DATAATU"
        Me.DATAATU.ReadOnly = True
        '
        'HORAATU
        '
        Me.HORAATU.HeaderText = "HORAATU"
        Me.HORAATU.Name = "HORAATU"
        Me.HORAATU.ReadOnly = True
        '
        'HORAINC
        '
        Me.HORAINC.HeaderText = "HORAINC"
        Me.HORAINC.Name = "HORAINC"
        Me.HORAINC.ReadOnly = True
        '
        'DATAINC
        '
        Me.DATAINC.HeaderText = "DATAINC"
        Me.DATAINC.Name = "DATAINC"
        Me.DATAINC.ReadOnly = True
        '
        'DESCRIÇÃO
        '
        Me.DESCRIÇÃO.HeaderText = "DESCRIÇÃO"
        Me.DESCRIÇÃO.Name = "DESCRIÇÃO"
        Me.DESCRIÇÃO.ReadOnly = True
        Me.DESCRIÇÃO.Width = 200
        '
        'CÓDIGO
        '
        Me.CÓDIGO.HeaderText = "CÓDIGO"
        Me.CÓDIGO.Name = "CÓDIGO"
        Me.CÓDIGO.ReadOnly = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.AtualizaçãoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 70)
        '
        'dgvconsulta
        '
        Me.dgvconsulta.AllowUserToAddRows = False
        Me.dgvconsulta.AllowUserToDeleteRows = False
        Me.dgvconsulta.BackgroundColor = System.Drawing.Color.White
        Me.dgvconsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvconsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CÓDIGO, Me.DESCRIÇÃO, Me.DATAINC, Me.HORAINC, Me.HORAATU, Me.DATAATU})
        Me.dgvconsulta.Location = New System.Drawing.Point(12, 172)
        Me.dgvconsulta.Name = "dgvconsulta"
        Me.dgvconsulta.ReadOnly = True
        Me.dgvconsulta.Size = New System.Drawing.Size(746, 191)
        Me.dgvconsulta.TabIndex = 19
        '
        'btnAlterar
        '
        Me.btnAlterar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnAlterar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnAlterar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAlterar.CorFonte = System.Drawing.Color.Navy
        Me.btnAlterar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnAlterar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnAlterar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnAlterar.CorFrente1 = System.Drawing.Color.White
        Me.btnAlterar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnAlterar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnAlterar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnAlterar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnAlterar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnAlterar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnAlterar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnAlterar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnAlterar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnAlterar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnAlterar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnAlterar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAlterar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnAlterar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnAlterar.CorSombraHover = System.Drawing.Color.White
        Me.btnAlterar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAlterar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAlterar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAlterar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAlterar.Imagem = My.Resources.Resources.Editar
        Me.btnAlterar.Location = New System.Drawing.Point(326, 387)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RedimensionarImagem = True
        Me.btnAlterar.Size = New System.Drawing.Size(98, 23)
        Me.btnAlterar.TabIndex = 28
        Me.btnAlterar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnAlterar.Texto = "Alterar"
        '
        'btnExcluir
        '
        Me.btnExcluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnExcluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnExcluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnExcluir.CorFonte = System.Drawing.Color.Navy
        Me.btnExcluir.CorFonteClick = System.Drawing.Color.Navy
        Me.btnExcluir.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnExcluir.CorFonteHover = System.Drawing.Color.Navy
        Me.btnExcluir.CorFrente1 = System.Drawing.Color.White
        Me.btnExcluir.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnExcluir.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnExcluir.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnExcluir.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnExcluir.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnExcluir.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnExcluir.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnExcluir.CorFundo = System.Drawing.Color.DarkGray
        Me.btnExcluir.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnExcluir.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnExcluir.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnExcluir.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnExcluir.CorSombraClick = System.Drawing.Color.Gray
        Me.btnExcluir.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnExcluir.CorSombraHover = System.Drawing.Color.White
        Me.btnExcluir.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnExcluir.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnExcluir.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnExcluir.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnExcluir.Imagem = My.Resources.Resources.Cancelar
        Me.btnExcluir.Location = New System.Drawing.Point(430, 387)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RedimensionarImagem = True
        Me.btnExcluir.Size = New System.Drawing.Size(98, 23)
        Me.btnExcluir.TabIndex = 29
        Me.btnExcluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnExcluir.Texto = "Excluir"
        '
        'btnLimpar
        '
        Me.btnLimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnLimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnLimpar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLimpar.CorFonte = System.Drawing.Color.Navy
        Me.btnLimpar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnLimpar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnLimpar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnLimpar.CorFrente1 = System.Drawing.Color.White
        Me.btnLimpar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnLimpar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnLimpar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnLimpar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnLimpar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnLimpar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnLimpar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnLimpar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnLimpar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnLimpar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnLimpar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnLimpar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnLimpar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnLimpar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnLimpar.CorSombraHover = System.Drawing.Color.White
        Me.btnLimpar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnLimpar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnLimpar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnLimpar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnLimpar.Imagem = My.Resources.Resources.Salvar
        Me.btnLimpar.Location = New System.Drawing.Point(534, 387)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.RedimensionarImagem = True
        Me.btnLimpar.Size = New System.Drawing.Size(98, 23)
        Me.btnLimpar.TabIndex = 30
        Me.btnLimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnLimpar.Texto = "Limpar"
        '
        'frmGrpEmpresa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(773, 444)
        Me.Controls.Add(Me.btnLimpar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnsair)
        Me.Controls.Add(Me.btnpesquiar)
        Me.Controls.Add(Me.Titulo1)
        Me.Controls.Add(Me.btnIncluir)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.lbldescrição)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.dgvconsulta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmGrpEmpresa"
        Me.Text = "frmGrpEmpresa"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgvconsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents btnpesquiar As sa_glo_Componentes.Botao
    Friend WithEvents LimparToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncluirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlterarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairEscToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents btnIncluir As sa_glo_Componentes.Botao
    Friend WithEvents lbl As Label
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents lbldescrição As Label
    Friend WithEvents ArquivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents DATAATU As DataGridViewTextBoxColumn
    Friend WithEvents HORAATU As DataGridViewTextBoxColumn
    Friend WithEvents HORAINC As DataGridViewTextBoxColumn
    Friend WithEvents DATAINC As DataGridViewTextBoxColumn
    Friend WithEvents DESCRIÇÃO As DataGridViewTextBoxColumn
    Friend WithEvents CÓDIGO As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents dgvconsulta As DataGridView
    Friend WithEvents btnAlterar As sa_glo_Componentes.Botao
    Friend WithEvents btnExcluir As sa_glo_Componentes.Botao
    Friend WithEvents btnLimpar As sa_glo_Componentes.Botao
    Friend WithEvents LimparCtrlMToolStripMenuItem As ToolStripMenuItem
End Class
