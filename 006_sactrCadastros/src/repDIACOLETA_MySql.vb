' Runs collection-day queries against MySQL by inheriting the SQL Server collection-day repository
' and overriding only the statements whose syntax differs. The constructors create Dados with the
' MySQL engine type. The paged listing uses LIMIT instead of TOP, and the next-key lookup uses
' CALL with a bound parameter. Inserts, updates, deletes, lookups and row mapping run the base
' class's SQL unchanged.
Imports BancoDados
Friend Class repDIACOLETA_MySql
    Inherits repDIACOLETA_SqlServer

#Region " Construtores e destrutores "

    ''' <summary>
    ''' Leaves objDados unset; the public constructors implicitly chain to the base parameterless
    ''' constructor and then assign it.
    ''' </summary>
    Protected Sub New()

    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)
        Try
            'Cria objeto de acesso ao banco de dados
            Me.objDados = New Dados(p_strServidor,
                                    p_strBanco,
                                    p_strUsuario,
                                    p_strSenha,
                                    Dados.enmTipoBanco.MySql,
                                    p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String)
        Try
            'Cria objeto de acesso ao banco de dados
            Me.objDados = New Dados(p_strServidor,
                                    p_strBanco,
                                    p_strUsuario,
                                    p_strSenha,
                                    Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Implementação dos Métodos de IRepositorio "

    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basDIACOLETA)
        Try
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " QTD_COLETAS," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_DIACOLETA" & vbNewLine
            ' With p_intLimite = 20 the text ends in "LIMIT 0, 20" and returns at most 20 rows;
            ' the overload without a limit is not overridden and runs the base query as it is.
            Comando &= " LIMIT 0, " & p_intLimite
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Retorno = New List(Of basDIACOLETA)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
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
            ' IDDIACOLETA is passed as @chave; the value comes back as trimmed text without the
            ' base's integer round-trip, and a not-found error is not turned into an empty string
            ' here.
            Return objDados.fnExecutaComando(Comando, New List(Of BancoDados.clsParametrosDados) From {New BancoDados.clsParametrosDados("@chave", "IDDIACOLETA")}).Tables(0).Rows(0).Item("Prox_val").ToString.Trim
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
