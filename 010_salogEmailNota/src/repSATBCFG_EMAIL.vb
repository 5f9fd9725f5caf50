' Reads and writes rows of the SATBCFG_EMAIL table, which holds e-mail subject, body, signature
' and type per company and config id, and maps each row into a basSATBCFG_EMAIL object. The SQL
' Server class builds every command as text, runs it through one BancoDados.Dados connection held
' in a field, and turns the first returned table into a list through fnMontaRetorno. The MySql
' class inherits all of that and replaces only the statements whose syntax differs: row limits and
' the next-id query. Writes commit right after executing. Queries turn the library's "record not
' found" error into an empty list.
Imports System.Data
Imports BancoDados.TiposBasicos

''' <summary>
''' Each instance owns one connection, so callers should call Dispose when done to close it.
''' </summary>
Friend Class repSATBCFG_EMAIL_SqlServer
	Implements ISATBCFG_EMAIL

    ''' <summary>
    ''' Created by the public constructors of this class or of the MySql subclass; every query and
    ''' write goes through it.
    ''' </summary>
    Protected objDados As BancoDados.Dados
    ''' <summary>
    ''' Holds the SQL text of the latest call only; each method overwrites it before executing, so
    ''' two calls running at once on one instance would share it.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Also overwritten by each query method; the list returned is the one assigned during that
    ''' call.
    ''' </summary>
    Protected Retorno As List(Of basSATBCFG_EMAIL)

#Region " Construtores "

    ''' <summary>
    ''' Leaves objDados unset so the MySql subclass can create its own MySql connection instead of
    ''' the SQL Server one.
    ''' </summary>
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Same as the four-argument form, but also passes p_intIdConexao through to the Dados
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, p_intIdConexao As Integer)
        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SqlServer, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Any exception from closing is swallowed, including the case where objDados was never set, so
    ''' Dispose does not throw.
    ''' </summary>
    Public Sub Dispose() Implements ISATBCFG_EMAIL.Dispose
        Try
            objDados.sbFechaBanco()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' No Where and no Order By, so every row comes back in whatever order the server returns. A
    ''' "record not found" error gives an empty list; any other database error is rethrown as a
    ''' plain Exception whose message is the code, " - ", then the library's message.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As System.Collections.Generic.List(Of basSATBCFG_EMAIL) Implements ISATBCFG_EMAIL.fnConsultaTodos
        Try
            Comando = "Select" & vbCrLf
            Comando &= " EMPRESA," & vbCrLf
            Comando &= " IDCONFIG," & vbCrLf
            Comando &= " ASSUNTO," & vbCrLf
            Comando &= " CORPOEMAIL," & vbCrLf
            Comando &= " ASSINATURA," & vbCrLf
            Comando &= " TIPO" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " SATBCFG_EMAIL"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch e As BancoDados.ExcecaoBancoDados
            If e.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.enmRegistroNaoEncontrado Then
                Retorno = New System.Collections.Generic.List(Of basSATBCFG_EMAIL)
            Else
                Throw New Exception(e.Codigo & " - " & e.Mensagem)
            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Uses SQL Server's Top syntax: with p_intLimite = 5 the text starts "Select Top 5". The MySql
    ''' class overrides this method because MySql uses LIMIT instead.
    ''' </summary>
    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basSATBCFG_EMAIL) Implements ISATBCFG_EMAIL.fnConsultaTodos
        Try
            Comando = "Select Top " & p_intLimite & vbCrLf
            Comando &= " EMPRESA," & vbCrLf
            Comando &= " IDCONFIG," & vbCrLf
            Comando &= " ASSUNTO," & vbCrLf
            Comando &= " CORPOEMAIL," & vbCrLf
            Comando &= " ASSINATURA," & vbCrLf
            Comando &= " TIPO" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " SATBCFG_EMAIL"


            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch e As BancoDados.ExcecaoBancoDados
            If e.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.enmRegistroNaoEncontrado Then
                Retorno = New System.Collections.Generic.List(Of basSATBCFG_EMAIL)
            Else
                Throw New Exception(e.Codigo & " - " & e.Mensagem)
            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Same as the unfiltered query, plus a filter on the company number, which is concatenated
    ''' directly as an integer.
    ''' </summary>
    Public Overridable Function fnConsultaEmpresa(ByVal p_intEmpresa As Integer) As System.Collections.Generic.List(Of basSATBCFG_EMAIL) Implements ISATBCFG_EMAIL.fnConsultaEmpresa
        Try
            Comando = "Select" & vbCrLf
            Comando &= " EMPRESA," & vbCrLf
            Comando &= " IDCONFIG," & vbCrLf
            Comando &= " ASSUNTO," & vbCrLf
            Comando &= " CORPOEMAIL," & vbCrLf
            Comando &= " ASSINATURA," & vbCrLf
            Comando &= " TIPO" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " SATBCFG_EMAIL" & vbCrLf
            Comando &= " Where Empresa = " & p_intEmpresa

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch e As BancoDados.ExcecaoBancoDados
            If e.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.enmRegistroNaoEncontrado Then
                Retorno = New System.Collections.Generic.List(Of basSATBCFG_EMAIL)
            Else
                Throw New Exception(e.Codigo & " - " & e.Mensagem)
            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Top and the company filter together: for company 2 and limit 10 the text is "Select Top 10
    ''' ... Where Empresa = 2". The MySql class overrides this method as well.
    ''' </summary>
    Public Overridable Function fnConsultaEmpresa(ByVal p_intEmpresa As Integer, ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basSATBCFG_EMAIL) Implements ISATBCFG_EMAIL.fnConsultaEmpresa
        Try
            Comando = "Select Top " & p_intLimite & vbCrLf
            Comando &= " EMPRESA," & vbCrLf
            Comando &= " IDCONFIG," & vbCrLf
            Comando &= " ASSUNTO," & vbCrLf
            Comando &= " CORPOEMAIL," & vbCrLf
            Comando &= " ASSINATURA," & vbCrLf
            Comando &= " TIPO" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " SATBCFG_EMAIL" & vbCrLf
            Comando &= " Where Empresa = " & p_intEmpresa


            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch e As BancoDados.ExcecaoBancoDados
            If e.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.enmRegistroNaoEncontrado Then
                Retorno = New System.Collections.Generic.List(Of basSATBCFG_EMAIL)
            Else
                Throw New Exception(e.Codigo & " - " & e.Mensagem)
            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Filters on both EMPRESA and IDCONFIG, but still returns a list; callers read the match from
    ''' it, and it is empty when nothing matches.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_intEmpresa As Integer, ByVal p_intIdconfig As Integer) As System.Collections.Generic.List(Of basSATBCFG_EMAIL) Implements ISATBCFG_EMAIL.fnConsulta01
        Try
            Comando = "Select" & vbCrLf
            Comando &= " EMPRESA," & vbCrLf
            Comando &= " IDCONFIG," & vbCrLf
            Comando &= " ASSUNTO," & vbCrLf
            Comando &= " CORPOEMAIL," & vbCrLf
            Comando &= " ASSINATURA," & vbCrLf
            Comando &= " TIPO" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " SATBCFG_EMAIL" & vbCrLf
            Comando &= " Where" & vbCrLf
            Comando &= " EMPRESA = " & p_intEmpresa & vbCrLf
            Comando &= " And IDCONFIG = " & p_intIdconfig & vbCrLf

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch e As BancoDados.ExcecaoBancoDados
            If e.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.enmRegistroNaoEncontrado Then
                Retorno = New System.Collections.Generic.List(Of basSATBCFG_EMAIL)
            Else
                Throw New Exception(e.Codigo & " - " & e.Mensagem)
            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Rows are located by Empresa and Idconfig from the object, so those two fields must already
    ''' match an existing row; the other four fields are overwritten. Database errors are rethrown
    ''' with a "/" between code and message, unlike the " - " used by the queries.
    ''' </summary>
    Public Overridable Sub sbAlterar(ByVal p_SATBCFG_EMAIL As basSATBCFG_EMAIL) Implements ISATBCFG_EMAIL.sbAlterar
        Try
            Comando = "Update SATBCFG_EMAIL SET"
            ' The texts go as parameters, so quotes and backslashes in them are stored as typed.
            Comando &= " ASSUNTO = @ASSUNTO,"
            Comando &= " CORPOEMAIL = @CORPOEMAIL,"
            Comando &= " ASSINATURA = @ASSINATURA,"
            ' Tipo is a number and goes into the text directly, unlike the three text columns.
            Comando &= " TIPO = " & p_SATBCFG_EMAIL.Tipo & ","

            ' Drops the trailing comma after the last Set item: "... TIPO = 3," becomes "... TIPO
            ' = 3" before Where is appended.
            Comando = Comando.Substring(0, Comando.Length - 1)

            Comando &= " Where"
            Comando &= " EMPRESA = " & p_SATBCFG_EMAIL.Empresa
            Comando &= " And IDCONFIG = " & p_SATBCFG_EMAIL.Idconfig


            ' The dictionary keys must match the @ names in the text exactly. The commit follows
            ' immediately, so each update is its own unit of work.
            objDados.sbExecutaComando(Comando, New Dictionary(Of String, Object) From {{"@ASSUNTO", p_SATBCFG_EMAIL.Assunto}, {"@CORPOEMAIL", p_SATBCFG_EMAIL.Corpoemail}, {"@ASSINATURA", p_SATBCFG_EMAIL.Assinatura}})
            objDados.sbFazCommit()

        Catch e As BancoDados.ExcecaoBancoDados
            Throw New Exception(e.Codigo & "/" & e.Mensagem)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Empresa and Idconfig must be supplied by the caller; fnConsultaProxId can produce a new
    ''' Idconfig. The three text columns go as parameters, the numbers as literal text.
    ''' </summary>
    Public Overridable Sub sbInserir(ByVal p_SATBCFG_EMAIL As basSATBCFG_EMAIL) Implements ISATBCFG_EMAIL.sbInserir
        Try
            Comando = "Insert Into SATBCFG_EMAIL ("
            Comando &= " EMPRESA,"
            Comando &= " IDCONFIG,"
            Comando &= " ASSUNTO,"
            Comando &= " CORPOEMAIL,"
            Comando &= " ASSINATURA,"
            Comando &= " TIPO,"

            ' Replaces the trailing comma of the column list with ")", closing it as "...
            ' ASSINATURA, TIPO)".
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            Comando &= " Values ("
            Comando &= "" & p_SATBCFG_EMAIL.Empresa & ","
            Comando &= "" & p_SATBCFG_EMAIL.Idconfig & ","
            Comando &= "@ASSUNTO,"
            Comando &= "@CORPOEMAIL,"
            Comando &= "@ASSINATURA,"
            Comando &= "" & p_SATBCFG_EMAIL.Tipo & ","

            ' Same trim for the value list: with Empresa 1, Idconfig 4 and Tipo 2 the tail becomes
            ' "Values (1,4,@ASSUNTO,@CORPOEMAIL,@ASSINATURA,2)".
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            objDados.sbExecutaComando(Comando, New Dictionary(Of String, Object) From {{"@ASSUNTO", p_SATBCFG_EMAIL.Assunto}, {"@CORPOEMAIL", p_SATBCFG_EMAIL.Corpoemail}, {"@ASSINATURA", p_SATBCFG_EMAIL.Assinatura}})
            objDados.sbFazCommit()

        Catch e As BancoDados.ExcecaoBancoDados
            Throw New Exception(e.Codigo & "/" & e.Mensagem)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Reads only the first table of the DataSet; an empty table yields an empty list. A null
    ''' numeric column turns into "" via ToString, so IIf picks 0 instead; otherwise the column's
    ''' text is assigned and converted to the property type at run time. Null text columns become
    ''' "".
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(ByVal p_dtsEntrada As DataSet) As System.Collections.Generic.List(Of basSATBCFG_EMAIL)
        Try
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basSATBCFG_EMAIL With {
                        .Empresa = IIf(Registro.Item("EMPRESA").ToString <> "", Registro.Item("EMPRESA").ToString, 0),
                        .Idconfig = IIf(Registro.Item("IDCONFIG").ToString <> "", Registro.Item("IDCONFIG").ToString, 0),
                        .Assunto = Registro.Item("ASSUNTO").ToString,
                        .Corpoemail = Registro.Item("CORPOEMAIL").ToString,
                        .Assinatura = Registro.Item("ASSINATURA").ToString,
                        .Tipo = IIf(Registro.Item("TIPO").ToString <> "", Registro.Item("TIPO").ToString, 0)}).ToList

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Computes one more than the highest IDCONFIG across the whole table, not per company; an
    ''' empty table gives isnull(null, 0)+1 = 1, and a highest of 7 gives "8". The value is returned
    ''' as the string of the first cell. Two callers reading it before either inserts will get the
    ''' same number.
    ''' </summary>
    Public Overridable Function fnConsultaProxId() As Object Implements ISATBCFG_EMAIL.fnConsultaProxId
        Try
            Comando = "select  isnull(max(Idconfig), 0)+1 from SATBCFG_EMAIL" & vbCrLf

            Return objDados.fnExecutaComando(Comando).Tables(0).Rows(0)(0).ToString

        Catch ex As Exception
            Throw ex

        End Try

    End Function
End Class

''' <summary>
''' Inherits the unfiltered query, the single-company query, fnConsulta01, insert, update, mapping
''' and Dispose unchanged, since their SQL is the same on both servers.
''' </summary>
Friend Class repSATBCFG_EMAIL_MySql
    Inherits repSATBCFG_EMAIL_SqlServer

    ''' <summary>
    ''' Lets further subclasses set objDados themselves, as this class does.
    ''' </summary>
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Mirrors the base constructor, but asks Dados for a MySql connection.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, p_intIdConexao As Integer)
        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' "LIMIT 0, n" means skip 0 rows and return n, the MySql form of the base class's Top n.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basSATBCFG_EMAIL)
        Try
            Comando = "Select" & vbCrLf
            Comando &= " EMPRESA," & vbCrLf
            Comando &= " IDCONFIG," & vbCrLf
            Comando &= " ASSUNTO," & vbCrLf
            Comando &= " CORPOEMAIL," & vbCrLf
            Comando &= " ASSINATURA," & vbCrLf
            Comando &= " TIPO" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " SATBCFG_EMAIL" & vbCrLf
            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch e As BancoDados.ExcecaoBancoDados
            If e.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.enmRegistroNaoEncontrado Then
                Retorno = New System.Collections.Generic.List(Of basSATBCFG_EMAIL)
            Else
                Throw New Exception(e.Codigo & " - " & e.Mensagem)
            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' The LIMIT clause has to come after the Where, so it is appended last; for company 2 and
    ''' limit 10 the text ends "Where Empresa = 2" followed by "LIMIT 0, 10".
    ''' </summary>
    Public Overrides Function fnConsultaEmpresa(ByVal p_intEmpresa As Integer, ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basSATBCFG_EMAIL)
        Try
            Comando = "Select" & vbCrLf
            Comando &= " EMPRESA," & vbCrLf
            Comando &= " IDCONFIG," & vbCrLf
            Comando &= " ASSUNTO," & vbCrLf
            Comando &= " CORPOEMAIL," & vbCrLf
            Comando &= " ASSINATURA," & vbCrLf
            Comando &= " TIPO" & vbCrLf
            Comando &= " From" & vbCrLf
            Comando &= " SATBCFG_EMAIL" & vbCrLf
            Comando &= " Where Empresa = " & p_intEmpresa & vbCrLf

            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch e As BancoDados.ExcecaoBancoDados
            If e.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.enmRegistroNaoEncontrado Then
                Retorno = New System.Collections.Generic.List(Of basSATBCFG_EMAIL)
            Else
                Throw New Exception(e.Codigo & " - " & e.Mensagem)
            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' MariaDB's isnull takes one argument; ifnull is the two-argument form.
    ''' </summary>
    Public Overrides Function fnConsultaProxId() As Object
        ' Unlike the base version there is no Try block, so any database error reaches the caller
        ' as thrown by Dados.
        Comando = "select ifnull(max(Idconfig), 0)+1 from SATBCFG_EMAIL" & vbCrLf
        Return objDados.fnExecutaComando(Comando).Tables(0).Rows(0)(0).ToString
    End Function

End Class

''' <summary>
''' Does not inherit the SQL Server class or implement ISATBCFG_EMAIL, so it has none of the query
''' or write methods.
''' </summary>
Friend Class repSATBCFG_EMAIL_Oracle
	
	Protected Sub New()
		
	End Sub
	
	''' <summary>
	''' Takes the same arguments as the other repositories but throws NotImplementedException on
	''' every call, so no instance is created through this constructor.
	''' </summary>
	Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, p_intIdConexao As Integer)
		Throw New System.NotImplementedException("Tipo de banco não implementado: Oracle")
	End Sub
	
	''' <summary>
	''' Behaves like the five-argument constructor: it throws the same NotImplementedException with
	''' the same message.
	''' </summary>
	Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
		Throw New System.NotImplementedException("Tipo de banco não implementado: Oracle")
	End Sub
	
	
End Class
