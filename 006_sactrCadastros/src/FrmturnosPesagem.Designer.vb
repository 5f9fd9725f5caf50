<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTurnosPesagem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTurnosPesagem))
        Me.LimparCtrlMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcluirCtrlEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.txtHoraFinal = New System.Windows.Forms.MaskedTextBox()
        Me.Grpcadastro = New System.Windows.Forms.GroupBox()
        Me.btnExcluir = New sa_glo_Componentes.Botao()
        Me.btnIncluir = New sa_glo_Componentes.Botao()
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.txtHoraInicial = New System.Windows.Forms.MaskedTextBox()
        Me.btnlimpar = New sa_glo_Componentes.Botao()
        Me.lblcodigo = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.btnAlterar = New sa_glo_Componentes.Botao()
        Me.lblHF = New System.Windows.Forms.Label()
        Me.lblHI = New System.Windows.Forms.Label()
        Me.lbldescricao = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.lblSELECIONE = New System.Windows.Forms.Label()
        Me.GrpPESQUISA = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPesquisar = New System.Windows.Forms.TextBox()
        Me.dvgConsulta = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dinc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hfinal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HRINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnconsulta = New sa_glo_Componentes.Botao()
        Me.cboSelecionar = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Grpcadastro.SuspendLayout()
        Me.GrpPESQUISA.SuspendLayout()
        CType(Me.dvgConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LimparCtrlMToolStripMenuItem
        '
        Me.LimparCtrlMToolStripMenuItem.Name = "LimparCtrlMToolStripMenuItem"
        Me.LimparCtrlMToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.LimparCtrlMToolStripMenuItem.Text = "Limpar             [Ctrl+M]"
        '
        'IncluirToolStripMenuItem
        '
        Me.IncluirToolStripMenuItem.Name = "IncluirToolStripMenuItem"
        Me.IncluirToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.IncluirToolStripMenuItem.Text = "Incluir               [Ctrl+I]"
        '
        'AtualizaçãoToolStripMenuItem
        '
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncluirToolStripMenuItem, Me.AlterarToolStripMenuItem, Me.ExcluirCtrlEToolStripMenuItem, Me.LimparCtrlMToolStripMenuItem})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização "
        '
        'AlterarToolStripMenuItem
        '
        Me.AlterarToolStripMenuItem.Name = "AlterarToolStripMenuItem"
        Me.AlterarToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AlterarToolStripMenuItem.Text = "Alterar              [Ctrl+A]"
        '
        'ExcluirCtrlEToolStripMenuItem
        '
        Me.ExcluirCtrlEToolStripMenuItem.Name = "ExcluirCtrlEToolStripMenuItem"
        Me.ExcluirCtrlEToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExcluirCtrlEToolStripMenuItem.Text = "Excluir              [Ctrl+E]"
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.SairToolStripMenuItem.Text = "Sair       [Esc]                  "
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.AtualizaçãoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 70)
        '
        'Titulo1
        '
        Me.Titulo1.BackColor = System.Drawing.Color.Navy
        Me.Titulo1.BordaAutomatica = False
        Me.Titulo1.ComMenu = True
        Me.Titulo1.Empresa = 0
        Me.Titulo1.ExibeLogotipo = True
        Me.Titulo1.ExibeRodape = True
        Me.Titulo1.Location = New System.Drawing.Point(0, 0)
        Me.Titulo1.Menu = Nothing
        Me.Titulo1.Name = "Titulo1"
        Me.Titulo1.RodapeXml = resources.GetString("Titulo1.RodapeXml")
        Me.Titulo1.Size = New System.Drawing.Size(954, 53)
        Me.Titulo1.TabIndex = 7
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Turnos de Pesagem"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'txtHoraFinal
        '
        Me.txtHoraFinal.Location = New System.Drawing.Point(705, 55)
        Me.txtHoraFinal.Mask = "00:00"
        Me.txtHoraFinal.Name = "txtHoraFinal"
        Me.txtHoraFinal.Size = New System.Drawing.Size(116, 21)
        Me.txtHoraFinal.TabIndex = 6
        Me.txtHoraFinal.ValidatingType = GetType(Date)
        '
        'Grpcadastro
        '
        Me.Grpcadastro.Controls.Add(Me.btnExcluir)
        Me.Grpcadastro.Controls.Add(Me.btnIncluir)
        Me.Grpcadastro.Controls.Add(Me.txtHoraFinal)
        Me.Grpcadastro.Controls.Add(Me.btnsair)
        Me.Grpcadastro.Controls.Add(Me.txtHoraInicial)
        Me.Grpcadastro.Controls.Add(Me.btnlimpar)
        Me.Grpcadastro.Controls.Add(Me.lblcodigo)
        Me.Grpcadastro.Controls.Add(Me.txtCodigo)
        Me.Grpcadastro.Controls.Add(Me.btnAlterar)
        Me.Grpcadastro.Controls.Add(Me.lblHF)
        Me.Grpcadastro.Controls.Add(Me.lblHI)
        Me.Grpcadastro.Controls.Add(Me.lbldescricao)
        Me.Grpcadastro.Controls.Add(Me.txtDescricao)
        Me.Grpcadastro.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Grpcadastro.ForeColor = System.Drawing.Color.Navy
        Me.Grpcadastro.Location = New System.Drawing.Point(36, 351)
        Me.Grpcadastro.Name = "Grpcadastro"
        Me.Grpcadastro.Size = New System.Drawing.Size(897, 134)
        Me.Grpcadastro.TabIndex = 6
        Me.Grpcadastro.TabStop = False
        Me.Grpcadastro.Text = "CADASTRO"
        '
        'btnExcluir
        '
        Me.btnExcluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnExcluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro_esq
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
        Me.btnExcluir.Location = New System.Drawing.Point(514, 100)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RedimensionarImagem = True
        Me.btnExcluir.Size = New System.Drawing.Size(106, 26)
        Me.btnExcluir.TabIndex = 13
        Me.btnExcluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnExcluir.Texto = "Excluir"
        '
        'btnIncluir
        '
        Me.btnIncluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnIncluir.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro_esq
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
        Me.btnIncluir.Location = New System.Drawing.Point(304, 99)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.RedimensionarImagem = True
        Me.btnIncluir.Size = New System.Drawing.Size(92, 26)
        Me.btnIncluir.TabIndex = 12
        Me.btnIncluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnIncluir.Texto = "Incluir"
        '
        'btnsair
        '
        Me.btnsair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnsair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro_esq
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
        Me.btnsair.Location = New System.Drawing.Point(729, 100)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.RedimensionarImagem = True
        Me.btnsair.Size = New System.Drawing.Size(92, 26)
        Me.btnsair.TabIndex = 7
        Me.btnsair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsair.Texto = "Sair"
        '
        'txtHoraInicial
        '
        Me.txtHoraInicial.Location = New System.Drawing.Point(558, 55)
        Me.txtHoraInicial.Mask = "00:00"
        Me.txtHoraInicial.Name = "txtHoraInicial"
        Me.txtHoraInicial.Size = New System.Drawing.Size(116, 21)
        Me.txtHoraInicial.TabIndex = 5
        Me.txtHoraInicial.ValidatingType = GetType(Date)
        '
        'btnlimpar
        '
        Me.btnlimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnlimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro_esq
        Me.btnlimpar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnlimpar.CorFonte = System.Drawing.Color.Navy
        Me.btnlimpar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnlimpar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnlimpar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnlimpar.CorFrente1 = System.Drawing.Color.White
        Me.btnlimpar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnlimpar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnlimpar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnlimpar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnlimpar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnlimpar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnlimpar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnlimpar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnlimpar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnlimpar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnlimpar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnlimpar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnlimpar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnlimpar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnlimpar.CorSombraHover = System.Drawing.Color.White
        Me.btnlimpar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnlimpar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnlimpar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnlimpar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnlimpar.Imagem = My.Resources.Resources.Borracha
        Me.btnlimpar.Location = New System.Drawing.Point(626, 100)
        Me.btnlimpar.Name = "btnlimpar"
        Me.btnlimpar.RedimensionarImagem = True
        Me.btnlimpar.Size = New System.Drawing.Size(97, 27)
        Me.btnlimpar.TabIndex = 8
        Me.btnlimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnlimpar.Texto = "Limpar"
        '
        'lblcodigo
        '
        Me.lblcodigo.AutoSize = True
        Me.lblcodigo.Location = New System.Drawing.Point(21, 35)
        Me.lblcodigo.Name = "lblcodigo"
        Me.lblcodigo.Size = New System.Drawing.Size(52, 15)
        Me.lblcodigo.TabIndex = 11
        Me.lblcodigo.Text = "CÓDIGO"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(24, 55)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(82, 21)
        Me.txtCodigo.TabIndex = 10
        '
        'btnAlterar
        '
        Me.btnAlterar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnAlterar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro_esq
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
        Me.btnAlterar.Location = New System.Drawing.Point(402, 99)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RedimensionarImagem = True
        Me.btnAlterar.Size = New System.Drawing.Size(106, 27)
        Me.btnAlterar.TabIndex = 9
        Me.btnAlterar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnAlterar.Texto = "Alterar"
        '
        'lblHF
        '
        Me.lblHF.AutoSize = True
        Me.lblHF.Location = New System.Drawing.Point(702, 33)
        Me.lblHF.Name = "lblHF"
        Me.lblHF.Size = New System.Drawing.Size(75, 15)
        Me.lblHF.TabIndex = 6
        Me.lblHF.Text = "HORA FINAL"
        '
        'lblHI
        '
        Me.lblHI.AutoSize = True
        Me.lblHI.Location = New System.Drawing.Point(554, 33)
        Me.lblHI.Name = "lblHI"
        Me.lblHI.Size = New System.Drawing.Size(83, 15)
        Me.lblHI.TabIndex = 5
        Me.lblHI.Text = "HORA INICIAL"
        '
        'lbldescricao
        '
        Me.lbldescricao.AutoSize = True
        Me.lbldescricao.Location = New System.Drawing.Point(129, 35)
        Me.lbldescricao.Name = "lbldescricao"
        Me.lbldescricao.Size = New System.Drawing.Size(74, 15)
        Me.lbldescricao.TabIndex = 3
        Me.lbldescricao.Text = "DESCRIÇÃO"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(132, 55)
        Me.txtDescricao.MaxLength = 225
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(355, 21)
        Me.txtDescricao.TabIndex = 4
        '
        'lblSELECIONE
        '
        Me.lblSELECIONE.AutoSize = True
        Me.lblSELECIONE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSELECIONE.ForeColor = System.Drawing.Color.Navy
        Me.lblSELECIONE.Location = New System.Drawing.Point(21, 48)
        Me.lblSELECIONE.Name = "lblSELECIONE"
        Me.lblSELECIONE.Size = New System.Drawing.Size(74, 15)
        Me.lblSELECIONE.TabIndex = 6
        Me.lblSELECIONE.Text = "SELECIONE:"
        '
        'GrpPESQUISA
        '
        Me.GrpPESQUISA.Controls.Add(Me.Label1)
        Me.GrpPESQUISA.Controls.Add(Me.txtPesquisar)
        Me.GrpPESQUISA.Controls.Add(Me.dvgConsulta)
        Me.GrpPESQUISA.Controls.Add(Me.btnconsulta)
        Me.GrpPESQUISA.Controls.Add(Me.cboSelecionar)
        Me.GrpPESQUISA.Controls.Add(Me.lblSELECIONE)
        Me.GrpPESQUISA.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GrpPESQUISA.ForeColor = System.Drawing.Color.Navy
        Me.GrpPESQUISA.Location = New System.Drawing.Point(36, 94)
        Me.GrpPESQUISA.Name = "GrpPESQUISA"
        Me.GrpPESQUISA.Size = New System.Drawing.Size(897, 232)
        Me.GrpPESQUISA.TabIndex = 5
        Me.GrpPESQUISA.TabStop = False
        Me.GrpPESQUISA.Text = "PESQUISAR"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(274, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "PESQUISAR REGISTRO "
        '
        'txtPesquisar
        '
        Me.txtPesquisar.Location = New System.Drawing.Point(278, 45)
        Me.txtPesquisar.MaxLength = 225
        Me.txtPesquisar.Multiline = True
        Me.txtPesquisar.Name = "txtPesquisar"
        Me.txtPesquisar.Size = New System.Drawing.Size(299, 26)
        Me.txtPesquisar.TabIndex = 2
        '
        'dvgConsulta
        '
        Me.dvgConsulta.AllowUserToAddRows = False
        Me.dvgConsulta.AllowUserToDeleteRows = False
        Me.dvgConsulta.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dvgConsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgConsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.Dinc, Me.Hfinal, Me.DTINC, Me.HRINC})
        Me.dvgConsulta.Location = New System.Drawing.Point(48, 93)
        Me.dvgConsulta.Name = "dvgConsulta"
        Me.dvgConsulta.ReadOnly = True
        Me.dvgConsulta.Size = New System.Drawing.Size(788, 123)
        Me.dvgConsulta.TabIndex = 10
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Código"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descrição"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 430
        '
        'Dinc
        '
        Me.Dinc.HeaderText = "Hora Inicial "
        Me.Dinc.Name = "Dinc"
        Me.Dinc.ReadOnly = True
        '
        'Hfinal
        '
        Me.Hfinal.HeaderText = "Hora Final"
        Me.Hfinal.Name = "Hfinal"
        Me.Hfinal.ReadOnly = True
        '
        'DTINC
        '
        Me.DTINC.HeaderText = "DTINC"
        Me.DTINC.Name = "DTINC"
        Me.DTINC.ReadOnly = True
        Me.DTINC.Visible = False
        '
        'HRINC
        '
        Me.HRINC.HeaderText = "HRINC"
        Me.HRINC.Name = "HRINC"
        Me.HRINC.ReadOnly = True
        Me.HRINC.Visible = False
        '
        'btnconsulta
        '
        Me.btnconsulta.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnconsulta.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro_esq
        Me.btnconsulta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnconsulta.CorFonte = System.Drawing.Color.Navy
        Me.btnconsulta.CorFonteClick = System.Drawing.Color.Navy
        Me.btnconsulta.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnconsulta.CorFonteHover = System.Drawing.Color.Navy
        Me.btnconsulta.CorFrente1 = System.Drawing.Color.White
        Me.btnconsulta.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnconsulta.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnconsulta.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnconsulta.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnconsulta.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnconsulta.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnconsulta.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnconsulta.CorFundo = System.Drawing.Color.DarkGray
        Me.btnconsulta.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnconsulta.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnconsulta.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnconsulta.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnconsulta.CorSombraClick = System.Drawing.Color.Gray
        Me.btnconsulta.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnconsulta.CorSombraHover = System.Drawing.Color.White
        Me.btnconsulta.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsulta.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsulta.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsulta.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnconsulta.Imagem = My.Resources.Resources.Pesquisar
        Me.btnconsulta.Location = New System.Drawing.Point(706, 35)
        Me.btnconsulta.Name = "btnconsulta"
        Me.btnconsulta.RedimensionarImagem = True
        Me.btnconsulta.Size = New System.Drawing.Size(174, 28)
        Me.btnconsulta.TabIndex = 3
        Me.btnconsulta.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnconsulta.Texto = "Consultar Turno"
        '
        'cboSelecionar
        '
        Me.cboSelecionar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelecionar.FormattingEnabled = True
        Me.cboSelecionar.Items.AddRange(New Object() {".........SELECIONE........."})
        Me.cboSelecionar.Location = New System.Drawing.Point(101, 45)
        Me.cboSelecionar.Name = "cboSelecionar"
        Me.cboSelecionar.Size = New System.Drawing.Size(140, 23)
        Me.cboSelecionar.TabIndex = 1
        '
        'frmTurnosPesagem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(954, 505)
        Me.Controls.Add(Me.Titulo1)
        Me.Controls.Add(Me.Grpcadastro)
        Me.Controls.Add(Me.GrpPESQUISA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTurnosPesagem"
        Me.Text = "frmTurnosPesagem"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Grpcadastro.ResumeLayout(False)
        Me.Grpcadastro.PerformLayout()
        Me.GrpPESQUISA.ResumeLayout(False)
        Me.GrpPESQUISA.PerformLayout()
        CType(Me.dvgConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LimparCtrlMToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncluirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlterarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArquivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents txtHoraFinal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents Grpcadastro As System.Windows.Forms.GroupBox
    Friend WithEvents txtHoraInicial As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnlimpar As sa_glo_Componentes.Botao
    Friend WithEvents lblcodigo As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents btnAlterar As sa_glo_Componentes.Botao
    Friend WithEvents lblHF As System.Windows.Forms.Label
    Friend WithEvents lblHI As System.Windows.Forms.Label
    Friend WithEvents lbldescricao As System.Windows.Forms.Label
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents lblSELECIONE As System.Windows.Forms.Label
    Friend WithEvents GrpPESQUISA As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPesquisar As System.Windows.Forms.TextBox
    Friend WithEvents dvgConsulta As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dinc As DataGridViewTextBoxColumn
    Friend WithEvents Hfinal As DataGridViewTextBoxColumn
    Friend WithEvents DTINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HRINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnconsulta As sa_glo_Componentes.Botao
    Friend WithEvents cboSelecionar As System.Windows.Forms.ComboBox
    Friend WithEvents ExcluirCtrlEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnIncluir As sa_glo_Componentes.Botao
    Friend WithEvents btnExcluir As sa_glo_Componentes.Botao
End Class
