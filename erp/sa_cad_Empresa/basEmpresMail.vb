''' <summary>
''' A conta de e-mail (SMTP) de uma empresa, tabela SATBCAD_EMPRESMAIL. Senha fica guardada cifrada.
''' </summary>
Public Class basEmpresMail
    Public Property Empresa As Integer
    Public Property Smtp As String
    Public Property Portasmtp As Integer
    Public Property Sslsmtp As Boolean
    Public Property Requerautenticacaosmtp As Boolean
    Public Property Email As String
    Public Property Nomeconta As String
    Public Property Senha As String
End Class
