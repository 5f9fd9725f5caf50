<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenssagemEmail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenssagemEmail))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rtbMensagem = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAssunto = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSair = New sa_glo_Componentes.Botao()
        Me.btnSalvar = New sa_glo_Componentes.Botao()
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.txtAssinatura = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAssinatura)
        Me.GroupBox1.Controls.Add(Me.rtbMensagem)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtAssunto)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnSair)
        Me.GroupBox1.Controls.Add(Me.btnSalvar)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(12, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(548, 362)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'rtbMensagem
        '
        Me.rtbMensagem.Location = New System.Drawing.Point(87, 53)
        Me.rtbMensagem.Name = "rtbMensagem"
        Me.rtbMensagem.Size = New System.Drawing.Size(455, 171)
        Me.rtbMensagem.TabIndex = 2
        Me.rtbMensagem.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Mensagem:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 233)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 15)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Assinatura:"
        '
        'txtAssunto
        '
        Me.txtAssunto.Location = New System.Drawing.Point(87, 23)
        Me.txtAssunto.MaxLength = 500
        Me.txtAssunto.Name = "txtAssunto"
        Me.txtAssunto.Size = New System.Drawing.Size(455, 21)
        Me.txtAssunto.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Assunto:"
        '
        'btnSair
        '
        Me.btnSair.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnSair.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnSair.Imagem = Global.sa_log_EmailNota.My.Resources.Resources.Sair
        Me.btnSair.Location = New System.Drawing.Point(444, 326)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(102, 30)
        Me.btnSair.TabIndex = 9
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSair.Texto = "Sair"
        '
        'btnSalvar
        '
        Me.btnSalvar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Centro
        Me.btnSalvar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Esquerda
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
        Me.btnSalvar.Imagem = Global.sa_log_EmailNota.My.Resources.Resources.Salvar
        Me.btnSalvar.Location = New System.Drawing.Point(331, 326)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.RedimensionarImagem = True
        Me.btnSalvar.Size = New System.Drawing.Size(107, 30)
        Me.btnSalvar.TabIndex = 9
        Me.btnSalvar.TamnhoImagem = New System.Drawing.Size(20, 20)
        Me.btnSalvar.Texto = "&Salvar"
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
        Me.Titulo1.Size = New System.Drawing.Size(577, 53)
        Me.Titulo1.TabIndex = 21
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Mensagem do E-mail"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
        '
        'txtAssinatura
        '
        Me.txtAssinatura.Location = New System.Drawing.Point(87, 233)
        Me.txtAssinatura.Name = "txtAssinatura"
        Me.txtAssinatura.Size = New System.Drawing.Size(455, 75)
        Me.txtAssinatura.TabIndex = 12
        Me.txtAssinatura.Text = ""
        '
        'frmMenssagemEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(583, 449)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Titulo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenssagemEmail"
        Me.Text = "frmMenssagemEmail"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtAssunto As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnSalvar As sa_glo_Componentes.Botao
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents Label1 As Label
    Friend WithEvents rtbMensagem As RichTextBox
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents Label3 As Label
    Friend WithEvents txtAssinatura As RichTextBox
End Class
