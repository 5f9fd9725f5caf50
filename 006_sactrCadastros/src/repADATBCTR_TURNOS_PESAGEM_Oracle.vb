''' <summary>
''' Repositório Implementação do DBCompenente Oracle 
''' </summary>
''' <remarks></remarks>
Friend Class repADATBCTR_TURNOS_PESAGEM_Oracle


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

        ' Oracle is refused at construction, so callers picking Oracle fail at once rather
        ' than at a later query.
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
        ' constructor completes.
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub

#End Region


End Class
