<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroTipoContrato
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroTipoContrato))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.lbl = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.USUÁRIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HRATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRPEMPRESA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCRIÇÃO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Código = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dvgconsulta = New System.Windows.Forms.DataGridView()
        Me.HRINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbldescrição = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.btnlimpar = New sa_glo_Componentes.Botao()
        Me.btnconsultar = New sa_glo_Componentes.Botao()
        Me.btnIncluir = New sa_glo_Componentes.Botao()
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.btnAlterar = New sa_glo_Componentes.Botao()
        Me.btnExcluir = New sa_glo_Componentes.Botao()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirCtrlMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirCtrlMToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirCtrlMToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirCtrlMToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dvgconsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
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
        Me.Titulo1.Size = New System.Drawing.Size(831, 53)
        Me.Titulo1.TabIndex = 0
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Cadastro/Pesquisa Tipo Contrado"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl.ForeColor = System.Drawing.Color.Navy
        Me.lbl.Location = New System.Drawing.Point(18, 101)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(55, 15)
        Me.lbl.TabIndex = 19
        Me.lbl.Text = "CÓDIGO:"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(79, 99)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(52, 20)
        Me.txtCodigo.TabIndex = 18
        '
        'USUÁRIO
        '
        Me.USUÁRIO.HeaderText = "USUÁRIO"
        Me.USUÁRIO.Name = "USUÁRIO"
        Me.USUÁRIO.ReadOnly = True
        '
        'HRATU
        '
        Me.HRATU.HeaderText = "HRATU"
        Me.HRATU.Name = "HRATU"
        Me.HRATU.ReadOnly = True
        '
        'DTATU
        '
        Me.DTATU.HeaderText = "DTATU"
        Me.DTATU.Name = "DTATU"
        Me.DTATU.ReadOnly = True
        '
        'DTINC
        '
        Me.DTINC.HeaderText = "DTINC"
        Me.DTINC.Name = "DTINC"
        Me.DTINC.ReadOnly = True
        '
        'GRPEMPRESA
        '
        Me.GRPEMPRESA.HeaderText = "GRPEMPRESA"
        Me.GRPEMPRESA.Name = "GRPEMPRESA"
        Me.GRPEMPRESA.ReadOnly = True
        '
        'DESCRIÇÃO
        '
        Me.DESCRIÇÃO.HeaderText = "DESCRIÇÃO"
        Me.DESCRIÇÃO.Name = "DESCRIÇÃO"
        Me.DESCRIÇÃO.ReadOnly = True
        '
        'Código
        '
        Me.Código.HeaderText = "CÓDIGO"
        Me.Código.Name = "Código"
        Me.Código.ReadOnly = True
        '
        'dvgconsulta
        '
        Me.dvgconsulta.AllowUserToAddRows = False
        Me.dvgconsulta.AllowUserToDeleteRows = False
        Me.dvgconsulta.BackgroundColor = System.Drawing.Color.White
        Me.dvgconsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgconsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Código, Me.DESCRIÇÃO, Me.GRPEMPRESA, Me.DTINC, Me.HRINC, Me.DTATU, Me.HRATU, Me.USUÁRIO})
        Me.dvgconsulta.Location = New System.Drawing.Point(12, 170)
        Me.dvgconsulta.Name = "dvgconsulta"
        Me.dvgconsulta.ReadOnly = True
        Me.dvgconsulta.Size = New System.Drawing.Size(813, 216)
        Me.dvgconsulta.TabIndex = 17
        '
        'HRINC
        '
        Me.HRINC.HeaderText = "HRINC"
        Me.HRINC.Name = "HRINC"
        Me.HRINC.ReadOnly = True
        '
        'lbldescrição
        '
        Me.lbldescrição.AutoSize = True
        Me.lbldescrição.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbldescrição.ForeColor = System.Drawing.Color.Navy
        Me.lbldescrição.Location = New System.Drawing.Point(168, 99)
        Me.lbldescrição.Name = "lbldescrição"
        Me.lbldescrição.Size = New System.Drawing.Size(77, 15)
        Me.lbldescrição.TabIndex = 16
        Me.lbldescrição.Text = "DESCRIÇÃO:"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(251, 97)
        Me.txtDescricao.MaxLength = 50
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(437, 20)
        Me.txtDescricao.TabIndex = 1
        '
        'btnlimpar
        '
        Me.btnlimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnlimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnlimpar.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Borracha
        Me.btnlimpar.Location = New System.Drawing.Point(558, 409)
        Me.btnlimpar.Name = "btnlimpar"
        Me.btnlimpar.RedimensionarImagem = True
        Me.btnlimpar.Size = New System.Drawing.Size(115, 26)
        Me.btnlimpar.TabIndex = 5
        Me.btnlimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnlimpar.Texto = "Limpar"
        '
        'btnconsultar
        '
        Me.btnconsultar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnconsultar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnconsultar.Location = New System.Drawing.Point(710, 118)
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
        Me.btnIncluir.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Adicionar
        Me.btnIncluir.Location = New System.Drawing.Point(157, 409)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.RedimensionarImagem = True
        Me.btnIncluir.Size = New System.Drawing.Size(115, 26)
        Me.btnIncluir.TabIndex = 3
        Me.btnIncluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnIncluir.Texto = "Incluir"
        '
        'btnsair
        '
        Me.btnsair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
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
        Me.btnsair.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Sair
        Me.btnsair.Location = New System.Drawing.Point(691, 409)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.RedimensionarImagem = True
        Me.btnsair.Size = New System.Drawing.Size(115, 26)
        Me.btnsair.TabIndex = 4
        Me.btnsair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsair.Texto = "Sair"
        '
        'btnAlterar
        '
        Me.btnAlterar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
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
        Me.btnAlterar.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Editar
        Me.btnAlterar.Location = New System.Drawing.Point(288, 409)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RedimensionarImagem = True
        Me.btnAlterar.Size = New System.Drawing.Size(115, 26)
        Me.btnAlterar.TabIndex = 20
        Me.btnAlterar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnAlterar.Texto = "Alterar"
        '
        'btnExcluir
        '
        Me.btnExcluir.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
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
        Me.btnExcluir.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Cancelar
        Me.btnExcluir.Location = New System.Drawing.Point(424, 409)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RedimensionarImagem = True
        Me.btnExcluir.Size = New System.Drawing.Size(115, 26)
        Me.btnExcluir.TabIndex = 21
        Me.btnExcluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnExcluir.Texto = "Excluir"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairToolStripMenuItem, Me.AtualizaçãoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 70)
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairToolStripMenuItem1})
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SairToolStripMenuItem.Text = "Arquivo"
        '
        'AtualizaçãoToolStripMenuItem
        '
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncluirCtrlMToolStripMenuItem, Me.IncluirCtrlMToolStripMenuItem1, Me.IncluirCtrlMToolStripMenuItem2, Me.IncluirCtrlMToolStripMenuItem3})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização"
        '
        'SairToolStripMenuItem1
        '
        Me.SairToolStripMenuItem1.Name = "SairToolStripMenuItem1"
        Me.SairToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
        Me.SairToolStripMenuItem1.Text = "Sair                       [Esc]"
        '
        'IncluirCtrlMToolStripMenuItem
        '
        Me.IncluirCtrlMToolStripMenuItem.Name = "IncluirCtrlMToolStripMenuItem"
        Me.IncluirCtrlMToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.IncluirCtrlMToolStripMenuItem.Text = "Incluir               [Ctrl + I]"
        '
        'IncluirCtrlMToolStripMenuItem1
        '
        Me.IncluirCtrlMToolStripMenuItem1.Name = "IncluirCtrlMToolStripMenuItem1"
        Me.IncluirCtrlMToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.IncluirCtrlMToolStripMenuItem1.Text = "Alterar              [Ctrl + A]"
        '
        'IncluirCtrlMToolStripMenuItem2
        '
        Me.IncluirCtrlMToolStripMenuItem2.Name = "IncluirCtrlMToolStripMenuItem2"
        Me.IncluirCtrlMToolStripMenuItem2.Size = New System.Drawing.Size(202, 22)
        Me.IncluirCtrlMToolStripMenuItem2.Text = "Excluir              [Ctrl + E]"
        '
        'IncluirCtrlMToolStripMenuItem3
        '
        Me.IncluirCtrlMToolStripMenuItem3.Name = "IncluirCtrlMToolStripMenuItem3"
        Me.IncluirCtrlMToolStripMenuItem3.Size = New System.Drawing.Size(202, 22)
        Me.IncluirCtrlMToolStripMenuItem3.Text = "Limpar             [Ctrl + M]"
        '
        'frmCadastroTipoContrato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(837, 471)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnlimpar)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.btnconsultar)
        Me.Controls.Add(Me.btnIncluir)
        Me.Controls.Add(Me.btnsair)
        Me.Controls.Add(Me.dvgconsulta)
        Me.Controls.Add(Me.lbldescrição)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.Titulo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCadastroTipoContrato"
        Me.Text = "frmCadastroTipoContrato"
        CType(Me.dvgconsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents btnlimpar As sa_glo_Componentes.Botao
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents btnconsultar As sa_glo_Componentes.Botao
    Friend WithEvents btnIncluir As sa_glo_Componentes.Botao
    Friend WithEvents USUÁRIO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HRATU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents DTATU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRPEMPRESA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCRIÇÃO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Código As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dvgconsulta As System.Windows.Forms.DataGridView
    Friend WithEvents HRINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbldescrição As System.Windows.Forms.Label
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents btnAlterar As sa_glo_Componentes.Botao
    Friend WithEvents btnExcluir As sa_glo_Componentes.Botao
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncluirCtrlMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncluirCtrlMToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncluirCtrlMToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncluirCtrlMToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
End Class
