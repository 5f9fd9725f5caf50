''' <summary>
''' A conta por onde um e-mail sai: servidor, porta, SSL, autenticação e remetente. Tipo "SMTP" é o único envio que há.
''' </summary>
Public Class basEmailConfig
    Public Property Servidor As String
    Public Property Porta As String
    Public Property Ssl As Boolean
    Public Property Nomeexibicao As String
    Public Property Autenticacao As Boolean
    Public Property Email As String
    Public Property Usuario As String
    Public Property Senha As String
    Public Property Tipo As String
End Class
