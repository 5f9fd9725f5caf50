''' <summary>
''' Repositório Implementação do DBCompenente Oracle 
''' </summary>
''' <remarks></remarks>
Friend Class repadatbctr_Tpcontrato_Oracle


#Region "Construct"
    ''' <summary>
    ''' Construtor Protegido
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Construtor
    ''' </summary>
    ''' <param name="p_strServidor">Servidor</param>
    ''' <param name="p_strBanco">Banco de dados</param>
    ''' <param name="p_strUsuario">Usuário do banco</param>
    ''' <param name="p_strSenha">Senha do Banco</param>
    ''' <param name="p_intIdConexao">Id de identificação da conexão</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String,
                   ByVal p_strUsuario As String, ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)

        ' Oracle is refused at construction, so a public constructor never yields an instance.
        ' Choosing Oracle fails here instead of at the first query.
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub


    ''' <summary>
    ''' Construtor
    ''' </summary>
    ''' <param name="p_strServidor">Servidor</param>
    ''' <param name="p_strBanco">Banco de dados</param>
    ''' <param name="p_strUsuario">Usuário do banco</param>
    ''' <param name="p_strSenha">Senha do Banco</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String,
       ByVal p_strUsuario As String, ByVal p_strSenha As String)

        ' Same refusal for the overload without a connection id. Only the protected
        ' constructor completes, and the message names the rejected database type.
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub

#End Region


End Class
