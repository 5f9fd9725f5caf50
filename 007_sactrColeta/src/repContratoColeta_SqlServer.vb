Imports BancoDados.ExcecaoBancoDados

''' <summary>
''' Implements IContratoColeta for SQL Server. Many query and write members are Overridable or
''' Protected Overridable, so a subclass can replace a statement or the row mapping and keep the
''' same error-handling pattern.
''' </summary>
Friend Class repContratoColeta_SqlServer
    Implements IContratoColeta

#Region "Atributos"
    ''' <summary>
    ''' Connection created by the public constructors. Every query, write and Dispose goes through
    ''' it, so it must be set before any other member is called.
    ''' </summary>
    Protected objDados As BancoDados.Dados
    ''' <summary>
    ''' Text of the SQL statement being built. Each method starts it over with a plain assignment,
    ''' so nothing carries over between calls, but every method on the instance shares this one
    ''' field.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' List produced by the last query. Each query method assigns it and returns that same
    ''' reference, so the caller gets the object held here until the next query replaces it.
    ''' </summary>
    Protected Retorno As List(Of basContratoColeta)
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Left empty for subclasses. objDados stays Nothing, so a derived class that uses this
    ''' constructor must assign objDados itself before calling any inherited method.
    ''' </summary>
    Protected Sub New()

    End Sub
    ''' <summary>
    ''' Opens the SQL Server connection and passes an explicit connection id to BancoDados.Dados.
    ''' Any failure from the data layer reaches the caller, so no repository without a connection is
    ''' returned.
    ''' </summary>
    Public Sub New(p_strServidor As String,
                   p_strBanco As String,
                   p_strUsuario As String,
                   p_strSenha As String,
                   p_intIdConexao As Integer)

        Try
            objDados = New BancoDados.Dados(p_strServidor,
                                            p_strBanco,
                                            p_strUsuario, p_strSenha,
                                            BancoDados.Dados.enmTipoBanco.SqlServer,
                                            p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Same as the other constructor, but it uses the Dados overload that takes no connection id.
    ''' </summary>
    Public Sub New(p_strServidor As String,
                   p_strBanco As String,
                   p_strUsuario As String,
                   p_strSenha As String)

        Try
            objDados = New BancoDados.Dados(p_strServidor,
                                            p_strBanco,
                                            p_strUsuario,
                                            p_strSenha,
                                            BancoDados.Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Closes the connection held in objDados. Any exception raised while closing is caught and
    ''' discarded, so Dispose passes no exception to its caller.
    ''' </summary>
    Public Sub Dispose() Implements IContratoColeta.Dispose
        Try

            objDados.sbFechaBanco()

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns every row of the table ordered by IDENT_CONTRATO. When the data layer signals an
    ''' empty table with SemDados, the caller gets an empty list instead of an error.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As System.Collections.Generic.List(Of basContratoColeta) Implements IContratoColeta.fnConsultaTodos
        Try
            ' Each fragment after the first starts with a space and most end with vbCrLf, so words
            ' never run together when lines are added or removed. Keep that pattern, and keep
            ' every column that fnMontaRetorno reads: a missing column makes the mapping throw.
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
            Comando &= " ADATBCTR_COLETA"
            ' The table-name fragment above has no vbCrLf, but this one begins with a space, so
            ' the text ends as "ADATBCTR_COLETA order by IDENT_CONTRATO".
            Comando &= " order by IDENT_CONTRATO"
            ' fnExecutaComando returns a DataSet whose first table is mapped row by row. The
            ' mapper builds the list with ToList inside its own Try, so conversion errors surface
            ' here and not later when the caller enumerates.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            ' SemDados is the only data-layer code treated as a normal outcome. It becomes a fresh
            ' empty list, so callers can test Count instead of catching.
            If ex.Codigo = enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                ' Any other data-layer code loses its specific exception type and becomes a
                ' System.Exception whose message joins code and message with " - ".
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Returns at most p_intLimite rows. There is no ORDER BY, so SQL Server decides which rows
    ''' come back, and the selection can change between calls.
    ''' </summary>
    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basContratoColeta) Implements IContratoColeta.fnConsultaTodos
        Try
            ' The limit is written as a bare number right after TOP: 50 gives "Select Top 50". SQL
            ' Server rejects a negative TOP value.
            Comando = "Select Top " & p_intLimite & vbCrLf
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
            Comando &= " ADATBCTR_COLETA"
            ' Uses the same fnMontaRetorno as the unlimited query, so both must select the same
            ' columns.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Filters on both IDCONTRATO and IDCOLETA. The integers go into the WHERE text unquoted: 7 and
    ''' 3 give "IDCONTRATO = 7 And IDCOLETA = 3". The result is still a list, and it is empty when
    ''' nothing matches.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_intIdcontrato As Integer, ByVal p_intIdcoleta As Integer) As System.Collections.Generic.List(Of basContratoColeta) Implements IContratoColeta.fnConsulta01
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
            Comando &= " Where" & vbCrLf
            Comando &= " IDCONTRATO = " & p_intIdcontrato & vbCrLf
            Comando &= " And IDCOLETA = " & p_intIdcoleta & vbCrLf
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Returns every ADATBCTR_COLETA row with the given IDCONTRATO, unordered. fnConsultaExtendida
    ''' filters the same way but adds joined columns and sorts by IDENT_CONTRATO.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_intIdcontrato As Integer) As System.Collections.Generic.List(Of basContratoColeta) Implements IContratoColeta.fnConsulta01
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
            Comando &= " Where" & vbCrLf
            Comando &= " IDCONTRATO = " & p_intIdcontrato & vbCrLf
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Runs the full column list against the whole table with no WHERE and no ORDER BY, so the list
    ''' holds every row in server order. The result is typed Object, so callers must cast it back to
    ''' List(Of basContratoColeta).
    ''' </summary>
    Function fnConsulta(p_obj As basContratoColeta) As Object Implements IContratoColeta.fnConsulta

        Try
            ' These fragments have no vbCrLf. The leading space on each one is all that separates
            ' the words, so keep it when editing.
            Comando = " Select"
            Comando &= " IDCONTRATO,"
            Comando &= " IDCOLETA,"
            Comando &= " IDENT_CONTRATO,"
            Comando &= " LOCAL_COLETA,"
            Comando &= " DIA_COLETA,"
            Comando &= " CODCADUNI,"
            Comando &= " ENDERECO,"
            Comando &= " NUMERO,"
            Comando &= " COMPLEMENTO,"
            Comando &= " BAIRRO,"
            Comando &= " CIDADE,"
            Comando &= " CEP,"
            Comando &= " UF,"
            Comando &= " DIA_INI_COLETA,"
            Comando &= " DIA_FIM_COLETA,"
            Comando &= " CENTRO_CUSTO,"
            Comando &= " STATUS,"
            Comando &= " OBSERVACAO,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " PONTO_COLETA,"
            Comando &= " CONTATO,"
            Comando &= " CODIGO_DDD,"
            Comando &= " TELEFONE,"
            Comando &= " ENTIDADE,"
            Comando &= " OBSERVACAO_COMPL,"
            Comando &= " REGIAO,"
            Comando &= " IDENTIFICADOR_NUM,"
            Comando &= " TIPO_RESIDUO,"
            Comando &= " CEI"
            Comando &= " From"
            Comando &= " ADATBCTR_COLETA"

            ' Uses fnMontaRetorno, so the column list above must keep every column that mapper
            ' reads.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Same select as fnConsulta, optionally narrowed by the Idcoleta of p_objWhere. The result is
    ''' likewise returned as Object holding a List(Of basContratoColeta).
    ''' </summary>
    Function fnConsultacomWhere(p_objWhere As basContratoColeta) As Object Implements IContratoColeta.fnConsultacomWhere

        Try
            Comando = " Select"
            Comando &= " IDCONTRATO,"
            Comando &= " IDCOLETA,"
            Comando &= " IDENT_CONTRATO,"
            Comando &= " LOCAL_COLETA,"
            Comando &= " DIA_COLETA,"
            Comando &= " CODCADUNI,"
            Comando &= " ENDERECO,"
            Comando &= " NUMERO,"
            Comando &= " COMPLEMENTO,"
            Comando &= " BAIRRO,"
            Comando &= " CIDADE,"
            Comando &= " CEP,"
            Comando &= " UF,"
            Comando &= " DIA_INI_COLETA,"
            Comando &= " DIA_FIM_COLETA,"
            Comando &= " CENTRO_CUSTO,"
            Comando &= " STATUS,"
            Comando &= " OBSERVACAO,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " PONTO_COLETA,"
            Comando &= " CONTATO,"
            Comando &= " CODIGO_DDD,"
            Comando &= " TELEFONE,"
            Comando &= " ENTIDADE,"
            Comando &= " OBSERVACAO_COMPL,"
            Comando &= " REGIAO,"
            Comando &= " IDENTIFICADOR_NUM,"
            Comando &= " TIPO_RESIDUO,"
            Comando &= " CEI"
            Comando &= " From"
            Comando &= " ADATBCTR_COLETA"

            ' Comparing with Nothing tests for the type's default value. An Idcoleta at that
            ' default (0 for a number) adds no WHERE, and every row is returned.
            If p_objWhere.Idcoleta <> Nothing Then
                ' The value is wrapped in quotes: 12 produces "WHERE IDCOLETA = '12'".
                Comando &= " WHERE IDCOLETA = '" & p_objWhere.Idcoleta & "'"
            End If

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Calls saspglo_hdr with the arguments 0, 0 and 'IDCOLETA' and returns the trimmed text of
    ''' Prox_val from the first row of the first result table. It returns an empty string when the
    ''' data layer reports SemDados.
    ''' </summary>
    Overridable Function fnhdr() As String Implements IContratoColeta.fnhdr
        Dim strRetorno As String

        Try

            ' SQL Server runs a bare procedure name with arguments as an execute call when it is
            ' the first statement of the batch, as it is here. The text becomes "saspglo_hdr 0,
            ' 0, 'IDCOLETA'".
            Comando = "saspglo_hdr"
            Comando &= " 0, "
            Comando &= " 0, "
            Comando &= "'IDCOLETA'"

            ' Tables(0).Rows(0) needs at least one row. If the result has no rows and no SemDados
            ' error is raised, Rows(0) throws and the generic catch rethrows the exception.
            strRetorno = objDados.fnExecutaComando(Comando).Tables(0).Rows(0).Item("Prox_val").ToString.Trim

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.SemDados Then
                strRetorno = ""
            Else
                ' Unlike the list queries, this method rethrows other data-layer codes as the
                ' ExcecaoBancoDados itself, so callers can still read Codigo and Mensagem.
                Throw ex
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return strRetorno

    End Function

    ''' <summary>
    ''' Returns the rows of one IDCONTRATO ordered by IDENT_CONTRATO, each with RazSocial from TBCLI
    ''' and VALORFAT and TPVALORFAT from ADATBCTR_GERAL. The result must be mapped by
    ''' fnMontaRetornoExtendido, which reads those three extra columns.
    ''' </summary>
    Public Function fnConsultaExtendida(IDCONTRATO As Integer) As List(Of basContratoColeta) Implements IContratoColeta.fnConsultaExtendida

        Try

            Comando = "Select" & vbCrLf
            Comando &= " COLETA.IDCONTRATO," & vbCrLf
            Comando &= " COLETA.IDCOLETA," & vbCrLf
            Comando &= " COLETA.IDENT_CONTRATO," & vbCrLf
            Comando &= " COLETA.LOCAL_COLETA," & vbCrLf
            Comando &= " COLETA.DIA_COLETA," & vbCrLf
            Comando &= " COLETA.CODCADUNI," & vbCrLf
            Comando &= " COLETA.ENDERECO," & vbCrLf
            Comando &= " COLETA.NUMERO," & vbCrLf
            Comando &= " COLETA.COMPLEMENTO," & vbCrLf
            Comando &= " COLETA.BAIRRO," & vbCrLf
            Comando &= " COLETA.CIDADE," & vbCrLf
            Comando &= " COLETA.CEP," & vbCrLf
            Comando &= " COLETA.UF," & vbCrLf
            Comando &= " COLETA.DIA_INI_COLETA," & vbCrLf
            Comando &= " COLETA.DIA_FIM_COLETA," & vbCrLf
            Comando &= " COLETA.CENTRO_CUSTO," & vbCrLf
            Comando &= " COLETA.STATUS," & vbCrLf
            Comando &= " COLETA.OBSERVACAO," & vbCrLf
            Comando &= " COLETA.DTINC," & vbCrLf
            Comando &= " COLETA.HRINC," & vbCrLf
            Comando &= " COLETA.DTATU," & vbCrLf
            Comando &= " COLETA.HRATU," & vbCrLf
            Comando &= " COLETA.USUARIO," & vbCrLf
            Comando &= " COLETA.PONTO_COLETA," & vbCrLf
            Comando &= " COLETA.CONTATO," & vbCrLf
            Comando &= " COLETA.CODIGO_DDD," & vbCrLf
            Comando &= " COLETA.TELEFONE," & vbCrLf
            Comando &= " COLETA.ENTIDADE," & vbCrLf
            Comando &= " COLETA.OBSERVACAO_COMPL," & vbCrLf
            Comando &= " COLETA.REGIAO," & vbCrLf
            Comando &= " COLETA.IDENTIFICADOR_NUM," & vbCrLf
            Comando &= " COLETA.TIPO_RESIDUO," & vbCrLf
            Comando &= " COLETA.CEI, " & vbCrLf
            ' The CEI fragment ends with a comma and vbCrLf, and these three have no line break,
            ' so the extra columns share one line. The trailing space on each keeps it apart from
            ' the next fragment.
            Comando &= " CLI.RazSocial, "
            Comando &= " GERAL.VALORFAT, "
            Comando &= " GERAL.TPVALORFAT "
            ' LEFT JOIN keeps each matching ADATBCTR_COLETA row even when no ADATBCTR_GERAL row
            ' has its IDCONTRATO; the joined columns are then NULL. If several ADATBCTR_GERAL rows
            ' share an IDCONTRATO, each ADATBCTR_COLETA row appears once per match.
            Comando &= " FROM ADATBCTR_COLETA AS COLETA LEFT JOIN ADATBCTR_GERAL AS GERAL ON COLETA.IDCONTRATO = GERAL.IDCONTRATO "
            ' The TBCLI row is matched on two pairs, CODCADFORCLI to CodCliente and EMPRESA to
            ' Empresa. A row with no matching pair still appears, with RazSocial NULL.
            Comando &= " LEFT JOIN TBCLI AS CLI ON GERAL.CODCADFORCLI = CLI.CodCliente AND GERAL.EMPRESA = CLI.Empresa "
            ' The COLETA alias is needed because IDCONTRATO exists in both COLETA and GERAL, and
            ' an unqualified name would be ambiguous.
            Comando &= " WHERE COLETA.IDCONTRATO = " & IDCONTRATO
            Comando &= " order by COLETA.IDENT_CONTRATO"

            ' The result columns keep their unqualified names (IDCONTRATO, RazSocial, VALORFAT and
            ' so on), and those are the names the extended mapper looks up.
            Retorno = fnMontaRetornoExtendido(objDados.fnExecutaComando(Comando))

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno

    End Function

    ''' <summary>
    ''' Same joined query as fnConsultaExtendida, narrowed to one exact IDENT_CONTRATO within the
    ''' contract, so every returned row shares the sort key.
    ''' </summary>
    Function fnConsultaExtendidaIDENTIFICADOR(IDCONTRATO As Integer, IDENT_CONTRATO As String) As List(Of basContratoColeta) Implements IContratoColeta.fnConsultaExtendidaIDENTIFICADOR

        Try

            Comando = "Select" & vbCrLf
            Comando &= " COLETA.IDCONTRATO," & vbCrLf
            Comando &= " COLETA.IDCOLETA," & vbCrLf
            Comando &= " COLETA.IDENT_CONTRATO," & vbCrLf
            Comando &= " COLETA.LOCAL_COLETA," & vbCrLf
            Comando &= " COLETA.DIA_COLETA," & vbCrLf
            Comando &= " COLETA.CODCADUNI," & vbCrLf
            Comando &= " COLETA.ENDERECO," & vbCrLf
            Comando &= " COLETA.NUMERO," & vbCrLf
            Comando &= " COLETA.COMPLEMENTO," & vbCrLf
            Comando &= " COLETA.BAIRRO," & vbCrLf
            Comando &= " COLETA.CIDADE," & vbCrLf
            Comando &= " COLETA.CEP," & vbCrLf
            Comando &= " COLETA.UF," & vbCrLf
            Comando &= " COLETA.DIA_INI_COLETA," & vbCrLf
            Comando &= " COLETA.DIA_FIM_COLETA," & vbCrLf
            Comando &= " COLETA.CENTRO_CUSTO," & vbCrLf
            Comando &= " COLETA.STATUS," & vbCrLf
            Comando &= " COLETA.OBSERVACAO," & vbCrLf
            Comando &= " COLETA.DTINC," & vbCrLf
            Comando &= " COLETA.HRINC," & vbCrLf
            Comando &= " COLETA.DTATU," & vbCrLf
            Comando &= " COLETA.HRATU," & vbCrLf
            Comando &= " COLETA.USUARIO," & vbCrLf
            Comando &= " COLETA.PONTO_COLETA," & vbCrLf
            Comando &= " COLETA.CONTATO," & vbCrLf
            Comando &= " COLETA.CODIGO_DDD," & vbCrLf
            Comando &= " COLETA.TELEFONE," & vbCrLf
            Comando &= " COLETA.ENTIDADE," & vbCrLf
            Comando &= " COLETA.OBSERVACAO_COMPL," & vbCrLf
            Comando &= " COLETA.REGIAO," & vbCrLf
            Comando &= " COLETA.IDENTIFICADOR_NUM," & vbCrLf
            Comando &= " COLETA.TIPO_RESIDUO," & vbCrLf
            Comando &= " COLETA.CEI, " & vbCrLf
            Comando &= " CLI.RazSocial, "
            Comando &= " GERAL.VALORFAT, "
            Comando &= " GERAL.TPVALORFAT "
            Comando &= " FROM ADATBCTR_COLETA AS COLETA LEFT JOIN ADATBCTR_GERAL AS GERAL ON COLETA.IDCONTRATO = GERAL.IDCONTRATO "
            Comando &= " LEFT JOIN TBCLI AS CLI ON GERAL.CODCADFORCLI = CLI.CodCliente AND GERAL.EMPRESA = CLI.Empresa "
            Comando &= " WHERE COLETA.IDCONTRATO = " & IDCONTRATO
            ' The text value is quoted and passed through fnTexto, so an apostrophe inside it is
            ' doubled and does not end the literal: AB'C becomes 'AB''C'.
            Comando &= " AND COLETA.IDENT_CONTRATO = '" & fnTexto(IDENT_CONTRATO) & "'"
            Comando &= " order by COLETA.IDENT_CONTRATO"


            Retorno = fnMontaRetornoExtendido(objDados.fnExecutaComando(Comando))

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno

    End Function

    ''' <summary>
    ''' Same joined query as fnConsultaExtendida, narrowed to rows whose PONTO_COLETA contains
    ''' PontoColeta anywhere.
    ''' </summary>
    Function fnConsultaExtendidaPontoColeta(IDCONTRATO As Integer, PontoColeta As String) As List(Of basContratoColeta) Implements IContratoColeta.fnConsultaExtendidaPontoColeta

        Try

            Comando = "Select" & vbCrLf
            Comando &= " COLETA.IDCONTRATO," & vbCrLf
            Comando &= " COLETA.IDCOLETA," & vbCrLf
            Comando &= " COLETA.IDENT_CONTRATO," & vbCrLf
            Comando &= " COLETA.LOCAL_COLETA," & vbCrLf
            Comando &= " COLETA.DIA_COLETA," & vbCrLf
            Comando &= " COLETA.CODCADUNI," & vbCrLf
            Comando &= " COLETA.ENDERECO," & vbCrLf
            Comando &= " COLETA.NUMERO," & vbCrLf
            Comando &= " COLETA.COMPLEMENTO," & vbCrLf
            Comando &= " COLETA.BAIRRO," & vbCrLf
            Comando &= " COLETA.CIDADE," & vbCrLf
            Comando &= " COLETA.CEP," & vbCrLf
            Comando &= " COLETA.UF," & vbCrLf
            Comando &= " COLETA.DIA_INI_COLETA," & vbCrLf
            Comando &= " COLETA.DIA_FIM_COLETA," & vbCrLf
            Comando &= " COLETA.CENTRO_CUSTO," & vbCrLf
            Comando &= " COLETA.STATUS," & vbCrLf
            Comando &= " COLETA.OBSERVACAO," & vbCrLf
            Comando &= " COLETA.DTINC," & vbCrLf
            Comando &= " COLETA.HRINC," & vbCrLf
            Comando &= " COLETA.DTATU," & vbCrLf
            Comando &= " COLETA.HRATU," & vbCrLf
            Comando &= " COLETA.USUARIO," & vbCrLf
            Comando &= " COLETA.PONTO_COLETA," & vbCrLf
            Comando &= " COLETA.CONTATO," & vbCrLf
            Comando &= " COLETA.CODIGO_DDD," & vbCrLf
            Comando &= " COLETA.TELEFONE," & vbCrLf
            Comando &= " COLETA.ENTIDADE," & vbCrLf
            Comando &= " COLETA.OBSERVACAO_COMPL," & vbCrLf
            Comando &= " COLETA.REGIAO," & vbCrLf
            Comando &= " COLETA.IDENTIFICADOR_NUM," & vbCrLf
            Comando &= " COLETA.TIPO_RESIDUO," & vbCrLf
            Comando &= " COLETA.CEI, " & vbCrLf
            Comando &= " CLI.RazSocial, "
            Comando &= " GERAL.VALORFAT, "
            Comando &= " GERAL.TPVALORFAT "
            Comando &= " FROM ADATBCTR_COLETA AS COLETA LEFT JOIN ADATBCTR_GERAL AS GERAL ON COLETA.IDCONTRATO = GERAL.IDCONTRATO "
            Comando &= " LEFT JOIN TBCLI AS CLI ON GERAL.CODCADFORCLI = CLI.CodCliente AND GERAL.EMPRESA = CLI.Empresa "
            Comando &= " WHERE COLETA.IDCONTRATO = " & IDCONTRATO
            ' The value is wrapped in % on both sides, so 'Centro' matches 'Rua Centro 2'. An
            ' empty PontoColeta gives LIKE '%%', which matches every non-NULL PONTO_COLETA.
            ' fnTexto only doubles apostrophes, so a % or _ inside the value acts as a LIKE
            ' wildcard.
            Comando &= " AND COLETA.PONTO_COLETA LIKE'%" & fnTexto(PontoColeta) & "%'"
            Comando &= " order by COLETA.IDENT_CONTRATO "

            Retorno = fnMontaRetornoExtendido(objDados.fnExecutaComando(Comando))

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = enmCodigoExecao.SemDados Then
                Retorno = New List(Of basContratoColeta)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno

    End Function

    ''' <summary>
    ''' Overwrites every non-key column of the row found by IDCONTRATO and IDCOLETA with the values
    ''' in p_ContratoColeta. The two keys appear only in the WHERE clause, so this statement never
    ''' changes them.
    ''' </summary>
    Public Overridable Sub sbAlterar(p_ContratoColeta As basContratoColeta) Implements IContratoColeta.sbAlterar
        Try

            Comando = "Update ADATBCTR_COLETA SET"
            ' Text columns are quoted and escaped through fnTexto. Numeric columns such as
            ' LOCAL_COLETA are added bare, so their properties must turn into valid SQL numbers as
            ' strings.
            Comando &= " IDENT_CONTRATO = '" & fnTexto(p_ContratoColeta.Ident_contrato) & "',"
            Comando &= " LOCAL_COLETA = " & p_ContratoColeta.Local_coleta & ","
            Comando &= " DIA_COLETA = " & p_ContratoColeta.Dia_coleta & ","
            Comando &= " CODCADUNI = " & p_ContratoColeta.Codcaduni & ","
            Comando &= " ENDERECO = '" & fnTexto(p_ContratoColeta.Endereco) & "',"
            Comando &= " NUMERO = '" & fnTexto(p_ContratoColeta.Numero) & "',"
            Comando &= " COMPLEMENTO = '" & fnTexto(p_ContratoColeta.Complemento) & "',"
            Comando &= " BAIRRO = '" & fnTexto(p_ContratoColeta.Bairro) & "',"
            Comando &= " CIDADE = '" & fnTexto(p_ContratoColeta.Cidade) & "',"
            Comando &= " CEP = '" & fnTexto(p_ContratoColeta.Cep) & "',"
            Comando &= " UF = '" & fnTexto(p_ContratoColeta.Uf) & "',"
            Comando &= " DIA_INI_COLETA = " & p_ContratoColeta.Dia_ini_coleta & ","
            Comando &= " DIA_FIM_COLETA = " & p_ContratoColeta.Dia_fim_coleta & ","
            Comando &= " CENTRO_CUSTO = '" & fnTexto(p_ContratoColeta.Centro_custo) & "',"
            Comando &= " STATUS = " & p_ContratoColeta.Status & ","
            Comando &= " OBSERVACAO = '" & fnTexto(p_ContratoColeta.Observacao) & "',"
            Comando &= " DTINC = '" & fnTexto(p_ContratoColeta.Dtinc) & "',"
            Comando &= " HRINC = '" & fnTexto(p_ContratoColeta.Hrinc) & "',"
            Comando &= " DTATU = '" & fnTexto(p_ContratoColeta.Dtatu) & "',"
            Comando &= " HRATU = '" & fnTexto(p_ContratoColeta.Hratu) & "',"
            Comando &= " USUARIO = '" & fnTexto(p_ContratoColeta.Usuario) & "',"
            Comando &= " PONTO_COLETA = '" & fnTexto(p_ContratoColeta.Ponto_coleta) & "',"
            Comando &= " CONTATO = '" & fnTexto(p_ContratoColeta.Contato) & "',"
            Comando &= " CODIGO_DDD = '" & fnTexto(p_ContratoColeta.Codigo_ddd) & "',"
            Comando &= " TELEFONE = '" & fnTexto(p_ContratoColeta.Telefone) & "',"
            Comando &= " ENTIDADE = " & p_ContratoColeta.Entidade & ","
            Comando &= " OBSERVACAO_COMPL = '" & fnTexto(p_ContratoColeta.Observacao_compl) & "',"
            Comando &= " REGIAO = " & p_ContratoColeta.Regiao & ","
            Comando &= " IDENTIFICADOR_NUM = " & p_ContratoColeta.Identificador_num & ","
            Comando &= " TIPO_RESIDUO = " & p_ContratoColeta.Tipo_residuo & ","
            Comando &= " CEI = '" & fnTexto(p_ContratoColeta.Cei) & "',"
            ' Every SET fragment ends with a comma, CEI's included. This removes the last
            ' character so the clause ends with "CEI = '...'" before WHERE, and a new column added
            ' the same way keeps working.
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando &= " Where"
            ' Both keys are needed to pick one row; with only IDCONTRATO, every row of that
            ' contract would be overwritten.
            Comando &= " IDCONTRATO = " & p_ContratoColeta.Idcontrato
            Comando &= " And IDCOLETA = " & p_ContratoColeta.Idcoleta
            ' The statement runs and the commit follows at once. If the statement throws, the
            ' commit is skipped and the exception goes to the catch blocks below.
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As BancoDados.ExcecaoBancoDados
            ' Write errors become a System.Exception whose message joins code and message with
            ' "/", not the " - " used by the queries. No code counts as success here.
            Throw New System.Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row using the IDCONTRATO and IDCOLETA already set on p_ContratoColeta. This
    ''' method does not generate either key.
    ''' </summary>
    Public Overridable Sub sbInserir(p_ContratoColeta As basContratoColeta) Implements IContratoColeta.sbInserir
        Try

            ' The column list is built in the same order as the VALUES list below. SQL Server
            ' pairs the two lists by position, so they must stay aligned.
            Comando = "Insert Into ADATBCTR_COLETA ("
            Comando &= " IDCONTRATO,"
            Comando &= " IDCOLETA,"
            Comando &= " IDENT_CONTRATO,"
            Comando &= " LOCAL_COLETA,"
            Comando &= " DIA_COLETA,"
            Comando &= " CODCADUNI,"
            Comando &= " ENDERECO,"
            Comando &= " NUMERO,"
            Comando &= " COMPLEMENTO,"
            Comando &= " BAIRRO,"
            Comando &= " CIDADE,"
            Comando &= " CEP,"
            Comando &= " UF,"
            Comando &= " DIA_INI_COLETA,"
            Comando &= " DIA_FIM_COLETA,"
            Comando &= " CENTRO_CUSTO,"
            Comando &= " STATUS,"
            Comando &= " OBSERVACAO,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " PONTO_COLETA,"
            Comando &= " CONTATO,"
            Comando &= " CODIGO_DDD,"
            Comando &= " TELEFONE,"
            Comando &= " ENTIDADE,"
            Comando &= " OBSERVACAO_COMPL,"
            Comando &= " REGIAO,"
            Comando &= " IDENTIFICADOR_NUM,"
            Comando &= " TIPO_RESIDUO,"
            Comando &= " CEI,"
            ' Removes the comma after CEI and closes the column list, so it ends with
            ' "TIPO_RESIDUO, CEI)".
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            Comando &= " Values ("
            ' Numeric properties are added bare and text properties inside quotes through fnTexto,
            ' the same way sbAlterar writes each column.
            Comando &= p_ContratoColeta.Idcontrato & ","
            Comando &= p_ContratoColeta.Idcoleta & ","
            Comando &= "'" & fnTexto(p_ContratoColeta.Ident_contrato) & "',"
            Comando &= p_ContratoColeta.Local_coleta & ","
            Comando &= p_ContratoColeta.Dia_coleta & ","
            Comando &= p_ContratoColeta.Codcaduni & ","
            Comando &= "'" & fnTexto(p_ContratoColeta.Endereco) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Numero) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Complemento) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Bairro) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Cidade) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Cep) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Uf) & "',"
            Comando &= p_ContratoColeta.Dia_ini_coleta & ","
            Comando &= p_ContratoColeta.Dia_fim_coleta & ","
            Comando &= "'" & fnTexto(p_ContratoColeta.Centro_custo) & "',"
            Comando &= p_ContratoColeta.Status & ","
            Comando &= "'" & fnTexto(p_ContratoColeta.Observacao) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Dtinc) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Hrinc) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Dtatu) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Hratu) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Usuario) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Ponto_coleta) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Contato) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Codigo_ddd) & "',"
            Comando &= "'" & fnTexto(p_ContratoColeta.Telefone) & "',"
            Comando &= p_ContratoColeta.Entidade & ","
            Comando &= "'" & fnTexto(p_ContratoColeta.Observacao_compl) & "',"
            Comando &= p_ContratoColeta.Regiao & ","
            Comando &= p_ContratoColeta.Identificador_num & ","
            Comando &= p_ContratoColeta.Tipo_residuo & ","
            Comando &= "'" & fnTexto(p_ContratoColeta.Cei) & "',"
            ' Same comma trim as for the column list: the last value ends in "'," and becomes
            ' "')".
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            ' Runs and commits the same way as sbAlterar. A server error skips the commit and
            ' reaches the caller through the catch blocks below.
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As BancoDados.ExcecaoBancoDados
            Throw New System.Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Funções Auxiliares"
    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling each apostrophe, so d'Agua becomes
    ''' d''Agua; callers add the outer quotes. Concatenation treats Nothing as empty, so a Nothing
    ''' value ends up as the literal ''.
    ''' </summary>
    Protected Function fnTexto(ByVal p_strValor As String) As String
        Return Replace(p_strValor, "'", "''")
    End Function

    ''' <summary>
    ''' Turns the first table of the DataSet into basContratoColeta objects, one per row, in table
    ''' order. Every column read below must exist in the table, or Item throws.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(ByVal p_dtsEntrada As DataSet) As System.Collections.Generic.List(Of basContratoColeta)
        Try
            ' Text columns are copied with ToString, so NULL becomes an empty string. Numeric
            ' columns go through IIf: DBNull's ToString is empty, which picks 0, and otherwise the
            ' column text is converted to the property's type on assignment. So DIA_COLETA NULL
            ' gives 0, and 15 gives 15.
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                Select New basContratoColeta With {.Idcontrato = IIf(Registro.Item("IDCONTRATO").ToString <> "", Registro.Item("IDCONTRATO").ToString, 0),
                                                                               .Idcoleta = IIf(Registro.Item("IDCOLETA").ToString <> "", Registro.Item("IDCOLETA").ToString, 0),
                                                                               .Ident_contrato = Registro.Item("IDENT_CONTRATO").ToString,
                                                                               .Local_coleta = IIf(Registro.Item("LOCAL_COLETA").ToString <> "", Registro.Item("LOCAL_COLETA").ToString, 0),
                                                                               .Dia_coleta = IIf(Registro.Item("DIA_COLETA").ToString <> "", Registro.Item("DIA_COLETA").ToString, 0),
                                                                               .Codcaduni = IIf(Registro.Item("CODCADUNI").ToString <> "", Registro.Item("CODCADUNI").ToString, 0),
                                                                               .Endereco = Registro.Item("ENDERECO").ToString,
                                                                               .Numero = Registro.Item("NUMERO").ToString,
                                                                               .Complemento = Registro.Item("COMPLEMENTO").ToString,
                                                                               .Bairro = Registro.Item("BAIRRO").ToString,
                                                                               .Cidade = Registro.Item("CIDADE").ToString,
                                                                               .Cep = Registro.Item("CEP").ToString,
                                                                               .Uf = Registro.Item("UF").ToString,
                                                                               .Dia_ini_coleta = IIf(Registro.Item("DIA_INI_COLETA").ToString <> "", Registro.Item("DIA_INI_COLETA").ToString, 0),
                                                                               .Dia_fim_coleta = IIf(Registro.Item("DIA_FIM_COLETA").ToString <> "", Registro.Item("DIA_FIM_COLETA").ToString, 0),
                                                                               .Centro_custo = Registro.Item("CENTRO_CUSTO").ToString,
                                                                               .Status = IIf(Registro.Item("STATUS").ToString <> "", Registro.Item("STATUS").ToString, 0),
                                                                               .Observacao = Registro.Item("OBSERVACAO").ToString,
                                                                               .Dtinc = Registro.Item("DTINC").ToString,
                                                                               .Hrinc = Registro.Item("HRINC").ToString,
                                                                               .Dtatu = Registro.Item("DTATU").ToString,
                                                                               .Hratu = Registro.Item("HRATU").ToString,
                                                                               .Usuario = Registro.Item("USUARIO").ToString,
                                                                               .Ponto_coleta = Registro.Item("PONTO_COLETA").ToString,
                                                                               .Contato = Registro.Item("CONTATO").ToString,
                                                                               .Codigo_ddd = Registro.Item("CODIGO_DDD").ToString,
                                                                               .Telefone = Registro.Item("TELEFONE").ToString,
                                                                               .Entidade = IIf(Registro.Item("ENTIDADE").ToString <> "", Registro.Item("ENTIDADE").ToString, 0),
                                                                               .Observacao_compl = Registro.Item("OBSERVACAO_COMPL").ToString,
                                                                               .Regiao = IIf(Registro.Item("REGIAO").ToString <> "", Registro.Item("REGIAO").ToString, 0),
                                                                               .Identificador_num = IIf(Registro.Item("IDENTIFICADOR_NUM").ToString <> "", Registro.Item("IDENTIFICADOR_NUM").ToString, 0),
                                                                               .Tipo_residuo = IIf(Registro.Item("TIPO_RESIDUO").ToString <> "", Registro.Item("TIPO_RESIDUO").ToString, 0),
                                                                               .Cei = Registro.Item("CEI").ToString}).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same mapping as fnMontaRetorno, plus RazSocial, TPVALORFAT and VALORFAT, which only the
    ''' joined queries select. Calling it on a plain select throws because those columns are absent.
    ''' </summary>
    Protected Overridable Function fnMontaRetornoExtendido(ByVal p_dtsEntrada As DataSet) As List(Of basContratoColeta)
        Try
            ' The three joined columns follow the same IIf rule as the numeric ones. When a LEFT
            ' JOIN finds no match, their NULLs come out as 0, RazSocial included.
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                Select New basContratoColeta With {.Idcontrato = IIf(Registro.Item("IDCONTRATO").ToString <> "", Registro.Item("IDCONTRATO").ToString, 0),
                    .Idcoleta = IIf(Registro.Item("IDCOLETA").ToString <> "", Registro.Item("IDCOLETA").ToString, 0),
                    .Ident_contrato = Registro.Item("IDENT_CONTRATO").ToString,
                    .Local_coleta = IIf(Registro.Item("LOCAL_COLETA").ToString <> "", Registro.Item("LOCAL_COLETA").ToString, 0),
                    .Dia_coleta = IIf(Registro.Item("DIA_COLETA").ToString <> "", Registro.Item("DIA_COLETA").ToString, 0),
                    .Codcaduni = IIf(Registro.Item("CODCADUNI").ToString <> "", Registro.Item("CODCADUNI").ToString, 0),
                    .Endereco = Registro.Item("ENDERECO").ToString, .Numero = Registro.Item("NUMERO").ToString,
                    .Complemento = Registro.Item("COMPLEMENTO").ToString, .Bairro = Registro.Item("BAIRRO").ToString,
                    .Cidade = Registro.Item("CIDADE").ToString, .Cep = Registro.Item("CEP").ToString,
                    .Uf = Registro.Item("UF").ToString,
                    .Dia_ini_coleta = IIf(Registro.Item("DIA_INI_COLETA").ToString <> "", Registro.Item("DIA_INI_COLETA").ToString, 0),
                    .Dia_fim_coleta = IIf(Registro.Item("DIA_FIM_COLETA").ToString <> "", Registro.Item("DIA_FIM_COLETA").ToString, 0),
                    .Centro_custo = Registro.Item("CENTRO_CUSTO").ToString,
                    .Status = IIf(Registro.Item("STATUS").ToString <> "", Registro.Item("STATUS").ToString, 0),
                    .Observacao = Registro.Item("OBSERVACAO").ToString, .Dtinc = Registro.Item("DTINC").ToString,
                    .Hrinc = Registro.Item("HRINC").ToString, .Dtatu = Registro.Item("DTATU").ToString,
                    .Hratu = Registro.Item("HRATU").ToString, .Usuario = Registro.Item("USUARIO").ToString,
                    .Ponto_coleta = Registro.Item("PONTO_COLETA").ToString,
                    .Contato = Registro.Item("CONTATO").ToString,
                    .Codigo_ddd = Registro.Item("CODIGO_DDD").ToString,
                    .Telefone = Registro.Item("TELEFONE").ToString,
                    .Entidade = IIf(Registro.Item("ENTIDADE").ToString <> "", Registro.Item("ENTIDADE").ToString, 0),
                    .Observacao_compl = Registro.Item("OBSERVACAO_COMPL").ToString,
                    .Regiao = IIf(Registro.Item("REGIAO").ToString <> "", Registro.Item("REGIAO").ToString, 0),
                    .Identificador_num = IIf(Registro.Item("IDENTIFICADOR_NUM").ToString <> "", Registro.Item("IDENTIFICADOR_NUM").ToString, 0),
                    .Tipo_residuo = IIf(Registro.Item("TIPO_RESIDUO").ToString <> "", Registro.Item("TIPO_RESIDUO").ToString, 0),
                    .Cei = Registro.Item("CEI").ToString,
                    .RazSocial = IIf(Registro.Item("RazSocial").ToString <> "", Registro.Item("RazSocial").ToString, 0),
                    .TPVALORFAT = IIf(Registro.Item("TPVALORFAT").ToString <> "", Registro.Item("TPVALORFAT").ToString, 0),
                    .ValorFat = IIf(Registro.Item("VALORFAT").ToString <> "", Registro.Item("VALORFAT").ToString, 0)}).ToList

        Catch ex As Exception
            Throw ex
        End Try
    End Function


#End Region

End Class
