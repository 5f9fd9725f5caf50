' Repository classes that read and write rows of the ADATBCTR_GRUPO_CONTRATO table. They build SQL
' text, run it through a Dados connection and map the returned DataSet into basGRUPOCONTRATO
' objects. The SQL Server class keeps the connection, the last command text and the last result
' list in protected fields, and every query and write method overwrites them; all reads pass
' through fnMontaRetorno. The MySql class inherits all of this and changes only the connection
' type, the row-limit syntax and how the key procedure is called, while fnTextoLiteral also
' escapes backslashes when it runs on a MySql instance. Reads turn a RegistroNaoEncontrado error
' into an empty list, writes commit right after executing, and the Oracle class only raises
' NotImplementedException from its public constructors.
Imports BancoDados

''' <summary>
''' Base repository for SQL Server, and the parent of the MySql class, which reuses every method
''' here except the ones it overrides.
''' </summary>
Friend Class repGRUPOCONTRATO_SqlServer
    Implements IGRUPOCONTRATO
    ''' <summary>
    ''' Connection used by every method. Only the public constructors assign it, so a derived class
    ''' that uses the parameterless constructor must set it before any query or write.
    ''' </summary>
    Protected objDados As Dados
    ''' <summary>
    ''' SQL text of the current call. Each method starts it with a plain assignment, so no text from
    ''' an earlier call leaks into the next command.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Result of the most recent read. Each query replaces it, and the method returns that same
    ''' list to the caller.
    ''' </summary>
    Protected Retorno As List(Of basGRUPOCONTRATO)

    ''' <summary>
    ''' Leaves objDados as Nothing; it exists so derived classes can build their own connection in
    ''' their constructors.
    ''' </summary>
    Protected Sub New()
        ' método utilizado para fazer override nas classes derivadas.
    End Sub

    ''' <summary>
    ''' The connection-id overload passes p_intIdConexao through to Dados; the other overload omits
    ''' it and otherwise behaves the same.
    ''' </summary>
    Public Sub New(
           p_strServidor As String,
           p_strBanco As String,
           p_strUsuario As String,
           p_strSenha As String,
           p_intIdConexao As Integer)

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(
           p_strServidor As String,
           p_strBanco As String,
           p_strUsuario As String,
           p_strSenha As String)

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Closes the connection and discards every error, including the one raised when objDados was
    ''' never assigned, so Dispose never throws.
    ''' </summary>
    Public Sub Dispose() Implements IGRUPOCONTRATO.Dispose
        Try
            objDados.sbFechaBanco()
        Catch
            ' Não faz nada
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table, with no filter or ordering, mapped through fnMontaRetorno.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As System.Collections.Generic.List(Of basGRUPOCONTRATO) Implements IGRUPOCONTRATO.fnConsultaTodos
        Try
            ' Faz a pesquisa
            Comando = "Select" & vbNewLine
            Comando &= " IDGRUPOCONTRATO," & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DATAINC," & vbNewLine
            Comando &= " HORAINC," & vbNewLine
            Comando &= " USUARIOINC," & vbNewLine
            Comando &= " DATAATU," & vbNewLine
            Comando &= " HORAATU," & vbNewLine
            Comando &= " USUARIOATU" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_GRUPO_CONTRATO"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch err As ExcecaoBancoDados
            ' Dados reports an empty result as an exception, which is turned into an empty list so
            ' callers can test Count instead of catching.
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basGRUPOCONTRATO)()
            Else
                ' Any other database error is rewrapped as a plain Exception whose message is the
                ' error code and text joined by " - ".
                Throw New Exception(err.Codigo & " - " & err.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

    Public Overridable Function fnConsultaTodos(p_intLimite As Integer) As System.Collections.Generic.List(Of basGRUPOCONTRATO) Implements IGRUPOCONTRATO.fnConsultaTodos
        Try
            ' The limit is placed directly after Top, so a limit of 10 gives "Select Top 10"
            ' followed by the column list. The MySql class replaces this method because that
            ' keyword is SQL Server syntax.
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando &= " IDGRUPOCONTRATO," & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DATAINC," & vbNewLine
            Comando &= " HORAINC," & vbNewLine
            Comando &= " USUARIOINC," & vbNewLine
            Comando &= " DATAATU," & vbNewLine
            Comando &= " HORAATU," & vbNewLine
            Comando &= " USUARIOATU" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_GRUPO_CONTRATO"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch err As ExcecaoBancoDados
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basGRUPOCONTRATO)()
            Else
                Throw New Exception(err.Codigo & " - " & err.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' Looks up one record by both key columns and still returns a list, which is empty when
    ''' nothing matches.
    ''' </summary>
    Public Overridable Function fnConsulta01(p_intIdgrupocontrato As Integer, p_intGrpempresa As Integer) As System.Collections.Generic.List(Of basGRUPOCONTRATO) Implements IGRUPOCONTRATO.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " IDGRUPOCONTRATO," & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DATAINC," & vbNewLine
            Comando &= " HORAINC," & vbNewLine
            Comando &= " USUARIOINC," & vbNewLine
            Comando &= " DATAATU," & vbNewLine
            Comando &= " HORAATU," & vbNewLine
            Comando &= " USUARIOATU" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_GRUPO_CONTRATO" & vbNewLine
            Comando &= " Where" & vbNewLine
            ' Both keys are numbers concatenated without quotes; for example, 7 and 2 give
            ' "IDGRUPOCONTRATO = 7" and "And GRPEMPRESA = 2".
            Comando &= " IDGRUPOCONTRATO = " & p_intIdgrupocontrato & vbNewLine
            Comando &= " And GRPEMPRESA = " & p_intGrpempresa & vbNewLine

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch err As ExcecaoBancoDados
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basGRUPOCONTRATO)()
            Else
                Throw New Exception(err.Codigo & " - " & err.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' Asks the saspglo_hdr procedure for the next key of the IDGRUPOCONTRATO sequence, passing 0
    ''' for the transportadora and empresa codes, and reads the Prox_val column of the first
    ''' returned row.
    ''' </summary>
    Public Overridable Function fnHDR() As String Implements IGRUPOCONTRATO.fnHDR
        Dim p_intRetorno As Integer

        Try
            Comando = "saspglo_hdr"
            Comando &= " 0, "                                       ' Código da Transportadora
            Comando &= " 0, "                                       ' Código da Empresa
            Comando &= "'IDGRUPOCONTRATO'"                          ' Código da Tabela

            ' The trimmed text is assigned to an Integer, which forces a numeric conversion, and
            ' the Return converts it back to its decimal text.
            p_intRetorno = objDados.fnExecutaComando(Comando).Tables(0).Rows(0).Item("Prox_val").ToString.Trim
        Catch err As ExcecaoBancoDados
            ' Unlike the list queries, a not-found result gives an empty string, and other
            ' database errors are rethrown unchanged instead of being wrapped.
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Return ""
            Else
                Throw err
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return p_intRetorno
    End Function

    ''' <summary>
    ''' Same column list as fnConsultaTodos, restricted to one empresa group.
    ''' </summary>
    Public Overridable Function fnConsultaTodosPorEmpresa(p_Empresa As Integer) As System.Collections.Generic.List(Of basGRUPOCONTRATO) Implements IGRUPOCONTRATO.fnConsultaTodosPorEmpresa
        Try
            ' Faz a pesquisa
            Comando = "Select" & vbNewLine
            Comando &= " IDGRUPOCONTRATO," & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DATAINC," & vbNewLine
            Comando &= " HORAINC," & vbNewLine
            Comando &= " USUARIOINC," & vbNewLine
            Comando &= " DATAATU," & vbNewLine
            Comando &= " HORAATU," & vbNewLine
            Comando &= " USUARIOATU" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_GRUPO_CONTRATO"

            ' WHERE is appended without a line break; its leading space keeps it separate from the
            ' table name.
            Comando &= " WHERE GRPEMPRESA = " & p_Empresa

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch err As ExcecaoBancoDados
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basGRUPOCONTRATO)()
            Else
                Throw New Exception(err.Codigo & " - " & err.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Filters only on Descricao, and returns the list typed as Object. An empty Descricao adds no
    ''' WHERE clause, so every row comes back.
    ''' </summary>
    Public Function fnconsultacomwhere(p_obj As basGRUPOCONTRATO) As Object Implements IGRUPOCONTRATO.fnconsultacomwhere
        Try
            ' Faz a pesquisa
            Comando = "Select"
            Comando &= " IDGRUPOCONTRATO,"
            Comando &= " GRPEMPRESA,"
            Comando &= " DESCRICAO,"
            Comando &= " DATAINC,"
            Comando &= " HORAINC,"
            Comando &= " USUARIOINC,"
            Comando &= " DATAATU,"
            Comando &= " HORAATU,"
            Comando &= " USUARIOATU"
            Comando &= " From"
            Comando &= " ADATBCTR_GRUPO_CONTRATO"

            If p_obj.Descricao <> "" Then
                ' Matches the text anywhere in DESCRICAO. For example, O'Neil becomes LIKE
                ' '%O''Neil%' after fnTextoLiteral doubles the quote.
                Comando &= " WHERE DESCRICAO LIKE '%" & fnTextoLiteral(p_obj.Descricao) & "%'"
            End If

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch err As ExcecaoBancoDados
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basGRUPOCONTRATO)()
            Else
                Throw New Exception(err.Codigo & " - " & err.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' Builds the unfiltered select and returns the mapped list typed as Object.
    ''' </summary>
    Public Function fnconsulta(p_objtodos As basGRUPOCONTRATO) As Object Implements IGRUPOCONTRATO.fnconsulta
        Try
            ' Faz a pesquisa
            Comando = "Select"
            Comando &= " IDGRUPOCONTRATO,"
            Comando &= " GRPEMPRESA,"
            Comando &= " DESCRICAO,"
            Comando &= " DATAINC,"
            Comando &= " HORAINC,"
            Comando &= " USUARIOINC,"
            Comando &= " DATAATU,"
            Comando &= " HORAATU,"
            Comando &= " USUARIOATU"
            Comando &= " From"
            Comando &= " ADATBCTR_GRUPO_CONTRATO"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch err As ExcecaoBancoDados
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basGRUPOCONTRATO)()
            Else
                Throw New Exception(err.Codigo & " - " & err.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' Rewrites the descriptive and audit columns of the row with the given IDGRUPOCONTRATO and
    ''' commits immediately. GRPEMPRESA is neither changed nor used in the filter.
    ''' </summary>
    Public Overridable Sub sbAlterar(p_GRUPOCONTRATO As basGRUPOCONTRATO) Implements IGRUPOCONTRATO.sbAlterar
        Try
            Comando = "Update ADATBCTR_GRUPO_CONTRATO SET"
            Comando &= " DESCRICAO = '" & fnTextoLiteral(p_GRUPOCONTRATO.Descricao) & "',"
            ' Every date, time and user field is sent as quoted text, so the database converts it
            ' according to the column type.
            Comando &= " DATAINC = '" & fnTextoLiteral(p_GRUPOCONTRATO.Datainc) & "',"
            Comando &= " HORAINC = '" & fnTextoLiteral(p_GRUPOCONTRATO.Horainc) & "',"
            Comando &= " USUARIOINC = '" & fnTextoLiteral(p_GRUPOCONTRATO.Usuarioinc) & "',"
            Comando &= " DATAATU = '" & fnTextoLiteral(p_GRUPOCONTRATO.Dataatu) & "',"
            Comando &= " HORAATU = '" & fnTextoLiteral(p_GRUPOCONTRATO.Horaatu) & "',"
            Comando &= " USUARIOATU = '" & fnTextoLiteral(p_GRUPOCONTRATO.Usuarioatu) & "',"
            ' Removes the comma left by the last SET pair so the WHERE clause can follow.
            Comando = Comando.Substring(0, Comando.Length - 1)

            Comando &= " Where"
            Comando &= " IDGRUPOCONTRATO = " & p_GRUPOCONTRATO.Idgrupocontrato

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch err As ExcecaoBancoDados
            Throw New Exception(err.Codigo & "/" & err.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row with caller-supplied keys (no key is generated here; fnHDR is the separate
    ''' way to obtain one) and commits right after executing.
    ''' </summary>
    Public Overridable Sub sbInserir(p_GRUPOCONTRATO As basGRUPOCONTRATO) Implements IGRUPOCONTRATO.sbInserir
        Try
            Comando = "Insert Into ADATBCTR_GRUPO_CONTRATO ("
            Comando &= " IDGRUPOCONTRATO,"
            Comando &= " GRPEMPRESA,"
            Comando &= " DESCRICAO,"
            Comando &= " DATAINC,"
            Comando &= " HORAINC,"
            Comando &= " USUARIOINC,"
            Comando &= " DATAATU,"
            Comando &= " HORAATU,"
            Comando &= " USUARIOATU,"
            ' Drops the trailing comma of the column list and closes the parenthesis; the same
            ' trim is applied to the value list below.
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            Comando &= " Values ("

            ' The two key values go unquoted as numbers, and every later value is quoted text. For
            ' example, id 5, group 1 and description A'B give "Values (5,1,'A''B',...".
            Comando &= p_GRUPOCONTRATO.Idgrupocontrato & ","
            Comando &= p_GRUPOCONTRATO.Grpempresa & ","
            Comando &= "'" & fnTextoLiteral(p_GRUPOCONTRATO.Descricao) & "',"
            Comando &= "'" & fnTextoLiteral(p_GRUPOCONTRATO.Datainc) & "',"
            Comando &= "'" & fnTextoLiteral(p_GRUPOCONTRATO.Horainc) & "',"
            Comando &= "'" & fnTextoLiteral(p_GRUPOCONTRATO.Usuarioinc) & "',"
            Comando &= "'" & fnTextoLiteral(p_GRUPOCONTRATO.Dataatu) & "',"
            Comando &= "'" & fnTextoLiteral(p_GRUPOCONTRATO.Horaatu) & "',"
            Comando &= "'" & fnTextoLiteral(p_GRUPOCONTRATO.Usuarioatu) & "',"
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch err As ExcecaoBancoDados
            Throw New Exception(err.Codigo & "/" & err.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The parameters come in the order empresa, then contract id, the reverse of the column order
    ''' in the WHERE clause. Both are compared as quoted strings, so the database converts them to
    ''' the column types.
    ''' </summary>
    Public Overridable Sub sbExcluir(p_GRPEmpresa As String, p_idContrato As String) Implements IGRUPOCONTRATO.sbExcluir

        Try
            ' The string literal spans a line break, and the resulting newline and spaces are only
            ' whitespace in the SQL.
            Comando = " DELETE FROM ADATBCTR_GRUPO_CONTRATO 
                                                                                        WHERE IDGRUPOCONTRATO = '" & fnTextoLiteral(p_idContrato) & "'"
            Comando &= " AND GRPEMPRESA = '" & fnTextoLiteral(p_GRPEmpresa) & "'"

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch err As ExcecaoBancoDados
            Throw New Exception(err.Codigo & "/" & err.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Makes a value safe to place inside single quotes by doubling each quote. On a MySql instance
    ''' it also doubles backslashes, so a'b\c becomes a''b\c for SQL Server and a''b\\c for MySql.
    ''' </summary>
    Private Function fnTextoLiteral(p_strValor As String) As String
        Dim strValor As String = Replace(p_strValor, "'", "''")
        ' The runtime type check lets this private base method change its behaviour for the MySql
        ' subclass without being overridden.
        If TypeOf Me Is repGRUPOCONTRATO_MySql Then
            strValor = Replace(strValor, "\", "\\")
        End If
        Return strValor
    End Function

    ''' <summary>
    ''' Maps the first table of the DataSet into basGRUPOCONTRATO objects, one per row and in row
    ''' order. Derived classes may override it to change the mapping.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(p_dtsEntrada As DataSet) As List(Of basGRUPOCONTRATO)
        Try
            Dim lstLinhasTipadas As IEnumerable(Of DataRow) = p_dtsEntrada.Tables(0).Rows.Cast(Of DataRow)()

            ' ToString turns a DBNull into an empty string, so null keys become 0 and null text
            ' columns become empty strings. IIf evaluates both branches, which is harmless here
            ' because both are plain values.
            Dim lstRetorno As IEnumerable(Of basGRUPOCONTRATO) = lstLinhasTipadas.Select(Function(Registro) New basGRUPOCONTRATO With {
                .Idgrupocontrato = IIf(Registro.Item("IDGRUPOCONTRATO").ToString <> "", Registro.Item("IDGRUPOCONTRATO").ToString, 0),
                .Grpempresa = IIf(Registro.Item("GRPEMPRESA").ToString <> "", Registro.Item("GRPEMPRESA").ToString, 0),
                .Descricao = Registro.Item("DESCRICAO").ToString,
                .Datainc = Registro.Item("DATAINC").ToString,
                .Horainc = Registro.Item("HORAINC").ToString,
                .Usuarioinc = Registro.Item("USUARIOINC").ToString,
                .Dataatu = Registro.Item("DATAATU").ToString,
                .Horaatu = Registro.Item("HORAATU").ToString,
                .Usuarioatu = Registro.Item("USUARIOATU").ToString
                })

            ' ToList runs the deferred Select inside the Try, so conversion errors in any row
            ' surface from this method.
            Return lstRetorno.ToList()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class

''' <summary>
''' MySql variant. Connection type, limit syntax and the fnHDR call differ; every other query and
''' write is inherited and escaped with backslash doubling through fnTextoLiteral.
''' </summary>
Friend Class repGRUPOCONTRATO_MySql
    Inherits repGRUPOCONTRATO_SqlServer

    ''' <summary>
    ''' Like the base parameterless constructor, leaves objDados unset for further derived classes.
    ''' </summary>
    Protected Sub New()
        ' método utilizado para fazer override nas classes derivadas.
    End Sub

    ''' <summary>
    ''' Identical to the base constructors except for the MySql database type passed to Dados.
    ''' </summary>
    Public Sub New(
           p_strServidor As String,
           p_strBanco As String,
           p_strUsuario As String,
           p_strSenha As String,
           p_intIdConexao As Integer)

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(
           p_strServidor As String,
           p_strBanco As String,
           p_strUsuario As String,
           p_strSenha As String)

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Top with a trailing LIMIT clause starting at offset 0, so a limit of 10 yields
    ''' "LIMIT 0, 10". Because it overrides the Overridable base method, calls through
    ''' IGRUPOCONTRATO reach this version.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(p_intLimite As Integer) As List(Of basGRUPOCONTRATO)
        Try
            ' Faz a pesquisa
            Comando = "Select" & vbNewLine
            Comando &= " IDGRUPOCONTRATO," & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DATAINC," & vbNewLine
            Comando &= " HORAINC," & vbNewLine
            Comando &= " USUARIOINC," & vbNewLine
            Comando &= " DATAATU," & vbNewLine
            Comando &= " HORAATU," & vbNewLine
            Comando &= " USUARIOATU" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_GRUPO_CONTRATO" & vbNewLine
            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch err As ExcecaoBancoDados
            If err.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basGRUPOCONTRATO)()
            Else
                Throw New Exception(err.Codigo & " - " & err.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function
    ''' <summary>
    ''' MariaDB só executa o procedimento saspglo_hdr com CALL (a base envia a forma T-SQL).
    ''' </summary>
    Public Overrides Function fnHDR() As String
        Try
            ' The table key is bound through the @chave parameter instead of being written into
            ' the text. Every error is rethrown, so a missing row raises an exception here instead
            ' of returning an empty string as the base does.
            Comando = "CALL saspglo_hdr(0, 0, @chave)"
            Return objDados.fnExecutaComando(Comando, New List(Of BancoDados.clsParametrosDados) From {New BancoDados.clsParametrosDados("@chave", "IDGRUPOCONTRATO")}).Tables(0).Rows(0).Item("Prox_val").ToString.Trim
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class

''' <summary>
''' Stands apart from the other two classes: it neither inherits nor implements IGRUPOCONTRATO, and
''' it offers only constructors.
''' </summary>
Friend Class repGRUPOCONTRATO_Oracle
    Protected Sub New()
        ' método utilizado para fazer override nas classes derivadas.
    End Sub

    Public Sub New(
       p_strServidor As String,
       p_strBanco As String,
       p_strUsuario As String,
       p_strSenha As String,
       p_intIdConexao As Integer)

        ' Both public constructors fail at once, so no usable instance can be built through them.
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

    Public Sub New(
           p_strServidor As String,
           p_strBanco As String,
           p_strUsuario As String,
           p_strSenha As String)

        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub
End Class
