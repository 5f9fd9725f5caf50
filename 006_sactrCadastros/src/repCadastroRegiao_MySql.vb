' Reads region records from a MySQL database by reusing the SQL Server region repository and
' overriding only the statements whose syntax differs. The constructors create the Dados object
' with the MySQL engine type and store it in the inherited objDados field. Each query writes its
' text into the inherited Comando, runs it through objDados, and maps the returned DataSet with
' the inherited fnMontaRetorno into the inherited Retorno list. Row limits use MySQL's LIMIT
' clause instead of TOP, and the next-key lookup is sent as a CALL with a bound parameter.
Imports BancoDados

Friend Class repCadastroRegiao_MySql
    Inherits repCadastroRegiao_SqlServer

#Region " Construtores e destrutores "

    ''' <summary>
    ''' Leaves objDados unset; the public constructors below implicitly call the base constructor
    ''' without arguments and then assign objDados themselves.
    ''' </summary>
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Same as the four-argument overload, except that the connection identifier is forwarded to
    ''' Dados.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String, _
                   ByVal p_intIdConexao As Integer)
        Try
            'Cria objeto de acesso ao banco de dados
            Me.objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String)
        Try
            'Cria objeto de acesso ao banco de dados
            Me.objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Implementação dos Métodos de IRepositorio "

    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basCadastroRegiao)
        Try
            Me.Comando = "Select" & vbNewLine
            Me.Comando &= " GRPEMPRESA," & vbNewLine
            Me.Comando &= " EMPRESA," & vbNewLine
            Me.Comando &= " CODIGO," & vbNewLine
            Me.Comando &= " DESCRICAO," & vbNewLine
            Me.Comando &= " DTINC," & vbNewLine
            Me.Comando &= " HRINC," & vbNewLine
            Me.Comando &= " DTATU," & vbNewLine
            Me.Comando &= " HRATU," & vbNewLine
            Me.Comando &= " USUARIO" & vbNewLine
            Me.Comando &= " From" & vbNewLine
            Me.Comando &= " ADATBCTR_LOCALID" & vbNewLine
            ' LIMIT 0, n skips zero rows and returns at most n, so p_intLimite = 50 produces
            ' "LIMIT 0, 50" and at most 50 rows; it takes the place of a TOP clause.
            Me.Comando &= " LIMIT 0, " & p_intLimite
            Me.Retorno = Me.fnMontaRetorno(Me.objDados.fnExecutaComando(Me.Comando))
        Catch ex As ExcecaoBancoDados
            ' A not-found error becomes an empty list, so callers see zero rows instead of an
            ' exception; any other data-layer error is rethrown as "<code> - <message>".
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Me.Retorno = New List(Of basCadastroRegiao)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Me.Retorno
    End Function

    Public Overrides Function fnConsultaEmpresa(ByVal p_intEmpresa As Integer,
                                                ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basCadastroRegiao)
        Try
            Me.Comando = "Select" & vbNewLine
            Me.Comando &= " GRPEMPRESA," & vbNewLine
            Me.Comando &= " EMPRESA," & vbNewLine
            Me.Comando &= " CODIGO," & vbNewLine
            Me.Comando &= " DESCRICAO," & vbNewLine
            Me.Comando &= " DTINC," & vbNewLine
            Me.Comando &= " HRINC," & vbNewLine
            Me.Comando &= " DTATU," & vbNewLine
            Me.Comando &= " HRATU," & vbNewLine
            Me.Comando &= " USUARIO" & vbNewLine
            Me.Comando &= " From" & vbNewLine
            Me.Comando &= " ADATBCTR_LOCALID" & vbNewLine
            ' Empresa is an Integer and is embedded without quotes; the WHERE clause has to come
            ' before LIMIT for MySQL to accept the statement.
            Me.Comando &= " Where Empresa = " & p_intEmpresa & vbNewLine
            Me.Comando &= " LIMIT 0, " & p_intLimite
            Me.Retorno = Me.fnMontaRetorno(Me.objDados.fnExecutaComando(Me.Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Me.Retorno = New List(Of basCadastroRegiao)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Me.Retorno
    End Function

#End Region

    ''' <summary>
    ''' MariaDB só executa o procedimento saspglo_hdr com CALL (a base envia a forma T-SQL).
    ''' </summary>
    Public Overrides Function fnHdr() As String
        Try
            Comando = "CALL saspglo_hdr(0, 0, @chave)"
            ' IDLOCALIDADE is bound as @chave, and Prox_val from the first row comes back as
            ' trimmed text; a failure, including an empty result where Rows(0) does not exist,
            ' goes straight to the caller.
            Return objDados.fnExecutaComando(Comando, New List(Of BancoDados.clsParametrosDados) From {New BancoDados.clsParametrosDados("@chave", "IDLOCALIDADE")}).Tables(0).Rows(0).Item("Prox_val").ToString.Trim
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
