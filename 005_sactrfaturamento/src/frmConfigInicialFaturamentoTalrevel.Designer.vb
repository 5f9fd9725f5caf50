<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigInicialFaturamentoTalrevel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigInicialFaturamentoTalrevel))
        Me.Titulo1 = New sa_glo_Componentes.Titulo()
        Me.btnSair = New sa_glo_Componentes.Botao()
        Me.txtTpMovOrigem = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTpMovDestino = New System.Windows.Forms.TextBox()
        Me.btnSalvar = New sa_glo_Componentes.Botao()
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
        Me.Titulo1.Size = New System.Drawing.Size(405, 53)
        Me.Titulo1.TabIndex = 0
        Me.Titulo1.TabStop = False
        Me.Titulo1.TamanhoAutomatico = True
        Me.Titulo1.Texto = ""
        Me.Titulo1.Titulo = "Configuração Inicial"
        Me.Titulo1.TituloMenor = False
        Me.Titulo1.Usuario = ""
        Me.Titulo1.Versao = ""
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
        Me.btnSair.Imagem = CType(resources.GetObject("btnSair.Imagem"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(315, 141)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RedimensionarImagem = True
        Me.btnSair.Size = New System.Drawing.Size(84, 31)
        Me.btnSair.TabIndex = 1
        Me.btnSair.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnSair.Texto = "Sair"
        '
        'txtTpMovOrigem
        '
        Me.txtTpMovOrigem.Location = New System.Drawing.Point(175, 69)
        Me.txtTpMovOrigem.Name = "txtTpMovOrigem"
        Me.txtTpMovOrigem.Size = New System.Drawing.Size(53, 21)
        Me.txtTpMovOrigem.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Tipo Movimento Origem:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Tipo Movimento Destino:"
        '
        'txtTpMovDestino
        '
        Me.txtTpMovDestino.Location = New System.Drawing.Point(175, 105)
        Me.txtTpMovDestino.Name = "txtTpMovDestino"
        Me.txtTpMovDestino.Size = New System.Drawing.Size(53, 21)
        Me.txtTpMovDestino.TabIndex = 7
        '
        'btnSalvar
        '
        Me.btnSalvar.AlinharImagem = sa_glo_Componentes.Botao.eAlinhar.Esquerda
        Me.btnSalvar.AlinharTexto = sa_glo_Componentes.Botao.eAlinhar.Centro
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
        Me.btnSalvar.Imagem = CType(resources.GetObject("btnSalvar.Imagem"), System.Drawing.Image)
        Me.btnSalvar.Location = New System.Drawing.Point(214, 141)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.RedimensionarImagem = True
        Me.btnSalvar.Size = New System.Drawing.Size(95, 31)
        Me.btnSalvar.TabIndex = 8
        Me.btnSalvar.TamnhoImagem = New System.Drawing.Size(24, 24)
        Me.btnSalvar.Texto = "Salvar"
        '
        'frmConfigInicialFaturamentoTalrevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(411, 195)
        Me.Controls.Add(Me.btnSalvar)
        Me.Controls.Add(Me.txtTpMovDestino)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTpMovOrigem)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.Titulo1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigInicialFaturamentoTalrevel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigInicialFaturamentoTalrevel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Titulo1 As sa_glo_Componentes.Titulo
    Friend WithEvents btnSair As sa_glo_Componentes.Botao
    Friend WithEvents txtTpMovOrigem As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTpMovDestino As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvar As sa_glo_Componentes.Botao
End Class
