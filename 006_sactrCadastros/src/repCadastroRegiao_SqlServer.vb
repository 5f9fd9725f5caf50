''' <summary>
''' Reads and writes region records in the ADATBCTR_LOCALID table on SQL Server, implementing
''' ICadastroRegiao. Every method builds SQL text in the shared Comando field and runs it through
''' objDados. For queries, the resulting DataSet goes to fnMontaRetorno, which maps its first table
''' into basCadastroRegiao objects kept in Retorno. An empty result arrives as a ConsultaVazia
''' database exception and is returned as an empty list. Most other database errors are rethrown as
''' plain exceptions carrying the code and message. Each write commits right after it executes. Most
''' methods are Overridable, so a subclass can replace the SQL while keeping the mapping; Dispose
''' closes the connection.
''' </summary>
Friend Class repCadastroRegiao_SqlServer
    Implements ICadastroRegiao

    ''' <summary>
    ''' Connection used by every method. It stays Nothing after the protected constructor until a
    ''' derived class assigns it.
    ''' </summary>
    Protected objDados As BancoDados.Dados

    ''' <summary>
    ''' Comando and Retorno are per-instance scratch fields that each method overwrites, so their
    ''' values only describe the most recent call.
    ''' </summary>
    Protected Comando As String

    Protected Retorno As List(Of basCadastroRegiao)

    ''' <summary>
    ''' Lets derived classes build the object without opening a SQL Server connection.
    ''' </summary>
    Protected Sub New()

    End Sub

    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String, p_intIdConexao As Integer)

        Try
            ' This overload passes p_intIdConexao to BancoDados.Dados, while the four-argument
            ' overload below omits it.
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SQLServer, p_intIdConexao)
        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String)

        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SQLServer)
        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the connection and swallows any exception, including the one raised when objDados was
    ''' never assigned, so Dispose does not throw.
    ''' </summary>
    Public Sub Dispose() Implements ICadastroRegiao.Dispose

        Try
            objDados.sbFechaBanco()
        Catch ex As Exception
            'nada
        End Try

    End Sub

    ''' <summary>
    ''' Returns every row of the table, with no filter and no limit.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As List(Of basCadastroRegiao) Implements ICadastroRegiao.fnConsultaTodos

        Try
            Comando = "Select" & vbNewLine
            Comando += " GRPEMPRESA," & vbNewLine
            Comando += " EMPRESA," & vbNewLine
            Comando += " CODIGO," & vbNewLine
            Comando += " DESCRICAO," & vbNewLine
            Comando += " DTINC," & vbNewLine
            Comando += " HRINC," & vbNewLine
            Comando += " DTATU," & vbNewLine
            Comando += " HRATU," & vbNewLine
            Comando += " USUARIO" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " ADATBCTR_LOCALID"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Uses SQL Server TOP syntax, so p_intLimite = 10 produces "Select Top 10" followed by the
    ''' column list. No ORDER BY is given, so the server decides which rows are returned.
    ''' </summary>
    Public Overridable Function fnConsultaTodos(p_intLimite As Integer) As List(Of basCadastroRegiao) Implements ICadastroRegiao.fnConsultaTodos

        Try
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando += " GRPEMPRESA," & vbNewLine
            Comando += " EMPRESA," & vbNewLine
            Comando += " CODIGO," & vbNewLine
            Comando += " DESCRICAO," & vbNewLine
            Comando += " DTINC," & vbNewLine
            Comando += " HRINC," & vbNewLine
            Comando += " DTATU," & vbNewLine
            Comando += " HRATU," & vbNewLine
            Comando += " USUARIO" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " ADATBCTR_LOCALID"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Filters on EMPRESA alone, so rows from every GRPEMPRESA that share that company number are
    ''' returned.
    ''' </summary>
    Public Overridable Function fnConsultaEmpresa(p_intEmpresa As Integer) As List(Of basCadastroRegiao) Implements ICadastroRegiao.fnConsultaEmpresa

        Try
            Comando = "Select" & vbNewLine
            Comando += " GRPEMPRESA," & vbNewLine
            Comando += " EMPRESA," & vbNewLine
            Comando += " CODIGO," & vbNewLine
            Comando += " DESCRICAO," & vbNewLine
            Comando += " DTINC," & vbNewLine
            Comando += " HRINC," & vbNewLine
            Comando += " DTATU," & vbNewLine
            Comando += " HRATU," & vbNewLine
            Comando += " USUARIO" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " ADATBCTR_LOCALID" & vbNewLine
            ' The integer is concatenated as a bare number, without quotes.
            Comando += " Where Empresa = " & p_intEmpresa
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Combines the company filter with TOP. For example, company 3 and limit 5 return up to five
    ''' rows where Empresa = 3.
    ''' </summary>
    Public Overridable Function fnConsultaEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of basCadastroRegiao) Implements ICadastroRegiao.fnConsultaEmpresa

        Try
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando += " GRPEMPRESA," & vbNewLine
            Comando += " EMPRESA," & vbNewLine
            Comando += " CODIGO," & vbNewLine
            Comando += " DESCRICAO," & vbNewLine
            Comando += " DTINC," & vbNewLine
            Comando += " HRINC," & vbNewLine
            Comando += " DTATU," & vbNewLine
            Comando += " HRATU," & vbNewLine
            Comando += " USUARIO" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " ADATBCTR_LOCALID" & vbNewLine
            Comando += " Where Empresa = " & p_intEmpresa
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Selects by both group and company. The write methods use this same pair, plus CODIGO, to
    ''' identify a row.
    ''' </summary>
    Public Overridable Function fnConsulta01(p_intGrpempresa As Integer, p_intEmpresa As Integer) As List(Of basCadastroRegiao) Implements ICadastroRegiao.fnConsulta01

        Try
            Comando = "Select" & vbNewLine
            Comando += " GRPEMPRESA," & vbNewLine
            Comando += " EMPRESA," & vbNewLine
            Comando += " CODIGO," & vbNewLine
            Comando += " DESCRICAO," & vbNewLine
            Comando += " DTINC," & vbNewLine
            Comando += " HRINC," & vbNewLine
            Comando += " DTATU," & vbNewLine
            Comando += " HRATU," & vbNewLine
            Comando += " USUARIO" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " ADATBCTR_LOCALID" & vbNewLine
            Comando += " Where" & vbNewLine
            Comando += " GRPEMPRESA = " & p_intGrpempresa & vbNewLine
            Comando += " And EMPRESA = " & p_intEmpresa & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Matches DESCRICAO exactly, whereas fnConsultaComWhere matches a substring.
    ''' </summary>
    Public Overridable Function fnConsulta01(p_strDescricao As String) As List(Of basCadastroRegiao) Implements ICadastroRegiao.fnConsulta01

        Try
            Comando = "Select" & vbNewLine
            Comando += " GRPEMPRESA," & vbNewLine
            Comando += " EMPRESA," & vbNewLine
            Comando += " CODIGO," & vbNewLine
            Comando += " DESCRICAO," & vbNewLine
            Comando += " DTINC," & vbNewLine
            Comando += " HRINC," & vbNewLine
            Comando += " DTATU," & vbNewLine
            Comando += " HRATU," & vbNewLine
            Comando += " USUARIO" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " ADATBCTR_LOCALID" & vbNewLine
            Comando += " Where" & vbNewLine
            ' Each single quote is doubled so it stays inside the SQL literal: the input Zona 'A'
            ' is written as 'Zona ''A'''.
            Comando += " DESCRICAO = '" & Replace(p_strDescricao, "'", "''") & "'" & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Runs the same query as fnConsulta01(group, company) but reads the keys from a
    ''' basCadastroRegiao. The List(Of basCadastroRegiao) is returned typed as Object.
    ''' </summary>
    Public Function fnConsulta(p_obj As basCadastroRegiao) As Object Implements ICadastroRegiao.fnConsulta
        Try
            Comando = "Select"
            Comando = Comando & " GRPEMPRESA,"
            Comando = Comando & " EMPRESA,"
            Comando = Comando & " CODIGO,"
            Comando = Comando & " DESCRICAO,"
            Comando = Comando & " DTINC,"
            Comando = Comando & " HRINC,"
            Comando = Comando & " DTATU,"
            Comando = Comando & " HRATU,"
            Comando = Comando & " USUARIO"
            Comando = Comando & " From"
            Comando = Comando & " ADATBCTR_LOCALID"
            ' Grpempresa and Empresa are appended as bare numbers, without quotes.
            Comando = Comando & " WHERE GRPEMPRESA = " & p_obj.Grpempresa
            Comando = Comando & " AND EMPRESA = " & p_obj.Empresa
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Same query as fnConsulta, plus an optional substring filter on Descricao.
    ''' </summary>
    Public Function fnConsultaComWhere(p_obj As basCadastroRegiao) As Object Implements ICadastroRegiao.fnConsultaComWhere
        Try
            Comando = "Select"
            Comando = Comando & " GRPEMPRESA,"
            Comando = Comando & " EMPRESA,"
            Comando = Comando & " CODIGO,"
            Comando = Comando & " DESCRICAO,"
            Comando = Comando & " DTINC,"
            Comando = Comando & " HRINC,"
            Comando = Comando & " DTATU,"
            Comando = Comando & " HRATU,"
            Comando = Comando & " USUARIO"
            Comando = Comando & " From"
            Comando = Comando & " ADATBCTR_LOCALID"
            Comando = Comando & " WHERE GRPEMPRESA =  " & p_obj.Grpempresa
            Comando = Comando & " AND EMPRESA =  " & p_obj.Empresa
            ' An empty or Nothing Descricao skips the filter. Otherwise "nor" becomes LIKE
            ' '%nor%', with quotes doubled as elsewhere.
            If p_obj.Descricao <> "" Then
                Comando = Comando & " AND DESCRICAO LIKE '%" & Replace(p_obj.Descricao, "'", "''") & "%'"
            End If
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Retorno = New List(Of basCadastroRegiao)()
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Runs saspglo_hdr with arguments 0, 0 and 'IDLOCALIDADE', and returns the Prox_val column of
    ''' the first row as a string.
    ''' </summary>
    Public Overridable Function fnHdr() As String Implements ICadastroRegiao.fnHdr
        ' This local Retorno hides the list field of the same name and holds an integer.
        Dim Retorno As Integer
        Try
            Comando = "saspglo_hdr"
            Comando = Comando & " 0, "
            Comando = Comando & " 0, "
            Comando = Comando & "'IDLOCALIDADE'"
            Dim dtsHdr As DataSet = objDados.fnExecutaComando(Comando)
            ' Trimming and the round trip through CInt normalise the value: " 0042 " becomes 42
            ' and is returned as "42". A non-numeric value raises InvalidCastException, which
            ' propagates.
            Retorno = CInt(dtsHdr.Tables(0).Rows(0).Item("Prox_val").ToString().Trim())
        Catch ex As BancoDados.ExcecaoBancoDados
            ' No rows yields an empty string instead of a number. Other database errors are
            ' rethrown unchanged rather than wrapped, unlike in the query methods.
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaVazia Then
                Return ""
            Else
                Throw (ex)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
        Return CStr(Retorno)
    End Function

    ''' <summary>
    ''' Updates the description and the audit columns of the row keyed by GRPEMPRESA, EMPRESA and
    ''' CODIGO, then commits, leaving the keys unchanged. DTINC and HRINC are overwritten too, so
    ''' the object must still carry the original insertion values to keep them.
    ''' </summary>
    Public Overridable Sub sbAlterar(p_CadastroRegiao As basCadastroRegiao) Implements ICadastroRegiao.sbAlterar
        Try
            Comando = "Update ADATBCTR_LOCALID SET"
            Comando = Comando & " DESCRICAO = '" & Replace(p_CadastroRegiao.Descricao, "'", "''") & "',"
            Comando = Comando & " DTINC = '" & Replace(p_CadastroRegiao.Dtinc, "'", "''") & "',"
            Comando = Comando & " HRINC = '" & Replace(p_CadastroRegiao.Hrinc, "'", "''") & "',"
            Comando = Comando & " DTATU = '" & Replace(p_CadastroRegiao.Dtatu, "'", "''") & "',"
            Comando = Comando & " HRATU = '" & Replace(p_CadastroRegiao.Hratu, "'", "''") & "',"
            Comando = Comando & " USUARIO = '" & Replace(p_CadastroRegiao.Usuario, "'", "''") & "',"
            ' Drops the trailing comma left by the last SET item, so "USUARIO = 'x'," ends as
            ' "USUARIO = 'x'" before Where is appended.
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando += " Where"
            Comando = Comando & " GRPEMPRESA = " & p_CadastroRegiao.Grpempresa
            Comando = Comando & " And EMPRESA = " & p_CadastroRegiao.Empresa
            Comando = Comando & " And CODIGO = " & p_CadastroRegiao.Codigo
            objDados.sbExecutaComando(Comando)
            ' The commit runs only if sbExecutaComando returned without throwing.
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados
            ' Database errors are wrapped as "code/message", with a slash where the query methods
            ' use " - ".
            Throw New Exception(CInt(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row with all nine columns. CODIGO is taken from the object as given, since this
    ''' method generates no code.
    ''' </summary>
    Public Overridable Sub sbInserir(p_CadastroRegiao As basCadastroRegiao) Implements ICadastroRegiao.sbInserir
        Try
            Comando = "Insert Into ADATBCTR_LOCALID ("
            Comando = Comando & " GRPEMPRESA,"
            Comando = Comando & " EMPRESA,"
            Comando = Comando & " CODIGO,"
            Comando = Comando & " DESCRICAO,"
            Comando = Comando & " DTINC,"
            Comando = Comando & " HRINC,"
            Comando = Comando & " DTATU,"
            Comando = Comando & " HRATU,"
            Comando = Comando & " USUARIO,"
            ' Every column name is written with a trailing comma, and this cut replaces the last
            ' comma with the closing parenthesis. The same step closes the Values list below.
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            Comando = Comando & " Values ("
            ' The three key values are written as bare numbers. The text columns that follow are
            ' quoted, with single quotes doubled.
            Comando = Comando & p_CadastroRegiao.Grpempresa & ","
            Comando = Comando & p_CadastroRegiao.Empresa & ","
            Comando = Comando & p_CadastroRegiao.Codigo & ","
            Comando = Comando & "'" & Replace(p_CadastroRegiao.Descricao, "'", "''") & "',"
            Comando = Comando & "'" & Replace(p_CadastroRegiao.Dtinc, "'", "''") & "',"
            Comando = Comando & "'" & Replace(p_CadastroRegiao.Hrinc, "'", "''") & "',"
            Comando = Comando & "'" & Replace(p_CadastroRegiao.Dtatu, "'", "''") & "',"
            Comando = Comando & "'" & Replace(p_CadastroRegiao.Hratu, "'", "''") & "',"
            Comando = Comando & "'" & Replace(p_CadastroRegiao.Usuario, "'", "''") & "',"
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw New Exception(CInt(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row with the given key, then commits. The keys arrive as strings and pass
    ''' through CInt first, so "07" becomes 7. A non-numeric value throws InvalidCastException
    ''' before any SQL runs.
    ''' </summary>
    Public Overridable Sub sbExcluir(p_GRPEmpresa As String, p_Empresa As String, p_Codigo As String) Implements ICadastroRegiao.sbExcluir
        Try
            Comando = "DELETE FROM ADATBCTR_LOCALID WHERE "
            Comando = Comando & " GRPEMPRESA = " & CInt(p_GRPEmpresa) & " "
            Comando = Comando & " AND EMPRESA = " & CInt(p_Empresa) & " "
            Comando = Comando & "AND CODIGO = " & CInt(p_Codigo) & " "
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw New Exception(CInt(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Maps every row of the DataSet's first table to a basCadastroRegiao. All query methods share
    ''' it, and it is Overridable so a subclass can map a different column layout.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(p_dtsEntrada As DataSet) As List(Of basCadastroRegiao)
        Try
            ' A NULL column turns into an empty string through ToString, so the three key columns
            ' fall back to 0 and the text columns become empty strings. IIf evaluates both
            ' branches and yields an Object, which is then converted to the type of each property.
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basCadastroRegiao() With {
                        .Grpempresa = IIf(Registro("GRPEMPRESA").ToString() <> "", Registro("GRPEMPRESA").ToString(), 0),
                        .Empresa = IIf(Registro("EMPRESA").ToString() <> "", Registro("EMPRESA").ToString(), 0),
                        .Codigo = IIf(Registro("CODIGO").ToString() <> "", Registro("CODIGO").ToString(), 0),
                        .Descricao = Registro("DESCRICAO").ToString(),
                        .Dtinc = Registro("DTINC").ToString(),
                        .Hrinc = Registro("HRINC").ToString(),
                        .Dtatu = Registro("DTATU").ToString(),
                        .Hratu = Registro("HRATU").ToString(),
                        .Usuario = Registro("USUARIO").ToString()
                        }
                    ).ToList()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

End Class
