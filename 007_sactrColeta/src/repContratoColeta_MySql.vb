''' <summary>
''' Runs the contract collection-point queries against MySQL by inheriting the SQL Server repository
''' and overriding only the statements whose syntax differs. Both public constructors open a
''' BancoDados.Dados connection fixed to the MySQL type, and the inherited query methods reach it
''' through objDados. The overrides build their SQL in the inherited Comando field. fnConsultaTodos
''' leaves its rows in the inherited Retorno field before returning them.
''' </summary>
Friend Class repContratoColeta_MySql
    Inherits repContratoColeta_SqlServer

    ''' <summary>
    ''' Leaves objDados unset, so a derived class that uses it must create the connection itself.
    ''' </summary>
    Protected Sub New()

    End Sub
    ''' <summary>
    ''' Passes the connection id through to the data layer; the four-argument overload below omits
    ''' it.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, ByVal p_strSenha As String, _
                   ByVal p_intIdConexao As Integer)

        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, _
                                            p_strUsuario, p_strSenha, _
                                            BancoDados.Dados.enmTipoBanco.MySQL, _
                                            p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, ByVal p_strSenha As String)

        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, _
                                            p_strUsuario, p_strSenha, _
                                            BancoDados.Dados.enmTipoBanco.MySQL)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#Region "Consultas Genéricas"
    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basContratoColeta)
        Try

            Comando = "Select" & vbCrLf
            Comando &= " IDCONTRATO," & vbCrLf
            Comando &= " IDCOLETA," & vbCrLf
            Comando &= " IDENT_CONTRATO," & vbCrLf
            Comando &= " LOCAL_COLETA," & vbCrLf
            Comando &= " DIA_COLETA," & vbCrLf
            Comando &= " CODCADUNI," & vbCrLf
            Comando &= " ENDERECO," & vbCrLf
            Comando &= " NUMERO," & vbCrLf
            Comando &= " COMPLEMENTO," & vbCrLf
            Comando &= " BAIRRO," & vbCrLf
            Comando &= " CIDADE," & vbCrLf
            Comando &= " CEP," & vbCrLf
            Comando &= " UF," & vbCrLf
            Comando &= " DIA_INI_COLETA," & vbCrLf
            Comando &= " DIA_FIM_COLETA," & vbCrLf
            Comando &= " CENTRO_CUSTO," & vbCrLf
            Comando &= " STATUS," & vbCrLf
            Comando &= " OBSERVACAO," & vbCrLf
            Comando &= " DTINC," & vbCrLf
            Comando &= " HRINC," & vbCrLf
            Comando &= " DTATU," & vbCrLf
            Comando &= " HRATU," & vbCrLf
            Comando &= " USUARIO," & vbCrLf
            Comando &= " PONTO_COLETA," & vbCrLf
            Comando &= " CONTATO," & vbCrLf
            Comando &= " CODIGO_DDD," & vbCrLf
            Comando &= " TELEFONE," & vbCrLf
            Comando &= " ENTIDADE," & vbCrLf
            Comando &= " OBSERVACAO_COMPL," & vbCrLf
            Comando &= " REGIAO," & vbCrLf
            Comando &= " IDENTIFICADOR_NUM," & vbCrLf
            Comando &= " TIPO_RESIDUO," & vbCrLf
            Comando &= " CEI" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " ADATBCTR_COLETA" & vbCrLf
            ' LIMIT 0, n skips no rows and returns at most n, so a limit of 50 produces "LIMIT 0,
            ' 50". The integer is concatenated into the text, so only digits and a minus sign can
            ' appear there.
            Comando &= " LIMIT 0, " & p_intLimite


            ' fnMontaRetorno turns the executed command's result into basContratoColeta objects.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            ' A "no record" error becomes an empty list, so callers see zero rows instead of an
            ' exception. Any other database error is rethrown as a plain Exception whose message
            ' joins the code and text with " - ".
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.SemRegistro Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' MariaDB só executa o procedimento saspglo_hdr com CALL (a base envia a forma T-SQL).
    ''' </summary>
    Public Overrides Function fnhdr() As String
        Try
            Comando = "CALL saspglo_hdr(0, 0, @chave)"
            ' Binds @chave to "IDCOLETA" and returns the trimmed Prox_val from the first row of
            ' the first result table. An empty result makes Rows(0) throw, and that exception is
            ' rethrown.
            Return objDados.fnExecutaComando(Comando, New List(Of BancoDados.clsParametrosDados) From {New BancoDados.clsParametrosDados("@chave", "IDCOLETA")}).Tables(0).Rows(0).Item("Prox_val").ToString.Trim
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
End Class
