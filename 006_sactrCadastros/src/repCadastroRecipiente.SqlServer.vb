' Reads and writes recipient records in the SQL Server table ADATBCTR_PROREC, and joins them to
' TBMAT for an extended view. Each method builds its SQL as text in the Comando field, runs it
' through the shared Dados object, and turns the returned DataSet into objects through
' fnMontaRetorno or fnMontaRetornoExtendido. Read methods turn an ExcecaoBancoDados with code
' ERRO_EXECUCAO_CONSULTA into an empty result and rethrow other codes as a plain Exception. Write
' methods run the statement and then call sbFazCommit. A public constructor must create objDados
' before any query, and Dispose closes it at the end.
Imports BancoDados
''' <summary>
''' Implements ICadastroRecipiente for SQL Server. Most query methods are Overridable, so a subclass
''' can keep the same contract and change the SQL or the row mapping.
''' </summary>
Friend Class repCadastroRecipiente_SqlServer
    Implements ICadastroRecipiente

    ''' <summary>
    ''' Database access object shared by every method. It is set only by the public constructors, so
    ''' an instance made through the protected constructor has no connection until a subclass
    ''' assigns one.
    ''' </summary>
    Protected objDados As Dados
    ''' <summary>
    ''' SQL text of the most recent command. Each method rebuilds it from scratch by first assigning
    ''' with = and then appending with &amp;=, so nothing from an earlier call is carried into the
    ''' next statement.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Result list of the most recent list query. Each query assigns a new list, either mapped rows
    ''' or an empty list, before returning it, so its contents after a call reflect only the last
    ''' call made.
    ''' </summary>
    Protected Retorno As List(Of basCadastroRecipiente)

    ''' <summary>
    ''' Parameterless constructor for subclasses only; it leaves objDados as Nothing.
    ''' </summary>
    Protected Sub New()
    End Sub
    ''' <summary>
    ''' Opens the SQL Server access object with an explicit connection id, which is passed straight
    ''' through to Dados. Any failure while creating Dados is thrown back to the caller.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        Try
            ' The database type is fixed to SQLServer here because this class builds only SQL
            ' Server syntax, such as Top N.
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SQLServer, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same as the constructor above, but without a connection id, so Dados falls back to its own
    ''' default for that value.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SQLServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Closes the database through objDados. Any exception is caught and dropped, so Dispose does
    ''' not throw even when objDados is Nothing or the connection is already closed.
    ''' </summary>
    Public Sub Dispose() Implements ICadastroRecipiente.Dispose
        Try
            ' Must be the last call on the instance; the query methods all rely on objDados being
            ' open.
            objDados.sbFechaBanco()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Doubles every single quote so that a value stays inside its '...' SQL literal. For example,
    ''' D'AGUA becomes D''AGUA, which SQL Server reads back as D'AGUA. Every text value placed
    ''' inside quotes in this class passes through here.
    ''' </summary>
    Private Function fnTrataAspas(ByVal p_strValor As String) As String
        Return Replace(p_strValor, "'", "''")
    End Function

    ''' <summary>
    ''' Returns every row of ADATBCTR_PROREC with no filter. There is no ORDER BY, so the row order
    ''' is whatever the server returns.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As List(Of basCadastroRecipiente) Implements ICadastroRecipiente.fnConsultaTodos
        Try
            ' The vbNewLine separators only make the SQL text readable; SQL Server treats them as
            ' whitespace. The column list must keep the same names that fnMontaRetorno reads by
            ' name.
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " CAPACIDADE_MAXLT," & vbNewLine
            Comando &= " CAPACIDADE_MAXKG," & vbNewLine
            Comando &= " CAPACIDADE_MAXM3," & vbNewLine
            Comando &= " ALTURA," & vbNewLine
            Comando &= " COMPRIMENTO," & vbNewLine
            Comando &= " LARGURA," & vbNewLine
            Comando &= " DATA_COMPRA," & vbNewLine
            Comando &= " CODIGO_BARRA," & vbNewLine
            Comando &= " SITUACAO," & vbNewLine
            Comando &= " ESTADO_CONSERV," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " IDCONTRATO," & vbNewLine
            Comando &= " IDCOLETA," & vbNewLine
            Comando &= " DATA_SAIDA," & vbNewLine
            Comando &= " DATA_RETORNO," & vbNewLine
            Comando &= " PLACA," & vbNewLine
            Comando &= " MOTORISTA," & vbNewLine
            Comando &= " IDENTIFICADOR," & vbNewLine
            Comando &= " TARA" & vbNewLine
            ' TARA has no trailing comma because it is the last selected column; adding a column
            ' after it requires a comma before this point.
            Comando = Comando & " From" & vbNewLine
            Comando &= " ADATBCTR_PROREC"

            ' The DataSet goes straight to the mapper. An empty table produces an empty list, not
            ' Nothing.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            ' A query execution error is treated as "no rows", so callers get an empty list
            ' instead of an exception. Any other Dados error code is rethrown as text in the form
            ' "code - message".
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Retorno = New List(Of basCadastroRecipiente)
            Else
                ' The original exception type is not kept here; only its code and message survive
                ' in the new Exception's text.
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        ' Retorno is set on every path that gets here, either by the mapper or by the empty-list
        ' branch.
        Return Retorno
    End Function

    ''' <summary>
    ''' Same as fnConsultaTodos, but capped at p_intLimite rows through SQL Server's Top. With a
    ''' limit of 5 the command starts "Select Top 5". Without ORDER BY, which rows are chosen is up
    ''' to the server, and a limit of 0 returns an empty list.
    ''' </summary>
    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basCadastroRecipiente) Implements ICadastroRecipiente.fnConsultaTodos
        Try
            ' The integer is concatenated straight into the SQL text.
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " CAPACIDADE_MAXLT," & vbNewLine
            Comando &= " CAPACIDADE_MAXKG," & vbNewLine
            Comando &= " CAPACIDADE_MAXM3," & vbNewLine
            Comando &= " ALTURA," & vbNewLine
            Comando &= " COMPRIMENTO," & vbNewLine
            Comando &= " LARGURA," & vbNewLine
            Comando &= " DATA_COMPRA," & vbNewLine
            Comando &= " CODIGO_BARRA," & vbNewLine
            Comando &= " SITUACAO," & vbNewLine
            Comando &= " ESTADO_CONSERV," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " IDCONTRATO," & vbNewLine
            Comando &= " IDCOLETA," & vbNewLine
            Comando &= " DATA_SAIDA," & vbNewLine
            Comando &= " DATA_RETORNO," & vbNewLine
            Comando &= " PLACA," & vbNewLine
            Comando &= " MOTORISTA," & vbNewLine
            Comando &= " IDENTIFICADOR," & vbNewLine
            Comando &= " TARA" & vbNewLine
            Comando = Comando & " From" & vbNewLine
            Comando &= " ADATBCTR_PROREC"

            ' The rest of this method matches the unlimited fnConsultaTodos.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Retorno = New List(Of basCadastroRecipiente)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Finds the recipient whose CODIGO and CODIGO_BARRA both equal the given values exactly.
    ''' Usually the result has zero or one row, unless the table holds duplicates of that pair.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_strCodigo As String, ByVal p_strCodigo_barra As String) As List(Of basCadastroRecipiente) Implements ICadastroRecipiente.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " CAPACIDADE_MAXLT," & vbNewLine
            Comando &= " CAPACIDADE_MAXKG," & vbNewLine
            Comando &= " CAPACIDADE_MAXM3," & vbNewLine
            Comando &= " ALTURA," & vbNewLine
            Comando &= " COMPRIMENTO," & vbNewLine
            Comando &= " LARGURA," & vbNewLine
            Comando &= " DATA_COMPRA," & vbNewLine
            Comando &= " CODIGO_BARRA," & vbNewLine
            Comando &= " SITUACAO," & vbNewLine
            Comando &= " ESTADO_CONSERV," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " IDCONTRATO," & vbNewLine
            Comando &= " IDCOLETA," & vbNewLine
            Comando &= " DATA_SAIDA," & vbNewLine
            Comando &= " DATA_RETORNO," & vbNewLine
            Comando &= " PLACA," & vbNewLine
            Comando &= " MOTORISTA," & vbNewLine
            Comando &= " IDENTIFICADOR," & vbNewLine
            Comando &= " TARA" & vbNewLine
            Comando = Comando & " From" & vbNewLine
            Comando &= " ADATBCTR_PROREC" & vbNewLine
            Comando = Comando & " Where" & vbNewLine
            ' Both values are quoted literals, so an empty argument matches only rows whose column
            ' is an empty string, not NULL rows.
            Comando = Comando & " CODIGO = '" & fnTrataAspas(p_strCodigo) & "'" & vbNewLine
            ' The barcode must also match, so a right code with a different barcode returns an
            ' empty list.
            Comando = Comando & " And CODIGO_BARRA = '" & fnTrataAspas(p_strCodigo_barra) & "'" & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Retorno = New List(Of basCadastroRecipiente)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Lists recipients by the numeric SITUACAO column; this overload differs from the one above
    ''' only by its parameter list.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_intSituacao As Integer) As List(Of basCadastroRecipiente) Implements ICadastroRecipiente.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " CAPACIDADE_MAXLT," & vbNewLine
            Comando &= " CAPACIDADE_MAXKG," & vbNewLine
            Comando &= " CAPACIDADE_MAXM3," & vbNewLine
            Comando &= " ALTURA," & vbNewLine
            Comando &= " COMPRIMENTO," & vbNewLine
            Comando &= " LARGURA," & vbNewLine
            Comando &= " DATA_COMPRA," & vbNewLine
            Comando &= " CODIGO_BARRA," & vbNewLine
            Comando &= " SITUACAO," & vbNewLine
            Comando &= " ESTADO_CONSERV," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " IDCONTRATO," & vbNewLine
            Comando &= " IDCOLETA," & vbNewLine
            Comando &= " DATA_SAIDA," & vbNewLine
            Comando &= " DATA_RETORNO," & vbNewLine
            Comando &= " PLACA," & vbNewLine
            Comando &= " MOTORISTA," & vbNewLine
            Comando &= " IDENTIFICADOR," & vbNewLine
            Comando &= " TARA" & vbNewLine
            Comando = Comando & " From" & vbNewLine
            Comando &= " ADATBCTR_PROREC" & vbNewLine
            Comando = Comando & " Where" & vbNewLine
            ' The integer is written without quotes, as a numeric comparison.
            Comando = Comando & " SITUACAO = " & p_intSituacao & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Retorno = New List(Of basCadastroRecipiente)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Lists recipients whose ESTADO_CONSERV equals the given number; otherwise it works like the
    ''' SITUACAO overload of fnConsulta01.
    ''' </summary>
    Public Overridable Function fnConsulta02(ByVal p_intEstado_conserv As Integer) As List(Of basCadastroRecipiente) Implements ICadastroRecipiente.fnConsulta02
        Try
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " CAPACIDADE_MAXLT," & vbNewLine
            Comando &= " CAPACIDADE_MAXKG," & vbNewLine
            Comando &= " CAPACIDADE_MAXM3," & vbNewLine
            Comando &= " ALTURA," & vbNewLine
            Comando &= " COMPRIMENTO," & vbNewLine
            Comando &= " LARGURA," & vbNewLine
            Comando &= " DATA_COMPRA," & vbNewLine
            Comando &= " CODIGO_BARRA," & vbNewLine
            Comando &= " SITUACAO," & vbNewLine
            Comando &= " ESTADO_CONSERV," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " IDCONTRATO," & vbNewLine
            Comando &= " IDCOLETA," & vbNewLine
            Comando &= " DATA_SAIDA," & vbNewLine
            Comando &= " DATA_RETORNO," & vbNewLine
            Comando &= " PLACA," & vbNewLine
            Comando &= " MOTORISTA," & vbNewLine
            Comando &= " IDENTIFICADOR," & vbNewLine
            Comando &= " TARA" & vbNewLine
            Comando = Comando & " From" & vbNewLine
            Comando &= " ADATBCTR_PROREC" & vbNewLine
            Comando = Comando & " Where" & vbNewLine
            ' Numeric comparison, unquoted. A value of 0 matches only rows stored as 0, not rows
            ' where the column is NULL.
            Comando = Comando & " ESTADO_CONSERV = " & p_intEstado_conserv & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Retorno = New List(Of basCadastroRecipiente)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Returns every recipient ordered by CODIGO. The list is returned typed as Object, so callers
    ''' must cast it back to List(Of basCadastroRecipiente). p_obj does not affect the SQL built
    ''' here.
    ''' </summary>
    Public Function fnConsulta(p_obj As basCadastroRecipiente) As Object Implements ICadastroRecipiente.fnConsulta
        Try
            Comando = "Select"
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " CAPACIDADE_MAXLT,"
            Comando &= " CAPACIDADE_MAXKG,"
            Comando &= " CAPACIDADE_MAXM3,"
            Comando &= " ALTURA,"
            Comando &= " COMPRIMENTO,"
            Comando &= " LARGURA,"
            Comando &= " DATA_COMPRA,"
            Comando &= " CODIGO_BARRA,"
            Comando &= " SITUACAO,"
            Comando &= " ESTADO_CONSERV,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " IDCONTRATO,"
            Comando &= " IDCOLETA,"
            Comando &= " DATA_SAIDA,"
            Comando &= " DATA_RETORNO,"
            Comando &= " PLACA,"
            Comando &= " MOTORISTA,"
            Comando &= " IDENTIFICADOR,"
            Comando &= " TARA"
            Comando &= " From"
            Comando &= " ADATBCTR_PROREC"
            ' Each piece starts with a space because no line breaks are added in this method;
            ' without those spaces, words such as "TARA" and "From" would run together.
            Comando &= " ORDER BY CODIGO "

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Retorno = New List(Of basCadastroRecipiente)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Filters by at most one field of p_obj, in priority order: Codigo first, then Descricao, then
    ''' Codigo_barra. When all three are empty, it returns every row. Results are ordered by CODIGO
    ''' and returned as Object.
    ''' </summary>
    Public Function fnConsultacomWhere(p_obj As basCadastroRecipiente) As Object Implements ICadastroRecipiente.fnConsultacomWhere
        Try
            Comando = "Select"
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " CAPACIDADE_MAXLT,"
            Comando &= " CAPACIDADE_MAXKG,"
            Comando &= " CAPACIDADE_MAXM3,"
            Comando &= " ALTURA,"
            Comando &= " COMPRIMENTO,"
            Comando &= " LARGURA,"
            Comando &= " DATA_COMPRA,"
            Comando &= " CODIGO_BARRA,"
            Comando &= " SITUACAO,"
            Comando &= " ESTADO_CONSERV,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " IDCONTRATO,"
            Comando &= " IDCOLETA,"
            Comando &= " DATA_SAIDA,"
            Comando &= " DATA_RETORNO,"
            Comando &= " PLACA,"
            Comando &= " MOTORISTA,"
            Comando &= " IDENTIFICADOR,"
            Comando &= " TARA"
            Comando &= " From"
            Comando &= " ADATBCTR_PROREC"
            ' In Visual Basic, a Nothing string compares equal to "", so a Nothing field is
            ' skipped just like an empty one.
            If p_obj.Codigo <> "" Then
                Comando &= " WHERE CODIGO = '" & fnTrataAspas(p_obj.Codigo) & "'"
            ElseIf p_obj.Descricao <> "" Then
                Comando &= " WHERE DESCRICAO LIKE '%" & fnTrataAspas(p_obj.Descricao) & "%'"
            ElseIf p_obj.Codigo_barra <> "" Then
                Comando &= " WHERE CODIGO_BARRA = '" & fnTrataAspas(p_obj.Codigo_barra) & "'"
            End If
            ' The ORDER BY is added after the optional WHERE so the clauses stay in valid SQL
            ' order.
            Comando &= " ORDER BY CODIGO "

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Retorno = New List(Of basCadastroRecipiente)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Checks whether any ADATBCTR_DOCUME_ITM row refers to the given material code for that
    ''' company group and company. It returns True when none is found and False when at least one
    ''' exists, so a True result means the code has no item rows in that table.
    ''' </summary>
    Public Function fnConsultaDOCUME_ITM(p_GRPEmpresa As String, p_Empresa As String, p_Codigo As String) As Boolean Implements ICadastroRecipiente.fnConsultaDOCUME_ITM
        Try
            Comando = " SELECT * FROM ADATBCTR_DOCUME_ITM"
            Comando &= " WHERE  GRPEMPRESA = '" & fnTrataAspas(p_GRPEmpresa) & "' "
            Comando &= " AND EMPRESA = '" & fnTrataAspas(p_Empresa) & "' "
            Comando &= " AND CODMAT = '" & fnTrataAspas(p_Codigo) & "' "
            ' The raw DataSet is inspected directly here; it is not mapped to objects.
            Dim Valores As DataSet = objDados.fnExecutaComando(Comando)
            Try
                ' Only the row count matters. One or more matching rows gives False.
                If Valores.Tables(0).Rows.Count > 0 Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                ' If the DataSet has no table to inspect, the code treats this the same as "no
                ' rows" and returns True.
                Return True
            End Try
        Catch ex As ExcecaoBancoDados
            ' A query execution error also gives True, the same answer as "no rows"; other error
            ' codes are rethrown.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Return True
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Joins recipients to TBMAT materials for one company, optionally narrowed by an exact
    ''' recipient code and/or a description substring. Unlike fnConsultacomWhere, both filters can
    ''' apply together. Rows are ordered by material code and mapped by fnMontaRetornoExtendido.
    ''' </summary>
    Public Overridable Function fnConsultaExtendido(Empresa As Integer, Codigo As String, Desc As String) As List(Of basCadastroRecipienteExtendido) Implements ICadastroRecipiente.fnConsultaExtendido
        Try
            ' The aliases recCOD, matCOD, recDESC, matDISP, matQTD, matVAL and matPercIsen are the
            ' names fnMontaRetornoExtendido reads, so renaming one here requires the same change
            ' there. The trailing * also brings in the plain table columns that the mapper reads
            ' by name.
            Comando = "SELECT 
                                 REC.CODIGO as recCOD,
                                MAT.CodItem as matCOD, 
                                REC.DESCRICAO as recDESC,  
                                MAT.Dispon matDISP,  
                                MAT.QtdItAtu as matQTD, 
                                MAT.PrcItem as matVAL,
                                MAT.PercIsen as matPercIsen,
                                *  "
            ' A material joins only when CodItem equals both the recipient's CODIGO and its
            ' CODIGO_BARRA. A recipient with code R10 and barcode R10 matches material R10; one
            ' with code R10 and barcode 789 matches nothing.
            Comando &= " FROM 
                                               TBMAT as MAT 
                                                INNER JOIN ADATBCTR_PROREC as REC 
                                                ON MAT.CodItem = REC.CODIGO 
                                                AND MAT.CodItem = REC.CODIGO_BARRA "
            ' Empresa is an Integer, so it is written unquoted.
            Comando &= " WHERE MAT.Empresa = " & Empresa
            ' Each filter is added only when its argument is non-empty, and both can be combined
            ' with AND.
            If Codigo <> "" Then Comando &= " AND Rec.CODIGO = '" & fnTrataAspas(Codigo) & "'"
            ' Substring match on the recipient description.
            If Desc <> "" Then Comando &= " AND Rec.DESCRICAO like '%" & fnTrataAspas(Desc) & "%' "
            Comando &= " ORDER BY MAT.CodItem "

            ' This method returns the mapped list directly; it does not use the Retorno field.
            Return fnMontaRetornoExtendido(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
            ' A query execution error gives an empty extended list; other codes are rethrown as
            ' "code - message".
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ERRO_EXECUCAO_CONSULTA Then
                Return New List(Of basCadastroRecipienteExtendido)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every stored column of the row whose CODIGO and CODIGO_BARRA both match the
    ''' object's values, then commits. If no row matches, the UPDATE changes nothing and no error is
    ''' raised by this method.
    ''' </summary>
    Public Overridable Sub sbAlterar(p_CadastroRecipiente As basCadastroRecipiente) Implements ICadastroRecipiente.sbAlterar
        Try
            ' CODIGO and CODIGO_BARRA are not in the SET list; they only identify the row in the
            ' WHERE clause.
            Comando = "Update ADATBCTR_PROREC SET"
            Comando &= " DESCRICAO = '" & fnTrataAspas(p_CadastroRecipiente.Descricao) & "',"
            ' Str always uses a period as the decimal separator and adds a leading space to
            ' non-negative numbers. For example, Str(2.5) gives " 2.5" and Str(-1) gives "-1", so
            ' the SQL text does not depend on the machine's regional settings.
            Comando &= " CAPACIDADE_MAXLT = " & Str(p_CadastroRecipiente.Capacidade_maxlt) & ","
            Comando &= " CAPACIDADE_MAXKG = " & Str(p_CadastroRecipiente.Capacidade_maxkg) & ","
            Comando &= " CAPACIDADE_MAXM3 = " & Str(p_CadastroRecipiente.Capacidade_maxm3) & ","
            Comando &= " ALTURA = " & Str(p_CadastroRecipiente.Altura) & ","
            Comando &= " COMPRIMENTO = " & Str(p_CadastroRecipiente.Comprimento) & ","
            Comando &= " LARGURA = " & Str(p_CadastroRecipiente.Largura) & ","
            Comando &= " DATA_COMPRA = '" & fnTrataAspas(p_CadastroRecipiente.Data_compra) & "',"
            ' Situacao, Estado_conserv, Idcontrato and Idcoleta are concatenated with &, without
            ' Str.
            Comando &= " SITUACAO = " & p_CadastroRecipiente.Situacao & ","
            Comando &= " ESTADO_CONSERV = " & p_CadastroRecipiente.Estado_conserv & ","
            Comando &= " DTINC = '" & fnTrataAspas(p_CadastroRecipiente.Dtinc) & "',"
            Comando &= " HRINC = '" & fnTrataAspas(p_CadastroRecipiente.Hrinc) & "',"
            Comando &= " DTATU = '" & fnTrataAspas(p_CadastroRecipiente.Dtatu) & "',"
            Comando &= " HRATU = '" & fnTrataAspas(p_CadastroRecipiente.Hratu) & "',"
            Comando &= " USUARIO = '" & fnTrataAspas(p_CadastroRecipiente.Usuario) & "',"
            Comando &= " IDCONTRATO = " & p_CadastroRecipiente.Idcontrato & ","
            Comando &= " IDCOLETA = " & p_CadastroRecipiente.Idcoleta & ","
            Comando &= " DATA_SAIDA = '" & fnTrataAspas(p_CadastroRecipiente.Data_saida) & "',"
            Comando &= " DATA_RETORNO = '" & fnTrataAspas(p_CadastroRecipiente.Data_retorno) & "',"
            Comando &= " PLACA = '" & fnTrataAspas(p_CadastroRecipiente.Placa) & "',"
            Comando &= " MOTORISTA = '" & fnTrataAspas(p_CadastroRecipiente.Motorista) & "',"
            Comando &= " IDENTIFICADOR = '" & fnTrataAspas(p_CadastroRecipiente.Identificador) & "',"
            Comando &= " TARA = " & Str(p_CadastroRecipiente.Tara) & ","
            ' Removes the comma left after the last assignment. For example, "..., TARA = 12,"
            ' becomes "..., TARA = 12", so new SET items can be appended above with their own
            ' trailing comma.
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando &= " Where"
            ' The row key uses both code and barcode, the same pair used by fnConsulta01.
            Comando &= " CODIGO = '" & fnTrataAspas(p_CadastroRecipiente.Codigo) & "'"
            Comando &= " And CODIGO_BARRA = '" & fnTrataAspas(p_CadastroRecipiente.Codigo_barra) & "'"
            ' The statement runs and then the commit is requested. An error from either call goes
            ' to the handlers below.
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As ExcecaoBancoDados
            ' Write errors are always rethrown, never turned into an empty result. Their text uses
            ' "/" between code and message, while the read methods use " - ".
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one recipient with all 25 columns taken from the object, then commits. The column
    ''' list and the value list must stay in the same order and have the same count; for example,
    ''' the tenth entry in each is CODIGO_BARRA.
    ''' </summary>
    Public Overridable Sub sbInserir(p_CadastroRecipiente As basCadastroRecipiente) Implements ICadastroRecipiente.sbInserir
        Try
            ' Every column name ends with a comma so that columns can be added or reordered
            ' freely; the extra comma is removed at the end of the list.
            Comando = "Insert Into ADATBCTR_PROREC ("
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " CAPACIDADE_MAXLT,"
            Comando &= " CAPACIDADE_MAXKG,"
            Comando &= " CAPACIDADE_MAXM3,"
            Comando &= " ALTURA,"
            Comando &= " COMPRIMENTO,"
            Comando &= " LARGURA,"
            Comando &= " DATA_COMPRA,"
            Comando &= " CODIGO_BARRA,"
            Comando &= " SITUACAO,"
            Comando &= " ESTADO_CONSERV,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " IDCONTRATO,"
            Comando &= " IDCOLETA,"
            Comando &= " DATA_SAIDA,"
            Comando &= " DATA_RETORNO,"
            Comando &= " PLACA,"
            Comando &= " MOTORISTA,"
            Comando &= " IDENTIFICADOR,"
            Comando &= " TARA,"
            ' Drops the final comma after TARA and closes the column list, giving "..., TARA)".
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            ' Values follow the same order as the columns above. Text and date fields are quoted
            ' and passed through fnTrataAspas; numeric fields are left unquoted.
            Comando &= " Values ("
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Codigo) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Descricao) & "',"
            ' The empty-string prefix has no effect on the result. Str gives the
            ' culture-independent number text described in sbAlterar.
            Comando &= "" & Str(p_CadastroRecipiente.Capacidade_maxlt) & ","
            Comando &= "" & Str(p_CadastroRecipiente.Capacidade_maxkg) & ","
            Comando &= "" & Str(p_CadastroRecipiente.Capacidade_maxm3) & ","
            Comando &= "" & Str(p_CadastroRecipiente.Altura) & ","
            Comando &= "" & Str(p_CadastroRecipiente.Comprimento) & ","
            Comando &= "" & Str(p_CadastroRecipiente.Largura) & ","
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Data_compra) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Codigo_barra) & "',"
            Comando &= "" & p_CadastroRecipiente.Situacao & ","
            Comando &= "" & p_CadastroRecipiente.Estado_conserv & ","
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Dtinc) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Hrinc) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Dtatu) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Hratu) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Usuario) & "',"
            Comando &= "" & p_CadastroRecipiente.Idcontrato & ","
            Comando &= "" & p_CadastroRecipiente.Idcoleta & ","
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Data_saida) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Data_retorno) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Placa) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Motorista) & "',"
            Comando &= "'" & fnTrataAspas(p_CadastroRecipiente.Identificador) & "',"
            Comando &= "" & Str(p_CadastroRecipiente.Tara) & ","
            ' Same trailing-comma trim as the column list, closing the VALUES parentheses.
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            ' The INSERT runs and then the commit is requested. A failure, such as a duplicate key
            ' reported by the database, surfaces as an Exception whose text is "code/message".
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As ExcecaoBancoDados
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by CODIGO alone, so every row with that code is removed whatever its barcode, and
    ''' then commits.
    ''' </summary>
    Public Overridable Sub sbExcluir(ByVal p_Codigo As String) Implements ICadastroRecipiente.sbExcluir
        Try
            ' An empty code deletes only rows whose CODIGO is an empty string.
            Comando = " DELETE FROM ADATBCTR_PROREC WHERE CODIGO = '" & fnTrataAspas(p_Codigo) & "'"
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As ExcecaoBancoDados
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Maps the first table of the DataSet to basCadastroRecipiente, one object per row. Columns
    ''' are read by the names selected in this class's queries, so a query that omits one of them
    ''' makes the mapping throw.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(p_dtsEntrada As DataSet) As List(Of basCadastroRecipiente)
        Try

            ' A NULL value becomes "" through ToString, and for numeric fields an empty text is
            ' replaced by 0. For example, a NULL ALTURA is stored as 0, while "1.50" is assigned
            ' as text and converted by the property. IIf evaluates both branches every time, which
            ' is harmless here because each branch only reads the row.
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                   Select New basCadastroRecipiente With {
                            .Codigo = Registro.Item("CODIGO").ToString,
                            .Descricao = Registro.Item("DESCRICAO").ToString,
                            .Capacidade_maxlt = IIf(Registro.Item("CAPACIDADE_MAXLT").ToString <> "", Registro.Item("CAPACIDADE_MAXLT").ToString, 0),
                            .Capacidade_maxkg = IIf(Registro.Item("CAPACIDADE_MAXKG").ToString <> "", Registro.Item("CAPACIDADE_MAXKG").ToString, 0),
                            .Capacidade_maxm3 = IIf(Registro.Item("CAPACIDADE_MAXM3").ToString <> "", Registro.Item("CAPACIDADE_MAXM3").ToString, 0),
                            .Altura = IIf(Registro.Item("ALTURA").ToString <> "", Registro.Item("ALTURA").ToString, 0),
                            .Comprimento = IIf(Registro.Item("COMPRIMENTO").ToString <> "", Registro.Item("COMPRIMENTO").ToString, 0),
                            .Largura = IIf(Registro.Item("LARGURA").ToString <> "", Registro.Item("LARGURA").ToString, 0),
                            .Data_compra = Registro.Item("DATA_COMPRA").ToString,
                            .Codigo_barra = Registro.Item("CODIGO_BARRA").ToString,
                            .Situacao = IIf(Registro.Item("SITUACAO").ToString <> "", Registro.Item("SITUACAO").ToString, 0),
                            .Estado_conserv = IIf(Registro.Item("ESTADO_CONSERV").ToString <> "", Registro.Item("ESTADO_CONSERV").ToString, 0),
                            .Dtinc = Registro.Item("DTINC").ToString,
                            .Hrinc = Registro.Item("HRINC").ToString,
                            .Dtatu = Registro.Item("DTATU").ToString,
                            .Hratu = Registro.Item("HRATU").ToString,
                            .Usuario = Registro.Item("USUARIO").ToString,
                            .Idcontrato = IIf(Registro.Item("IDCONTRATO").ToString <> "", Registro.Item("IDCONTRATO").ToString, 0),
                            .Idcoleta = IIf(Registro.Item("IDCOLETA").ToString <> "", Registro.Item("IDCOLETA").ToString, 0),
                            .Data_saida = Registro.Item("DATA_SAIDA").ToString,
                            .Data_retorno = Registro.Item("DATA_RETORNO").ToString,
                            .Placa = Registro.Item("PLACA").ToString,
                            .Motorista = Registro.Item("MOTORISTA").ToString,
                            .Identificador = Registro.Item("IDENTIFICADOR").ToString,
                            .Tara = IIf(Registro.Item("TARA").ToString <> "", Registro.Item("TARA").ToString, 0)
                           }).ToList

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps the joined query's rows to basCadastroRecipienteExtendido, using a loop over the first
    ''' table. It fills the recipient fields plus the material fields read through the aliases set
    ''' in fnConsultaExtendido.
    ''' </summary>
    Public Function fnMontaRetornoExtendido(p_dtsEntrada As DataSet) As List(Of basCadastroRecipienteExtendido)
        Dim Retorno As List(Of basCadastroRecipienteExtendido)

        Try
            Retorno = New List(Of basCadastroRecipienteExtendido)
            Dim Obj As basCadastroRecipienteExtendido
            ' With zero rows, the loop runs from 0 to -1, so it does not execute and an empty list
            ' is returned.
            For intCont As Integer = 0 To CInt(p_dtsEntrada.Tables(0).Rows.Count - 1)
                Obj = New basCadastroRecipienteExtendido
                ' Column names are written here in mixed case, such as "Codigo". DataTable name
                ' lookup ignores case when there is no case-only duplicate, so these find the
                ' columns that came in through the * of the query.
                Obj.Codigo = p_dtsEntrada.Tables(0).Rows(intCont).Item("Codigo").ToString
                Obj.Descricao = p_dtsEntrada.Tables(0).Rows(intCont).Item("Descricao").ToString
                Obj.Capacidade_maxlt = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Capacidade_maxlt").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Capacidade_maxlt").ToString, 0)
                Obj.Capacidade_maxm3 = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Capacidade_maxm3").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Capacidade_maxm3").ToString, 0)
                Obj.Capacidade_maxkg = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Capacidade_maxkg").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Capacidade_maxkg").ToString, 0)
                Obj.Altura = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Altura").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Altura").ToString, 0)
                Obj.Comprimento = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Comprimento").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Comprimento").ToString, 0)
                Obj.Largura = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Largura").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Largura").ToString, 0)
                ' Here Data_compra, and Codigo_barra on the next line, fall back to 0 when empty,
                ' whereas fnMontaRetorno keeps them as empty text.
                Obj.Data_compra = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Data_compra").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Data_compra").ToString, 0)
                Obj.Codigo_barra = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Codigo_barra").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Codigo_barra").ToString, 0)
                Obj.Situacao = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Situacao").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Situacao").ToString, 0)
                Obj.Estado_conserv = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Estado_conserv").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Estado_conserv").ToString, 0)
                Obj.Dtinc = p_dtsEntrada.Tables(0).Rows(intCont).Item("Dtinc").ToString
                Obj.Hrinc = p_dtsEntrada.Tables(0).Rows(intCont).Item("Hrinc").ToString
                Obj.Dtatu = p_dtsEntrada.Tables(0).Rows(intCont).Item("Dtatu").ToString
                Obj.Hratu = p_dtsEntrada.Tables(0).Rows(intCont).Item("Hratu").ToString
                Obj.Usuario = p_dtsEntrada.Tables(0).Rows(intCont).Item("Usuario").ToString
                Obj.Idcontrato = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Idcontrato").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Idcontrato").ToString, 0)
                Obj.Idcoleta = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Idcoleta").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Idcoleta").ToString, 0)
                Obj.Data_saida = p_dtsEntrada.Tables(0).Rows(intCont).Item("Data_saida").ToString
                Obj.Data_retorno = p_dtsEntrada.Tables(0).Rows(intCont).Item("Data_retorno").ToString
                Obj.Placa = p_dtsEntrada.Tables(0).Rows(intCont).Item("Placa").ToString
                Obj.Motorista = p_dtsEntrada.Tables(0).Rows(intCont).Item("Motorista").ToString
                Obj.Identificador = p_dtsEntrada.Tables(0).Rows(intCont).Item("Identificador").ToString
                Obj.Tara = IIf(p_dtsEntrada.Tables(0).Rows(intCont).Item("Tara").ToString <> "", p_dtsEntrada.Tables(0).Rows(intCont).Item("Tara").ToString, 0)
                ' These fields come only from the aliased columns, so they read the same value
                ' whichever table in the join has an equally named column.
                Obj.MAT_CodItem = p_dtsEntrada.Tables(0).Rows(intCont).Item("matCOD").ToString
                Obj.MAT_Dispon = p_dtsEntrada.Tables(0).Rows(intCont).Item("matDISP").ToString
                Obj.MAT_PrcItem = p_dtsEntrada.Tables(0).Rows(intCont).Item("matVAL").ToString
                Obj.MAT_QtdItAtu = p_dtsEntrada.Tables(0).Rows(intCont).Item("matQTD").ToString
                Obj.REC_CODIGO = p_dtsEntrada.Tables(0).Rows(intCont).Item("recCOD").ToString
                Obj.REC_DESCRICAO = p_dtsEntrada.Tables(0).Rows(intCont).Item("recDESC").ToString
                Obj.MAT_PercIsen = p_dtsEntrada.Tables(0).Rows(intCont).Item("matPercIsen").ToString
                Retorno.Add(Obj)
            Next
        Catch ex As Exception
            Throw ex
        End Try
        ' The list holds one object per DataRow, in the order set by ORDER BY MAT.CodItem.
        Return Retorno
    End Function

End Class
