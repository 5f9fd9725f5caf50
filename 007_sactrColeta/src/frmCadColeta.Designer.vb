<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadColeta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadColeta))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.dgvConsulta = New System.Windows.Forms.DataGridView()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPesquisar = New System.Windows.Forms.TextBox()
        Me.cboSelecionar = New System.Windows.Forms.ComboBox()
        Me.lblSELECIONE = New System.Windows.Forms.Label()
        Me.grpStatus = New System.Windows.Forms.GroupBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.grpDiasCo = New System.Windows.Forms.GroupBox()
        Me.cboDias = New System.Windows.Forms.ComboBox()
        Me.grpId = New System.Windows.Forms.GroupBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.grpContato = New System.Windows.Forms.GroupBox()
        Me.txtContato = New System.Windows.Forms.TextBox()
        Me.grpTelefone = New System.Windows.Forms.GroupBox()
        Me.lblhifen = New System.Windows.Forms.Label()
        Me.txtDDD = New System.Windows.Forms.TextBox()
        Me.txtTelefone = New System.Windows.Forms.TextBox()
        Me.grpTipo = New System.Windows.Forms.GroupBox()
        Me.rbSanitario = New System.Windows.Forms.RadioButton()
        Me.rbIndustrial = New System.Windows.Forms.RadioButton()
        Me.rbHospitalar = New System.Windows.Forms.RadioButton()
        Me.grpPontoColeta = New System.Windows.Forms.GroupBox()
        Me.txtPontoColeta = New System.Windows.Forms.TextBox()
        Me.grpRegiao = New System.Windows.Forms.GroupBox()
        Me.cboRegiao = New System.Windows.Forms.ComboBox()
        Me.grpPeriodo = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDDf = New System.Windows.Forms.TextBox()
        Me.txtDDi = New System.Windows.Forms.TextBox()
        Me.grpCodigo = New System.Windows.Forms.GroupBox()
        Me.txtCodigocei = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpEndereco = New System.Windows.Forms.GroupBox()
        Me.txtEndereco = New System.Windows.Forms.TextBox()
        Me.grpCidade = New System.Windows.Forms.GroupBox()
        Me.txtCidade = New System.Windows.Forms.TextBox()
        Me.grpNumero = New System.Windows.Forms.GroupBox()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.grpBairro = New System.Windows.Forms.GroupBox()
        Me.txtBairro = New System.Windows.Forms.TextBox()
        Me.grpCep = New System.Windows.Forms.GroupBox()
        Me.txtCep = New System.Windows.Forms.TextBox()
        Me.grpComplemento = New System.Windows.Forms.GroupBox()
        Me.txtComplemento = New System.Windows.Forms.TextBox()
        Me.grpUf = New System.Windows.Forms.GroupBox()
        Me.txtUf = New System.Windows.Forms.TextBox()
        Me.grpDocumento = New System.Windows.Forms.GroupBox()
        Me.txtDocumento = New System.Windows.Forms.TextBox()
        Me.grpColeta = New System.Windows.Forms.GroupBox()
        Me.txtColeta = New System.Windows.Forms.TextBox()
        Me.btnItemsdaColeta = New sa_glo_Componentes.Botao()
        Me.btnEndereco = New sa_glo_Componentes.Botao()
        Me.btnAdd = New sa_glo_Componentes.Botao()
        Me.btnLimpar = New sa_glo_Componentes.Botao()
        Me.btnSair = New sa_glo_Componentes.Botao()
        Me.btnSalvar = New sa_glo_Componentes.Botao()
        Me.btnConsulta = New sa_glo_Componentes.Botao()
        CType(Me.dgvConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStatus.SuspendLayout()
        Me.grpDiasCo.SuspendLayout()
        Me.grpId.SuspendLayout()
        Me.grpContato.SuspendLayout()
        Me.grpTelefone.SuspendLayout()
        Me.grpTipo.SuspendLayout()
        Me.grpPontoColeta.SuspendLayout()
        Me.grpRegiao.SuspendLayout()
        Me.grpPeriodo.SuspendLayout()
        Me.grpCodigo.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.grpEndereco.SuspendLayout()
        Me.grpCidade.SuspendLayout()
        Me.grpNumero.SuspendLayout()
        Me.grpBairro.SuspendLayout()
        Me.grpCep.SuspendLayout()
        Me.grpComplemento.SuspendLayout()
        Me.grpUf.SuspendLayout()
        Me.grpDocumento.SuspendLayout()
        Me.grpColeta.SuspendLayout()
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
        Me.Titulo1.Size = New System.Drawing.Size(948, 53)
        Me.Titulo1.TabIndex = 0
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Cadastro de Coletas"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'dgvConsulta
        '
        Me.dgvConsulta.AllowUserToAddRows = False
        Me.dgvConsulta.AllowUserToDeleteRows = False
        Me.dgvConsulta.AllowUserToResizeColumns = False
        Me.dgvConsulta.AllowUserToResizeRows = False
        Me.dgvConsulta.BackgroundColor = System.Drawing.Color.White
        Me.dgvConsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column1})
        Me.dgvConsulta.Location = New System.Drawing.Point(12, 126)
        Me.dgvConsulta.Name = "dgvConsulta"
        Me.dgvConsulta.ReadOnly = True
        Me.dgvConsulta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConsulta.Size = New System.Drawing.Size(924, 145)
        Me.dgvConsulta.TabIndex = 1
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "IDCONTRATO"
        Me.Column2.HeaderText = "Contrato"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Column3.DataPropertyName = "Ident_Contrato"
        Me.Column3.HeaderText = "Identificador"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 103
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "TPVALORFATPorEscrito"
        Me.Column4.HeaderText = "Fatura"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column5.DataPropertyName = "Ponto_coleta"
        Me.Column5.HeaderText = "Ponto de Coleta"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "VALORFAT"
        Me.Column6.HeaderText = "Vlr. Fatura"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "StatusPorEscrito"
        Me.Column1.HeaderText = "Status"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(283, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Pesquisar Registro"
        '
        'txtPesquisar
        '
        Me.txtPesquisar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPesquisar.Location = New System.Drawing.Point(283, 86)
        Me.txtPesquisar.MaxLength = 40
        Me.txtPesquisar.Multiline = True
        Me.txtPesquisar.Name = "txtPesquisar"
        Me.txtPesquisar.Size = New System.Drawing.Size(348, 20)
        Me.txtPesquisar.TabIndex = 2
        '
        'cboSelecionar
        '
        Me.cboSelecionar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelecionar.FormattingEnabled = True
        Me.cboSelecionar.Items.AddRange(New Object() {"Escolha Opção"})
        Me.cboSelecionar.Location = New System.Drawing.Point(106, 82)
        Me.cboSelecionar.Name = "cboSelecionar"
        Me.cboSelecionar.Size = New System.Drawing.Size(119, 23)
        Me.cboSelecionar.TabIndex = 1
        '
        'lblSELECIONE
        '
        Me.lblSELECIONE.AutoSize = True
        Me.lblSELECIONE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSELECIONE.ForeColor = System.Drawing.Color.Navy
        Me.lblSELECIONE.Location = New System.Drawing.Point(23, 88)
        Me.lblSELECIONE.Name = "lblSELECIONE"
        Me.lblSELECIONE.Size = New System.Drawing.Size(66, 15)
        Me.lblSELECIONE.TabIndex = 14
        Me.lblSELECIONE.Text = "Selecione:"
        '
        'grpStatus
        '
        Me.grpStatus.Controls.Add(Me.cboStatus)
        Me.grpStatus.ForeColor = System.Drawing.Color.Navy
        Me.grpStatus.Location = New System.Drawing.Point(18, 277)
        Me.grpStatus.Name = "grpStatus"
        Me.grpStatus.Size = New System.Drawing.Size(141, 61)
        Me.grpStatus.TabIndex = 17
        Me.grpStatus.TabStop = False
        Me.grpStatus.Text = "Status"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(6, 20)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(129, 23)
        Me.cboStatus.TabIndex = 4
        '
        'grpDiasCo
        '
        Me.grpDiasCo.Controls.Add(Me.cboDias)
        Me.grpDiasCo.ForeColor = System.Drawing.Color.Navy
        Me.grpDiasCo.Location = New System.Drawing.Point(165, 277)
        Me.grpDiasCo.Name = "grpDiasCo"
        Me.grpDiasCo.Size = New System.Drawing.Size(137, 61)
        Me.grpDiasCo.TabIndex = 18
        Me.grpDiasCo.TabStop = False
        Me.grpDiasCo.Text = "Dias da Coleta"
        '
        'cboDias
        '
        Me.cboDias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDias.FormattingEnabled = True
        Me.cboDias.Items.AddRange(New Object() {"--------Selecione-------"})
        Me.cboDias.Location = New System.Drawing.Point(12, 20)
        Me.cboDias.Name = "cboDias"
        Me.cboDias.Size = New System.Drawing.Size(119, 23)
        Me.cboDias.TabIndex = 5
        '
        'grpId
        '
        Me.grpId.Controls.Add(Me.txtId)
        Me.grpId.ForeColor = System.Drawing.Color.Navy
        Me.grpId.Location = New System.Drawing.Point(308, 277)
        Me.grpId.Name = "grpId"
        Me.grpId.Size = New System.Drawing.Size(159, 61)
        Me.grpId.TabIndex = 19
        Me.grpId.TabStop = False
        Me.grpId.Text = "Identificador"
        '
        'txtId
        '
        Me.txtId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtId.Location = New System.Drawing.Point(15, 21)
        Me.txtId.MaxLength = 40
        Me.txtId.Multiline = True
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(131, 19)
        Me.txtId.TabIndex = 6
        '
        'grpContato
        '
        Me.grpContato.Controls.Add(Me.txtContato)
        Me.grpContato.ForeColor = System.Drawing.Color.Navy
        Me.grpContato.Location = New System.Drawing.Point(473, 277)
        Me.grpContato.Name = "grpContato"
        Me.grpContato.Size = New System.Drawing.Size(463, 61)
        Me.grpContato.TabIndex = 20
        Me.grpContato.TabStop = False
        Me.grpContato.Text = "Contato"
        '
        'txtContato
        '
        Me.txtContato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtContato.Location = New System.Drawing.Point(9, 20)
        Me.txtContato.MaxLength = 40
        Me.txtContato.Multiline = True
        Me.txtContato.Name = "txtContato"
        Me.txtContato.Size = New System.Drawing.Size(448, 20)
        Me.txtContato.TabIndex = 7
        '
        'grpTelefone
        '
        Me.grpTelefone.Controls.Add(Me.lblhifen)
        Me.grpTelefone.Controls.Add(Me.txtDDD)
        Me.grpTelefone.Controls.Add(Me.txtTelefone)
        Me.grpTelefone.ForeColor = System.Drawing.Color.Navy
        Me.grpTelefone.Location = New System.Drawing.Point(18, 344)
        Me.grpTelefone.Name = "grpTelefone"
        Me.grpTelefone.Size = New System.Drawing.Size(153, 51)
        Me.grpTelefone.TabIndex = 21
        Me.grpTelefone.TabStop = False
        Me.grpTelefone.Text = "Telefone"
        '
        'lblhifen
        '
        Me.lblhifen.AutoSize = True
        Me.lblhifen.Location = New System.Drawing.Point(41, 17)
        Me.lblhifen.Name = "lblhifen"
        Me.lblhifen.Size = New System.Drawing.Size(14, 15)
        Me.lblhifen.TabIndex = 22
        Me.lblhifen.Text = "_"
        '
        'txtDDD
        '
        Me.txtDDD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDDD.Location = New System.Drawing.Point(6, 20)
        Me.txtDDD.MaxLength = 4
        Me.txtDDD.Multiline = True
        Me.txtDDD.Name = "txtDDD"
        Me.txtDDD.Size = New System.Drawing.Size(31, 19)
        Me.txtDDD.TabIndex = 8
        '
        'txtTelefone
        '
        Me.txtTelefone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTelefone.Location = New System.Drawing.Point(61, 20)
        Me.txtTelefone.MaxLength = 10
        Me.txtTelefone.Multiline = True
        Me.txtTelefone.Name = "txtTelefone"
        Me.txtTelefone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTelefone.Size = New System.Drawing.Size(80, 19)
        Me.txtTelefone.TabIndex = 9
        '
        'grpTipo
        '
        Me.grpTipo.Controls.Add(Me.rbSanitario)
        Me.grpTipo.Controls.Add(Me.rbIndustrial)
        Me.grpTipo.Controls.Add(Me.rbHospitalar)
        Me.grpTipo.ForeColor = System.Drawing.Color.Navy
        Me.grpTipo.Location = New System.Drawing.Point(177, 344)
        Me.grpTipo.Name = "grpTipo"
        Me.grpTipo.Size = New System.Drawing.Size(290, 51)
        Me.grpTipo.TabIndex = 22
        Me.grpTipo.TabStop = False
        Me.grpTipo.Text = "Tipo de Resíduo"
        '
        'rbSanitario
        '
        Me.rbSanitario.AutoSize = True
        Me.rbSanitario.Location = New System.Drawing.Point(199, 20)
        Me.rbSanitario.Name = "rbSanitario"
        Me.rbSanitario.Size = New System.Drawing.Size(76, 19)
        Me.rbSanitario.TabIndex = 12
        Me.rbSanitario.TabStop = True
        Me.rbSanitario.Text = "Sanitário"
        Me.rbSanitario.UseVisualStyleBackColor = True
        '
        'rbIndustrial
        '
        Me.rbIndustrial.AutoSize = True
        Me.rbIndustrial.Location = New System.Drawing.Point(109, 20)
        Me.rbIndustrial.Name = "rbIndustrial"
        Me.rbIndustrial.Size = New System.Drawing.Size(78, 19)
        Me.rbIndustrial.TabIndex = 11
        Me.rbIndustrial.TabStop = True
        Me.rbIndustrial.Text = "Industrial"
        Me.rbIndustrial.UseVisualStyleBackColor = True
        '
        'rbHospitalar
        '
        Me.rbHospitalar.AutoSize = True
        Me.rbHospitalar.Location = New System.Drawing.Point(18, 20)
        Me.rbHospitalar.Name = "rbHospitalar"
        Me.rbHospitalar.Size = New System.Drawing.Size(83, 19)
        Me.rbHospitalar.TabIndex = 10
        Me.rbHospitalar.TabStop = True
        Me.rbHospitalar.Text = "Hospitalar"
        Me.rbHospitalar.UseVisualStyleBackColor = True
        '
        'grpPontoColeta
        '
        Me.grpPontoColeta.Controls.Add(Me.txtPontoColeta)
        Me.grpPontoColeta.ForeColor = System.Drawing.Color.Navy
        Me.grpPontoColeta.Location = New System.Drawing.Point(473, 344)
        Me.grpPontoColeta.Name = "grpPontoColeta"
        Me.grpPontoColeta.Size = New System.Drawing.Size(463, 51)
        Me.grpPontoColeta.TabIndex = 23
        Me.grpPontoColeta.TabStop = False
        Me.grpPontoColeta.Text = "Ponto de Coleta"
        '
        'txtPontoColeta
        '
        Me.txtPontoColeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPontoColeta.Location = New System.Drawing.Point(9, 20)
        Me.txtPontoColeta.MaxLength = 100
        Me.txtPontoColeta.Multiline = True
        Me.txtPontoColeta.Name = "txtPontoColeta"
        Me.txtPontoColeta.Size = New System.Drawing.Size(448, 20)
        Me.txtPontoColeta.TabIndex = 12
        '
        'grpRegiao
        '
        Me.grpRegiao.Controls.Add(Me.cboRegiao)
        Me.grpRegiao.ForeColor = System.Drawing.Color.Navy
        Me.grpRegiao.Location = New System.Drawing.Point(18, 401)
        Me.grpRegiao.Name = "grpRegiao"
        Me.grpRegiao.Size = New System.Drawing.Size(449, 61)
        Me.grpRegiao.TabIndex = 24
        Me.grpRegiao.TabStop = False
        Me.grpRegiao.Text = "Região (Localidade) "
        '
        'cboRegiao
        '
        Me.cboRegiao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegiao.FormattingEnabled = True
        Me.cboRegiao.Items.AddRange(New Object() {"Escolha Opção"})
        Me.cboRegiao.Location = New System.Drawing.Point(6, 20)
        Me.cboRegiao.Name = "cboRegiao"
        Me.cboRegiao.Size = New System.Drawing.Size(421, 23)
        Me.cboRegiao.TabIndex = 13
        '
        'grpPeriodo
        '
        Me.grpPeriodo.Controls.Add(Me.Label5)
        Me.grpPeriodo.Controls.Add(Me.Label4)
        Me.grpPeriodo.Controls.Add(Me.Label3)
        Me.grpPeriodo.Controls.Add(Me.Label2)
        Me.grpPeriodo.Controls.Add(Me.txtDDf)
        Me.grpPeriodo.Controls.Add(Me.txtDDi)
        Me.grpPeriodo.ForeColor = System.Drawing.Color.Navy
        Me.grpPeriodo.Location = New System.Drawing.Point(473, 401)
        Me.grpPeriodo.Name = "grpPeriodo"
        Me.grpPeriodo.Size = New System.Drawing.Size(236, 61)
        Me.grpPeriodo.TabIndex = 25
        Me.grpPeriodo.TabStop = False
        Me.grpPeriodo.Text = "Período Coleta"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(124, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 15)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "(DD):"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(123, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 15)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "FINAL"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "(DD):"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 15)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "INICIAL "
        '
        'txtDDf
        '
        Me.txtDDf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDDf.Location = New System.Drawing.Point(168, 26)
        Me.txtDDf.MaxLength = 2
        Me.txtDDf.Multiline = True
        Me.txtDDf.Name = "txtDDf"
        Me.txtDDf.Size = New System.Drawing.Size(39, 17)
        Me.txtDDf.TabIndex = 15
        '
        'txtDDi
        '
        Me.txtDDi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDDi.Location = New System.Drawing.Point(69, 26)
        Me.txtDDi.MaxLength = 2
        Me.txtDDi.Multiline = True
        Me.txtDDi.Name = "txtDDi"
        Me.txtDDi.Size = New System.Drawing.Size(39, 17)
        Me.txtDDi.TabIndex = 14
        '
        'grpCodigo
        '
        Me.grpCodigo.Controls.Add(Me.txtCodigocei)
        Me.grpCodigo.ForeColor = System.Drawing.Color.Navy
        Me.grpCodigo.Location = New System.Drawing.Point(715, 401)
        Me.grpCodigo.Name = "grpCodigo"
        Me.grpCodigo.Size = New System.Drawing.Size(221, 61)
        Me.grpCodigo.TabIndex = 26
        Me.grpCodigo.TabStop = False
        Me.grpCodigo.Text = "Código Cei"
        '
        'txtCodigocei
        '
        Me.txtCodigocei.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCodigocei.Location = New System.Drawing.Point(6, 26)
        Me.txtCodigocei.MaxLength = 15
        Me.txtCodigocei.Multiline = True
        Me.txtCodigocei.Name = "txtCodigocei"
        Me.txtCodigocei.Size = New System.Drawing.Size(209, 17)
        Me.txtCodigocei.TabIndex = 16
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
        'grpEndereco
        '
        Me.grpEndereco.Controls.Add(Me.txtEndereco)
        Me.grpEndereco.ForeColor = System.Drawing.Color.Navy
        Me.grpEndereco.Location = New System.Drawing.Point(18, 468)
        Me.grpEndereco.Name = "grpEndereco"
        Me.grpEndereco.Size = New System.Drawing.Size(449, 51)
        Me.grpEndereco.TabIndex = 32
        Me.grpEndereco.TabStop = False
        Me.grpEndereco.Text = "Endereço"
        '
        'txtEndereco
        '
        Me.txtEndereco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEndereco.Location = New System.Drawing.Point(9, 20)
        Me.txtEndereco.MaxLength = 100
        Me.txtEndereco.Multiline = True
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Size = New System.Drawing.Size(433, 20)
        Me.txtEndereco.TabIndex = 17
        '
        'grpCidade
        '
        Me.grpCidade.Controls.Add(Me.txtCidade)
        Me.grpCidade.ForeColor = System.Drawing.Color.Navy
        Me.grpCidade.Location = New System.Drawing.Point(473, 525)
        Me.grpCidade.Name = "grpCidade"
        Me.grpCidade.Size = New System.Drawing.Size(463, 51)
        Me.grpCidade.TabIndex = 33
        Me.grpCidade.TabStop = False
        Me.grpCidade.Text = "Cidade"
        '
        'txtCidade
        '
        Me.txtCidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCidade.Location = New System.Drawing.Point(9, 20)
        Me.txtCidade.MaxLength = 40
        Me.txtCidade.Multiline = True
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Size = New System.Drawing.Size(443, 20)
        Me.txtCidade.TabIndex = 23
        '
        'grpNumero
        '
        Me.grpNumero.Controls.Add(Me.txtNumero)
        Me.grpNumero.ForeColor = System.Drawing.Color.Navy
        Me.grpNumero.Location = New System.Drawing.Point(473, 468)
        Me.grpNumero.Name = "grpNumero"
        Me.grpNumero.Size = New System.Drawing.Size(117, 51)
        Me.grpNumero.TabIndex = 24
        Me.grpNumero.TabStop = False
        Me.grpNumero.Text = "Número"
        '
        'txtNumero
        '
        Me.txtNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNumero.Location = New System.Drawing.Point(9, 20)
        Me.txtNumero.MaxLength = 17
        Me.txtNumero.Multiline = True
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(99, 20)
        Me.txtNumero.TabIndex = 18
        '
        'grpBairro
        '
        Me.grpBairro.Controls.Add(Me.txtBairro)
        Me.grpBairro.ForeColor = System.Drawing.Color.Navy
        Me.grpBairro.Location = New System.Drawing.Point(18, 525)
        Me.grpBairro.Name = "grpBairro"
        Me.grpBairro.Size = New System.Drawing.Size(449, 51)
        Me.grpBairro.TabIndex = 24
        Me.grpBairro.TabStop = False
        Me.grpBairro.Text = "Bairro"
        '
        'txtBairro
        '
        Me.txtBairro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBairro.Location = New System.Drawing.Point(9, 20)
        Me.txtBairro.MaxLength = 40
        Me.txtBairro.Multiline = True
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Size = New System.Drawing.Size(433, 20)
        Me.txtBairro.TabIndex = 22
        '
        'grpCep
        '
        Me.grpCep.Controls.Add(Me.txtCep)
        Me.grpCep.ForeColor = System.Drawing.Color.Navy
        Me.grpCep.Location = New System.Drawing.Point(758, 468)
        Me.grpCep.Name = "grpCep"
        Me.grpCep.Size = New System.Drawing.Size(108, 51)
        Me.grpCep.TabIndex = 34
        Me.grpCep.TabStop = False
        Me.grpCep.Text = "Cep"
        '
        'txtCep
        '
        Me.txtCep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCep.Location = New System.Drawing.Point(9, 20)
        Me.txtCep.MaxLength = 10
        Me.txtCep.Multiline = True
        Me.txtCep.Name = "txtCep"
        Me.txtCep.Size = New System.Drawing.Size(88, 20)
        Me.txtCep.TabIndex = 20
        '
        'grpComplemento
        '
        Me.grpComplemento.Controls.Add(Me.txtComplemento)
        Me.grpComplemento.ForeColor = System.Drawing.Color.Navy
        Me.grpComplemento.Location = New System.Drawing.Point(596, 468)
        Me.grpComplemento.Name = "grpComplemento"
        Me.grpComplemento.Size = New System.Drawing.Size(156, 51)
        Me.grpComplemento.TabIndex = 25
        Me.grpComplemento.TabStop = False
        Me.grpComplemento.Text = "Complemento"
        '
        'txtComplemento
        '
        Me.txtComplemento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtComplemento.Location = New System.Drawing.Point(9, 20)
        Me.txtComplemento.MaxLength = 50
        Me.txtComplemento.Multiline = True
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Size = New System.Drawing.Size(141, 20)
        Me.txtComplemento.TabIndex = 19
        '
        'grpUf
        '
        Me.grpUf.Controls.Add(Me.txtUf)
        Me.grpUf.ForeColor = System.Drawing.Color.Navy
        Me.grpUf.Location = New System.Drawing.Point(872, 468)
        Me.grpUf.Name = "grpUf"
        Me.grpUf.Size = New System.Drawing.Size(64, 51)
        Me.grpUf.TabIndex = 35
        Me.grpUf.TabStop = False
        Me.grpUf.Text = "UF"
        '
        'txtUf
        '
        Me.txtUf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUf.Location = New System.Drawing.Point(9, 20)
        Me.txtUf.MaxLength = 2
        Me.txtUf.Multiline = True
        Me.txtUf.Name = "txtUf"
        Me.txtUf.Size = New System.Drawing.Size(42, 20)
        Me.txtUf.TabIndex = 21
        '
        'grpDocumento
        '
        Me.grpDocumento.Controls.Add(Me.txtDocumento)
        Me.grpDocumento.ForeColor = System.Drawing.Color.Navy
        Me.grpDocumento.Location = New System.Drawing.Point(18, 582)
        Me.grpDocumento.Name = "grpDocumento"
        Me.grpDocumento.Size = New System.Drawing.Size(449, 112)
        Me.grpDocumento.TabIndex = 37
        Me.grpDocumento.TabStop = False
        Me.grpDocumento.Text = "Documento"
        '
        'txtDocumento
        '
        Me.txtDocumento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDocumento.Location = New System.Drawing.Point(9, 20)
        Me.txtDocumento.MaxLength = 500
        Me.txtDocumento.Multiline = True
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.Size = New System.Drawing.Size(433, 80)
        Me.txtDocumento.TabIndex = 24
        '
        'grpColeta
        '
        Me.grpColeta.Controls.Add(Me.txtColeta)
        Me.grpColeta.ForeColor = System.Drawing.Color.Navy
        Me.grpColeta.Location = New System.Drawing.Point(473, 582)
        Me.grpColeta.Name = "grpColeta"
        Me.grpColeta.Size = New System.Drawing.Size(463, 112)
        Me.grpColeta.TabIndex = 38
        Me.grpColeta.TabStop = False
        Me.grpColeta.Text = "Coleta"
        '
        'txtColeta
        '
        Me.txtColeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtColeta.Location = New System.Drawing.Point(9, 20)
        Me.txtColeta.MaxLength = 500
        Me.txtColeta.Multiline = True
        Me.txtColeta.Name = "txtColeta"
        Me.txtColeta.Size = New System.Drawing.Size(443, 80)
        Me.txtColeta.TabIndex = 25
        '
        'btnItemsdaColeta
        '
        Me.btnItemsdaColeta.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireito
        Me.btnItemsdaColeta.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioEsquerdo
        Me.btnItemsdaColeta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnItemsdaColeta.CorFonte = System.Drawing.Color.Navy
        Me.btnItemsdaColeta.CorFonteClick = System.Drawing.Color.Navy
        Me.btnItemsdaColeta.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnItemsdaColeta.CorFonteHover = System.Drawing.Color.Navy
        Me.btnItemsdaColeta.CorFrente1 = System.Drawing.Color.White
        Me.btnItemsdaColeta.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnItemsdaColeta.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnItemsdaColeta.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnItemsdaColeta.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnItemsdaColeta.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnItemsdaColeta.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnItemsdaColeta.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnItemsdaColeta.CorFundo = System.Drawing.Color.DarkGray
        Me.btnItemsdaColeta.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnItemsdaColeta.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnItemsdaColeta.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnItemsdaColeta.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnItemsdaColeta.CorSombraClick = System.Drawing.Color.Gray
        Me.btnItemsdaColeta.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnItemsdaColeta.CorSombraHover = System.Drawing.Color.White
        Me.btnItemsdaColeta.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnItemsdaColeta.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnItemsdaColeta.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnItemsdaColeta.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnItemsdaColeta.Imagem = My.Resources.Resources.Documento
        Me.btnItemsdaColeta.Location = New System.Drawing.Point(136, 700)
        Me.btnItemsdaColeta.Name = "btnItemsdaColeta"
        Me.btnItemsdaColeta.RedimensionarImagem = True
        Me.btnItemsdaColeta.Size = New System.Drawing.Size(195, 25)
        Me.btnItemsdaColeta.TabIndex = 26
        Me.btnItemsdaColeta.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnItemsdaColeta.Texto = "Itens do Documento"
        '
        'btnEndereco
        '
        Me.btnEndereco.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireito
        Me.btnEndereco.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioEsquerdo
        Me.btnEndereco.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEndereco.CorFonte = System.Drawing.Color.Navy
        Me.btnEndereco.CorFonteClick = System.Drawing.Color.Navy
        Me.btnEndereco.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnEndereco.CorFonteHover = System.Drawing.Color.Navy
        Me.btnEndereco.CorFrente1 = System.Drawing.Color.White
        Me.btnEndereco.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnEndereco.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnEndereco.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnEndereco.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnEndereco.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnEndereco.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnEndereco.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnEndereco.CorFundo = System.Drawing.Color.DarkGray
        Me.btnEndereco.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnEndereco.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnEndereco.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnEndereco.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEndereco.CorSombraClick = System.Drawing.Color.Gray
        Me.btnEndereco.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnEndereco.CorSombraHover = System.Drawing.Color.White
        Me.btnEndereco.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnEndereco.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnEndereco.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnEndereco.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnEndereco.Imagem = My.Resources.Resources.Novo
        Me.btnEndereco.Location = New System.Drawing.Point(337, 700)
        Me.btnEndereco.Name = "btnEndereco"
        Me.btnEndereco.RedimensionarImagem = True
        Me.btnEndereco.Size = New System.Drawing.Size(152, 25)
        Me.btnEndereco.TabIndex = 27
        Me.btnEndereco.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnEndereco.Texto = "Outro Endereço"
        '
        'btnAdd
        '
        Me.btnAdd.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireito
        Me.btnAdd.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioEsquerdo
        Me.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAdd.CorFonte = System.Drawing.Color.Navy
        Me.btnAdd.CorFonteClick = System.Drawing.Color.Navy
        Me.btnAdd.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnAdd.CorFonteHover = System.Drawing.Color.Navy
        Me.btnAdd.CorFrente1 = System.Drawing.Color.White
        Me.btnAdd.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnAdd.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnAdd.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnAdd.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnAdd.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnAdd.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnAdd.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnAdd.CorFundo = System.Drawing.Color.DarkGray
        Me.btnAdd.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnAdd.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnAdd.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnAdd.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAdd.CorSombraClick = System.Drawing.Color.Gray
        Me.btnAdd.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnAdd.CorSombraHover = System.Drawing.Color.White
        Me.btnAdd.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Imagem = My.Resources.Resources.Adicionar
        Me.btnAdd.Location = New System.Drawing.Point(495, 700)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RedimensionarImagem = True
        Me.btnAdd.Size = New System.Drawing.Size(110, 25)
        Me.btnAdd.TabIndex = 28
        Me.btnAdd.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnAdd.Texto = "Adicionar "
        '
        'btnLimpar
        '
        Me.btnLimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireito
        Me.btnLimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioEsquerdo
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
        Me.btnLimpar.Location = New System.Drawing.Point(833, 700)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.RedimensionarImagem = True
        Me.btnLimpar.Size = New System.Drawing.Size(103, 25)
        Me.btnLimpar.TabIndex = 31
        Me.btnLimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnLimpar.Texto = "Limpar"
        '
        'btnSair
        '
        Me.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireito
        Me.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioEsquerdo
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
        Me.btnSair.Location = New System.Drawing.Point(721, 700)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(105, 25)
        Me.btnSair.TabIndex = 30
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSair.Texto = "Sair"
        '
        'btnSalvar
        '
        Me.btnSalvar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireito
        Me.btnSalvar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioEsquerdo
        Me.btnSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSalvar.CorFonte = System.Drawing.Color.Navy
        Me.btnSalvar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnSalvar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnSalvar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnSalvar.CorFrente1 = System.Drawing.Color.White
        Me.btnSalvar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnSalvar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnSalvar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnSalvar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnSalvar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnSalvar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnSalvar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnSalvar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnSalvar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnSalvar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnSalvar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnSalvar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSalvar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnSalvar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnSalvar.CorSombraHover = System.Drawing.Color.White
        Me.btnSalvar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalvar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalvar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalvar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalvar.Imagem = My.Resources.Resources.Salvar
        Me.btnSalvar.Location = New System.Drawing.Point(611, 700)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.RedimensionarImagem = True
        Me.btnSalvar.Size = New System.Drawing.Size(104, 25)
        Me.btnSalvar.TabIndex = 29
        Me.btnSalvar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSalvar.Texto = "Salvar"
        '
        'btnConsulta
        '
        Me.btnConsulta.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.MeioDireito
        Me.btnConsulta.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.MeioEsquerdo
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
        Me.btnConsulta.Imagem = My.Resources.Resources.Pesquisar
        Me.btnConsulta.Location = New System.Drawing.Point(740, 88)
        Me.btnConsulta.Name = "btnConsulta"
        Me.btnConsulta.RedimensionarImagem = True
        Me.btnConsulta.Size = New System.Drawing.Size(190, 27)
        Me.btnConsulta.TabIndex = 3
        Me.btnConsulta.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnConsulta.Texto = "Consultar Coleta"
        '
        'frmCadColeta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(954, 749)
        Me.Controls.Add(Me.btnItemsdaColeta)
        Me.Controls.Add(Me.grpColeta)
        Me.Controls.Add(Me.grpDocumento)
        Me.Controls.Add(Me.btnEndereco)
        Me.Controls.Add(Me.grpUf)
        Me.Controls.Add(Me.grpComplemento)
        Me.Controls.Add(Me.grpCep)
        Me.Controls.Add(Me.grpNumero)
        Me.Controls.Add(Me.grpBairro)
        Me.Controls.Add(Me.grpCidade)
        Me.Controls.Add(Me.grpEndereco)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnLimpar)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnSalvar)
        Me.Controls.Add(Me.grpCodigo)
        Me.Controls.Add(Me.grpPeriodo)
        Me.Controls.Add(Me.grpRegiao)
        Me.Controls.Add(Me.grpPontoColeta)
        Me.Controls.Add(Me.grpTipo)
        Me.Controls.Add(Me.grpTelefone)
        Me.Controls.Add(Me.grpContato)
        Me.Controls.Add(Me.grpId)
        Me.Controls.Add(Me.grpDiasCo)
        Me.Controls.Add(Me.grpStatus)
        Me.Controls.Add(Me.btnConsulta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPesquisar)
        Me.Controls.Add(Me.cboSelecionar)
        Me.Controls.Add(Me.lblSELECIONE)
        Me.Controls.Add(Me.dgvConsulta)
        Me.Controls.Add(Me.Titulo1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCadColeta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.dgvConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStatus.ResumeLayout(False)
        Me.grpDiasCo.ResumeLayout(False)
        Me.grpId.ResumeLayout(False)
        Me.grpId.PerformLayout()
        Me.grpContato.ResumeLayout(False)
        Me.grpContato.PerformLayout()
        Me.grpTelefone.ResumeLayout(False)
        Me.grpTelefone.PerformLayout()
        Me.grpTipo.ResumeLayout(False)
        Me.grpTipo.PerformLayout()
        Me.grpPontoColeta.ResumeLayout(False)
        Me.grpPontoColeta.PerformLayout()
        Me.grpRegiao.ResumeLayout(False)
        Me.grpPeriodo.ResumeLayout(False)
        Me.grpPeriodo.PerformLayout()
        Me.grpCodigo.ResumeLayout(False)
        Me.grpCodigo.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.grpEndereco.ResumeLayout(False)
        Me.grpEndereco.PerformLayout()
        Me.grpCidade.ResumeLayout(False)
        Me.grpCidade.PerformLayout()
        Me.grpNumero.ResumeLayout(False)
        Me.grpNumero.PerformLayout()
        Me.grpBairro.ResumeLayout(False)
        Me.grpBairro.PerformLayout()
        Me.grpCep.ResumeLayout(False)
        Me.grpCep.PerformLayout()
        Me.grpComplemento.ResumeLayout(False)
        Me.grpComplemento.PerformLayout()
        Me.grpUf.ResumeLayout(False)
        Me.grpUf.PerformLayout()
        Me.grpDocumento.ResumeLayout(False)
        Me.grpDocumento.PerformLayout()
        Me.grpColeta.ResumeLayout(False)
        Me.grpColeta.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents dgvConsulta As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPesquisar As System.Windows.Forms.TextBox
    Friend WithEvents cboSelecionar As System.Windows.Forms.ComboBox
    Friend WithEvents lblSELECIONE As System.Windows.Forms.Label
    Friend WithEvents btnConsulta As sa_glo_Componentes.Botao
    Friend WithEvents grpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents grpDiasCo As System.Windows.Forms.GroupBox
    Friend WithEvents cboDias As System.Windows.Forms.ComboBox
    Friend WithEvents grpId As System.Windows.Forms.GroupBox
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents grpContato As System.Windows.Forms.GroupBox
    Friend WithEvents txtContato As System.Windows.Forms.TextBox
    Friend WithEvents grpTelefone As System.Windows.Forms.GroupBox
    Friend WithEvents lblhifen As System.Windows.Forms.Label
    Friend WithEvents txtDDD As System.Windows.Forms.TextBox
    Friend WithEvents txtTelefone As System.Windows.Forms.TextBox
    Friend WithEvents grpTipo As System.Windows.Forms.GroupBox
    Friend WithEvents rbIndustrial As System.Windows.Forms.RadioButton
    Friend WithEvents rbHospitalar As System.Windows.Forms.RadioButton
    Friend WithEvents grpPontoColeta As System.Windows.Forms.GroupBox
    Friend WithEvents txtPontoColeta As System.Windows.Forms.TextBox
    Friend WithEvents grpRegiao As System.Windows.Forms.GroupBox
    Friend WithEvents cboRegiao As System.Windows.Forms.ComboBox
    Friend WithEvents grpPeriodo As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDDf As System.Windows.Forms.TextBox
    Friend WithEvents txtDDi As System.Windows.Forms.TextBox
    Friend WithEvents grpCodigo As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodigocei As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvar As sa_glo_Componentes.Botao
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents btnLimpar As sa_glo_Componentes.Botao
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncluirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlterarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimparToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAdd As sa_glo_Componentes.Botao
    Friend WithEvents grpEndereco As System.Windows.Forms.GroupBox
    Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
    Friend WithEvents grpCidade As System.Windows.Forms.GroupBox
    Friend WithEvents txtCidade As System.Windows.Forms.TextBox
    Friend WithEvents grpNumero As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents grpBairro As System.Windows.Forms.GroupBox
    Friend WithEvents txtBairro As System.Windows.Forms.TextBox
    Friend WithEvents grpCep As System.Windows.Forms.GroupBox
    Friend WithEvents txtCep As System.Windows.Forms.TextBox
    Friend WithEvents grpComplemento As System.Windows.Forms.GroupBox
    Friend WithEvents txtComplemento As System.Windows.Forms.TextBox
    Friend WithEvents grpUf As System.Windows.Forms.GroupBox
    Friend WithEvents txtUf As System.Windows.Forms.TextBox
    Friend WithEvents btnEndereco As sa_glo_Componentes.Botao
    Friend WithEvents grpDocumento As System.Windows.Forms.GroupBox
    Friend WithEvents txtDocumento As System.Windows.Forms.TextBox
    Friend WithEvents grpColeta As System.Windows.Forms.GroupBox
    Friend WithEvents txtColeta As System.Windows.Forms.TextBox
    Friend WithEvents btnItemsdaColeta As sa_glo_Componentes.Botao
    Friend WithEvents rbSanitario As System.Windows.Forms.RadioButton
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
