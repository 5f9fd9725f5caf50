Imports BancoDados
''' <summary>
''' Fábrica dos manipuladores da tabela "ADATBCTR_TURNOS_PESAGEM": sem argumentos, lê a
''' configuração em Dados (mesmo modelo de facsatbcad_cl_rel).
''' </summary>
Friend Class facADATBCTR_TURNOS_PESAGEM
    ''' <summary>
    ''' ThreadStatic gives each thread its own copy, so parameterless calls running on different
    ''' threads don't overwrite one another's Dados.
    ''' </summary>
    <ThreadStatic> Shared objDados As Dados
    Private Sub New()
    End Sub
    ''' <summary>
    ''' The repository class is chosen from the bank type, and the constructor from the connection
    ''' id. For example, id 7 with MySql yields repADATBCTR_TURNOS_PESAGEM_MySql built with id 7,
    ''' while id 0 uses the four-argument constructor.
    ''' </summary>
    Public Shared Function fnConstruir(ByVal p_strServidor As String,
                                     ByVal p_strBanco As String,
                                     ByVal p_strUsuario As String,
                                     ByVal p_strSenha As String,
                                     ByVal p_intIdConexao As Integer,
                                     ByVal p_enmTipoBanco As Dados.enmTipoBanco) As IADATBCTR_TURNOS_PESAGEM
        Try
            ' This stays Nothing when p_enmTipoBanco is none of SqlServer, MySql or Oracle, so any
            ' other bank type returns Nothing rather than raising an error.
            fnConstruir = Nothing
            ' Any nonzero id, negative ones included, takes this branch.
            If p_intIdConexao <> 0 Then
                If p_enmTipoBanco = Dados.enmTipoBanco.SqlServer Then
                    fnConstruir = New repADATBCTR_TURNOS_PESAGEM_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.MySql Then
                    fnConstruir = New repADATBCTR_TURNOS_PESAGEM_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.Oracle Then
                    fnConstruir = New repADATBCTR_TURNOS_PESAGEM_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)
                End If
            Else
                If p_enmTipoBanco = Dados.enmTipoBanco.SqlServer Then
                    fnConstruir = New repADATBCTR_TURNOS_PESAGEM_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.MySql Then
                    fnConstruir = New repADATBCTR_TURNOS_PESAGEM_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                ElseIf p_enmTipoBanco = Dados.enmTipoBanco.Oracle Then
                    fnConstruir = New repADATBCTR_TURNOS_PESAGEM_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)
                End If
            End If
        Catch ex As ExcecaoBancoDados
            ' Both handlers rethrow, so a failure in a repository constructor reaches the caller.
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function fnConstruir() As IADATBCTR_TURNOS_PESAGEM
        Try
            ' A default-constructed Dados supplies only server, database, user, password and bank
            ' type, and the object itself is not handed to the repository.
            objDados = New Dados
            ' This always passes 0 as the id, so this overload builds only through the
            ' four-argument repository constructors.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, objDados.TipoBanco)
            ' The field is cleared after use so the thread's slot no longer holds the Dados.
            objDados = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
