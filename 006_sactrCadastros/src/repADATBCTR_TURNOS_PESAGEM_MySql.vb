Imports BancoDados

''' <summary>
''' Repositório Implementação do DBCompenente MySql
''' </summary>
''' <remarks></remarks>
Friend Class repADATBCTR_TURNOS_PESAGEM_MySql
    Inherits repADATBCTR_TURNOS_PESAGEM_SqlServer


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
            ' Fills the protected objDados of the SQL Server base. The implicit MyBase.New()
            ' is the base's protected parameterless constructor, so no SQL Server connection
            ' is opened along the way.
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
    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basADATBCTR_TURNOS_PESAGEM)

        ' Only this overload is overridden. All other queries and commands run the base
        ' class's SQL unchanged, and fnEscapaTexto checks for this type to also double
        ' backslashes.
        Try

            Comando = "Select" & vbCrLf
            Comando += " CODIGO," & vbCrLf
            Comando += " DESCRICAO," & vbCrLf
            Comando += " HRINI," & vbCrLf
            Comando += " HRFIN," & vbCrLf
            Comando += " DTINC," & vbCrLf
            Comando += " HRINC," & vbCrLf
            Comando += " DTATU," & vbCrLf
            Comando += " HRATU," & vbCrLf
            Comando += " USUARIO" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " ADATBCTR_TURNOS_PESAGEM" & vbCrLf
            ' MySQL has no TOP, so the cap is LIMIT with offset 0. p_intLimite 20 gives "LIMIT
            ' 0, 20", the first 20 rows.
            Comando += " LIMIT 0, " & p_intLimite
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
            ' No rows is signalled by this exception and becomes an empty list. Other codes
            ' are rethrown as "code - message".
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NaoHaRegistrosParaRetornar Then
                Retorno = New List(Of basADATBCTR_TURNOS_PESAGEM)
            Else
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
            Return objDados.fnExecutaComando(Comando, New List(Of BancoDados.clsParametrosDados) From {New BancoDados.clsParametrosDados("@chave", "IDTURNO")}).Tables(0).Rows(0).Item("Prox_val").ToString.Trim
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
