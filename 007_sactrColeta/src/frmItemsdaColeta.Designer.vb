<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemsdaColeta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemsdaColeta))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.grdContratoItens = New System.Windows.Forms.DataGridView()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpCodigo = New System.Windows.Forms.GroupBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.grpDesc = New System.Windows.Forms.GroupBox()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.grpPreçoUnitario = New System.Windows.Forms.GroupBox()
        Me.txtPrecoUnitario = New System.Windows.Forms.TextBox()
        Me.grpValorTotal = New System.Windows.Forms.GroupBox()
        Me.txtValorTotal = New System.Windows.Forms.TextBox()
        Me.grpMinima = New System.Windows.Forms.GroupBox()
        Me.txtQtdMinima = New System.Windows.Forms.TextBox()
        Me.grpQtdColetada = New System.Windows.Forms.GroupBox()
        Me.txtQtdColetada = New System.Windows.Forms.TextBox()
        Me.grpAuto = New System.Windows.Forms.GroupBox()
        Me.txtAutoClave = New System.Windows.Forms.TextBox()
        Me.grpIncinerada = New System.Windows.Forms.GroupBox()
        Me.txtIncinerada = New System.Windows.Forms.TextBox()
        Me.grpStatus = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.grpEmbalagem = New System.Windows.Forms.GroupBox()
        Me.txtPrecoEmbalagem = New System.Windows.Forms.TextBox()
        Me.txtEstadoEmbalagem = New System.Windows.Forms.TextBox()
        Me.btnAlterar = New sa_glo_Componentes.Botao()
        Me.btnLimpar = New sa_glo_Componentes.Botao()
        Me.btnExcluir = New sa_glo_Componentes.Botao()
        Me.btnIncluir = New sa_glo_Componentes.Botao()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdColetaItens = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSair = New sa_glo_Componentes.Botao()
        CType(Me.grdContratoItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCodigo.SuspendLayout()
        Me.grpDesc.SuspendLayout()
        Me.grpPreçoUnitario.SuspendLayout()
        Me.grpValorTotal.SuspendLayout()
        Me.grpMinima.SuspendLayout()
        Me.grpQtdColetada.SuspendLayout()
        Me.grpAuto.SuspendLayout()
        Me.grpIncinerada.SuspendLayout()
        Me.grpStatus.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.grpEmbalagem.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdColetaItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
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
        Me.Titulo1.Size = New System.Drawing.Size(1030, 53)
        Me.Titulo1.TabIndex = 3
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Itens do Documento"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'grdContratoItens
        '
        Me.grdContratoItens.AllowUserToAddRows = False
        Me.grdContratoItens.AllowUserToDeleteRows = False
        Me.grdContratoItens.BackgroundColor = System.Drawing.Color.White
        Me.grdContratoItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdContratoItens.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14, Me.Column15, Me.Column16})
        Me.grdContratoItens.Location = New System.Drawing.Point(5, 24)
        Me.grdContratoItens.Name = "grdContratoItens"
        Me.grdContratoItens.ReadOnly = True
        Me.grdContratoItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdContratoItens.Size = New System.Drawing.Size(1000, 195)
        Me.grdContratoItens.TabIndex = 0
        '
        'Column10
        '
        Me.Column10.HeaderText = "Código"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        '
        'Column11
        '
        Me.Column11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column11.HeaderText = "Descrição"
        Me.Column11.MinimumWidth = 350
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        '
        'Column12
        '
        Me.Column12.HeaderText = "Und."
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        '
        'Column13
        '
        Me.Column13.HeaderText = "Qtd. Und."
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        '
        'Column14
        '
        Me.Column14.HeaderText = "Quant."
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        '
        'Column15
        '
        Me.Column15.HeaderText = "Vlr. Total"
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        '
        'Column16
        '
        Me.Column16.HeaderText = "Status"
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        '
        'grpCodigo
        '
        Me.grpCodigo.Controls.Add(Me.txtCodigo)
        Me.grpCodigo.ForeColor = System.Drawing.Color.Navy
        Me.grpCodigo.Location = New System.Drawing.Point(12, 560)
        Me.grpCodigo.Name = "grpCodigo"
        Me.grpCodigo.Size = New System.Drawing.Size(160, 61)
        Me.grpCodigo.TabIndex = 0
        Me.grpCodigo.TabStop = False
        Me.grpCodigo.Text = "Código"
        '
        'txtCodigo
        '
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCodigo.Location = New System.Drawing.Point(9, 20)
        Me.txtCodigo.MaxLength = 20
        Me.txtCodigo.Multiline = True
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(137, 20)
        Me.txtCodigo.TabIndex = 0
        '
        'grpDesc
        '
        Me.grpDesc.Controls.Add(Me.txtDescricao)
        Me.grpDesc.ForeColor = System.Drawing.Color.Navy
        Me.grpDesc.Location = New System.Drawing.Point(178, 560)
        Me.grpDesc.Name = "grpDesc"
        Me.grpDesc.Size = New System.Drawing.Size(570, 61)
        Me.grpDesc.TabIndex = 1
        Me.grpDesc.TabStop = False
        Me.grpDesc.Text = "Descrição"
        '
        'txtDescricao
        '
        Me.txtDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDescricao.Location = New System.Drawing.Point(15, 21)
        Me.txtDescricao.MaxLength = 40
        Me.txtDescricao.Multiline = True
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(549, 19)
        Me.txtDescricao.TabIndex = 0
        '
        'grpPreçoUnitario
        '
        Me.grpPreçoUnitario.Controls.Add(Me.txtPrecoUnitario)
        Me.grpPreçoUnitario.ForeColor = System.Drawing.Color.Navy
        Me.grpPreçoUnitario.Location = New System.Drawing.Point(13, 627)
        Me.grpPreçoUnitario.Name = "grpPreçoUnitario"
        Me.grpPreçoUnitario.Size = New System.Drawing.Size(159, 61)
        Me.grpPreçoUnitario.TabIndex = 4
        Me.grpPreçoUnitario.TabStop = False
        Me.grpPreçoUnitario.Text = "Preço Unitário"
        '
        'txtPrecoUnitario
        '
        Me.txtPrecoUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrecoUnitario.Location = New System.Drawing.Point(15, 21)
        Me.txtPrecoUnitario.MaxLength = 40
        Me.txtPrecoUnitario.Multiline = True
        Me.txtPrecoUnitario.Name = "txtPrecoUnitario"
        Me.txtPrecoUnitario.Size = New System.Drawing.Size(131, 19)
        Me.txtPrecoUnitario.TabIndex = 0
        '
        'grpValorTotal
        '
        Me.grpValorTotal.Controls.Add(Me.txtValorTotal)
        Me.grpValorTotal.ForeColor = System.Drawing.Color.Navy
        Me.grpValorTotal.Location = New System.Drawing.Point(509, 627)
        Me.grpValorTotal.Name = "grpValorTotal"
        Me.grpValorTotal.Size = New System.Drawing.Size(159, 61)
        Me.grpValorTotal.TabIndex = 7
        Me.grpValorTotal.TabStop = False
        Me.grpValorTotal.Text = "Valor total"
        '
        'txtValorTotal
        '
        Me.txtValorTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtValorTotal.Location = New System.Drawing.Point(15, 21)
        Me.txtValorTotal.MaxLength = 40
        Me.txtValorTotal.Multiline = True
        Me.txtValorTotal.Name = "txtValorTotal"
        Me.txtValorTotal.Size = New System.Drawing.Size(131, 19)
        Me.txtValorTotal.TabIndex = 0
        '
        'grpMinima
        '
        Me.grpMinima.Controls.Add(Me.txtQtdMinima)
        Me.grpMinima.ForeColor = System.Drawing.Color.Navy
        Me.grpMinima.Location = New System.Drawing.Point(344, 627)
        Me.grpMinima.Name = "grpMinima"
        Me.grpMinima.Size = New System.Drawing.Size(159, 61)
        Me.grpMinima.TabIndex = 6
        Me.grpMinima.TabStop = False
        Me.grpMinima.Text = "Qtd.Mínima"
        '
        'txtQtdMinima
        '
        Me.txtQtdMinima.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQtdMinima.Location = New System.Drawing.Point(15, 21)
        Me.txtQtdMinima.MaxLength = 40
        Me.txtQtdMinima.Multiline = True
        Me.txtQtdMinima.Name = "txtQtdMinima"
        Me.txtQtdMinima.Size = New System.Drawing.Size(131, 19)
        Me.txtQtdMinima.TabIndex = 0
        '
        'grpQtdColetada
        '
        Me.grpQtdColetada.Controls.Add(Me.txtQtdColetada)
        Me.grpQtdColetada.ForeColor = System.Drawing.Color.Navy
        Me.grpQtdColetada.Location = New System.Drawing.Point(178, 627)
        Me.grpQtdColetada.Name = "grpQtdColetada"
        Me.grpQtdColetada.Size = New System.Drawing.Size(160, 61)
        Me.grpQtdColetada.TabIndex = 5
        Me.grpQtdColetada.TabStop = False
        Me.grpQtdColetada.Text = "Qtd.Coletada"
        '
        'txtQtdColetada
        '
        Me.txtQtdColetada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQtdColetada.Location = New System.Drawing.Point(15, 21)
        Me.txtQtdColetada.MaxLength = 40
        Me.txtQtdColetada.Multiline = True
        Me.txtQtdColetada.Name = "txtQtdColetada"
        Me.txtQtdColetada.Size = New System.Drawing.Size(131, 19)
        Me.txtQtdColetada.TabIndex = 0
        '
        'grpAuto
        '
        Me.grpAuto.Controls.Add(Me.txtAutoClave)
        Me.grpAuto.ForeColor = System.Drawing.Color.Navy
        Me.grpAuto.Location = New System.Drawing.Point(680, 627)
        Me.grpAuto.Name = "grpAuto"
        Me.grpAuto.Size = New System.Drawing.Size(159, 61)
        Me.grpAuto.TabIndex = 8
        Me.grpAuto.TabStop = False
        Me.grpAuto.Text = "Autoclave"
        '
        'txtAutoClave
        '
        Me.txtAutoClave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAutoClave.Location = New System.Drawing.Point(15, 21)
        Me.txtAutoClave.MaxLength = 40
        Me.txtAutoClave.Multiline = True
        Me.txtAutoClave.Name = "txtAutoClave"
        Me.txtAutoClave.Size = New System.Drawing.Size(131, 19)
        Me.txtAutoClave.TabIndex = 0
        '
        'grpIncinerada
        '
        Me.grpIncinerada.Controls.Add(Me.txtIncinerada)
        Me.grpIncinerada.ForeColor = System.Drawing.Color.Navy
        Me.grpIncinerada.Location = New System.Drawing.Point(845, 627)
        Me.grpIncinerada.Name = "grpIncinerada"
        Me.grpIncinerada.Size = New System.Drawing.Size(175, 61)
        Me.grpIncinerada.TabIndex = 9
        Me.grpIncinerada.TabStop = False
        Me.grpIncinerada.Text = "Incinerada"
        '
        'txtIncinerada
        '
        Me.txtIncinerada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIncinerada.Location = New System.Drawing.Point(15, 21)
        Me.txtIncinerada.MaxLength = 40
        Me.txtIncinerada.Multiline = True
        Me.txtIncinerada.Name = "txtIncinerada"
        Me.txtIncinerada.Size = New System.Drawing.Size(147, 19)
        Me.txtIncinerada.TabIndex = 0
        '
        'grpStatus
        '
        Me.grpStatus.Controls.Add(Me.GroupBox7)
        Me.grpStatus.Controls.Add(Me.cboStatus)
        Me.grpStatus.ForeColor = System.Drawing.Color.Navy
        Me.grpStatus.Location = New System.Drawing.Point(754, 560)
        Me.grpStatus.Name = "grpStatus"
        Me.grpStatus.Size = New System.Drawing.Size(103, 61)
        Me.grpStatus.TabIndex = 2
        Me.grpStatus.TabStop = False
        Me.grpStatus.Text = "Status"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextBox7)
        Me.GroupBox7.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox7.Location = New System.Drawing.Point(100, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(159, 61)
        Me.GroupBox7.TabIndex = 23
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Incinerada"
        '
        'TextBox7
        '
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox7.Location = New System.Drawing.Point(15, 21)
        Me.TextBox7.MaxLength = 40
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(131, 19)
        Me.TextBox7.TabIndex = 20
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(6, 20)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(79, 23)
        Me.cboStatus.TabIndex = 0
        '
        'grpEmbalagem
        '
        Me.grpEmbalagem.Controls.Add(Me.txtPrecoEmbalagem)
        Me.grpEmbalagem.Controls.Add(Me.txtEstadoEmbalagem)
        Me.grpEmbalagem.ForeColor = System.Drawing.Color.Navy
        Me.grpEmbalagem.Location = New System.Drawing.Point(860, 560)
        Me.grpEmbalagem.Name = "grpEmbalagem"
        Me.grpEmbalagem.Size = New System.Drawing.Size(161, 61)
        Me.grpEmbalagem.TabIndex = 3
        Me.grpEmbalagem.TabStop = False
        Me.grpEmbalagem.Text = "Embalagem"
        '
        'txtPrecoEmbalagem
        '
        Me.txtPrecoEmbalagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrecoEmbalagem.Location = New System.Drawing.Point(40, 21)
        Me.txtPrecoEmbalagem.MaxLength = 40
        Me.txtPrecoEmbalagem.Multiline = True
        Me.txtPrecoEmbalagem.Name = "txtPrecoEmbalagem"
        Me.txtPrecoEmbalagem.Size = New System.Drawing.Size(107, 19)
        Me.txtPrecoEmbalagem.TabIndex = 5
        '
        'txtEstadoEmbalagem
        '
        Me.txtEstadoEmbalagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEstadoEmbalagem.Location = New System.Drawing.Point(6, 21)
        Me.txtEstadoEmbalagem.MaxLength = 2
        Me.txtEstadoEmbalagem.Multiline = True
        Me.txtEstadoEmbalagem.Name = "txtEstadoEmbalagem"
        Me.txtEstadoEmbalagem.Size = New System.Drawing.Size(28, 19)
        Me.txtEstadoEmbalagem.TabIndex = 0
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
        Me.btnAlterar.Location = New System.Drawing.Point(451, 694)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RedimensionarImagem = True
        Me.btnAlterar.Size = New System.Drawing.Size(112, 23)
        Me.btnAlterar.TabIndex = 10
        Me.btnAlterar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnAlterar.Texto = "Alterar"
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
        Me.btnLimpar.Imagem = My.Resources.Resources.Borracha
        Me.btnLimpar.Location = New System.Drawing.Point(795, 694)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.RedimensionarImagem = True
        Me.btnLimpar.Size = New System.Drawing.Size(106, 23)
        Me.btnLimpar.TabIndex = 13
        Me.btnLimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnLimpar.Texto = "Limpar"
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
        Me.btnExcluir.Imagem = My.Resources.Resources.Excluir
        Me.btnExcluir.Location = New System.Drawing.Point(682, 694)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RedimensionarImagem = True
        Me.btnExcluir.Size = New System.Drawing.Size(108, 23)
        Me.btnExcluir.TabIndex = 12
        Me.btnExcluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnExcluir.Texto = "Excluir"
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
        Me.btnIncluir.Imagem = My.Resources.Resources.Salvar
        Me.btnIncluir.Location = New System.Drawing.Point(569, 694)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.RedimensionarImagem = True
        Me.btnIncluir.Size = New System.Drawing.Size(107, 23)
        Me.btnIncluir.TabIndex = 11
        Me.btnIncluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnIncluir.Texto = "Incluir"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.AtualizaçãoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(136, 48)
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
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
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncluirToolStripMenuItem, Me.AlterarToolStripMenuItem, Me.LimparToolStripMenuItem})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização"
        '
        'IncluirToolStripMenuItem
        '
        Me.IncluirToolStripMenuItem.Name = "IncluirToolStripMenuItem"
        Me.IncluirToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.IncluirToolStripMenuItem.Text = "Incluir                   [Ctrl+I]"
        '
        'AlterarToolStripMenuItem
        '
        Me.AlterarToolStripMenuItem.Name = "AlterarToolStripMenuItem"
        Me.AlterarToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AlterarToolStripMenuItem.Text = "Alterar                  [Ctrl+A]"
        '
        'LimparToolStripMenuItem
        '
        Me.LimparToolStripMenuItem.Name = "LimparToolStripMenuItem"
        Me.LimparToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.LimparToolStripMenuItem.Text = "Limpar                 [Ctrl+M]"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdColetaItens)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(12, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1012, 238)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Itens da Coleta:"
        '
        'grdColetaItens
        '
        Me.grdColetaItens.AllowUserToAddRows = False
        Me.grdColetaItens.AllowUserToDeleteRows = False
        Me.grdColetaItens.AllowUserToResizeColumns = False
        Me.grdColetaItens.AllowUserToResizeRows = False
        Me.grdColetaItens.BackgroundColor = System.Drawing.Color.White
        Me.grdColetaItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdColetaItens.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column8, Me.Column5, Me.Column9, Me.Column6, Me.Column7})
        Me.grdColetaItens.Location = New System.Drawing.Point(6, 20)
        Me.grdColetaItens.Name = "grdColetaItens"
        Me.grdColetaItens.ReadOnly = True
        Me.grdColetaItens.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.grdColetaItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdColetaItens.Size = New System.Drawing.Size(1000, 212)
        Me.grdColetaItens.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "Código"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 106
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column2.HeaderText = "Descrição"
        Me.Column2.MinimumWidth = 350
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Und."
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 106
        '
        'Column4
        '
        Me.Column4.HeaderText = "Qtd. Und."
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 107
        '
        'Column8
        '
        Me.Column8.HeaderText = "Prç. Unit."
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 106
        '
        'Column5
        '
        Me.Column5.HeaderText = "Quant."
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 106
        '
        'Column9
        '
        Me.Column9.HeaderText = "Qtd. Mínima"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 106
        '
        'Column6
        '
        Me.Column6.HeaderText = "Vlr. Total"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 107
        '
        'Column7
        '
        Me.Column7.HeaderText = "Status"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 106
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdContratoItens)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(13, 315)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1012, 225)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Itens do Contrato:"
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
        Me.btnSair.Location = New System.Drawing.Point(907, 694)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(106, 23)
        Me.btnSair.TabIndex = 16
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSair.Texto = "Sair"
        '
        'frmItemsdaColeta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1036, 749)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnLimpar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnIncluir)
        Me.Controls.Add(Me.grpEmbalagem)
        Me.Controls.Add(Me.grpStatus)
        Me.Controls.Add(Me.grpIncinerada)
        Me.Controls.Add(Me.grpAuto)
        Me.Controls.Add(Me.grpValorTotal)
        Me.Controls.Add(Me.grpPreçoUnitario)
        Me.Controls.Add(Me.grpMinima)
        Me.Controls.Add(Me.grpQtdColetada)
        Me.Controls.Add(Me.grpDesc)
        Me.Controls.Add(Me.grpCodigo)
        Me.Controls.Add(Me.Titulo1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItemsdaColeta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "0"
        CType(Me.grdContratoItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCodigo.ResumeLayout(False)
        Me.grpCodigo.PerformLayout()
        Me.grpDesc.ResumeLayout(False)
        Me.grpDesc.PerformLayout()
        Me.grpPreçoUnitario.ResumeLayout(False)
        Me.grpPreçoUnitario.PerformLayout()
        Me.grpValorTotal.ResumeLayout(False)
        Me.grpValorTotal.PerformLayout()
        Me.grpMinima.ResumeLayout(False)
        Me.grpMinima.PerformLayout()
        Me.grpQtdColetada.ResumeLayout(False)
        Me.grpQtdColetada.PerformLayout()
        Me.grpAuto.ResumeLayout(False)
        Me.grpAuto.PerformLayout()
        Me.grpIncinerada.ResumeLayout(False)
        Me.grpIncinerada.PerformLayout()
        Me.grpStatus.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.grpEmbalagem.ResumeLayout(False)
        Me.grpEmbalagem.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdColetaItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents grdContratoItens As System.Windows.Forms.DataGridView
    Friend WithEvents grpCodigo As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents grpDesc As System.Windows.Forms.GroupBox
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents grpPreçoUnitario As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrecoUnitario As System.Windows.Forms.TextBox
    Friend WithEvents grpValorTotal As System.Windows.Forms.GroupBox
    Friend WithEvents txtValorTotal As System.Windows.Forms.TextBox
    Friend WithEvents grpMinima As System.Windows.Forms.GroupBox
    Friend WithEvents txtQtdMinima As System.Windows.Forms.TextBox
    Friend WithEvents grpQtdColetada As System.Windows.Forms.GroupBox
    Friend WithEvents txtQtdColetada As System.Windows.Forms.TextBox
    Friend WithEvents grpAuto As System.Windows.Forms.GroupBox
    Friend WithEvents txtAutoClave As System.Windows.Forms.TextBox
    Friend WithEvents grpIncinerada As System.Windows.Forms.GroupBox
    Friend WithEvents txtIncinerada As System.Windows.Forms.TextBox
    Friend WithEvents grpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents grpEmbalagem As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrecoEmbalagem As System.Windows.Forms.TextBox
    Friend WithEvents txtEstadoEmbalagem As System.Windows.Forms.TextBox
    Friend WithEvents btnLimpar As sa_glo_Componentes.Botao
    Friend WithEvents btnExcluir As sa_glo_Componentes.Botao
    Friend WithEvents btnIncluir As sa_glo_Componentes.Botao
    Friend WithEvents btnAlterar As sa_glo_Componentes.Botao
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncluirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlterarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimparToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdColetaItens As System.Windows.Forms.DataGridView
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
