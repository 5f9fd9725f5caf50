<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCapturaRecipiente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCapturaRecipiente))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.grdCaptura = New System.Windows.Forms.DataGridView()
        Me.Código = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPesquisar = New sa_glo_Componentes.Botao()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAvanca = New sa_glo_Componentes.Botao()
        Me.btnFinal = New sa_glo_Componentes.Botao()
        Me.btnRetorna = New sa_glo_Componentes.Botao()
        Me.btnInicio = New sa_glo_Componentes.Botao()
        Me.btnCapturar = New sa_glo_Componentes.Botao()
        Me.btnSair = New sa_glo_Componentes.Botao()
        CType(Me.grdCaptura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Titulo1
        '
        Me.Titulo1.BackColor = System.Drawing.Color.Navy
        Me.Titulo1.BordaAutomatica = True
        Me.Titulo1.ComMenu = False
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
        Me.Titulo1.Titulo = "Captura Recipiente"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'grdCaptura
        '
        Me.grdCaptura.AllowUserToAddRows = False
        Me.grdCaptura.AllowUserToDeleteRows = False
        Me.grdCaptura.AllowUserToResizeColumns = False
        Me.grdCaptura.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Navy
        Me.grdCaptura.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdCaptura.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCaptura.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdCaptura.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCaptura.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Código, Me.Column1, Me.Column3, Me.Column4, Me.Column5})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCaptura.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdCaptura.Location = New System.Drawing.Point(12, 244)
        Me.grdCaptura.MultiSelect = False
        Me.grdCaptura.Name = "grdCaptura"
        Me.grdCaptura.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCaptura.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdCaptura.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdCaptura.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCaptura.Size = New System.Drawing.Size(927, 320)
        Me.grdCaptura.TabIndex = 1
        '
        'Código
        '
        Me.Código.HeaderText = "Código"
        Me.Código.Name = "Código"
        Me.Código.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column1.HeaderText = "Descrição"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Disponível"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "Qtd. Estoque"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "Valor"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(6, 53)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(182, 21)
        Me.txtCodigo.TabIndex = 4
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(214, 53)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(351, 21)
        Me.txtDesc.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(7, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Código:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPesquisar)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCodigo)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(12, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(927, 100)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtros:"
        '
        'btnPesquisar
        '
        Me.btnPesquisar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.eEsquerda
        Me.btnPesquisar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.eDireita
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
        Me.btnPesquisar.Location = New System.Drawing.Point(779, 35)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.RedimensionarImagem = True
        Me.btnPesquisar.Size = New System.Drawing.Size(129, 39)
        Me.btnPesquisar.TabIndex = 8
        Me.btnPesquisar.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnPesquisar.Texto = "Pesquisar"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(211, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Descrição:"
        '
        'btnAvanca
        '
        Me.btnAvanca.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.eEsquerda
        Me.btnAvanca.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.eDireita
        Me.btnAvanca.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAvanca.CorFonte = System.Drawing.Color.Navy
        Me.btnAvanca.CorFonteClick = System.Drawing.Color.Navy
        Me.btnAvanca.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnAvanca.CorFonteHover = System.Drawing.Color.Navy
        Me.btnAvanca.CorFrente1 = System.Drawing.Color.White
        Me.btnAvanca.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnAvanca.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnAvanca.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnAvanca.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnAvanca.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnAvanca.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnAvanca.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnAvanca.CorFundo = System.Drawing.Color.DarkGray
        Me.btnAvanca.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnAvanca.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnAvanca.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnAvanca.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAvanca.CorSombraClick = System.Drawing.Color.Gray
        Me.btnAvanca.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnAvanca.CorSombraHover = System.Drawing.Color.White
        Me.btnAvanca.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvanca.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvanca.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvanca.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvanca.Imagem = My.Resources.Resources.Avancar
        Me.btnAvanca.Location = New System.Drawing.Point(385, 180)
        Me.btnAvanca.Name = "btnAvanca"
        Me.btnAvanca.RedimensionarImagem = True
        Me.btnAvanca.Size = New System.Drawing.Size(150, 40)
        Me.btnAvanca.TabIndex = 11
        Me.btnAvanca.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnAvanca.Texto = "Avança"
        '
        'btnFinal
        '
        Me.btnFinal.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.eEsquerda
        Me.btnFinal.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.eDireita
        Me.btnFinal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnFinal.CorFonte = System.Drawing.Color.Navy
        Me.btnFinal.CorFonteClick = System.Drawing.Color.Navy
        Me.btnFinal.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnFinal.CorFonteHover = System.Drawing.Color.Navy
        Me.btnFinal.CorFrente1 = System.Drawing.Color.White
        Me.btnFinal.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnFinal.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnFinal.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnFinal.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnFinal.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnFinal.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnFinal.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnFinal.CorFundo = System.Drawing.Color.DarkGray
        Me.btnFinal.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnFinal.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnFinal.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnFinal.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFinal.CorSombraClick = System.Drawing.Color.Gray
        Me.btnFinal.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnFinal.CorSombraHover = System.Drawing.Color.White
        Me.btnFinal.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnFinal.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnFinal.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnFinal.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnFinal.Imagem = My.Resources.Resources.Final
        Me.btnFinal.Location = New System.Drawing.Point(577, 180)
        Me.btnFinal.Name = "btnFinal"
        Me.btnFinal.RedimensionarImagem = True
        Me.btnFinal.Size = New System.Drawing.Size(150, 40)
        Me.btnFinal.TabIndex = 11
        Me.btnFinal.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnFinal.Texto = "Final"
        '
        'btnRetorna
        '
        Me.btnRetorna.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.eEsquerda
        Me.btnRetorna.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.eDireita
        Me.btnRetorna.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnRetorna.CorFonte = System.Drawing.Color.Navy
        Me.btnRetorna.CorFonteClick = System.Drawing.Color.Navy
        Me.btnRetorna.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnRetorna.CorFonteHover = System.Drawing.Color.Navy
        Me.btnRetorna.CorFrente1 = System.Drawing.Color.White
        Me.btnRetorna.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnRetorna.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnRetorna.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnRetorna.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnRetorna.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnRetorna.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnRetorna.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnRetorna.CorFundo = System.Drawing.Color.DarkGray
        Me.btnRetorna.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnRetorna.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnRetorna.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnRetorna.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRetorna.CorSombraClick = System.Drawing.Color.Gray
        Me.btnRetorna.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnRetorna.CorSombraHover = System.Drawing.Color.White
        Me.btnRetorna.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRetorna.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRetorna.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRetorna.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRetorna.Imagem = My.Resources.Resources.Retornar
        Me.btnRetorna.Location = New System.Drawing.Point(202, 180)
        Me.btnRetorna.Name = "btnRetorna"
        Me.btnRetorna.RedimensionarImagem = True
        Me.btnRetorna.Size = New System.Drawing.Size(150, 40)
        Me.btnRetorna.TabIndex = 10
        Me.btnRetorna.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnRetorna.Texto = "Retorna"
        '
        'btnInicio
        '
        Me.btnInicio.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.eEsquerda
        Me.btnInicio.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.eDireita
        Me.btnInicio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnInicio.CorFonte = System.Drawing.Color.Navy
        Me.btnInicio.CorFonteClick = System.Drawing.Color.Navy
        Me.btnInicio.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnInicio.CorFonteHover = System.Drawing.Color.Navy
        Me.btnInicio.CorFrente1 = System.Drawing.Color.White
        Me.btnInicio.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnInicio.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnInicio.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnInicio.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnInicio.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnInicio.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnInicio.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnInicio.CorFundo = System.Drawing.Color.DarkGray
        Me.btnInicio.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnInicio.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnInicio.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnInicio.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnInicio.CorSombraClick = System.Drawing.Color.Gray
        Me.btnInicio.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnInicio.CorSombraHover = System.Drawing.Color.White
        Me.btnInicio.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnInicio.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnInicio.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnInicio.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnInicio.Imagem = My.Resources.Resources.Inicio
        Me.btnInicio.Location = New System.Drawing.Point(18, 180)
        Me.btnInicio.Name = "btnInicio"
        Me.btnInicio.RedimensionarImagem = True
        Me.btnInicio.Size = New System.Drawing.Size(150, 40)
        Me.btnInicio.TabIndex = 9
        Me.btnInicio.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnInicio.Texto = "Início"
        '
        'btnCapturar
        '
        Me.btnCapturar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.eEsquerda
        Me.btnCapturar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.eDireita
        Me.btnCapturar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCapturar.CorFonte = System.Drawing.Color.Navy
        Me.btnCapturar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnCapturar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnCapturar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnCapturar.CorFrente1 = System.Drawing.Color.White
        Me.btnCapturar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnCapturar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnCapturar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnCapturar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnCapturar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnCapturar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnCapturar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnCapturar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnCapturar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnCapturar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnCapturar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnCapturar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCapturar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnCapturar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnCapturar.CorSombraHover = System.Drawing.Color.White
        Me.btnCapturar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnCapturar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnCapturar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnCapturar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnCapturar.Imagem = My.Resources.Resources.Captura
        Me.btnCapturar.Location = New System.Drawing.Point(653, 579)
        Me.btnCapturar.Name = "btnCapturar"
        Me.btnCapturar.RedimensionarImagem = True
        Me.btnCapturar.Size = New System.Drawing.Size(130, 35)
        Me.btnCapturar.TabIndex = 3
        Me.btnCapturar.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnCapturar.Texto = "Capturar"
        '
        'btnSair
        '
        Me.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.eEsquerda
        Me.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.eDireita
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
        Me.btnSair.Location = New System.Drawing.Point(809, 579)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(130, 35)
        Me.btnSair.TabIndex = 2
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnSair.Texto = "Sair"
        '
        'frmCapturaRecipiente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(954, 650)
        Me.Controls.Add(Me.btnAvanca)
        Me.Controls.Add(Me.btnFinal)
        Me.Controls.Add(Me.btnRetorna)
        Me.Controls.Add(Me.btnInicio)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCapturar)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grdCaptura)
        Me.Controls.Add(Me.Titulo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCapturaRecipiente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCapturaRecipiente"
        CType(Me.grdCaptura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents grdCaptura As System.Windows.Forms.DataGridView
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents btnCapturar As sa_glo_Componentes.Botao
    Friend WithEvents Código As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPesquisar As sa_glo_Componentes.Botao
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnInicio As sa_glo_Componentes.Botao
    Friend WithEvents btnRetorna As sa_glo_Componentes.Botao
    Friend WithEvents btnFinal As sa_glo_Componentes.Botao
    Friend WithEvents btnAvanca As sa_glo_Componentes.Botao
End Class
