Imports BancoDados
Imports BancoDados.Dados

''' <summary>
''' Factory for IBoleto data stores. Every overload ends in the six-argument version, which
''' picks the SQL Server, MySQL or Oracle class. Any value a caller leaves out is read from a
''' new Dados instance.
''' </summary>
Friend Class facBoleto

#Region "Atributos"

    ''' <summary>
    ''' Shared by every overload. Each overload creates it, reads the defaults it needs, and
    ''' clears it after a successful call.
    ''' </summary>
    <ThreadStatic> Private Shared objDados As Dados

#End Region

#Region "Métodos Construtores"

    ''' <summary>
    ''' Private, so the class is used only through its shared fnConstruir overloads.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido e com a conexão informada
    ''' </summary>
    ''' <param name="p_strServidor">Nome/IP do servidor</param>
    ''' <param name="p_strBanco">Nome do banco de dados</param>
    ''' <param name="p_strUsuario">Nome do usuário</param>
    ''' <param name="p_strSenha">Senha do usuário</param>
    ''' <param name="p_intIdConexao">Identificador da conexão</param>
    ''' <param name="p_enmTipoBanco">Tipo de banco de dados</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/07/2010
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir(ByVal p_strServidor As String, _
                                          ByVal p_strBanco As String, _
                                          ByVal p_strUsuario As String, _
                                          ByVal p_strSenha As String, _
                                          ByVal p_intIdConexao As Integer, _
                                          ByVal p_enmTipoBanco As Dados.enmTipoBanco) As IBoleto

        Try

            ' This is set before the branches, so a type that matches none of the three cases
            ' returns Nothing instead of throwing. Callers must check the result for Nothing.
            fnConstruir = Nothing

            ' A connection id of 0 means no id, so the constructors without an id are used.
            ' Every overload that has no id parameter passes 0, so those overloads never reach
            ' this branch.
            If (p_intIdConexao <> 0) Then

                ' The same three types are tested in both branches. Only the constructor
                ' arguments differ.
                If (p_enmTipoBanco = Dados.enmTipoBanco.SqlServer) Then

                    fnConstruir = New repBoleto_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)

                ElseIf (p_enmTipoBanco = Dados.enmTipoBanco.MySql) Then

                    fnConstruir = New repBoleto_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)

                ElseIf (p_enmTipoBanco = Dados.enmTipoBanco.Oracle) Then

                    fnConstruir = New repBoleto_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao)

                End If

            Else

                If (p_enmTipoBanco = Dados.enmTipoBanco.SqlServer) Then

                    fnConstruir = New repBoleto_SqlServer(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)

                ElseIf (p_enmTipoBanco = Dados.enmTipoBanco.MySql) Then

                    fnConstruir = New repBoleto_MySql(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)

                ElseIf (p_enmTipoBanco = Dados.enmTipoBanco.Oracle) Then

                    fnConstruir = New repBoleto_Oracle(p_strServidor, p_strBanco, p_strUsuario, p_strSenha)

                End If

            End If

        Catch ExcecaoBanco As ExcecaoBancoDados

            ' Database errors and other errors are caught apart, but both are rethrown.
            ' Callers therefore receive the same exception types that the constructors raise.
            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido
    ''' </summary>
    ''' <param name="p_strServidor">Nome/IP do servidor</param>
    ''' <param name="p_strBanco">Nome do banco de dados</param>
    ''' <param name="p_strUsuario">Nome do usuário</param>
    ''' <param name="p_strSenha">Senha do usuário</param>
    ''' <param name="p_enmTipoBanco">Tipo de banco de dados</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/07/2010
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir( _
              ByVal p_strServidor As String, _
              ByVal p_strBanco As String, _
              ByVal p_strUsuario As String, _
              ByVal p_strSenha As String, _
              ByVal p_enmTipoBanco As Dados.enmTipoBanco _
           ) As IBoleto

        Try

            ' Passing 0 selects the constructors that take no connection id.
            Return fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, 0, p_enmTipoBanco)

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido
    ''' </summary>
    ''' <param name="p_strServidor">Nome/IP do servidor</param>
    ''' <param name="p_strBanco">Nome do banco de dados</param>
    ''' <param name="p_strUsuario">Nome do usuário</param>
    ''' <param name="p_strSenha">Senha do usuário</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/03/2012
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir(ByVal p_strServidor As String, _
                                   ByVal p_strBanco As String, _
                                   ByVal p_strUsuario As String, _
                                   ByVal p_strSenha As String) As IBoleto

        Try

            objDados = New Dados

            ' Only the database type comes from Dados. The given server, database and
            ' credentials are kept, and the id is 0.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, objDados.TipoBanco)

            objDados = Nothing

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido e com a conexão informada
    ''' </summary>
    ''' <param name="p_strServidor">Nome/IP do servidor</param>
    ''' <param name="p_strBanco">Nome do banco de dados</param>
    ''' <param name="p_strUsuario">Nome do usuário</param>
    ''' <param name="p_strSenha">Senha do usuário</param>
    ''' <param name="p_intIdConexao">Identificador da conexão</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/03/2012
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir(ByVal p_strServidor As String, _
                                         ByVal p_strBanco As String, _
                                         ByVal p_strUsuario As String, _
                                         ByVal p_strSenha As String, _
                                         ByVal p_intIdConexao As Integer) As IBoleto

        Try

            objDados = New Dados

            ' Keeps the given id, so a nonzero id still reaches the id constructors. Only the
            ' database type comes from Dados.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, p_intIdConexao, objDados.TipoBanco)

            objDados = Nothing

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido e com a conexão informada
    ''' </summary>
    ''' <param name="p_strServidor">Nome/IP do servidor</param>
    ''' <param name="p_strBanco">Nome do banco de dados</param>
    ''' <param name="p_intIdConexao">Identificador da conexão</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/03/2012
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir(ByVal p_strServidor As String, _
                                         ByVal p_strBanco As String, _
                                         ByVal p_intIdConexao As Integer) As IBoleto

        Try

            fnConstruir = Nothing

            objDados = New Dados

            ' User and password come from Dados. The given server, database and id are kept.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)

            objDados = Nothing

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido e com a conexão informada
    ''' </summary>
    ''' <param name="p_strServidor">Nome/IP do servidor</param>
    ''' <param name="p_strBanco">Nome do banco de dados</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/03/2012
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir(ByVal p_strServidor As String, _
                                         ByVal p_strBanco As String) As IBoleto

        Try

            fnConstruir = Nothing

            objDados = New Dados

            ' Goes through the five-argument overload, so the id is always 0 here.
            fnConstruir = fnConstruir(p_strServidor, p_strBanco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)

            objDados = Nothing

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido e com a conexão informada
    ''' </summary>
    ''' <param name="p_intIdConexao">Identificador da conexão</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/03/2012
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir(ByVal p_intIdConexao As Integer) As IBoleto

        Try

            fnConstruir = Nothing

            objDados = New Dados

            ' Only the id comes from the caller. Server, database, credentials and type all
            ' come from Dados.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, p_intIdConexao, objDados.TipoBanco)

            objDados = Nothing

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido e com a conexão informada
    ''' </summary>
    ''' <param name="p_enmTipoBanco">Tipo de banco de dados</param>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/03/2012
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir(ByVal p_enmTipoBanco As Dados.enmTipoBanco) As IBoleto

        Try

            fnConstruir = Nothing

            objDados = New Dados

            ' The given type overrides the one in Dados, but the connection details still come
            ' from Dados, with id 0. For example, if Dados holds SQL Server settings and MySql
            ' is passed, a repBoleto_MySql is built with those settings.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, p_enmTipoBanco)

            objDados = Nothing

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna o boleto de acordo com o tipo de banco escolhido e com a conexão informada
    ''' </summary>
    ''' <returns>Objeto Boleto</returns>
    ''' <remarks>
    ''' Criação: 14/03/2012
    ''' Alteração: 14/07/2010
    ''' </remarks>
    Public Shared Function fnConstruir() As IBoleto

        Try

            fnConstruir = Nothing

            objDados = New Dados

            ' Gives the same result as fnConstruir(0): all values come from Dados and there is
            ' no connection id.
            fnConstruir = fnConstruir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco)

            objDados = Nothing

        Catch ExcecaoBanco As ExcecaoBancoDados

            Throw ExcecaoBanco

        Catch ex As Exception

            Throw ex

        End Try

    End Function

#End Region

End Class
