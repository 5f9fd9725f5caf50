''' <summary>
''' Holds the subject and body of the message. Both stay Nothing until assigned, since the
''' constructor sets neither.
''' </summary>
Public Class basMensagemEmail
    '--> Variáveis globais da instancia

    Private strMensagem As String
    Private strAssunto As String

    Public Sub New()
        '-> Construtor da classe
    End Sub

    Public Property Mensagem() As String
        '--> Propriedade de leitura/atribuição da Mensagem
        Get
            Return strMensagem
        End Get
        Set(ByVal Value As String)
            strMensagem = Value
        End Set
    End Property

    Public Property Assunto() As String
        '--> Propriedade de leitura/atribuição do Assunto
        Get
            Return strAssunto
        End Get
        Set(ByVal Value As String)
            strAssunto = Value
        End Set
    End Property


End Class
