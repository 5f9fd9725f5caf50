Imports BancoDados

''' <summary>
''' Repositório Implementação do DBCompenente MySql
''' </summary>
''' <remarks></remarks>
Friend Class repadatbctr_Tpcontrato_MySql
    Inherits repadatbctr_Tpcontrato_SqlServer

#Region "Construct"

    ''' <summary>
    ''' Construtor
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
       ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)

        Try
            ' Sets the objDados field inherited from the SQL Server repository, so every
            ' inherited query and command runs on a MySQL connection. The implicit call to the
            ' base's protected parameterless constructor opens no SQL Server connection first.
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco,
             p_strUsuario, p_strSenha,
             BancoDados.Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try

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

        Try
            ' Same setup as above, without a connection id.
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco,
             p_strUsuario, p_strSenha,
             BancoDados.Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Métodos de consulta básicos"

    ''' <summary>
    ''' Consulta Todos
    ''' </summary>
    ''' <param name="p_intLimite">Quantidade de Linhas </param>
    ''' <returns>Lista de objetos Preenchidos</returns>
    ''' <remarks>Código Gerado em 12/06/2014</remarks>
    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basadatbctr_Tpcontrato)

        Try

            Comando = "Select" & vbCrLf
            Comando += " GRPEMPRESA," & vbCrLf
            Comando += " CODIGO," & vbCrLf
            Comando += " DESCRICAO," & vbCrLf
            Comando += " DTINC," & vbCrLf
            Comando += " HRINC," & vbCrLf
            Comando += " DTATU," & vbCrLf
            Comando += " HRATU," & vbCrLf
            Comando += " USUARIO," & vbCrLf
            Comando += " TIPO_CONTRATO" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " adatbctr_Tpcontrato" & vbCrLf
            Comando += " WHERE GRPEMPRESA = " & Configuracao.Config.IN_EmpresaOrigem & vbCrLf
            ' MySQL has no TOP, so the row cap becomes LIMIT with offset 0. A limit of 50
            ' gives "LIMIT 0, 50", the first 50 rows.
            Comando += " LIMIT 0, " & p_intLimite
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
            ' The data layer reports an empty result as this exception. It becomes an empty
            ' list, so callers get a list rather than an error when there are no rows.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NaoHaRegistrosParaRetornar Then
                Retorno = New List(Of basadatbctr_Tpcontrato)
            Else
                ' Other data-layer errors are rethrown as a plain Exception whose message is
                ' "code - message".
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

#End Region

    ''' <summary>
    ''' MariaDB só executa o procedimento saspglo_hdr com CALL (a base envia a forma T-SQL).
    ''' </summary>
    Public Overrides Function fnHDR() As String
        Try
            Comando = "CALL saspglo_hdr(0, 0, @chave)"
            Return objDados.fnExecutaComando(Comando, New List(Of BancoDados.clsParametrosDados) From {New BancoDados.clsParametrosDados("@chave", "IDTPCONTRATO")}).Tables(0).Rows(0).Item("Prox_val").ToString.Trim
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
