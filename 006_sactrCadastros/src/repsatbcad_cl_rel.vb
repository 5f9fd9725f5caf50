' Reads and writes rows of the satbcad_cl_rel table through a BancoDados Dados object, turning
' each row into a bassatbcad_cl_rel. The SQL Server class builds every statement as text in the
' shared Comando field, runs it through objDados, and for queries hands the returned DataSet to
' fnMontaRetorno, which produces the list. The MySql class inherits all of that, changes only the
' database type chosen in its constructors, and replaces the two row-limited queries because it
' uses LIMIT instead of Top. Queries turn a "no record found" database error into an empty list,
' and every write commits right after it runs.
Imports BancoDados
Imports System.Linq

Friend Class repsatbcad_cl_rel_SqlServer
    Implements Isatbcad_cl_rel

#Region "Atributos"

    ''' <summary>
    ''' Connection wrapper used by every query and write; the public constructors create it, while
    ''' the protected parameterless one leaves it unset, so a subclass using that constructor must
    ''' assign it before any other member is called.
    ''' </summary>
    Protected objDados As Dados
    ''' <summary>
    ''' Working buffer for the SQL text; each method rebuilds it from the start, so after a call it
    ''' holds the last statement sent to the database.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Result of the last query; each query stores a new list here and returns that same reference,
    ''' so a later query replaces the field without touching the list an earlier caller received.
    ''' </summary>
    Protected Retorno As List(Of bassatbcad_cl_rel)

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Lets a subclass construct this class without opening a SQL Server connection, so it can
    ''' create its own Dados with another database type.
    ''' </summary>
    Protected Sub New()
        MyBase.New
    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)

        MyBase.New

        Try
            ' Passes the SqlServer database type together with the connection id; the
            ' four-parameter overload below is the same call without the id.
            objDados = New Dados(p_strServidor,
                                 p_strBanco,
                                 p_strUsuario,
                                 p_strSenha,
                                 Dados.enmTipoBanco.SqlServer,
                                 p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String)

        MyBase.New

        Try
            objDados = New Dados(p_strServidor,
                                 p_strBanco,
                                 p_strUsuario,
                                 p_strSenha,
                                 Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Closes the database held by objDados; any exception raised while closing is caught here and
    ''' not rethrown to the caller.
    ''' </summary>
    Public Sub Dispose() Implements Isatbcad_cl_rel.Dispose
        Try
            objDados.sbFechaBanco()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Select"

#Region "Select_Todos"

    ''' <summary>
    ''' Returns every row of the table with no filter and no ordering.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As List(Of bassatbcad_cl_rel) Implements Isatbcad_cl_rel.fnConsultaTodos
        Try
            Comando = "Select" & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel"

            ' fnExecutaComando returns a DataSet whose first table fnMontaRetorno maps into the
            ' list stored in Retorno.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            ' A "no record found" error becomes an empty list, so callers see Count = 0 instead of
            ' an exception; the same rule holds in every query in this file.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                ' Any other database error is rethrown as a plain Exception whose message is the
                ' code and the message joined by " - ".
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Limits the row count with SQL Server's Top; with p_intLimite = 10 the statement starts
    ''' "Select Top 10". Without an Order By, which rows come back is left to the server. The MySql
    ''' class replaces this method.
    ''' </summary>
    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of bassatbcad_cl_rel) Implements Isatbcad_cl_rel.fnConsultaTodos
        Try
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

#End Region

#Region "Select_Por_Empresa"

    ''' <summary>
    ''' Same columns as fnConsultaTodos, filtered by company; the integer is written straight into
    ''' the Where clause, e.g. 3 gives "Where Empresa = 3".
    ''' </summary>
    Public Overridable Function fnConsultaEmpresa(p_intEmpresa As Integer) As List(Of bassatbcad_cl_rel) Implements Isatbcad_cl_rel.fnConsultaEmpresa
        Try
            Comando = "Select" & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel" & vbNewLine

            Comando &= " Where Empresa = " & p_intEmpresa

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Company filter plus a Top limit; the MySql class replaces this method because Top is SQL
    ''' Server syntax.
    ''' </summary>
    Public Overridable Function fnConsultaEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of bassatbcad_cl_rel) Implements Isatbcad_cl_rel.fnConsultaEmpresa
        Try
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel" & vbNewLine

            Comando &= " Where Empresa = " & p_intEmpresa

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

#End Region

    ''' <summary>
    ''' Filters on both Empresa and CodCli, the same pair sbAlterar uses to pick the rows it
    ''' updates; the result is still returned as a list.
    ''' </summary>
    Public Overridable Function fnConsulta01(p_intEmpresa As Integer,
                                             p_intCodcli As Integer) As List(Of bassatbcad_cl_rel) Implements Isatbcad_cl_rel.fnConsulta01
        Try

            Comando = "Select" & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel" & vbNewLine
            Comando &= " Where" & vbNewLine
            Comando &= " Empresa = " & p_intEmpresa & vbNewLine
            Comando &= " And CodCli = " & p_intCodcli & vbNewLine

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Overload that filters by company and StatusCalces text instead of client code.
    ''' </summary>
    Public Overridable Function fnConsulta01(p_intEmpresa As Integer,
                                             p_strStatuscalces As String) As List(Of bassatbcad_cl_rel) Implements Isatbcad_cl_rel.fnConsulta01
        Try

            Comando = "Select" & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel" & vbNewLine
            Comando &= " Where" & vbNewLine
            Comando &= " Empresa = " & p_intEmpresa & vbNewLine
            ' Doubling single quotes keeps a quote inside the value from ending the SQL string
            ' literal, e.g. O'K is sent as 'O''K'.
            Comando &= " And StatusCalces = '" & Replace(p_strStatuscalces, "'", "''") & "'" & vbNewLine

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Overwrites every non-key column of the rows whose Empresa and CodCli match the given object;
    ''' the key values themselves are never changed.
    ''' </summary>
    Public Overridable Sub sbAlterar(p_satbcad_cl_rel As bassatbcad_cl_rel) Implements Isatbcad_cl_rel.sbAlterar
        Try

            Comando = "Update satbcad_cl_rel SET"
            Comando &= " Status = " & p_satbcad_cl_rel.Status & ","
            Comando &= " SitCli = " & p_satbcad_cl_rel.Sitcli & ","
            Comando &= " CodVen = " & p_satbcad_cl_rel.Codven & ","
            Comando &= " ALIQUOTAINSS = " & p_satbcad_cl_rel.Aliquotainss & ","
            Comando &= " ALIQUOTAISS = " & p_satbcad_cl_rel.Aliquotaiss & ","
            ' The two text columns are wrapped in quotes with embedded quotes doubled; the other
            ' values are written as their plain string form.
            Comando &= " StatusCalces = '" & Replace(p_satbcad_cl_rel.Statuscalces, "'", "''") & "',"
            Comando &= " RETEMIMPOSTO = '" & Replace(p_satbcad_cl_rel.Retemimposto, "'", "''") & "',"
            ' Removes the trailing comma left by the last SET item, so every item can be written
            ' with the same "," ending.
            Comando = Comando.Substring(0, Comando.Length - 1)

            Comando &= " Where"
            Comando &= " Empresa = " & p_satbcad_cl_rel.Empresa
            Comando &= " And CodCli = " & p_satbcad_cl_rel.Codcli

            ' The statement is executed and then committed at once, so each call stands on its own
            ' and leaves nothing pending for a later call.
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As BancoDados.ExcecaoBancoDados
            Throw New System.Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets StatusCalces to the fixed text PENDENTE for one company and client, leaving the other
    ''' columns untouched.
    ''' </summary>
    Public Overridable Sub sbAlterarStatusCalces(p_intEmpresa As Integer, p_intCodCliente As Integer) Implements Isatbcad_cl_rel.sbAlterarStatusCalces
        Try

            Comando = "Update satbcad_cl_rel SET"
            Comando &= " StatusCalces = 'PENDENTE',"
            ' Same comma trim as sbAlterar, leaving "Update satbcad_cl_rel SET StatusCalces =
            ' 'PENDENTE'" before the Where clause is added.
            Comando = Comando.Substring(0, Comando.Length - 1)

            Comando &= " Where"
            Comando &= " Empresa = " & p_intEmpresa
            Comando &= " And CodCli = " & p_intCodCliente

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As BancoDados.ExcecaoBancoDados
            Throw New System.Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row with all nine columns; the values below are written in the same order as the
    ''' column list, so adding a column means changing both lists together.
    ''' </summary>
    Public Overridable Sub sbInserir(p_satbcad_cl_rel As bassatbcad_cl_rel) Implements Isatbcad_cl_rel.sbInserir
        Try

            Comando = "Insert Into satbcad_cl_rel ("
            Comando &= " Empresa,"
            Comando &= " CodCli,"
            Comando &= " Status,"
            Comando &= " SitCli,"
            Comando &= " CodVen,"
            Comando &= " ALIQUOTAINSS,"
            Comando &= " ALIQUOTAISS,"
            Comando &= " StatusCalces,"
            Comando &= " RETEMIMPOSTO,"
            ' Drops the comma after the last column name and closes the column list.
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            Comando &= " Values ("
            Comando &= p_satbcad_cl_rel.Empresa & ","
            Comando &= p_satbcad_cl_rel.Codcli & ","
            Comando &= p_satbcad_cl_rel.Status & ","
            Comando &= p_satbcad_cl_rel.Sitcli & ","
            Comando &= p_satbcad_cl_rel.Codven & ","
            Comando &= p_satbcad_cl_rel.Aliquotainss & ","
            Comando &= p_satbcad_cl_rel.Aliquotaiss & ","
            Comando &= "'" & Replace(p_satbcad_cl_rel.Statuscalces, "'", "''") & "',"
            Comando &= "'" & Replace(p_satbcad_cl_rel.Retemimposto, "'", "''") & "',"
            ' Drops the comma after the last value and closes the Values list.
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ex As BancoDados.ExcecaoBancoDados
            ' Database errors from writes are rethrown with code and message joined by "/", unlike
            ' the " - " used by the queries.
            Throw New System.Exception(ex.Codigo & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Metodos Privados"

    ''' <summary>
    ''' Maps each row of the first DataSet table into a new object; an empty table gives an empty
    ''' list. For the seven numeric columns a NULL, whose ToString is "", becomes 0, and any other
    ''' value is passed as text and converted on assignment to the property, so a CodVen of NULL
    ''' yields 0. IIf evaluates both branches before choosing. StatusCalces and RETEMIMPOSTO are
    ''' copied as text, with NULL giving "".
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(p_dtsEntrada As DataSet) As List(Of bassatbcad_cl_rel)
        Try
            Return p_dtsEntrada.Tables(0).
                                Rows.Cast(Of DataRow)().
                                Select(Function(Registro) New bassatbcad_cl_rel With
                                       {
                                         .Empresa = IIf(
                                                    Registro("Empresa").ToString <> "", Registro("Empresa").ToString, 0),
                                         .Codcli = IIf(
                                                    Registro("CodCli").ToString <> "", Registro("CodCli").ToString, 0),
                                         .Status = IIf(
                                                    Registro("Status").ToString <> "", Registro("Status").ToString, 0),
                                         .Sitcli = IIf(
                                                    Registro("SitCli").ToString <> "", Registro("SitCli").ToString, 0),
                                         .Codven = IIf(
                                                    Registro("CodVen").ToString <> "", Registro("CodVen").ToString, 0),
                                         .Aliquotainss = IIf(
                                                    Registro("ALIQUOTAINSS").ToString <> "", Registro("ALIQUOTAINSS").ToString, 0),
                                         .Aliquotaiss = IIf(
                                                    Registro("ALIQUOTAISS").ToString <> "", Registro("ALIQUOTAISS").ToString, 0),
                                         .Statuscalces = Registro("StatusCalces").ToString,
                                         .Retemimposto = Registro("RETEMIMPOSTO").ToString
                                       }
                                       ).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class

''' <summary>
''' Reuses every query, write and the row mapping of the SQL Server class; only the constructors and
''' the two row-limited queries differ.
''' </summary>
Friend Class repsatbcad_cl_rel_MySql
    Inherits repsatbcad_cl_rel_SqlServer

#Region "Construtores"

    ''' <summary>
    ''' Chains to the base class's protected constructor so no SQL Server connection is created.
    ''' </summary>
    Protected Sub New()
        MyBase.New
    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)

        ' Calls the protected base constructor, which builds no Dados, so the MySql Dados created
        ' below is the only one this instance holds.
        MyBase.New

        Try
            ' Same as the base constructor except for the MySql database type.
            objDados = New Dados(p_strServidor,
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

        MyBase.New

        Try
            objDados = New Dados(p_strServidor,
                                 p_strBanco,
                                 p_strUsuario,
                                 p_strSenha,
                                 Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Uses MySQL's LIMIT offset, count in place of Top; with p_intLimite = 10 it returns at most
    ''' the first 10 rows. Calls through the interface reach this method because the base method it
    ''' overrides carries the Implements clause.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of bassatbcad_cl_rel)
        Try
            Comando = "Select" & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel" & vbNewLine
            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

    ''' <summary>
    ''' Company filter with a LIMIT clause; the Where must come before LIMIT in MySQL, which is why
    ''' LIMIT is appended last.
    ''' </summary>
    Public Overrides Function fnConsultaEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of bassatbcad_cl_rel)
        Try
            Comando = "Select" & vbNewLine
            Comando &= " Empresa," & vbNewLine
            Comando &= " CodCli," & vbNewLine
            Comando &= " Status," & vbNewLine
            Comando &= " SitCli," & vbNewLine
            Comando &= " CodVen," & vbNewLine
            Comando &= " ALIQUOTAINSS," & vbNewLine
            Comando &= " ALIQUOTAISS," & vbNewLine
            Comando &= " StatusCalces," & vbNewLine
            Comando &= " RETEMIMPOSTO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " satbcad_cl_rel" & vbNewLine

            Comando &= " Where Empresa = " & p_intEmpresa & vbNewLine
            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.NenhumRegistroEncontrado Then
                Retorno = New List(Of bassatbcad_cl_rel)
            Else
                Throw New System.Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function

End Class

''' <summary>
''' Stands alone, with no base class and no interface; both public constructors throw, so connection
''' parameters can never produce an instance of it.
''' </summary>
Friend Class repsatbcad_cl_rel_Oracle

#Region "Construtores"

    ''' <summary>
    ''' Chains only to Object's constructor; nothing is set up.
    ''' </summary>
    Protected Sub New()
        MyBase.New
    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)

        ' Throws NotImplementedException whatever the arguments are, so no object is ever returned
        ' from this constructor.
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String)

        ' Same as the five-parameter constructor: always throws NotImplementedException.
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")

    End Sub

#End Region


End Class
