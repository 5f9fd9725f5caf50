''' <summary>
''' Inherits every lookup, insert and update from the SQL Server repository unchanged. Only the data
''' object is replaced, built here with the MYSQL bank type.
''' </summary>
Friend Class repConsultaEmailNota_MySql
    Inherits repConsultaEmailNota_SqlServer

    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Same as the four-argument constructor, but also passes p_intIdConexao on to
    ''' BancoDados.Dados.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String, _
                   ByVal p_intIdConexao As Integer)
        Try
            ' Any failure while building the MySQL connection object propagates to the caller.
            objDados = New BancoDados.Dados(p_strServidor, _
                                            p_strBanco, _
                                            p_strUsuario, _
                                            p_strSenha, _
                                            BancoDados.Dados.enmTipoBanco.MYSQL, _
                                            p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String)
        Try
            objDados = New BancoDados.Dados(p_strServidor, _
                                            p_strBanco, _
                                            p_strUsuario, _
                                            p_strSenha, _
                                            BancoDados.Dados.enmTipoBanco.MYSQL)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
