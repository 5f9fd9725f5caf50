<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcadastroRegiao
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcadastroRegiao))
        Me.lbl = New System.Windows.Forms.Label()
        Me.txtcodigo = New System.Windows.Forms.TextBox()
        Me.btnconsultar = New sa_glo_Componentes.Botao()
        Me.btnIncluir = New sa_glo_Componentes.Botao()
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.dgvconsulta = New System.Windows.Forms.DataGridView()
        Me.Código = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCRIÇÃO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EMPRESA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HRINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HRATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.USUÁRIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbldescrição = New System.Windows.Forms.Label()
        Me.txtdescricao = New System.Windows.Forms.TextBox()
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparCtrlMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAlterar = New sa_glo_Componentes.Botao()
        Me.btnExcluir = New sa_glo_Componentes.Botao()
        Me.btnLimpar = New sa_glo_Componentes.Botao()
        CType(Me.dgvconsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl.ForeColor = System.Drawing.Color.Navy
        Me.lbl.Location = New System.Drawing.Point(15, 93)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(55, 15)
        Me.lbl.TabIndex = 29
        Me.lbl.Text = "CÓDIGO:"
        '
        'txtcodigo
        '
        Me.txtcodigo.Location = New System.Drawing.Point(76, 91)
        Me.txtcodigo.Name = "txtcodigo"
        Me.txtcodigo.Size = New System.Drawing.Size(53, 20)
        Me.txtcodigo.TabIndex = 28
        '
        'btnconsultar
        '
        Me.btnconsultar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnconsultar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnconsultar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnconsultar.CorFonte = System.Drawing.Color.Navy
        Me.btnconsultar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnconsultar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnconsultar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnconsultar.CorFrente1 = System.Drawing.Color.White
        Me.btnconsultar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnconsultar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnconsultar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnconsultar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnconsultar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnconsultar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnconsultar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnconsultar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnconsultar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnconsultar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnconsultar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnconsultar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnconsultar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnconsultar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnconsultar.CorSombraHover = System.Drawing.Color.White
        Me.btnconsultar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsultar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsultar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsultar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsultar.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Pesquisar
        Me.btnconsultar.Location = New System.Drawing.Point(710, 113)
        Me.btnconsultar.Name = "btnconsultar"
        Me.btnconsultar.RedimensionarImagem = True
        Me.btnconsultar.Size = New System.Drawing.Size(115, 27)
        Me.btnconsultar.TabIndex = 2
        Me.btnconsultar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnconsultar.Texto = "Pesquisar"
        '
        'btnIncluir
        '
        Me.btnIncluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnIncluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnIncluir.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Adicionar
        Me.btnIncluir.Location = New System.Drawing.Point(200, 394)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.RedimensionarImagem = True
        Me.btnIncluir.Size = New System.Drawing.Size(115, 27)
        Me.btnIncluir.TabIndex = 3
        Me.btnIncluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnIncluir.Texto = "Incluir"
        '
        'btnsair
        '
        Me.btnsair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnsair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnsair.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Sair
        Me.btnsair.Location = New System.Drawing.Point(738, 394)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.RedimensionarImagem = True
        Me.btnsair.Size = New System.Drawing.Size(115, 27)
        Me.btnsair.TabIndex = 4
        Me.btnsair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsair.Texto = "Sair"
        '
        'dgvconsulta
        '
        Me.dgvconsulta.AllowUserToAddRows = False
        Me.dgvconsulta.AllowUserToDeleteRows = False
        Me.dgvconsulta.BackgroundColor = System.Drawing.Color.White
        Me.dgvconsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvconsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Código, Me.DESCRIÇÃO, Me.EMPRESA, Me.DTINC, Me.HRINC, Me.DTATU, Me.HRATU, Me.USUÁRIO})
        Me.dgvconsulta.Location = New System.Drawing.Point(18, 156)
        Me.dgvconsulta.Name = "dgvconsulta"
        Me.dgvconsulta.ReadOnly = True
        Me.dgvconsulta.Size = New System.Drawing.Size(835, 218)
        Me.dgvconsulta.TabIndex = 27
        '
        'Código
        '
        Me.Código.HeaderText = "CÓDIGO"
        Me.Código.Name = "Código"
        Me.Código.ReadOnly = True
        '
        'DESCRIÇÃO
        '
        Me.DESCRIÇÃO.HeaderText = "DESCRIÇÃO"
        Me.DESCRIÇÃO.Name = "DESCRIÇÃO"
        Me.DESCRIÇÃO.ReadOnly = True
        '
        'EMPRESA
        '
        Me.EMPRESA.HeaderText = "EMPRESA"
        Me.EMPRESA.Name = "EMPRESA"
        Me.EMPRESA.ReadOnly = True
        '
        'DTINC
        '
        Me.DTINC.HeaderText = "DTINC"
        Me.DTINC.Name = "DTINC"
        Me.DTINC.ReadOnly = True
        '
        'HRINC
        '
        Me.HRINC.HeaderText = "HRINC"
        Me.HRINC.Name = "HRINC"
        Me.HRINC.ReadOnly = True
        '
        'DTATU
        '
        Me.DTATU.HeaderText = "DTATU"
        Me.DTATU.Name = "DTATU"
        Me.DTATU.ReadOnly = True
        '
        'HRATU
        '
        Me.HRATU.HeaderText = "HRATU"
        Me.HRATU.Name = "HRATU"
        Me.HRATU.ReadOnly = True
        '
        'USUÁRIO
        '
        Me.USUÁRIO.HeaderText = "USUÁRIO"
        Me.USUÁRIO.Name = "USUÁRIO"
        Me.USUÁRIO.ReadOnly = True
        '
        'lbldescrição
        '
        Me.lbldescrição.AutoSize = True
        Me.lbldescrição.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbldescrição.ForeColor = System.Drawing.Color.Navy
        Me.lbldescrição.Location = New System.Drawing.Point(153, 93)
        Me.lbldescrição.Name = "lbldescrição"
        Me.lbldescrição.Size = New System.Drawing.Size(77, 15)
        Me.lbldescrição.TabIndex = 26
        Me.lbldescrição.Text = "DESCRIÇÃO:"
        '
        'txtdescricao
        '
        Me.txtdescricao.Location = New System.Drawing.Point(236, 91)
        Me.txtdescricao.MaxLength = 100
        Me.txtdescricao.Name = "txtdescricao"
        Me.txtdescricao.Size = New System.Drawing.Size(443, 20)
        Me.txtdescricao.TabIndex = 1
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
        Me.Titulo1.Size = New System.Drawing.Size(871, 53)
        Me.Titulo1.TabIndex = 20
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Manutenção de Cadastro de Região"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.AtualizaçãoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 70)
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SairToolStripMenuItem.Text = "Sair                     [Esc]"
        '
        'AtualizaçãoToolStripMenuItem
        '
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncluirToolStripMenuItem, Me.AlterarToolStripMenuItem, Me.LimparToolStripMenuItem, Me.LimparCtrlMToolStripMenuItem})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização"
        '
        'IncluirToolStripMenuItem
        '
        Me.IncluirToolStripMenuItem.Name = "IncluirToolStripMenuItem"
        Me.IncluirToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.IncluirToolStripMenuItem.Text = "Incluir                     [Ctrl + I]"
        '
        'AlterarToolStripMenuItem
        '
        Me.AlterarToolStripMenuItem.Name = "AlterarToolStripMenuItem"
        Me.AlterarToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.AlterarToolStripMenuItem.Text = "Alterar                    [Ctrl + A]"
        '
        'LimparToolStripMenuItem
        '
        Me.LimparToolStripMenuItem.Name = "LimparToolStripMenuItem"
        Me.LimparToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.LimparToolStripMenuItem.Text = "Limpar                   [Ctrl + M]"
        '
        'LimparCtrlMToolStripMenuItem
        '
        Me.LimparCtrlMToolStripMenuItem.Name = "LimparCtrlMToolStripMenuItem"
        Me.LimparCtrlMToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.LimparCtrlMToolStripMenuItem.Text = "Excluir                    [Ctrl + E]"
        '
        'btnAlterar
        '
        Me.btnAlterar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnAlterar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnAlterar.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Editar
        Me.btnAlterar.Location = New System.Drawing.Point(330, 394)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RedimensionarImagem = True
        Me.btnAlterar.Size = New System.Drawing.Size(115, 27)
        Me.btnAlterar.TabIndex = 30
        Me.btnAlterar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnAlterar.Texto = "Alterar"
        '
        'btnExcluir
        '
        Me.btnExcluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnExcluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnExcluir.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Cancelar
        Me.btnExcluir.Location = New System.Drawing.Point(467, 394)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RedimensionarImagem = True
        Me.btnExcluir.Size = New System.Drawing.Size(115, 27)
        Me.btnExcluir.TabIndex = 31
        Me.btnExcluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnExcluir.Texto = "Excluir"
        '
        'btnLimpar
        '
        Me.btnLimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnLimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnLimpar.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Borracha
        Me.btnLimpar.Location = New System.Drawing.Point(600, 394)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.RedimensionarImagem = True
        Me.btnLimpar.Size = New System.Drawing.Size(115, 27)
        Me.btnLimpar.TabIndex = 32
        Me.btnLimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnLimpar.Texto = "Limpar"
        '
        'frmcadastroRegiao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 459)
        Me.Controls.Add(Me.btnLimpar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.txtcodigo)
        Me.Controls.Add(Me.btnconsultar)
        Me.Controls.Add(Me.btnIncluir)
        Me.Controls.Add(Me.btnsair)
        Me.Controls.Add(Me.dgvconsulta)
        Me.Controls.Add(Me.lbldescrição)
        Me.Controls.Add(Me.txtdescricao)
        Me.Controls.Add(Me.Titulo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmcadastroRegiao"
        Me.Text = "frmCadastroRegiao"
        CType(Me.dgvconsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbl As Label
    Friend WithEvents txtcodigo As TextBox
    Friend WithEvents btnconsultar As sa_glo_Componentes.Botao
    Friend WithEvents btnIncluir As sa_glo_Componentes.Botao
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents dgvconsulta As DataGridView
    Friend WithEvents lbldescrição As Label
    Friend WithEvents txtdescricao As TextBox
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents Código As DataGridViewTextBoxColumn
    Friend WithEvents DESCRIÇÃO As DataGridViewTextBoxColumn
    Friend WithEvents EMPRESA As DataGridViewTextBoxColumn
    Friend WithEvents DTINC As DataGridViewTextBoxColumn
    Friend WithEvents HRINC As DataGridViewTextBoxColumn
    Friend WithEvents DTATU As DataGridViewTextBoxColumn
    Friend WithEvents HRATU As DataGridViewTextBoxColumn
    Friend WithEvents USUÁRIO As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncluirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlterarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LimparToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnAlterar As sa_glo_Componentes.Botao
    Friend WithEvents btnExcluir As sa_glo_Componentes.Botao
    Friend WithEvents btnLimpar As sa_glo_Componentes.Botao
    Friend WithEvents LimparCtrlMToolStripMenuItem As ToolStripMenuItem
End Class
