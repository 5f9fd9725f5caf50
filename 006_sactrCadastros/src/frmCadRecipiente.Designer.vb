<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCadRecipiente
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadRecipiente))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.GrpPesquisa = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPesquisar = New System.Windows.Forms.TextBox()
        Me.dvgConsulta = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Conservação = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tara = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnConsulta = New sa_glo_Componentes.Botao()
        Me.cboSelecionar = New System.Windows.Forms.ComboBox()
        Me.lblSELECIONE = New System.Windows.Forms.Label()
        Me.grpAtualizacao = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboConservacao = New System.Windows.Forms.ComboBox()
        Me.txtDtCompra = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.grpMovimento = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMotorista = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPlaca = New System.Windows.Forms.TextBox()
        Me.txtRetorno = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtColeta = New System.Windows.Forms.TextBox()
        Me.txtIdentificador = New System.Windows.Forms.TextBox()
        Me.txtSaida = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtContrato = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grpCapacidade = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtKilo = New System.Windows.Forms.TextBox()
        Me.txtMc = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtLitros = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.grpDimensoes = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtComprimento = New System.Windows.Forms.TextBox()
        Me.txtLargura = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtAltura = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnIncluir = New sa_glo_Componentes.Botao()
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.btnlimpar = New sa_glo_Componentes.Botao()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparCtrlMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtGrupo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTara = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboSituacao = New System.Windows.Forms.ComboBox()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.txtCodigoBarra = New System.Windows.Forms.TextBox()
        Me.btnExcluir = New sa_glo_Componentes.Botao()
        Me.btnAlterar = New sa_glo_Componentes.Botao()
        Me.GrpPesquisa.SuspendLayout()
        CType(Me.dvgConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAtualizacao.SuspendLayout()
        Me.grpMovimento.SuspendLayout()
        Me.grpCapacidade.SuspendLayout()
        Me.grpDimensoes.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Titulo1
        '
        Me.Titulo1.BackColor = System.Drawing.Color.Navy
        Me.Titulo1.BordaAutomatica = True
        Me.Titulo1.ComMenu = True
        Me.Titulo1.Empresa = CType(0, Short)
        Me.Titulo1.ExibeLogotipo = True
        Me.Titulo1.ExibeRodape = True
        Me.Titulo1.Location = New System.Drawing.Point(3, 3)
        Me.Titulo1.Menu = Nothing
        Me.Titulo1.Name = "Titulo1"
        Me.Titulo1.RodapeXml = resources.GetString("Titulo1.RodapeXml")
        Me.Titulo1.Size = New System.Drawing.Size(1229, 53)
        Me.Titulo1.TabIndex = 0
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Cadastro de Recipientes"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'GrpPesquisa
        '
        Me.GrpPesquisa.Controls.Add(Me.Label1)
        Me.GrpPesquisa.Controls.Add(Me.txtPesquisar)
        Me.GrpPesquisa.Controls.Add(Me.dvgConsulta)
        Me.GrpPesquisa.Controls.Add(Me.btnConsulta)
        Me.GrpPesquisa.Controls.Add(Me.cboSelecionar)
        Me.GrpPesquisa.Controls.Add(Me.lblSELECIONE)
        Me.GrpPesquisa.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GrpPesquisa.ForeColor = System.Drawing.Color.Navy
        Me.GrpPesquisa.Location = New System.Drawing.Point(14, 74)
        Me.GrpPesquisa.Name = "GrpPesquisa"
        Me.GrpPesquisa.Size = New System.Drawing.Size(1209, 296)
        Me.GrpPesquisa.TabIndex = 6
        Me.GrpPesquisa.TabStop = False
        Me.GrpPesquisa.Text = "PESQUISAR"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(267, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "PESQUISAR REGISTRO "
        '
        'txtPesquisar
        '
        Me.txtPesquisar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPesquisar.Location = New System.Drawing.Point(271, 37)
        Me.txtPesquisar.MaxLength = 40
        Me.txtPesquisar.Name = "txtPesquisar"
        Me.txtPesquisar.Size = New System.Drawing.Size(299, 20)
        Me.txtPesquisar.TabIndex = 2
        '
        'dvgConsulta
        '
        Me.dvgConsulta.AllowUserToAddRows = False
        Me.dvgConsulta.AllowUserToDeleteRows = False
        Me.dvgConsulta.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dvgConsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgConsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.column1, Me.Column2, Me.Conservação, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Tara})
        Me.dvgConsulta.Location = New System.Drawing.Point(6, 83)
        Me.dvgConsulta.Name = "dvgConsulta"
        Me.dvgConsulta.ReadOnly = True
        Me.dvgConsulta.Size = New System.Drawing.Size(1197, 197)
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
        Me.DataGridViewTextBoxColumn2.Width = 200
        '
        'column1
        '
        Me.column1.HeaderText = "Cód.Barra"
        Me.column1.Name = "column1"
        Me.column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Situação"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Conservação
        '
        Me.Conservação.HeaderText = "Conservação"
        Me.Conservação.Name = "Conservação"
        Me.Conservação.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Litros"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "Kilogramas"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "Altura"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        Me.Column6.HeaderText = "Comprimento"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        Me.Column7.HeaderText = "Largura"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'Column8
        '
        Me.Column8.HeaderText = "Metros Cúbicos"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        '
        'Tara
        '
        Me.Tara.HeaderText = "Tara"
        Me.Tara.Name = "Tara"
        Me.Tara.ReadOnly = True
        Me.Tara.Visible = False
        '
        'btnConsulta
        '
        Me.btnConsulta.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnConsulta.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnConsulta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnConsulta.CorFonte = System.Drawing.Color.Navy
        Me.btnConsulta.CorFonteClick = System.Drawing.Color.Navy
        Me.btnConsulta.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnConsulta.CorFonteHover = System.Drawing.Color.Navy
        Me.btnConsulta.CorFrente1 = System.Drawing.Color.White
        Me.btnConsulta.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnConsulta.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnConsulta.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnConsulta.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnConsulta.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnConsulta.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnConsulta.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnConsulta.CorFundo = System.Drawing.Color.DarkGray
        Me.btnConsulta.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnConsulta.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnConsulta.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnConsulta.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnConsulta.CorSombraClick = System.Drawing.Color.Gray
        Me.btnConsulta.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnConsulta.CorSombraHover = System.Drawing.Color.White
        Me.btnConsulta.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnConsulta.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnConsulta.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnConsulta.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnConsulta.Imagem = Global.sa_ctr_Cadastros.My.Resources.Resources.Pesquisar
        Me.btnConsulta.Location = New System.Drawing.Point(926, 35)
        Me.btnConsulta.Name = "btnConsulta"
        Me.btnConsulta.RedimensionarImagem = True
        Me.btnConsulta.Size = New System.Drawing.Size(195, 28)
        Me.btnConsulta.TabIndex = 3
        Me.btnConsulta.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnConsulta.Texto = "Consultar Recipientes "
        '
        'cboSelecionar
        '
        Me.cboSelecionar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelecionar.FormattingEnabled = True
        Me.cboSelecionar.Items.AddRange(New Object() {"Escolha Opção"})
        Me.cboSelecionar.Location = New System.Drawing.Point(94, 37)
        Me.cboSelecionar.Name = "cboSelecionar"
        Me.cboSelecionar.Size = New System.Drawing.Size(140, 23)
        Me.cboSelecionar.TabIndex = 1
        '
        'lblSELECIONE
        '
        Me.lblSELECIONE.AutoSize = True
        Me.lblSELECIONE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSELECIONE.ForeColor = System.Drawing.Color.Navy
        Me.lblSELECIONE.Location = New System.Drawing.Point(14, 40)
        Me.lblSELECIONE.Name = "lblSELECIONE"
        Me.lblSELECIONE.Size = New System.Drawing.Size(74, 15)
        Me.lblSELECIONE.TabIndex = 6
        Me.lblSELECIONE.Text = "SELECIONE:"
        '
        'grpAtualizacao
        '
        Me.grpAtualizacao.Controls.Add(Me.Label8)
        Me.grpAtualizacao.Controls.Add(Me.cboConservacao)
        Me.grpAtualizacao.Controls.Add(Me.txtDtCompra)
        Me.grpAtualizacao.Controls.Add(Me.Label7)
        Me.grpAtualizacao.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpAtualizacao.ForeColor = System.Drawing.Color.Navy
        Me.grpAtualizacao.Location = New System.Drawing.Point(14, 453)
        Me.grpAtualizacao.Name = "grpAtualizacao"
        Me.grpAtualizacao.Size = New System.Drawing.Size(256, 76)
        Me.grpAtualizacao.TabIndex = 17
        Me.grpAtualizacao.TabStop = False
        Me.grpAtualizacao.Text = "ATUALIZAÇÃO"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(138, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "CONSERVAÇÃO"
        '
        'cboConservacao
        '
        Me.cboConservacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConservacao.FormattingEnabled = True
        Me.cboConservacao.Location = New System.Drawing.Point(141, 39)
        Me.cboConservacao.Name = "cboConservacao"
        Me.cboConservacao.Size = New System.Drawing.Size(93, 23)
        Me.cboConservacao.TabIndex = 10
        '
        'txtDtCompra
        '
        Me.txtDtCompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDtCompra.Location = New System.Drawing.Point(9, 42)
        Me.txtDtCompra.MaxLength = 8
        Me.txtDtCompra.Name = "txtDtCompra"
        Me.txtDtCompra.Size = New System.Drawing.Size(106, 20)
        Me.txtDtCompra.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(9, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "DT.COMPRA"
        '
        'grpMovimento
        '
        Me.grpMovimento.Controls.Add(Me.Label15)
        Me.grpMovimento.Controls.Add(Me.txtMotorista)
        Me.grpMovimento.Controls.Add(Me.Label14)
        Me.grpMovimento.Controls.Add(Me.Label13)
        Me.grpMovimento.Controls.Add(Me.txtPlaca)
        Me.grpMovimento.Controls.Add(Me.txtRetorno)
        Me.grpMovimento.Controls.Add(Me.Label12)
        Me.grpMovimento.Controls.Add(Me.Label11)
        Me.grpMovimento.Controls.Add(Me.txtColeta)
        Me.grpMovimento.Controls.Add(Me.txtIdentificador)
        Me.grpMovimento.Controls.Add(Me.txtSaida)
        Me.grpMovimento.Controls.Add(Me.Label9)
        Me.grpMovimento.Controls.Add(Me.txtContrato)
        Me.grpMovimento.Controls.Add(Me.Label10)
        Me.grpMovimento.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpMovimento.ForeColor = System.Drawing.Color.Navy
        Me.grpMovimento.Location = New System.Drawing.Point(276, 453)
        Me.grpMovimento.Name = "grpMovimento"
        Me.grpMovimento.Size = New System.Drawing.Size(941, 76)
        Me.grpMovimento.TabIndex = 18
        Me.grpMovimento.TabStop = False
        Me.grpMovimento.Text = "MOVIMENTAÇÃO DO RECIPIENTE "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(768, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 15)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "MOTORISTA"
        '
        'txtMotorista
        '
        Me.txtMotorista.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMotorista.Location = New System.Drawing.Point(771, 42)
        Me.txtMotorista.MaxLength = 225
        Me.txtMotorista.Multiline = True
        Me.txtMotorista.Name = "txtMotorista"
        Me.txtMotorista.Size = New System.Drawing.Size(115, 20)
        Me.txtMotorista.TabIndex = 17
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(648, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 15)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "PLACA"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(519, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 15)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "RETORNO"
        '
        'txtPlaca
        '
        Me.txtPlaca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPlaca.Location = New System.Drawing.Point(650, 42)
        Me.txtPlaca.MaxLength = 225
        Me.txtPlaca.Multiline = True
        Me.txtPlaca.Name = "txtPlaca"
        Me.txtPlaca.Size = New System.Drawing.Size(106, 20)
        Me.txtPlaca.TabIndex = 16
        '
        'txtRetorno
        '
        Me.txtRetorno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRetorno.Location = New System.Drawing.Point(522, 42)
        Me.txtRetorno.MaxLength = 225
        Me.txtRetorno.Name = "txtRetorno"
        Me.txtRetorno.Size = New System.Drawing.Size(106, 20)
        Me.txtRetorno.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(259, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 15)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "IDENTIFICADOR"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(387, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 15)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "SAÍDA"
        '
        'txtColeta
        '
        Me.txtColeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtColeta.Location = New System.Drawing.Point(169, 43)
        Me.txtColeta.MaxLength = 225
        Me.txtColeta.Name = "txtColeta"
        Me.txtColeta.Size = New System.Drawing.Size(69, 20)
        Me.txtColeta.TabIndex = 12
        '
        'txtIdentificador
        '
        Me.txtIdentificador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIdentificador.Location = New System.Drawing.Point(262, 42)
        Me.txtIdentificador.MaxLength = 225
        Me.txtIdentificador.Name = "txtIdentificador"
        Me.txtIdentificador.Size = New System.Drawing.Size(106, 20)
        Me.txtIdentificador.TabIndex = 13
        '
        'txtSaida
        '
        Me.txtSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSaida.Location = New System.Drawing.Point(390, 40)
        Me.txtSaida.MaxLength = 225
        Me.txtSaida.Name = "txtSaida"
        Me.txtSaida.Size = New System.Drawing.Size(106, 20)
        Me.txtSaida.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(166, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 15)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "COLETA"
        '
        'txtContrato
        '
        Me.txtContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtContrato.Location = New System.Drawing.Point(47, 44)
        Me.txtContrato.MaxLength = 225
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.Size = New System.Drawing.Size(106, 20)
        Me.txtContrato.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(47, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 15)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "CONTRATO"
        '
        'grpCapacidade
        '
        Me.grpCapacidade.Controls.Add(Me.Label18)
        Me.grpCapacidade.Controls.Add(Me.txtKilo)
        Me.grpCapacidade.Controls.Add(Me.txtMc)
        Me.grpCapacidade.Controls.Add(Me.Label16)
        Me.grpCapacidade.Controls.Add(Me.txtLitros)
        Me.grpCapacidade.Controls.Add(Me.Label17)
        Me.grpCapacidade.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpCapacidade.ForeColor = System.Drawing.Color.Navy
        Me.grpCapacidade.Location = New System.Drawing.Point(12, 535)
        Me.grpCapacidade.Name = "grpCapacidade"
        Me.grpCapacidade.Size = New System.Drawing.Size(572, 88)
        Me.grpCapacidade.TabIndex = 19
        Me.grpCapacidade.TabStop = False
        Me.grpCapacidade.Text = "CAPACIDADE MÁXIMA "
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(347, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(111, 15)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "METROS CÚBICOS"
        '
        'txtKilo
        '
        Me.txtKilo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtKilo.Location = New System.Drawing.Point(190, 43)
        Me.txtKilo.MaxLength = 5
        Me.txtKilo.Name = "txtKilo"
        Me.txtKilo.Size = New System.Drawing.Size(106, 20)
        Me.txtKilo.TabIndex = 19
        '
        'txtMc
        '
        Me.txtMc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMc.Location = New System.Drawing.Point(346, 43)
        Me.txtMc.MaxLength = 5
        Me.txtMc.Name = "txtMc"
        Me.txtMc.Size = New System.Drawing.Size(136, 20)
        Me.txtMc.TabIndex = 20
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(195, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 15)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "KILOGRAMAS"
        '
        'txtLitros
        '
        Me.txtLitros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLitros.Location = New System.Drawing.Point(52, 43)
        Me.txtLitros.MaxLength = 5
        Me.txtLitros.Name = "txtLitros"
        Me.txtLitros.Size = New System.Drawing.Size(106, 20)
        Me.txtLitros.TabIndex = 18
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(52, 25)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "LITROS"
        '
        'grpDimensoes
        '
        Me.grpDimensoes.Controls.Add(Me.Label19)
        Me.grpDimensoes.Controls.Add(Me.txtComprimento)
        Me.grpDimensoes.Controls.Add(Me.txtLargura)
        Me.grpDimensoes.Controls.Add(Me.Label20)
        Me.grpDimensoes.Controls.Add(Me.txtAltura)
        Me.grpDimensoes.Controls.Add(Me.Label21)
        Me.grpDimensoes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpDimensoes.ForeColor = System.Drawing.Color.Navy
        Me.grpDimensoes.Location = New System.Drawing.Point(606, 535)
        Me.grpDimensoes.Name = "grpDimensoes"
        Me.grpDimensoes.Size = New System.Drawing.Size(611, 88)
        Me.grpDimensoes.TabIndex = 20
        Me.grpDimensoes.TabStop = False
        Me.grpDimensoes.Text = "DIMENSÕES"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(402, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(62, 15)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "LARGURA"
        '
        'txtComprimento
        '
        Me.txtComprimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtComprimento.Location = New System.Drawing.Point(248, 43)
        Me.txtComprimento.MaxLength = 5
        Me.txtComprimento.Name = "txtComprimento"
        Me.txtComprimento.Size = New System.Drawing.Size(106, 20)
        Me.txtComprimento.TabIndex = 22
        '
        'txtLargura
        '
        Me.txtLargura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLargura.Location = New System.Drawing.Point(405, 43)
        Me.txtLargura.MaxLength = 5
        Me.txtLargura.Multiline = True
        Me.txtLargura.Name = "txtLargura"
        Me.txtLargura.Size = New System.Drawing.Size(136, 20)
        Me.txtLargura.TabIndex = 23
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(248, 25)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(94, 15)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "COMPRIMENTO"
        '
        'txtAltura
        '
        Me.txtAltura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAltura.Location = New System.Drawing.Point(84, 43)
        Me.txtAltura.MaxLength = 5
        Me.txtAltura.Name = "txtAltura"
        Me.txtAltura.Size = New System.Drawing.Size(106, 20)
        Me.txtAltura.TabIndex = 21
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Navy
        Me.Label21.Location = New System.Drawing.Point(84, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 15)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "ALTURA"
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
        Me.btnIncluir.Location = New System.Drawing.Point(628, 638)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.RedimensionarImagem = True
        Me.btnIncluir.Size = New System.Drawing.Size(98, 23)
        Me.btnIncluir.TabIndex = 24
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
        Me.btnsair.Location = New System.Drawing.Point(1064, 638)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.RedimensionarImagem = True
        Me.btnsair.Size = New System.Drawing.Size(98, 23)
        Me.btnsair.TabIndex = 28
        Me.btnsair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsair.Texto = "Sair"
        '
        'btnlimpar
        '
        Me.btnlimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnlimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnlimpar.Location = New System.Drawing.Point(960, 638)
        Me.btnlimpar.Name = "btnlimpar"
        Me.btnlimpar.RedimensionarImagem = True
        Me.btnlimpar.Size = New System.Drawing.Size(98, 23)
        Me.btnlimpar.TabIndex = 27
        Me.btnlimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnlimpar.Texto = "Limpar"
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
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncluirToolStripMenuItem, Me.AlterarToolStripMenuItem, Me.LimparToolStripMenuItem, Me.LimparCtrlMToolStripMenuItem})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização"
        '
        'IncluirToolStripMenuItem
        '
        Me.IncluirToolStripMenuItem.Name = "IncluirToolStripMenuItem"
        Me.IncluirToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.IncluirToolStripMenuItem.Text = "Incluir                    [Ctrl + I]"
        '
        'AlterarToolStripMenuItem
        '
        Me.AlterarToolStripMenuItem.Name = "AlterarToolStripMenuItem"
        Me.AlterarToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.AlterarToolStripMenuItem.Text = "Alterar                   [Ctrl + A]"
        '
        'LimparToolStripMenuItem
        '
        Me.LimparToolStripMenuItem.Name = "LimparToolStripMenuItem"
        Me.LimparToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.LimparToolStripMenuItem.Text = "Limpar                  [Ctrl + M]"
        '
        'LimparCtrlMToolStripMenuItem
        '
        Me.LimparCtrlMToolStripMenuItem.Name = "LimparCtrlMToolStripMenuItem"
        Me.LimparCtrlMToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.LimparCtrlMToolStripMenuItem.Text = "Excluir                   [Ctrl + E]"
        '
        'txtGrupo
        '
        Me.txtGrupo.BackColor = System.Drawing.Color.White
        Me.txtGrupo.Location = New System.Drawing.Point(12, 376)
        Me.txtGrupo.Multiline = True
        Me.txtGrupo.Name = "txtGrupo"
        Me.txtGrupo.Size = New System.Drawing.Size(1211, 67)
        Me.txtGrupo.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(1071, 387)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 15)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "TARA"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(923, 387)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 15)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "SITUAÇÃO"
        '
        'txtTara
        '
        Me.txtTara.Location = New System.Drawing.Point(1074, 406)
        Me.txtTara.MaxLength = 6
        Me.txtTara.Multiline = True
        Me.txtTara.Name = "txtTara"
        Me.txtTara.Size = New System.Drawing.Size(88, 18)
        Me.txtTara.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(466, 387)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 15)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "DESCRIÇÃO"
        '
        'cboSituacao
        '
        Me.cboSituacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSituacao.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cboSituacao.FormattingEnabled = True
        Me.cboSituacao.Location = New System.Drawing.Point(926, 404)
        Me.cboSituacao.Name = "cboSituacao"
        Me.cboSituacao.Size = New System.Drawing.Size(93, 23)
        Me.cboSituacao.TabIndex = 7
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(469, 404)
        Me.txtDescricao.MaxLength = 60
        Me.txtDescricao.Multiline = True
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(424, 19)
        Me.txtDescricao.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(323, 387)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 15)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "CÓDIGO"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(20, 387)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 15)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "CÓDIGO DE BARRA"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(326, 404)
        Me.txtCodigo.MaxLength = 20
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(120, 20)
        Me.txtCodigo.TabIndex = 5
        '
        'txtCodigoBarra
        '
        Me.txtCodigoBarra.Location = New System.Drawing.Point(23, 405)
        Me.txtCodigoBarra.MaxLength = 20
        Me.txtCodigoBarra.Name = "txtCodigoBarra"
        Me.txtCodigoBarra.Size = New System.Drawing.Size(277, 20)
        Me.txtCodigoBarra.TabIndex = 4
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
        Me.btnExcluir.Location = New System.Drawing.Point(850, 638)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RedimensionarImagem = True
        Me.btnExcluir.Size = New System.Drawing.Size(98, 23)
        Me.btnExcluir.TabIndex = 26
        Me.btnExcluir.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnExcluir.Texto = "Excluir"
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
        Me.btnAlterar.Location = New System.Drawing.Point(742, 638)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RedimensionarImagem = True
        Me.btnAlterar.Size = New System.Drawing.Size(98, 23)
        Me.btnAlterar.TabIndex = 25
        Me.btnAlterar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnAlterar.Texto = "Alterar"
        '
        'frmCadRecipiente
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1235, 690)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.txtCodigoBarra)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTara)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboSituacao)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.txtGrupo)
        Me.Controls.Add(Me.btnlimpar)
        Me.Controls.Add(Me.btnsair)
        Me.Controls.Add(Me.btnIncluir)
        Me.Controls.Add(Me.grpDimensoes)
        Me.Controls.Add(Me.grpCapacidade)
        Me.Controls.Add(Me.grpMovimento)
        Me.Controls.Add(Me.grpAtualizacao)
        Me.Controls.Add(Me.GrpPesquisa)
        Me.Controls.Add(Me.Titulo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCadRecipiente"
        Me.Text = "frmCadRecipiente"
        Me.GrpPesquisa.ResumeLayout(False)
        Me.GrpPesquisa.PerformLayout()
        CType(Me.dvgConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAtualizacao.ResumeLayout(False)
        Me.grpAtualizacao.PerformLayout()
        Me.grpMovimento.ResumeLayout(False)
        Me.grpMovimento.PerformLayout()
        Me.grpCapacidade.ResumeLayout(False)
        Me.grpCapacidade.PerformLayout()
        Me.grpDimensoes.ResumeLayout(False)
        Me.grpDimensoes.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents GrpPesquisa As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPesquisar As System.Windows.Forms.TextBox
    Friend WithEvents dvgConsulta As System.Windows.Forms.DataGridView
    Friend WithEvents btnConsulta As sa_glo_Componentes.Botao
    Friend WithEvents cboSelecionar As System.Windows.Forms.ComboBox
    Friend WithEvents lblSELECIONE As System.Windows.Forms.Label
    Friend WithEvents grpAtualizacao As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboConservacao As System.Windows.Forms.ComboBox
    Friend WithEvents txtDtCompra As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents grpMovimento As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMotorista As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPlaca As System.Windows.Forms.TextBox
    Friend WithEvents txtRetorno As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtColeta As System.Windows.Forms.TextBox
    Friend WithEvents txtIdentificador As System.Windows.Forms.TextBox
    Friend WithEvents txtSaida As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents grpCapacidade As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtKilo As System.Windows.Forms.TextBox
    Friend WithEvents txtMc As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtLitros As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents grpDimensoes As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtComprimento As System.Windows.Forms.TextBox
    Friend WithEvents txtLargura As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtAltura As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnIncluir As sa_glo_Componentes.Botao
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents btnlimpar As sa_glo_Componentes.Botao
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncluirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlterarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LimparToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtGrupo As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTara As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cboSituacao As ComboBox
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents txtCodigoBarra As TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Conservação As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Tara As DataGridViewTextBoxColumn
    Friend WithEvents btnExcluir As sa_glo_Componentes.Botao
    Friend WithEvents btnAlterar As sa_glo_Componentes.Botao
    Friend WithEvents LimparCtrlMToolStripMenuItem As ToolStripMenuItem
End Class
