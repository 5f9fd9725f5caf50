' Reads and writes rows of table adatbctr_Tpcontrato on SQL Server through a Dados connection
' opened for SqlServer in the constructor. Each query method builds its SQL as text in the Comando
' field and runs it with fnExecutaComando. It then turns the first table of the returned DataSet
' into basadatbctr_Tpcontrato objects with fnMontaRetorno. Write methods run their statement with
' sbExecutaComando and then call sbFazCommit. Comando and Retorno are instance fields that every
' call overwrites. Dispose closes the connection and is meant to be called once the repository is
' no longer needed.
Imports BancoDados
Friend Class repadatbctr_Tpcontrato_SqlServer
    Implements Iadatbctr_Tpcontrato
    ''' <summary>
    ''' This is the connection used by every method. It is created in the public constructors and
    ''' closed in Dispose.
    ''' </summary>
    Protected objDados As Dados
    ''' <summary>
    ''' Holds the SQL text of the most recent call; each method rebuilds it from scratch.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Holds the list the most recent query returned; each query method replaces it.
    ''' </summary>
    Protected Retorno As List(Of basadatbctr_Tpcontrato)
    ''' <summary>
    ''' Construtor.
    ''' </summary>
    Protected Sub New()

    End Sub
    ''' <summary>
    ''' Construtor.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)
        Try
            ' The database type is fixed to SqlServer whatever the caller's context, and the
            ' connection id is passed through to Dados.
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Construtor.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String)
        Try
            ' This is the same as the other constructor but without a connection id.
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Destrutor
    ''' </summary>
    Public Sub Dispose() Implements Iadatbctr_Tpcontrato.Dispose
        Try
            ' Any failure while closing is swallowed, so Dispose itself never throws.
            objDados.sbFechaBanco()
        Catch ex As Exception
            ' Isto deve ser feito para não deixar conexões abertas
        End Try
    End Sub
    ''' <summary>
    ''' Retorna todos os registros da tabela adatbctr_Tpcontrato
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As List(Of basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.fnConsultaTodos
        Try
            ' The vbNewLine breaks only make the text readable; SQL Server treats them as
            ' whitespace.
            Comando = "Select" & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " TIPO_CONTRATO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " adatbctr_Tpcontrato"
            ' Rows are limited to the company group configured as origin. The value is
            ' concatenated unquoted, as a number.
            Comando &= " WHERE GRPEMPRESA = " & Configuracao.Config.IN_EmpresaOrigem
            ' fnMontaRetorno reads only the first table of the DataSet that fnExecutaComando
            ' returns.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            ' A not-found error (RegistroNaoEncontrado) becomes an empty list instead of an error. Any other
            ' code is rethrown as a plain Exception with the text "code - message", so callers
            ' catching ExcecaoBancoDados will not see it.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basadatbctr_Tpcontrato)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    ''' <summary>
    ''' Retorna todos os registros da tabela adatbctr_Tpcontrato
    ''' </summary>
    Public Function fnconsultacomwhere(ByVal p_objwhere As basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.fnconsultacomwhere
        Try
            Comando = "Select"
            Comando &= " GRPEMPRESA,"
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " TIPO_CONTRATO"
            Comando &= " From"
            Comando &= " adatbctr_Tpcontrato"

            ' As in fnConsultaTodos, the rows depend only on the configured company group.
            Comando &= " WHERE GRPEMPRESA = " & Configuracao.Config.IN_EmpresaOrigem
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basadatbctr_Tpcontrato)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Retorna todos os registros da tabela adatbctr_Tpcontrato com um limite
    ''' </summary>
    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.fnConsultaTodos
        Try
            ' The limit becomes a TOP clause; for example, 10 gives "Select Top 10". With no ORDER
            ' BY, the server decides which rows fill the limit. A limit of 0 yields no rows, and
            ' the caller gets an empty list either from fnMontaRetorno or from the not-found
            ' handler.
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " TIPO_CONTRATO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " adatbctr_Tpcontrato"
            Comando &= " WHERE GRPEMPRESA = " & Configuracao.Config.IN_EmpresaOrigem
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basadatbctr_Tpcontrato)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    ''' <summary>
    ''' Retorna dados na tabela adatbctr_Tpcontrato pela chave primária.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_intGrpempresa As Integer, ByVal p_intCodigo As Integer) As List(Of basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " TIPO_CONTRATO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " adatbctr_Tpcontrato" & vbNewLine
            Comando &= " Where" & vbNewLine
            ' The primary-key lookup uses the caller's group, not the configured origin group.
            ' Both keys are integers and are concatenated without quotes.
            Comando &= " GRPEMPRESA = " & p_intGrpempresa & vbNewLine
            Comando &= " And CODIGO = " & p_intCodigo & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basadatbctr_Tpcontrato)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    ''' <summary>
    ''' Retorna dados na tabela adatbctr_Tpcontrato pela chave única.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_intGrpempresa As Integer, ByVal p_strDescricao As String) As List(Of basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " GRPEMPRESA," & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " TIPO_CONTRATO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " adatbctr_Tpcontrato" & vbNewLine
            Comando &= " Where" & vbNewLine
            Comando &= " GRPEMPRESA = " & p_intGrpempresa & vbNewLine
            ' Single quotes are doubled so the text stays one SQL literal. For example, D'Agua
            ' becomes 'D''Agua'.
            Comando &= " And DESCRICAO = '" & Replace(p_strDescricao, "'", "''") & "'" & vbNewLine

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basadatbctr_Tpcontrato)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    ''' <summary>
    ''' Retorna o próximo número disponível para utilização para o campo codigo
    ''' </summary>
    Public Overridable Function fnHDR() As String Implements Iadatbctr_Tpcontrato.fnHDR
        Try
            ' The procedure name is the first thing in the batch, so SQL Server runs it with the
            ' three arguments that follow and does not need an EXEC.
            Comando = "saspglo_hdr"
            Comando &= " 0, "
            Comando &= " 0, "
            Comando &= "'IDTPCONTRATO'"
            ' Reads Prox_val from the first row of the first table only. A record not found gives
            ' an empty string. A value that is not numeric makes CInt throw. The Integer is then
            ' returned as a String.
            fnHDR = CInt(objDados.fnExecutaComando(Comando).Tables(0).Rows(0).Item("Prox_val").ToString.Trim)
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                ' A not-found error gives an empty string here rather than an empty list. Other
                ' ExcecaoBancoDados codes are rethrown as the original exception, not wrapped.
                Return ""
            Else
                Throw ex
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Retorna os registros da tabela adatbctr_Tpcontrato filtrados pela descrição.
    ''' </summary>
    Public Function fnconsulta(ByVal p_obj As basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.fnconsulta
        Try
            Comando = "Select"
            Comando &= " GRPEMPRESA,"
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " TIPO_CONTRATO"
            Comando &= " From"
            Comando &= " adatbctr_Tpcontrato"
            Comando &= " WHERE GRPEMPRESA = " & Configuracao.Config.IN_EmpresaOrigem
            ' An empty description adds no filter, so every row of the origin group is returned.
            If p_obj.Descricao <> "" Then
                ' This is a substring match: "abc" becomes LIKE '%abc%'. Only quotes are escaped,
                ' so any % or _ in the text also acts as a wildcard.
                Comando &= " AND DESCRICAO LIKE '%" & Replace(p_obj.Descricao, "'", "''") & "%'"
            End If
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basadatbctr_Tpcontrato)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    ''' <summary>
    ''' Altera uma linha na tabela adatbctr_Tpcontrato.
    ''' </summary>
    Public Overridable Sub sbAlterar(p_adatbctr_Tpcontrato As basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.sbAlterar
        Try
            Comando = "Update adatbctr_Tpcontrato SET"
            ' Every non-key column is written as quoted text with its quotes doubled, including
            ' the date and time fields.
            Comando &= " DESCRICAO = '" & Replace(p_adatbctr_Tpcontrato.Descricao, "'", "''") & "',"
            Comando &= " DTINC = '" & Replace(p_adatbctr_Tpcontrato.Dtinc, "'", "''") & "',"
            Comando &= " HRINC = '" & Replace(p_adatbctr_Tpcontrato.Hrinc, "'", "''") & "',"
            Comando &= " DTATU = '" & Replace(p_adatbctr_Tpcontrato.Dtatu, "'", "''") & "',"
            Comando &= " HRATU = '" & Replace(p_adatbctr_Tpcontrato.Hratu, "'", "''") & "',"
            Comando &= " USUARIO = '" & Replace(p_adatbctr_Tpcontrato.Usuario, "'", "''") & "',"
            Comando &= " TIPO_CONTRATO = '" & Replace(p_adatbctr_Tpcontrato.Tipo_contrato, "'", "''") & "',"
            ' Removes the comma left after the last SET item, so "TIPO_CONTRATO = 'X'," ends as
            ' "TIPO_CONTRATO = 'X'".
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando &= " Where"
            ' GRPEMPRESA and CODIGO pick the row to change and are themselves never updated.
            Comando &= " GRPEMPRESA = " & p_adatbctr_Tpcontrato.Grpempresa
            Comando &= " And CODIGO = " & p_adatbctr_Tpcontrato.Codigo
            ' The commit runs only if the statement succeeds; a failure jumps to the handlers
            ' before sbFazCommit.
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As ExcecaoBancoDados
            ' Database errors are rethrown as a plain Exception with "code/message" text, using a
            ' slash where the queries use " - ".
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Inclui uma linha na tabela adatbctr_Tpcontrato.
    ''' </summary>
    Public Overridable Sub sbInserir(p_adatbctr_Tpcontrato As basadatbctr_Tpcontrato) Implements Iadatbctr_Tpcontrato.sbInserir
        Try
            Comando = "Insert Into adatbctr_Tpcontrato ("
            Comando &= " GRPEMPRESA,"
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"
            Comando &= " TIPO_CONTRATO,"
            ' Drops the comma after TIPO_CONTRATO and closes the column list.
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            Comando &= " Values ("
            ' The values must follow the same order as the column list above. The two keys go in
            ' unquoted and the rest as quoted text.
            Comando &= p_adatbctr_Tpcontrato.Grpempresa & ","
            Comando &= p_adatbctr_Tpcontrato.Codigo & ","
            Comando &= "'" & Replace(p_adatbctr_Tpcontrato.Descricao, "'", "''") & "',"
            Comando &= "'" & Replace(p_adatbctr_Tpcontrato.Dtinc, "'", "''") & "',"
            Comando &= "'" & Replace(p_adatbctr_Tpcontrato.Hrinc, "'", "''") & "',"
            Comando &= "'" & Replace(p_adatbctr_Tpcontrato.Dtatu, "'", "''") & "',"
            Comando &= "'" & Replace(p_adatbctr_Tpcontrato.Hratu, "'", "''") & "',"
            Comando &= "'" & Replace(p_adatbctr_Tpcontrato.Usuario, "'", "''") & "',"
            Comando &= "'" & Replace(p_adatbctr_Tpcontrato.Tipo_contrato, "'", "''") & "',"
            ' The trailing comma is stripped again before the values list is closed.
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
    ''' Exclue uma linha na tabela adatbctr_Tpcontrato pela chave primária.
    ''' </summary>
    Public Overridable Sub sbExcluir(p_Codigo As Integer) Implements Iadatbctr_Tpcontrato.sbExcluir
        Try
            ' Matches on CODIGO alone, so every row with that code is deleted, whatever its
            ' GRPEMPRESA.
            Comando = "DELETE FROM adatbctr_Tpcontrato WHERE CODIGO = " & p_Codigo
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As ExcecaoBancoDados
            Throw New Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Monta o retorno de dados para o objeto "basadatbctr_Tpcontrato".
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(p_dtsEntrada As DataSet) As List(Of basadatbctr_Tpcontrato)
        Try
            ' GRPEMPRESA and CODIGO fall back to 0 when the column text is empty; a DBNull also
            ' gives "" through ToString, so it maps to 0 as well. Otherwise the text is assigned
            ' to the property as it is. The other columns keep their text, with DBNull becoming
            ' "". IIf evaluates both branches, which is harmless here because neither branch has
            ' side effects.
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basadatbctr_Tpcontrato With {
                        .Grpempresa = IIf(Registro.Item("GRPEMPRESA").ToString() <> "", Registro.Item("GRPEMPRESA").ToString(), 0),
                        .Codigo = IIf(Registro.Item("CODIGO").ToString() <> "", Registro.Item("CODIGO").ToString(), 0),
                        .Descricao = Registro.Item("DESCRICAO").ToString,
                        .Dtinc = Registro.Item("DTINC").ToString,
                        .Hrinc = Registro.Item("HRINC").ToString,
                        .Dtatu = Registro.Item("DTATU").ToString,
                        .Hratu = Registro.Item("HRATU").ToString,
                        .Usuario = Registro.Item("USUARIO").ToString,
                        .Tipo_contrato = Registro.Item("TIPO_CONTRATO").ToString()}).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
