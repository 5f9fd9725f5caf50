<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutroEndereco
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOutroEndereco))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.grpNumero = New System.Windows.Forms.GroupBox()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.btnSalvar = New sa_glo_Componentes.Botao()
        Me.btnSair = New sa_glo_Componentes.Botao()
        Me.btnLimpar = New sa_glo_Componentes.Botao()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtEndereco = New System.Windows.Forms.TextBox()
        Me.grpBairro = New System.Windows.Forms.GroupBox()
        Me.txtBairro = New System.Windows.Forms.TextBox()
        Me.grpCep = New System.Windows.Forms.GroupBox()
        Me.txtCep = New System.Windows.Forms.TextBox()
        Me.grpComplemento = New System.Windows.Forms.GroupBox()
        Me.txtComplemento = New System.Windows.Forms.TextBox()
        Me.grpCidade = New System.Windows.Forms.GroupBox()
        Me.txtCidade = New System.Windows.Forms.TextBox()
        Me.grpUf = New System.Windows.Forms.GroupBox()
        Me.txtUf = New System.Windows.Forms.TextBox()
        Me.grpNumero.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpBairro.SuspendLayout()
        Me.grpCep.SuspendLayout()
        Me.grpComplemento.SuspendLayout()
        Me.grpCidade.SuspendLayout()
        Me.grpUf.SuspendLayout()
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
        Me.Titulo1.Size = New System.Drawing.Size(1028, 53)
        Me.Titulo1.TabIndex = 1
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Outro Endereço"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'grpNumero
        '
        Me.grpNumero.Controls.Add(Me.txtNumero)
        Me.grpNumero.ForeColor = System.Drawing.Color.Navy
        Me.grpNumero.Location = New System.Drawing.Point(524, 73)
        Me.grpNumero.Name = "grpNumero"
        Me.grpNumero.Size = New System.Drawing.Size(133, 51)
        Me.grpNumero.TabIndex = 22
        Me.grpNumero.TabStop = False
        Me.grpNumero.Text = "Número"
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(16, 20)
        Me.txtNumero.MaxLength = 10
        Me.txtNumero.Multiline = True
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(101, 20)
        Me.txtNumero.TabIndex = 2
        '
        'btnSalvar
        '
        Me.btnSalvar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.ImagemME
        Me.btnSalvar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.TextoCE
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
        Me.btnSalvar.Location = New System.Drawing.Point(793, 203)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.RedimensionarImagem = True
        Me.btnSalvar.Size = New System.Drawing.Size(112, 24)
        Me.btnSalvar.TabIndex = 9
        Me.btnSalvar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSalvar.Texto = "Salvar"
        '
        'btnSair
        '
        Me.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.ImagemME
        Me.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.TextoCE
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
        Me.btnSair.Location = New System.Drawing.Point(667, 203)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(113, 24)
        Me.btnSair.TabIndex = 8
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSair.Texto = "Sair"
        '
        'btnLimpar
        '
        Me.btnLimpar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.ImagemME
        Me.btnLimpar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.TextoCE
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
        Me.btnLimpar.Location = New System.Drawing.Point(911, 203)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.RedimensionarImagem = True
        Me.btnLimpar.Size = New System.Drawing.Size(111, 24)
        Me.btnLimpar.TabIndex = 10
        Me.btnLimpar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnLimpar.Texto = "Limpar"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtEndereco)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Location = New System.Drawing.Point(12, 74)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(508, 50)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Endereço"
        '
        'txtEndereco
        '
        Me.txtEndereco.Location = New System.Drawing.Point(12, 19)
        Me.txtEndereco.MaxLength = 100
        Me.txtEndereco.Multiline = True
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Size = New System.Drawing.Size(490, 20)
        Me.txtEndereco.TabIndex = 1
        '
        'grpBairro
        '
        Me.grpBairro.Controls.Add(Me.txtBairro)
        Me.grpBairro.ForeColor = System.Drawing.Color.Navy
        Me.grpBairro.Location = New System.Drawing.Point(12, 130)
        Me.grpBairro.Name = "grpBairro"
        Me.grpBairro.Size = New System.Drawing.Size(508, 53)
        Me.grpBairro.TabIndex = 23
        Me.grpBairro.TabStop = False
        Me.grpBairro.Text = "Bairro"
        '
        'txtBairro
        '
        Me.txtBairro.Location = New System.Drawing.Point(12, 20)
        Me.txtBairro.MaxLength = 40
        Me.txtBairro.Multiline = True
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Size = New System.Drawing.Size(490, 19)
        Me.txtBairro.TabIndex = 6
        '
        'grpCep
        '
        Me.grpCep.Controls.Add(Me.txtCep)
        Me.grpCep.ForeColor = System.Drawing.Color.Navy
        Me.grpCep.Location = New System.Drawing.Point(802, 73)
        Me.grpCep.Name = "grpCep"
        Me.grpCep.Size = New System.Drawing.Size(132, 51)
        Me.grpCep.TabIndex = 31
        Me.grpCep.TabStop = False
        Me.grpCep.Text = "Cep"
        '
        'txtCep
        '
        Me.txtCep.Location = New System.Drawing.Point(16, 20)
        Me.txtCep.MaxLength = 10
        Me.txtCep.Multiline = True
        Me.txtCep.Name = "txtCep"
        Me.txtCep.Size = New System.Drawing.Size(101, 20)
        Me.txtCep.TabIndex = 4
        '
        'grpComplemento
        '
        Me.grpComplemento.Controls.Add(Me.txtComplemento)
        Me.grpComplemento.ForeColor = System.Drawing.Color.Navy
        Me.grpComplemento.Location = New System.Drawing.Point(663, 74)
        Me.grpComplemento.Name = "grpComplemento"
        Me.grpComplemento.Size = New System.Drawing.Size(133, 51)
        Me.grpComplemento.TabIndex = 23
        Me.grpComplemento.TabStop = False
        Me.grpComplemento.Text = "Complemento"
        '
        'txtComplemento
        '
        Me.txtComplemento.Location = New System.Drawing.Point(16, 20)
        Me.txtComplemento.MaxLength = 50
        Me.txtComplemento.Multiline = True
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Size = New System.Drawing.Size(101, 20)
        Me.txtComplemento.TabIndex = 3
        '
        'grpCidade
        '
        Me.grpCidade.Controls.Add(Me.txtCidade)
        Me.grpCidade.ForeColor = System.Drawing.Color.Navy
        Me.grpCidade.Location = New System.Drawing.Point(526, 131)
        Me.grpCidade.Name = "grpCidade"
        Me.grpCidade.Size = New System.Drawing.Size(496, 53)
        Me.grpCidade.TabIndex = 32
        Me.grpCidade.TabStop = False
        Me.grpCidade.Text = "Cidade"
        '
        'txtCidade
        '
        Me.txtCidade.Location = New System.Drawing.Point(12, 20)
        Me.txtCidade.MaxLength = 40
        Me.txtCidade.Multiline = True
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Size = New System.Drawing.Size(478, 18)
        Me.txtCidade.TabIndex = 7
        '
        'grpUf
        '
        Me.grpUf.Controls.Add(Me.txtUf)
        Me.grpUf.ForeColor = System.Drawing.Color.Navy
        Me.grpUf.Location = New System.Drawing.Point(940, 73)
        Me.grpUf.Name = "grpUf"
        Me.grpUf.Size = New System.Drawing.Size(82, 51)
        Me.grpUf.TabIndex = 33
        Me.grpUf.TabStop = False
        Me.grpUf.Text = "UF"
        '
        'txtUf
        '
        Me.txtUf.Location = New System.Drawing.Point(16, 20)
        Me.txtUf.MaxLength = 2
        Me.txtUf.Multiline = True
        Me.txtUf.Name = "txtUf"
        Me.txtUf.Size = New System.Drawing.Size(51, 20)
        Me.txtUf.TabIndex = 5
        '
        'frmOutroEndereco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1034, 264)
        Me.Controls.Add(Me.grpUf)
        Me.Controls.Add(Me.grpCidade)
        Me.Controls.Add(Me.grpComplemento)
        Me.Controls.Add(Me.grpCep)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grpBairro)
        Me.Controls.Add(Me.btnLimpar)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnSalvar)
        Me.Controls.Add(Me.grpNumero)
        Me.Controls.Add(Me.Titulo1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmOutroEndereco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTelaObservacao"
        Me.grpNumero.ResumeLayout(False)
        Me.grpNumero.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpBairro.ResumeLayout(False)
        Me.grpBairro.PerformLayout()
        Me.grpCep.ResumeLayout(False)
        Me.grpCep.PerformLayout()
        Me.grpComplemento.ResumeLayout(False)
        Me.grpComplemento.PerformLayout()
        Me.grpCidade.ResumeLayout(False)
        Me.grpCidade.PerformLayout()
        Me.grpUf.ResumeLayout(False)
        Me.grpUf.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents grpNumero As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvar As sa_glo_Componentes.Botao
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents btnLimpar As sa_glo_Componentes.Botao
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
    Friend WithEvents grpBairro As System.Windows.Forms.GroupBox
    Friend WithEvents txtBairro As System.Windows.Forms.TextBox
    Friend WithEvents grpCep As System.Windows.Forms.GroupBox
    Friend WithEvents txtCep As System.Windows.Forms.TextBox
    Friend WithEvents grpComplemento As System.Windows.Forms.GroupBox
    Friend WithEvents txtComplemento As System.Windows.Forms.TextBox
    Friend WithEvents grpCidade As System.Windows.Forms.GroupBox
    Friend WithEvents txtCidade As System.Windows.Forms.TextBox
    Friend WithEvents grpUf As System.Windows.Forms.GroupBox
    Friend WithEvents txtUf As System.Windows.Forms.TextBox
End Class
