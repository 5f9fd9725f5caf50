' Reads and writes rows of table ADATBCTR_TURNOS_PESAGEM over a BancoDados.Dados connection,
' building each SQL statement as text in the shared Comando field. Query results come back as a
' DataSet, which fnMontaRetorno turns into a list of basADATBCTR_TURNOS_PESAGEM. Query methods
' turn the "no records" database exception into an empty list and rewrap other database errors as
' plain exceptions. Write methods execute and then commit. The MySql subclass inherits everything
' here and overrides only the limited query and fnHDR. A caller must construct with connection
' data before any call, and should call Dispose last to close the connection.
Imports BancoDados

''' <summary>
''' Repositório Implementação do DBCompenente SqlServer
''' </summary>
''' <remarks></remarks>
Friend Class repADATBCTR_TURNOS_PESAGEM_SqlServer
    Implements IADATBCTR_TURNOS_PESAGEM

#Region "Atributos"

    ''' <summary>
    ''' Set only by the public constructors. The protected parameterless constructor leaves it
    ''' Nothing, so a subclass using that constructor must assign it before any query runs.
    ''' </summary>
    Protected objDados As BancoDados.Dados

    ''' <summary>
    ''' Comando and Retorno are instance fields that every method overwrites, so calls on one
    ''' instance must not overlap. Retorno still holds the last query result after a method returns.
    ''' </summary>
    Protected Comando As String
    Protected Retorno As List(Of basADATBCTR_TURNOS_PESAGEM)

#End Region

#Region "Construct / Destruct"

    ''' <summary>
    ''' Construtor Protegido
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
                   ByVal p_strUsuario As String, ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)

        ' Opens the connection typed as SqlServer. The catch rethrows, so a failure inside the
        ' Dados constructor reaches the caller and no repository is produced.
        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco,
                             p_strUsuario, p_strSenha,
                             BancoDados.Dados.enmTipoBanco.SqlServer, p_intIdConexao)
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
            ' Same as the overload above, but without p_intIdConexao, so the connection id is left
            ' to the shorter Dados constructor.
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco,
             p_strUsuario, p_strSenha,
             BancoDados.Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Destruct
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IADATBCTR_TURNOS_PESAGEM.Dispose

        ' Errors from closing are swallowed, so Dispose does not throw from sbFechaBanco. This
        ' includes the case where objDados was never assigned.
        Try
            objDados.sbFechaBanco()

        Catch ex As Exception
            ' Ignora os erros do Fechamento
        End Try

    End Sub

#End Region

#Region "Métodos de consulta básicos"

    ''' <summary>
    ''' Consulta Todos
    ''' </summary>
    ''' <returns>Lista de objetos Preenchidos</returns>
    ''' <remarks>Código Gerado em 01/10/2015</remarks>
    Public Overridable Function fnConsultaTodos() As List(Of basADATBCTR_TURNOS_PESAGEM) _
    Implements IADATBCTR_TURNOS_PESAGEM.fnConsultaTodos

        Try

            ' Columns are listed here in the same set that fnMontaRetorno reads by name. The
            ' vbCrLf breaks only shape the statement text.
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
            Comando += " ADATBCTR_TURNOS_PESAGEM"
            ' fnExecutaComando returns a DataSet, and only its first table is mapped.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
            ' An empty table arrives as this exception code, not as an empty DataSet, so it is
            ' turned into an empty list and callers never get Nothing.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NaoHaRegistrosParaRetornar Then
                Retorno = New List(Of basADATBCTR_TURNOS_PESAGEM)
            Else
                ' Any other database error loses its ExcecaoBancoDados type and becomes a plain
                ' Exception with the text "code - message".
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Consulta Todos
    ''' </summary>
    ''' <param name="p_intLimite">Quantidade de Linhas</param>
    ''' <returns>Lista de objetos Preenchidos</returns>
    ''' <remarks>Código Gerado em 01/10/2015</remarks>
    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basADATBCTR_TURNOS_PESAGEM) _
    Implements IADATBCTR_TURNOS_PESAGEM.fnConsultaTodos

        Try

            ' "Top n" is SQL Server syntax, which is why the MySql subclass overrides this method
            ' with "LIMIT 0, n". For example, p_intLimite = 50 produces "Select Top 50" followed
            ' by the column list.
            Comando = "Select Top " & p_intLimite & vbCrLf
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
            Comando += " ADATBCTR_TURNOS_PESAGEM"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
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

    ''' <summary>
    ''' Retorna um objeto Preenchido
    ''' </summary>
    ''' <returns>Objeto Preenchido</returns>
    ''' <remarks></remarks>
    Public Overridable Function fnConsulta01(ByVal p_intCodigo As Integer) _
        As List(Of basADATBCTR_TURNOS_PESAGEM) Implements IADATBCTR_TURNOS_PESAGEM.fnConsulta01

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
            Comando += " Where" & vbCrLf
            ' The integer code is concatenated without quotes. When no row matches, the catch
            ' below returns an empty list.
            Comando += " CODIGO = " & p_intCodigo & vbCrLf

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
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

    ''' <summary>
    ''' Consulta Todos
    ''' </summary>
    ''' <returns>Lista de objetos Preenchidos</returns>
    ''' <remarks>Código Gerado em 01/10/2015</remarks>
    Public Function fnconsulta(p_objtudo As basADATBCTR_TURNOS_PESAGEM) As Object _
        Implements IADATBCTR_TURNOS_PESAGEM.fnconsulta

        Try

            ' Builds the same full-table select as fnConsultaTodos without line breaks. The result
            ' is the Retorno list, returned typed as Object.
            Comando = "Select"
            Comando += " CODIGO,"
            Comando += " DESCRICAO,"
            Comando += " HRINI,"
            Comando += " HRFIN,"
            Comando += " DTINC,"
            Comando += " HRINC,"
            Comando += " DTATU,"
            Comando += " HRATU,"
            Comando += " USUARIO"
            Comando += " From"
            Comando += " ADATBCTR_TURNOS_PESAGEM"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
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
    ''' <summary>
    ''' Consulta com filtro por código ou descrição
    ''' </summary>
    ''' <returns>Lista de objetos Preenchidos</returns>
    ''' <remarks>Código Gerado em 01/10/2015</remarks>
    Public Function fnconsultacomwhere(ByVal p_obj As basADATBCTR_TURNOS_PESAGEM) As Object _
        Implements IADATBCTR_TURNOS_PESAGEM.fnconsultacomwhere

        Try

            Comando = "Select"
            Comando += " CODIGO,"
            Comando += " DESCRICAO,"
            Comando += " HRINI,"
            Comando += " HRFIN,"
            Comando += " DTINC,"
            Comando += " HRINC,"
            Comando += " DTATU,"
            Comando += " HRATU,"
            Comando += " USUARIO"
            Comando += " From"
            Comando += " ADATBCTR_TURNOS_PESAGEM"

            ' A nonzero Codigo takes precedence over Descricao. With Codigo = 0 and Descricao =
            ' "Noite", the statement gets WHERE DESCRICAO LIKE '%Noite%'. With Codigo = 0 and an
            ' empty Descricao, no WHERE is added and the whole table is returned.
            If p_obj.Codigo <> 0 Then
                Comando += " WHERE CODIGO = '" & p_obj.Codigo & "'"

            Else
                If p_obj.Descricao <> "" Then
                    ' The description is escaped before it goes inside the quoted LIKE pattern, so
                    ' a quote in the text cannot close the literal early.
                    Comando += " WHERE DESCRICAO LIKE '%" & fnEscapaTexto(p_obj.Descricao) & "%'"
                End If
            End If

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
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

    ''' <summary>
    ''' Runs stored procedure saspglo_hdr with arguments 0, 0, 'IDTURNO' and reads column Prox_val
    ''' from the first row. The value passes through the Integer variable before being returned as
    ''' String, so " 007 " comes back as "7".
    ''' </summary>
    Public Overridable Function fnHDR() As String Implements IADATBCTR_TURNOS_PESAGEM.fnHDR

        Dim str_prox_id As Integer

        Try

            Comando = "saspglo_hdr"
            Comando += " 0, "
            Comando += " 0, "
            Comando += "'IDTURNO'"

            str_prox_id = objDados.fnExecutaComando(Comando).Tables(0).Rows(0).Item("Prox_val").ToString.Trim

        Catch ex As ExcecaoBancoDados
            ' Unlike the query methods, "no records" yields an empty string here, and other
            ' database exceptions are rethrown unchanged instead of rewrapped.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NaoHaRegistrosParaRetornar Then
                Return ""
            Else
                Throw ex
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return str_prox_id

    End Function

#End Region

#Region "Métodos transacionais básicos"

    ''' <summary>
    ''' Altera um Registro
    ''' </summary>
    ''' <param name="p_ADATBCTR_TURNOS_PESAGEM">Objeto Preenchido</param>
    ''' <remarks></remarks>
    Public Overridable Sub sbAlterar(ByVal p_ADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM) _
        Implements IADATBCTR_TURNOS_PESAGEM.sbAlterar

        Try

            ' Every column except CODIGO is overwritten with the object's values. CODIGO only
            ' selects the row in the Where clause.
            Comando = "Update ADATBCTR_TURNOS_PESAGEM SET"

            Comando += " DESCRICAO = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Descricao) & "',"
            Comando += " HRINI = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hrini) & "',"
            Comando += " HRFIN = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hrfin) & "',"
            Comando += " DTINC = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Dtinc) & "',"
            Comando += " HRINC = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hrinc) & "',"
            Comando += " DTATU = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Dtatu) & "',"
            Comando += " HRATU = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hratu) & "',"
            Comando += " USUARIO = '" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Usuario) & "',"

            ' Drops the trailing comma left by the last SET item, so "USUARIO = 'x'," becomes
            ' "USUARIO = 'x'" before " Where".
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando += " Where"
            Comando += " CODIGO = " & p_ADATBCTR_TURNOS_PESAGEM.Codigo

            ' The commit runs only if execution did not throw. Write errors are rewrapped as
            ' "code/message", with a slash rather than the dash the queries use.
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As ExcecaoBancoDados
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Insere um Objeto Preenchido
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub sbInserir(ByVal p_ADATBCTR_TURNOS_PESAGEM As basADATBCTR_TURNOS_PESAGEM) _
        Implements IADATBCTR_TURNOS_PESAGEM.sbInserir

        Try

            ' The caller supplies CODIGO in the object; this method does not generate it.
            Comando = "Insert Into ADATBCTR_TURNOS_PESAGEM ("
            Comando += " CODIGO,"
            Comando += " DESCRICAO,"
            Comando += " HRINI,"
            Comando += " HRFIN,"
            Comando += " DTINC,"
            Comando += " HRINC,"
            Comando += " DTATU,"
            Comando += " HRATU,"
            Comando += " USUARIO,"

            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            Comando += " Values ("
            Comando += "" & p_ADATBCTR_TURNOS_PESAGEM.Codigo & ","
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Descricao) & "',"
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hrini) & "',"
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hrfin) & "',"
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Dtinc) & "',"
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hrinc) & "',"
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Dtatu) & "',"
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Hratu) & "',"
            Comando += "'" & fnEscapaTexto(p_ADATBCTR_TURNOS_PESAGEM.Usuario) & "',"
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As ExcecaoBancoDados
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Exclui um Registro
    ''' </summary>
    ''' <param name="p_Codigo">Código</param>
    ''' <remarks></remarks>
    Public Overridable Sub sbExcluir(ByVal p_Codigo As Integer) _
    Implements IADATBCTR_TURNOS_PESAGEM.sbExcluir

        Try

            ' Deletes by the integer code and then commits, wrapping database errors like the
            ' other write methods.
            Comando = " DELETE FROM ADATBCTR_TURNOS_PESAGEM WHERE CODIGO =  " & p_Codigo
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As ExcecaoBancoDados
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

#End Region


#Region "Métodos auxiliares"

    ''' <summary>
    ''' Escapa um texto para uso em literal SQL
    ''' </summary>
    ''' <param name="p_strValor">Texto</param>
    ''' <returns>Texto escapado</returns>
    ''' <remarks>No MySql a barra invertida também é caractere de escape</remarks>
    Private Function fnEscapaTexto(ByVal p_strValor As String) As String

        ' Declared in the base class but checks the runtime type, so MySql instances also double
        ' backslashes, which MySql treats as an escape character. For input a\'b, MySql gets
        ' a\\''b and SqlServer gets a\''b.
        Dim strValor As String = p_strValor

        If TypeOf Me Is repADATBCTR_TURNOS_PESAGEM_MySql Then
            strValor = Replace(strValor, "\", "\\")
        End If

        Return Replace(strValor, "'", "''")

    End Function

    ''' <summary>
    ''' Monta o retorno do DataSet
    ''' </summary>
    ''' <returns>Lista de Objetos Preenchidos</returns>
    ''' <remarks></remarks>
    Protected Overridable Function fnMontaRetorno(ByVal p_dtsEntrada As DataSet) _
    As List(Of basADATBCTR_TURNOS_PESAGEM)

        Try

            ' Reads every column by name, so each select feeding this method must return all nine
            ' columns. An empty CODIGO, as from a database null, becomes 0, and other null columns
            ' become "" through ToString.
            Dim bscADATBCTR_TURNOS_PESAGEM = From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                 Select New basADATBCTR_TURNOS_PESAGEM With
                 {
                  .Codigo = IIf(Registro.Item("CODIGO").ToString() <> "", Registro.Item("CODIGO").ToString(), 0),
                  .Descricao = Registro.Item("DESCRICAO").ToString,
                  .Hrini = Registro.Item("HRINI").ToString,
                  .Hrfin = Registro.Item("HRFIN").ToString,
                  .Dtinc = Registro.Item("DTINC").ToString,
                  .Hrinc = Registro.Item("HRINC").ToString,
                  .Dtatu = Registro.Item("DTATU").ToString,
                  .Hratu = Registro.Item("HRATU").ToString,
                  .Usuario = Registro.Item("USUARIO").ToString
                 }

            ' The LINQ query is deferred, so row-mapping errors happen here at ToList, still
            ' inside the Try, and the returned list no longer depends on enumerating the DataSet.
            Return bscADATBCTR_TURNOS_PESAGEM.ToList

        Catch ex As Exception
            Throw ex

        End Try

    End Function

#End Region

End Class
