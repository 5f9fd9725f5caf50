''' <summary>
''' Reads recipient records from a MySQL database by inheriting repCadastroRecipiente_SqlServer and
''' replacing only the MySQL-specific parts. The constructors create the connection object with the
''' MySQL bank type. The two overrides rebuild their queries in MySQL syntax. The inherited mapping
''' methods turn each result set into a list. The data layer reports an empty result as an
''' exception, and these methods return an empty list in that case.
''' </summary>
Friend Class repCadastroRecipiente_MySql
    Inherits repCadastroRecipiente_SqlServer

    ''' <summary>
    ''' Leaves the inherited objDados unset, for derived classes that open their own connection.
    ''' </summary>
    Protected Sub New()

    End Sub

    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String, p_intIdConexao As Integer)

        Try
            ' objDados is declared in the base class. Passing enmTipoBanco.MySQL here makes every
            ' command sent through objDados go to MySQL.
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySQL, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same as the constructor above, but no connection id is passed to BancoDados.Dados.
    ''' </summary>
    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String)

        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySQL)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns at most p_intLimite rows, using MySQL's LIMIT clause. No ORDER BY is given, so the
    ''' server decides which rows come back.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(p_intLimite As Integer) As List(Of basCadastroRecipiente)

        Try
            Comando = "Select" & vbNewLine
            Comando += " CODIGO," & vbNewLine
            Comando += " DESCRICAO," & vbNewLine
            Comando += " CAPACIDADE_MAXLT," & vbNewLine
            Comando += " CAPACIDADE_MAXKG," & vbNewLine
            Comando += " CAPACIDADE_MAXM3," & vbNewLine
            Comando += " ALTURA," & vbNewLine
            Comando += " COMPRIMENTO," & vbNewLine
            Comando += " LARGURA," & vbNewLine
            Comando += " DATA_COMPRA," & vbNewLine
            Comando += " CODIGO_BARRA," & vbNewLine
            Comando += " SITUACAO," & vbNewLine
            Comando += " ESTADO_CONSERV," & vbNewLine
            Comando += " DTINC," & vbNewLine
            Comando += " HRINC," & vbNewLine
            Comando += " DTATU," & vbNewLine
            Comando += " HRATU," & vbNewLine
            Comando += " USUARIO," & vbNewLine
            Comando += " IDCONTRATO," & vbNewLine
            Comando += " IDCOLETA," & vbNewLine
            Comando += " DATA_SAIDA," & vbNewLine
            Comando += " DATA_RETORNO," & vbNewLine
            Comando += " PLACA," & vbNewLine
            Comando += " MOTORISTA," & vbNewLine
            Comando += " IDENTIFICADOR," & vbNewLine
            Comando += " TARA" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " ADATBCTR_PROREC" & vbNewLine
            ' LIMIT 0, n skips no rows and returns n of them, so p_intLimite = 50 yields up to 50
            ' rows. The integer is appended as text.
            Comando += " LIMIT 0, " & p_intLimite
            ' Comando and Retorno are fields shared with the base class, and this call overwrites
            ' both.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            ' The data layer signals zero rows with ConsultaVazia, which becomes an empty list.
            ' Any other code is rethrown as a plain Exception whose text is "code - message".
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRecipiente)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' O MariaDB não aceita o * solto depois de outras colunas; aqui ele vem qualificado (MAT.*, REC.*).
    ''' </summary>
    Public Overrides Function fnConsultaExtendido(Empresa As Integer, Codigo As String, Desc As String) As List(Of basCadastroRecipienteExtendido)
        Try
            ' The company filter is always bound as @empresa. The other two parameters are added
            ' only when their filter is used, so the parameter list matches the placeholders in
            ' the text.
            Dim objParametros As New List(Of BancoDados.clsParametrosDados) From {New BancoDados.clsParametrosDados("@empresa", Empresa)}
            Comando = "SELECT REC.CODIGO as recCOD, MAT.CodItem as matCOD, REC.DESCRICAO as recDESC, MAT.Dispon matDISP,"
            Comando &= " MAT.QtdItAtu as matQTD, MAT.PrcItem as matVAL, MAT.PercIsen as matPercIsen, MAT.*, REC.*"
            Comando &= " FROM TBMAT as MAT INNER JOIN ADATBCTR_PROREC as REC"
            ' Because CodItem must equal both CODIGO and CODIGO_BARRA, only recipients whose code
            ' and barcode hold the same value are joined.
            Comando &= " ON MAT.CodItem = REC.CODIGO AND MAT.CodItem = REC.CODIGO_BARRA"
            Comando &= " WHERE MAT.Empresa = @empresa"
            ' An empty Codigo skips the code filter. So does Nothing, which VB compares equal to
            ' an empty string.
            If Codigo <> "" Then
                Comando &= " AND REC.CODIGO = @codigo"
                objParametros.Add(New BancoDados.clsParametrosDados("@codigo", Codigo))
            End If
            If Desc <> "" Then
                Comando &= " AND REC.DESCRICAO like @desc"
                ' Wrapping Desc in % turns the filter into a substring match, so Desc = "tam"
                ' binds "%tam%".
                objParametros.Add(New BancoDados.clsParametrosDados("@desc", "%" & Desc & "%"))
            End If
            Comando &= " ORDER BY MAT.CodItem "

            ' Returns the list directly and leaves the shared Retorno field untouched.
            Return fnMontaRetornoExtendido(objDados.fnExecutaComando(Comando, objParametros))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Return New List(Of basCadastroRecipienteExtendido)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
