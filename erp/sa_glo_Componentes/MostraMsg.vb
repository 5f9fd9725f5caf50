Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Janelas de mensagem do ERP: erro, aviso com OK, confirmação OK/Cancelar, pergunta Sim/Não
''' (modais, pela frmMensagem) e a janela "aguarde" (não modal).
''' </summary>
Public NotInheritable Class MostraMsg

    ''' <summary>
    ''' Holds the single "aguarde" window that is open at a time. sbIniciaMsgAguarde closes any
    ''' earlier one before creating a new one, and sbFinalizaMsgAguarde resets it to Nothing, so a
    ''' second finalize call does nothing.
    ''' </summary>
    Private Shared frmAguarde As Form

    ''' <summary>
    ''' The private constructor means the class is used only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Logs the exception through NegLog, which records the Message and the full ToString detail,
    ''' and then shows only the Message in a box titled "Erro".
    ''' </summary>
    Public Shared Sub sbMsgErro(ByVal p_objExcecao As Exception, Optional ByVal p_strUsuario As String = "")
        NegLog.sbGravaLog(p_strUsuario, p_objExcecao)
        fnMostra(p_objExcecao.Message, "Erro", ImagemMsg.Erro, MessageBoxButtons.OK, Cor.PretoBranco)
    End Sub

    Public Shared Sub sbMsgErro(ByVal p_strMensagem As String, ByVal p_objErro As Object, Optional ByVal p_objUsuario As Object = "")
        ' p_objErro may be an Exception, which contributes its Message, or any other value, which
        ' goes through CStr. The detail is logged as an error entry and shown after a blank line
        ' under the message. For example, ("Falha ao salvar", New Exception("timeout")) shows
        ' "Falha ao salvar", a blank line, then "timeout". An empty detail leaves only the
        ' message.
        Dim strDetalhe As String = If(TypeOf p_objErro Is Exception, CType(p_objErro, Exception).Message, CStr(p_objErro))
        NegLog.sbGravaLog(CStr(p_objUsuario), p_strMensagem, strDetalhe, "", "", True, 0L)
        fnMostra(p_strMensagem & If(String.IsNullOrEmpty(strDetalhe), "", vbCrLf & vbCrLf & strDetalhe), "Erro", ImagemMsg.Erro, MessageBoxButtons.OK, Cor.PretoBranco)
    End Sub

    ''' <summary>
    ''' Shows a box with only an OK button. An empty title becomes "Mensagem" in frmMensagem.
    ''' </summary>
    Public Shared Sub sbMsgOk(ByVal p_strMensagem As String, Optional ByVal p_strTitulo As String = "", Optional ByVal p_enmImagem As ImagemMsg = ImagemMsg.Informacao)
        fnMostra(p_strMensagem, p_strTitulo, p_enmImagem, MessageBoxButtons.OK, Cor.PretoBranco)
    End Sub

    Public Shared Function sbMsgOkCancel(ByVal p_strMensagem As String, ByVal p_strTitulo As String, ByVal p_enmImagem As ImagemMsg, Optional ByVal p_enmCor As Cor = Cor.PretoBranco) As MsgBoxResult
        ' Only DialogResult.OK maps to Ok. Any other result, including Esc (which presses the
        ' Cancelar button), maps to Cancel.
        Return If(fnMostra(p_strMensagem, p_strTitulo, p_enmImagem, MessageBoxButtons.OKCancel, p_enmCor) = DialogResult.OK, MsgBoxResult.Ok, MsgBoxResult.Cancel)
    End Function

    Public Shared Function sbMsgSimNao(ByVal p_strMensagem As String, ByVal p_strTitulo As String, Optional ByVal p_enmCor As Cor = Cor.PretoBranco) As MsgBoxResult
        ' Always uses the exclamation icon. Only Yes maps to Yes, and Esc presses "Não", so it
        ' gives No.
        Return If(fnMostra(p_strMensagem, p_strTitulo, ImagemMsg.Exclamacao, MessageBoxButtons.YesNo, p_enmCor) = DialogResult.Yes, MsgBoxResult.Yes, MsgBoxResult.No)
    End Function

    ''' <summary>Mostra a janela "aguarde" sem bloquear; x e y -1 a centralizam na tela.</summary>
    Public Shared Sub sbIniciaMsgAguarde(ByVal p_intX As Integer, ByVal p_intY As Integer, ByVal p_strMensagem As String)
        ' Closes an earlier wait window so repeated calls replace it instead of stacking windows.
        sbFinalizaMsgAguarde()
        frmAguarde = New Form With {.FormBorderStyle = FormBorderStyle.FixedSingle, .ControlBox = False, .ShowInTaskbar = False, .TopMost = True,
                                    .Text = "Aguarde", .Size = New Size(300, 100), .Name = "frmAguarde"}
        frmAguarde.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                                .Text = If(String.IsNullOrEmpty(p_strMensagem), "Aguarde...", p_strMensagem)})
        ' Either coordinate being -1 centers the window; for example, (-1, 200) centers it and
        ' ignores the 200.
        If p_intX = -1 OrElse p_intY = -1 Then
            frmAguarde.StartPosition = FormStartPosition.CenterScreen
        Else
            frmAguarde.StartPosition = FormStartPosition.Manual
            frmAguarde.Location = New Point(p_intX, p_intY)
        End If
        ' Show is non-modal, so the caller keeps running while the window stays up.
        frmAguarde.Show()
        ' DoEvents lets the new window paint before the caller goes on with blocking work.
        Application.DoEvents()
    End Sub

    Public Shared Sub sbFinalizaMsgAguarde()
        If frmAguarde IsNot Nothing Then
            ' Close and then Dispose free the window. Setting the field to Nothing lets the check
            ' above skip later calls.
            frmAguarde.Close()
            frmAguarde.Dispose()
            frmAguarde = Nothing
        End If
    End Sub

    Private Shared Function fnMostra(ByVal p_strMensagem As String, ByVal p_strTitulo As String, ByVal p_enmImagem As ImagemMsg,
                                     ByVal p_enmBotoes As MessageBoxButtons, ByVal p_enmCor As Cor) As DialogResult
        ' ShowDialog returns the DialogResult of the button pressed. Using disposes the form after
        ' the dialog closes.
        Using frm As New frmMensagem(p_strMensagem, p_strTitulo, p_enmImagem, p_enmBotoes)
            Return frm.ShowDialog()
        End Using
    End Function

End Class
