Imports System.Net
Imports System.Net.Mail
Imports sa_glo_Componentes

''' <summary>
''' Envio de e-mail pela conta SMTP informada.
''' </summary>
Public Class negEmail

    ''' <summary>
    ''' Envia um e-mail com os anexos (caminhos de arquivo) ao destinatário. Uma falha (endereço inválido, servidor que
    ''' recusa) é mostrada ao usuário e devolve False; True quando o servidor aceitou a mensagem.
    ''' </summary>
    Public Function fnEnviarEmail(ByVal p_objConfig As basEmailConfig, ByVal p_strPara As String, ByVal p_strNomePara As String,
                                  ByVal p_strAssunto As String, ByVal p_strCorpo As String, ByVal p_lstAnexos As List(Of String)) As Boolean
        Try
            Using objMensagem As New MailMessage()
                objMensagem.From = New MailAddress(p_objConfig.Email, p_objConfig.Nomeexibicao)
                objMensagem.To.Add(New MailAddress(p_strPara, p_strNomePara))
                objMensagem.Subject = p_strAssunto
                objMensagem.Body = p_strCorpo
                objMensagem.SubjectEncoding = System.Text.Encoding.UTF8
                objMensagem.BodyEncoding = System.Text.Encoding.UTF8
                For Each strArquivo As String In p_lstAnexos
                    ' O anexo leva só o nome do arquivo, também onde a pasta vem escrita com "\" (Mono).
                    objMensagem.Attachments.Add(New Attachment(strArquivo) With {.Name = IO.Path.GetFileName(strArquivo.Replace("\"c, IO.Path.DirectorySeparatorChar))})
                Next
                Using objSmtp As New SmtpClient(p_objConfig.Servidor, CInt(p_objConfig.Porta))
                    objSmtp.EnableSsl = p_objConfig.Ssl
                    If p_objConfig.Autenticacao Then
                        objSmtp.Credentials = New NetworkCredential(p_objConfig.Usuario, p_objConfig.Senha)
                    End If
                    objSmtp.Send(objMensagem)
                End Using
            End Using
            Return True
        Catch ex As Exception
            MostraMsg.sbMsgErro("Erro ao enviar e-mail para " & p_strPara & "!", ex, Configuracao.Config.Usuario)
            Return False
        End Try
    End Function

End Class
