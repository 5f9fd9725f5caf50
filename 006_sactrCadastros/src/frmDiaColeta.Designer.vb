<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiaColeta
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiaColeta))
        Me.LimparCtrlMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcluirCtrlEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.Grpcadastro = New System.Windows.Forms.GroupBox()
        Me.btnExcluir = New sa_glo_Componentes.Botao()
        Me.btnIncluir = New sa_glo_Componentes.Botao()
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.btnlimpar = New sa_glo_Componentes.Botao()
        Me.btnAlterar = New sa_glo_Componentes.Botao()
        Me.lblcodigo = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.lbldescricao = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.lblQtdColetas = New System.Windows.Forms.Label()
        Me.txtQtdColetas = New System.Windows.Forms.TextBox()
        Me.GrpPESQUISA = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPesquisar = New System.Windows.Forms.TextBox()
        Me.btnconsulta = New sa_glo_Componentes.Botao()
        Me.dvgConsulta = New System.Windows.Forms.DataGridView()
        Me.CODIGO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCRICAO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QTD_COLETAS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HRINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Grpcadastro.SuspendLayout()
        Me.GrpPESQUISA.SuspendLayout()
        CType(Me.dvgConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LimparCtrlMToolStripMenuItem
        '
        Me.LimparCtrlMToolStripMenuItem.Name = "LimparCtrlMToolStripMenuItem"
        Me.LimparCtrlMToolStripMenuItem.Text = "Limpar             [Ctrl+M]"
        '
        'IncluirToolStripMenuItem
        '
        Me.IncluirToolStripMenuItem.Name = "IncluirToolStripMenuItem"
        Me.IncluirToolStripMenuItem.Text = "Incluir               [Ctrl+I]"
        '
        'AlterarToolStripMenuItem
        '
        Me.AlterarToolStripMenuItem.Name = "AlterarToolStripMenuItem"
        Me.AlterarToolStripMenuItem.Text = "Alterar              [Ctrl+A]"
        '
        'ExcluirCtrlEToolStripMenuItem
        '
        Me.ExcluirCtrlEToolStripMenuItem.Name = "ExcluirCtrlEToolStripMenuItem"
        Me.ExcluirCtrlEToolStripMenuItem.Text = "Excluir              [Ctrl+E]"
        '
        'AtualizaçãoToolStripMenuItem
        '
        Me.AtualizaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncluirToolStripMenuItem, Me.AlterarToolStripMenuItem, Me.ExcluirCtrlEToolStripMenuItem, Me.LimparCtrlMToolStripMenuItem})
        Me.AtualizaçãoToolStripMenuItem.Name = "AtualizaçãoToolStripMenuItem"
        Me.AtualizaçãoToolStripMenuItem.Text = "Atualização "
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Text = "Sair       [Esc]                  "
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SairToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.AtualizaçãoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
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
        Me.Titulo1.Size = New System.Drawing.Size(700, 53)
        Me.Titulo1.TabIndex = 7
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Dias de Coleta"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'GrpPESQUISA
        '
        Me.GrpPESQUISA.Controls.Add(Me.Label1)
        Me.GrpPESQUISA.Controls.Add(Me.txtPesquisar)
        Me.GrpPESQUISA.Controls.Add(Me.btnconsulta)
        Me.GrpPESQUISA.Controls.Add(Me.dvgConsulta)
        Me.GrpPESQUISA.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GrpPESQUISA.ForeColor = System.Drawing.Color.Navy
        Me.GrpPESQUISA.Location = New System.Drawing.Point(20, 64)
        Me.GrpPESQUISA.Name = "GrpPESQUISA"
        Me.GrpPESQUISA.Size = New System.Drawing.Size(660, 232)
        Me.GrpPESQUISA.TabIndex = 1
        Me.GrpPESQUISA.TabStop = False
        Me.GrpPESQUISA.Text = "PESQUISAR"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "DESCRIÇÃO"
        '
        'txtPesquisar
        '
        Me.txtPesquisar.Location = New System.Drawing.Point(20, 42)
        Me.txtPesquisar.MaxLength = 200
        Me.txtPesquisar.Name = "txtPesquisar"
        Me.txtPesquisar.Size = New System.Drawing.Size(380, 21)
        Me.txtPesquisar.TabIndex = 1
        '
        'btnconsulta
        '
        Me.btnconsulta.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnconsulta.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro_esq
        Me.btnconsulta.Imagem = My.Resources.Resources.Pesquisar
        Me.btnconsulta.Location = New System.Drawing.Point(420, 38)
        Me.btnconsulta.Name = "btnconsulta"
        Me.btnconsulta.Size = New System.Drawing.Size(174, 28)
        Me.btnconsulta.TabIndex = 2
        Me.btnconsulta.Texto = "Consultar"
        '
        'dvgConsulta
        '
        Me.dvgConsulta.AllowUserToAddRows = False
        Me.dvgConsulta.AllowUserToDeleteRows = False
        Me.dvgConsulta.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dvgConsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgConsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CODIGO, Me.DESCRICAO, Me.QTD_COLETAS, Me.DTINC, Me.HRINC})
        Me.dvgConsulta.Location = New System.Drawing.Point(20, 80)
        Me.dvgConsulta.Name = "dvgConsulta"
        Me.dvgConsulta.ReadOnly = True
        Me.dvgConsulta.Size = New System.Drawing.Size(620, 136)
        Me.dvgConsulta.TabIndex = 3
        '
        'CODIGO
        '
        Me.CODIGO.HeaderText = "Código"
        Me.CODIGO.Name = "CODIGO"
        Me.CODIGO.ReadOnly = True
        '
        'DESCRICAO
        '
        Me.DESCRICAO.HeaderText = "Descrição"
        Me.DESCRICAO.Name = "DESCRICAO"
        Me.DESCRICAO.ReadOnly = True
        Me.DESCRICAO.Width = 330
        '
        'QTD_COLETAS
        '
        Me.QTD_COLETAS.HeaderText = "Qtd. Coletas"
        Me.QTD_COLETAS.Name = "QTD_COLETAS"
        Me.QTD_COLETAS.ReadOnly = True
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
        'Grpcadastro
        '
        Me.Grpcadastro.Controls.Add(Me.lblcodigo)
        Me.Grpcadastro.Controls.Add(Me.txtCodigo)
        Me.Grpcadastro.Controls.Add(Me.lbldescricao)
        Me.Grpcadastro.Controls.Add(Me.txtDescricao)
        Me.Grpcadastro.Controls.Add(Me.lblQtdColetas)
        Me.Grpcadastro.Controls.Add(Me.txtQtdColetas)
        Me.Grpcadastro.Controls.Add(Me.btnIncluir)
        Me.Grpcadastro.Controls.Add(Me.btnAlterar)
        Me.Grpcadastro.Controls.Add(Me.btnExcluir)
        Me.Grpcadastro.Controls.Add(Me.btnlimpar)
        Me.Grpcadastro.Controls.Add(Me.btnsair)
        Me.Grpcadastro.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Grpcadastro.ForeColor = System.Drawing.Color.Navy
        Me.Grpcadastro.Location = New System.Drawing.Point(20, 306)
        Me.Grpcadastro.Name = "Grpcadastro"
        Me.Grpcadastro.Size = New System.Drawing.Size(660, 134)
        Me.Grpcadastro.TabIndex = 4
        Me.Grpcadastro.TabStop = False
        Me.Grpcadastro.Text = "CADASTRO"
        '
        'lblcodigo
        '
        Me.lblcodigo.AutoSize = True
        Me.lblcodigo.Location = New System.Drawing.Point(20, 30)
        Me.lblcodigo.Name = "lblcodigo"
        Me.lblcodigo.Text = "CÓDIGO"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(20, 50)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(82, 21)
        Me.txtCodigo.TabIndex = 5
        '
        'lbldescricao
        '
        Me.lbldescricao.AutoSize = True
        Me.lbldescricao.Location = New System.Drawing.Point(120, 30)
        Me.lbldescricao.Name = "lbldescricao"
        Me.lbldescricao.Text = "DESCRIÇÃO"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(120, 50)
        Me.txtDescricao.MaxLength = 200
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(355, 21)
        Me.txtDescricao.TabIndex = 6
        '
        'lblQtdColetas
        '
        Me.lblQtdColetas.AutoSize = True
        Me.lblQtdColetas.Location = New System.Drawing.Point(495, 30)
        Me.lblQtdColetas.Name = "lblQtdColetas"
        Me.lblQtdColetas.Text = "QTD. COLETAS"
        '
        'txtQtdColetas
        '
        Me.txtQtdColetas.Location = New System.Drawing.Point(495, 50)
        Me.txtQtdColetas.MaxLength = 3
        Me.txtQtdColetas.Name = "txtQtdColetas"
        Me.txtQtdColetas.Size = New System.Drawing.Size(90, 21)
        Me.txtQtdColetas.TabIndex = 7
        '
        'btnIncluir
        '
        Me.btnIncluir.Imagem = My.Resources.Resources.Adicionar
        Me.btnIncluir.Location = New System.Drawing.Point(96, 95)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.Size = New System.Drawing.Size(92, 26)
        Me.btnIncluir.TabIndex = 8
        Me.btnIncluir.Texto = "Incluir"
        '
        'btnAlterar
        '
        Me.btnAlterar.Imagem = My.Resources.Resources.Editar
        Me.btnAlterar.Location = New System.Drawing.Point(194, 95)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.Size = New System.Drawing.Size(106, 26)
        Me.btnAlterar.TabIndex = 9
        Me.btnAlterar.Texto = "Alterar"
        '
        'btnExcluir
        '
        Me.btnExcluir.Imagem = My.Resources.Resources.Cancelar
        Me.btnExcluir.Location = New System.Drawing.Point(306, 95)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(106, 26)
        Me.btnExcluir.TabIndex = 10
        Me.btnExcluir.Texto = "Excluir"
        '
        'btnlimpar
        '
        Me.btnlimpar.Imagem = My.Resources.Resources.Borracha
        Me.btnlimpar.Location = New System.Drawing.Point(418, 95)
        Me.btnlimpar.Name = "btnlimpar"
        Me.btnlimpar.Size = New System.Drawing.Size(97, 26)
        Me.btnlimpar.TabIndex = 11
        Me.btnlimpar.Texto = "Limpar"
        '
        'btnsair
        '
        Me.btnsair.Imagem = My.Resources.Resources.Sair
        Me.btnsair.Location = New System.Drawing.Point(521, 95)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.Size = New System.Drawing.Size(92, 26)
        Me.btnsair.TabIndex = 12
        Me.btnsair.Texto = "Sair"
        '
        'frmDiaColeta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(700, 460)
        Me.Controls.Add(Me.Titulo1)
        Me.Controls.Add(Me.GrpPESQUISA)
        Me.Controls.Add(Me.Grpcadastro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDiaColeta"
        Me.Text = "frmDiaColeta"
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
    Friend WithEvents ExcluirCtrlEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArquivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents Grpcadastro As System.Windows.Forms.GroupBox
    Friend WithEvents btnExcluir As sa_glo_Componentes.Botao
    Friend WithEvents btnIncluir As sa_glo_Componentes.Botao
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents btnlimpar As sa_glo_Componentes.Botao
    Friend WithEvents btnAlterar As sa_glo_Componentes.Botao
    Friend WithEvents lblcodigo As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents lbldescricao As System.Windows.Forms.Label
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents lblQtdColetas As System.Windows.Forms.Label
    Friend WithEvents txtQtdColetas As System.Windows.Forms.TextBox
    Friend WithEvents GrpPESQUISA As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPesquisar As System.Windows.Forms.TextBox
    Friend WithEvents btnconsulta As sa_glo_Componentes.Botao
    Friend WithEvents dvgConsulta As System.Windows.Forms.DataGridView
    Friend WithEvents CODIGO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCRICAO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QTD_COLETAS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HRINC As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
