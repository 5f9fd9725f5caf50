Imports BancoDados

''' <summary>
''' The bank slip data store on a MySql connection, as facBoleto builds it.
''' </summary>
Friend Class repBoleto_MySql
    Implements IBoleto

    Protected objDados As Dados

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql, p_intIdConexao)
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql)
    End Sub

End Class
