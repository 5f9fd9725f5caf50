<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmgrpempresa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmgrpempresa))
        Me.dgvconsulta = New System.Windows.Forms.DataGridView()
        Me.CÓDIGO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCRIÇÃO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DATAINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HORAINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HORAATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DATAATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbl = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.lbldescrição = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairEscToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.btnsalvar = New sa_glo_Componentes.Botao()
        Me.btnpesquiar = New sa_glo_Componentes.Botao()
        CType(Me.dgvconsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvconsulta
        '
        Me.dgvconsulta.AllowUserToAddRows = False
        Me.dgvconsulta.AllowUserToDeleteRows = False
        Me.dgvconsulta.BackgroundColor = System.Drawing.Color.White
        Me.dgvconsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvconsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CÓDIGO, Me.DESCRIÇÃO, Me.DATAINC, Me.HORAINC, Me.HORAATU, Me.DATAATU})
        Me.dgvconsulta.Location = New System.Drawing.Point(12, 155)
        Me.dgvconsulta.Name = "dgvconsulta"
        Me.dgvconsulta.ReadOnly = True
        Me.dgvconsulta.Size = New System.Drawing.Size(746, 173)
        Me.dgvconsulta.TabIndex = 0
        '
        'CÓDIGO
        '
        Me.CÓDIGO.HeaderText = "CÓDIGO"
        Me.CÓDIGO.Name = "CÓDIGO"
        Me.CÓDIGO.ReadOnly = True
        '
        'DESCRIÇÃO
        '
        Me.DESCRIÇÃO.HeaderText = "DESCRIÇÃO"
        Me.DESCRIÇÃO.Name = "DESCRIÇÃO"
        Me.DESCRIÇÃO.ReadOnly = True
        Me.DESCRIÇÃO.Width = 200
        '
        'DATAINC
        '
        Me.DATAINC.HeaderText = "DATAINC"
        Me.DATAINC.Name = "DATAINC"
        Me.DATAINC.ReadOnly = True
        '
        'HORAINC
        '
        Me.HORAINC.HeaderText = "HORAINC"
        Me.HORAINC.Name = "HORAINC"
        Me.HORAINC.ReadOnly = True
        '
        'HORAATU
        '
        Me.HORAATU.HeaderText = "HORAATU"
        Me.HORAATU.Name = "HORAATU"
        Me.HORAATU.ReadOnly = True
        '
        'DATAATU
        '
        Me.DATAATU.HeaderText = "DATAATU"
        Me.DATAATU.Name = "DATAATU"
        Me.DATAATU.ReadOnly = True
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl.ForeColor = System.Drawing.Color.Navy
        Me.lbl.Location = New System.Drawing.Point(36, 74)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(52, 15)
        Me.lbl.TabIndex = 14
        Me.lbl.Text = "CÓDIGO"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(36, 94)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(66, 21)
        Me.txtCodigo.TabIndex = 13
        '
        'lbldescrição
        '
        Me.lbldescrição.AutoSize = True
        Me.lbldescrição.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbldescrição.ForeColor = System.Drawing.Color.Navy
        Me.lbldescrição.Location = New System.Drawing.Point(132, 74)
        Me.lbldescrição.Name = "lbldescrição"
        Me.lbldescrição.Size = New System.Drawing.Size(74, 15)
        Me.lbldescrição.TabIndex = 12
        Me.lbldescrição.Text = "DESCRIÇÃO"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(135, 94)
        Me.txtDescricao.MaxLength = 100
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(402, 21)
        Me.txtDescricao.TabIndex = 1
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
        Me.Titulo1.TabIndex = 18
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Manutenção dos grupos de contrato"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.AtualizaçãoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(139, 48)
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairEscToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'SairEscToolStripMenuItem
        '
        Me.SairEscToolStripMenuItem.Name = "SairEscToolStripMenuItem"
        Me.SairEscToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SairEscToolStripMenuItem.Text = "Sair                    [Esc]"
        '
        'AtualizaçãoToolStripMenuItem
        '
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlterarToolStripMenuItem, Me.IncluirToolStripMenuItem, Me.LimparToolStripMenuItem})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização "
        '
        'AlterarToolStripMenuItem
        '
        Me.AlterarToolStripMenuItem.Name = "AlterarToolStripMenuItem"
        Me.AlterarToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AlterarToolStripMenuItem.Text = "Alterar                   [Ctrl+A]"
        '
        'IncluirToolStripMenuItem
        '
        Me.IncluirToolStripMenuItem.Name = "IncluirToolStripMenuItem"
        Me.IncluirToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.IncluirToolStripMenuItem.Text = "Incluir                    [Ctrl+I]"
        '
        'LimparToolStripMenuItem
        '
        Me.LimparToolStripMenuItem.Name = "LimparToolStripMenuItem"
        Me.LimparToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.LimparToolStripMenuItem.Text = "Limpar                  [Ctrl+M]"
        '
        'btnsair
        '
        Me.btnsair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnsair.Location = New System.Drawing.Point(647, 345)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.RedimensionarImagem = True
        Me.btnsair.Size = New System.Drawing.Size(98, 23)
        Me.btnsair.TabIndex = 4
        Me.btnsair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsair.Texto = "Sair"
        '
        'btnsalvar
        '
        Me.btnsalvar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnsalvar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnsalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnsalvar.CorFonte = System.Drawing.Color.Navy
        Me.btnsalvar.CorFonteClick = System.Drawing.Color.Navy
        Me.btnsalvar.CorFonteFocus = System.Drawing.Color.Navy
        Me.btnsalvar.CorFonteHover = System.Drawing.Color.Navy
        Me.btnsalvar.CorFrente1 = System.Drawing.Color.White
        Me.btnsalvar.CorFrente2 = System.Drawing.Color.LightGray
        Me.btnsalvar.CorFrenteClick1 = System.Drawing.Color.White
        Me.btnsalvar.CorFrenteClick2 = System.Drawing.Color.SteelBlue
        Me.btnsalvar.CorFrenteFocus1 = System.Drawing.Color.White
        Me.btnsalvar.CorFrenteFocus2 = System.Drawing.Color.LightGray
        Me.btnsalvar.CorFrenteHover1 = System.Drawing.Color.White
        Me.btnsalvar.CorFrenteHover2 = System.Drawing.Color.LightBlue
        Me.btnsalvar.CorFundo = System.Drawing.Color.DarkGray
        Me.btnsalvar.CorFundoClick = System.Drawing.Color.CornflowerBlue
        Me.btnsalvar.CorFundoFocus = System.Drawing.Color.DarkGray
        Me.btnsalvar.CorFundoHover = System.Drawing.Color.DarkGray
        Me.btnsalvar.CorSombra = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnsalvar.CorSombraClick = System.Drawing.Color.Gray
        Me.btnsalvar.CorSombraFocus = System.Drawing.Color.Blue
        Me.btnsalvar.CorSombraHover = System.Drawing.Color.White
        Me.btnsalvar.FonteClick = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsalvar.FonteFocus = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsalvar.FonteHover = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsalvar.FonteNormal = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnsalvar.Imagem = My.Resources.Resources.Salvar
        Me.btnsalvar.Location = New System.Drawing.Point(515, 345)
        Me.btnsalvar.Name = "btnsalvar"
        Me.btnsalvar.RedimensionarImagem = True
        Me.btnsalvar.Size = New System.Drawing.Size(98, 23)
        Me.btnsalvar.TabIndex = 3
        Me.btnsalvar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsalvar.Texto = "Salvar"
        '
        'btnpesquiar
        '
        Me.btnpesquiar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnpesquiar.Location = New System.Drawing.Point(600, 92)
        Me.btnpesquiar.Name = "btnpesquiar"
        Me.btnpesquiar.RedimensionarImagem = True
        Me.btnpesquiar.Size = New System.Drawing.Size(116, 23)
        Me.btnpesquiar.TabIndex = 2
        Me.btnpesquiar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnpesquiar.Texto = "Pesquisar"
        '
        'Frmgrpempresa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(773, 405)
        Me.Controls.Add(Me.Titulo1)
        Me.Controls.Add(Me.btnsair)
        Me.Controls.Add(Me.btnsalvar)
        Me.Controls.Add(Me.btnpesquiar)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.lbldescrição)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.dgvconsulta)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Frmgrpempresa"
        Me.Text = "Frmgrpempresa"
        CType(Me.dgvconsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvconsulta As DataGridView
    Friend WithEvents lbl As Label
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents lbldescrição As Label
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents btnpesquiar As sa_glo_Componentes.Botao
    Friend WithEvents btnsalvar As sa_glo_Componentes.Botao
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SairEscToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AtualizaçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlterarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncluirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LimparToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CÓDIGO As DataGridViewTextBoxColumn
    Friend WithEvents DESCRIÇÃO As DataGridViewTextBoxColumn
    Friend WithEvents DATAINC As DataGridViewTextBoxColumn
    Friend WithEvents HORAINC As DataGridViewTextBoxColumn
    Friend WithEvents HORAATU As DataGridViewTextBoxColumn
    Friend WithEvents DATAATU As DataGridViewTextBoxColumn
End Class
