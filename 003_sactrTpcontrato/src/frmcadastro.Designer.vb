<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcadastro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcadastro))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.txtdescriçao = New System.Windows.Forms.TextBox()
        Me.lbldescrição = New System.Windows.Forms.Label()
        Me.dvgconsulta = New System.Windows.Forms.DataGridView()
        Me.Código = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCRIÇÃO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRPEMPRESA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HRINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HRATU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.USUÁRIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbl = New System.Windows.Forms.Label()
        Me.txtcodigo = New System.Windows.Forms.TextBox()
        Me.btnlimpar = New sa_glo_Componentes.Botao()
        Me.btnconsultar = New sa_glo_Componentes.Botao()
        Me.btnsair = New sa_glo_Componentes.Botao()
        Me.btnsalvar = New sa_glo_Componentes.Botao()
        CType(Me.dvgconsulta, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Titulo1.Size = New System.Drawing.Size(807, 53)
        Me.Titulo1.TabIndex = 0
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Cadastrar/Pesquisar"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'txtdescriçao
        '
        Me.txtdescriçao.Location = New System.Drawing.Point(326, 101)
        Me.txtdescriçao.MaxLength = 50
        Me.txtdescriçao.Name = "txtdescriçao"
        Me.txtdescriçao.Size = New System.Drawing.Size(195, 20)
        Me.txtdescriçao.TabIndex = 1
        '
        'lbldescrição
        '
        Me.lbldescrição.AutoSize = True
        Me.lbldescrição.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbldescrição.ForeColor = System.Drawing.Color.Navy
        Me.lbldescrição.Location = New System.Drawing.Point(243, 103)
        Me.lbldescrição.Name = "lbldescrição"
        Me.lbldescrição.Size = New System.Drawing.Size(77, 15)
        Me.lbldescrição.TabIndex = 5
        Me.lbldescrição.Text = "DESCRIÇÃO:"
        '
        'dvgconsulta
        '
        Me.dvgconsulta.AllowUserToAddRows = False
        Me.dvgconsulta.AllowUserToDeleteRows = False
        Me.dvgconsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgconsulta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Código, Me.DESCRIÇÃO, Me.GRPEMPRESA, Me.DTINC, Me.HRINC, Me.DTATU, Me.HRATU, Me.USUÁRIO})
        Me.dvgconsulta.Location = New System.Drawing.Point(12, 173)
        Me.dvgconsulta.Name = "dvgconsulta"
        Me.dvgconsulta.ReadOnly = True
        Me.dvgconsulta.Size = New System.Drawing.Size(789, 163)
        Me.dvgconsulta.TabIndex = 7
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
        'GRPEMPRESA
        '
        Me.GRPEMPRESA.HeaderText = "GRPEMPRESA"
        Me.GRPEMPRESA.Name = "GRPEMPRESA"
        Me.GRPEMPRESA.ReadOnly = True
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
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl.ForeColor = System.Drawing.Color.Navy
        Me.lbl.Location = New System.Drawing.Point(60, 103)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(55, 15)
        Me.lbl.TabIndex = 10
        Me.lbl.Text = "CÓDIGO:"
        '
        'txtcodigo
        '
        Me.txtcodigo.Location = New System.Drawing.Point(121, 101)
        Me.txtcodigo.Name = "txtcodigo"
        Me.txtcodigo.Size = New System.Drawing.Size(75, 20)
        Me.txtcodigo.TabIndex = 9
        '
        'btnlimpar
        '
        Me.btnlimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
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
        Me.btnlimpar.Imagem = My.Resources.Resources.Borracha
        Me.btnlimpar.Location = New System.Drawing.Point(536, 353)
        Me.btnlimpar.Name = "btnlimpar"
        Me.btnlimpar.RedimensionarImagem = True
        Me.btnlimpar.Size = New System.Drawing.Size(115, 27)
        Me.btnlimpar.TabIndex = 5
        Me.btnlimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnlimpar.Texto = "Limpar"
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
        Me.btnconsultar.Imagem = My.Resources.Resources.Pesquisar
        Me.btnconsultar.Location = New System.Drawing.Point(581, 118)
        Me.btnconsultar.Name = "btnconsultar"
        Me.btnconsultar.RedimensionarImagem = True
        Me.btnconsultar.Size = New System.Drawing.Size(115, 27)
        Me.btnconsultar.TabIndex = 2
        Me.btnconsultar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnconsultar.Texto = "Pesquisar"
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
        Me.btnsair.Imagem = My.Resources.Resources.Sair
        Me.btnsair.Location = New System.Drawing.Point(368, 353)
        Me.btnsair.Name = "btnsair"
        Me.btnsair.RedimensionarImagem = True
        Me.btnsair.Size = New System.Drawing.Size(115, 27)
        Me.btnsair.TabIndex = 4
        Me.btnsair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsair.Texto = "Sair"
        '
        'btnsalvar
        '
        Me.btnsalvar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Direita
        Me.btnsalvar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnsalvar.Location = New System.Drawing.Point(205, 353)
        Me.btnsalvar.Name = "btnsalvar"
        Me.btnsalvar.RedimensionarImagem = True
        Me.btnsalvar.Size = New System.Drawing.Size(115, 27)
        Me.btnsalvar.TabIndex = 3
        Me.btnsalvar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnsalvar.Texto = "Salvar"
        '
        'frmcadastro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 415)
        Me.Controls.Add(Me.btnlimpar)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.txtcodigo)
        Me.Controls.Add(Me.btnconsultar)
        Me.Controls.Add(Me.dvgconsulta)
        Me.Controls.Add(Me.lbldescrição)
        Me.Controls.Add(Me.txtdescriçao)
        Me.Controls.Add(Me.btnsair)
        Me.Controls.Add(Me.btnsalvar)
        Me.Controls.Add(Me.Titulo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmcadastro"
        Me.Text = "Tela_de_cadastro"
        CType(Me.dvgconsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents btnsalvar As sa_glo_Componentes.Botao
    Friend WithEvents btnsair As sa_glo_Componentes.Botao
    Friend WithEvents txtdescriçao As System.Windows.Forms.TextBox
    Friend WithEvents lbldescrição As System.Windows.Forms.Label
    Friend WithEvents dvgconsulta As System.Windows.Forms.DataGridView
    Friend WithEvents btnconsultar As sa_glo_Componentes.Botao
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents txtcodigo As System.Windows.Forms.TextBox
    Friend WithEvents Código As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCRIÇÃO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRPEMPRESA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HRINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTATU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HRATU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents USUÁRIO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnlimpar As sa_glo_Componentes.Botao
End Class
