Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' A janela modal de MostraMsg: ícone, texto (lblMensagem) e os botões pedidos.
''' </summary>
Friend Class frmMensagem
    Inherits Form

    ''' <summary>
    ''' WithEvents keeps the message label reachable as a field once the constructor has built it.
    ''' </summary>
    Friend WithEvents lblMensagem As Label

    Friend Sub New(ByVal p_strMensagem As String, ByVal p_strTitulo As String, ByVal p_enmImagem As ImagemMsg, ByVal p_enmBotoes As MessageBoxButtons)
        Me.Name = "frmMensagem"
        ' A Nothing or empty title becomes "Mensagem".
        Me.Text = If(String.IsNullOrEmpty(p_strTitulo), "Mensagem", p_strTitulo)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.BackColor = Color.White
        Me.ClientSize = New Size(420, 150)

        Dim picImagem As New PictureBox With {.Location = New Point(12, 20), .Size = New Size(32, 32), .SizeMode = PictureBoxSizeMode.StretchImage}
        ' Only Erro, Exclamacao and Alerta get their own icons. Because the synonyms share values,
        ' CRITICAL, Exc, Aviso and Atencao match these cases too. OK, Salvar and Informacao fall
        ' to the information icon.
        Select Case p_enmImagem
            Case ImagemMsg.Erro : picImagem.Image = SystemIcons.Error.ToBitmap
            Case ImagemMsg.Exclamacao, ImagemMsg.Alerta : picImagem.Image = SystemIcons.Warning.ToBitmap
            Case Else : picImagem.Image = SystemIcons.Information.ToBitmap
        End Select
        lblMensagem = New Label With {.Name = "lblMensagem", .Text = p_strMensagem, .ForeColor = Color.Black, .Location = New Point(56, 20), .Size = New Size(350, 80)}
        Controls.Add(picImagem)
        Controls.Add(lblMensagem)

        Dim lstBotoes As New List(Of Button)
        Select Case p_enmBotoes
            Case MessageBoxButtons.OKCancel
                lstBotoes.Add(New Button With {.Text = "OK", .DialogResult = DialogResult.OK})
                lstBotoes.Add(New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel})
            Case MessageBoxButtons.YesNo
                lstBotoes.Add(New Button With {.Text = "Sim", .DialogResult = DialogResult.Yes})
                lstBotoes.Add(New Button With {.Text = "Não", .DialogResult = DialogResult.No})
            ' Any other MessageBoxButtons value, such as YesNoCancel, gets a single OK button.
            Case Else
                lstBotoes.Add(New Button With {.Text = "OK", .DialogResult = DialogResult.OK})
        End Select
        ' Right-aligns the buttons, using 88 pixels per button (80 wide plus an 8 gap) after a
        ' 12-pixel margin. With two buttons, 420-12-176=232, so they sit at x 232 and 320.
        Dim intX As Integer = ClientSize.Width - 12 - lstBotoes.Count * 88
        For Each btn In lstBotoes
            btn.Location = New Point(intX, 110)
            btn.Size = New Size(80, 28)
            Controls.Add(btn)
            intX += 88
        Next
        ' Enter presses the first button and Esc the last. With a single OK button both point to
        ' it, so Esc also returns OK.
        AcceptButton = lstBotoes.First
        CancelButton = lstBotoes.Last
    End Sub

End Class
