' Business layer for bassatbcad_cl_rel records. Each instance obtains an Isatbcad_cl_rel
' repository from facsatbcad_cl_rel.fnConstruir when it is built, and every public method forwards
' to it. Read methods either return the repository's lists as they are or project each row into a
' bassatbcad_cl_relResumo. Writes go straight through, with two exceptions: sbPersistir tries an
' update and falls back to an insert on a "23"-prefixed failure message, and sbAlterarStatusCalces
' ignores "23/" failures. All methods share the one repository field, so Dispose must be the last
' call.
Imports BancoDados
Public Class negsatbcad_cl_rel
    ''' <summary>
    ''' Set once by a constructor and cleared by Dispose. Every method dereferences it, so a call
    ''' after Dispose raises a NullReferenceException, which that method's Catch rethrows.
    ''' </summary>
    Private objRepositorio As Isatbcad_cl_rel
    ''' <summary>
    ''' Holds the connection id given to the constructor, or 0 for the overloads that take none.
    ''' </summary>
    Private intIdConexao As Integer

#Region "Construtores"
    ''' <summary>
    ''' Each overload passes exactly the connection details it receives to the matching fnConstruir
    ''' overload. Any factory failure propagates, so no instance is returned to the caller.
    ''' </summary>
    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuarioBanco As String, p_strSenhaBanco As String, p_intIdConexao As Integer, p_enmTipoBanco As Dados.enmTipoBanco)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_intIdConexao, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuarioBanco As String, p_strSenhaBanco As String, p_enmTipoBanco As Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuarioBanco As String, p_strSenhaBanco As String)
        Try
            intIdConexao = 0
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuarioBanco As String, p_strSenhaBanco As String, p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_strServidor As String, p_strBanco As String, p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_strServidor, p_strBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_strServidor As String, p_strBanco As String)
        Try
            intIdConexao = 0
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_strServidor, p_strBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(p_enmTipoBanco As Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            objRepositorio = facsatbcad_cl_rel.fnConstruir(p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New()
        Try
            intIdConexao = 0
            objRepositorio = facsatbcad_cl_rel.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Releases the repository and clears the field, so a second call does nothing. If the
    ''' repository's Dispose throws, the exception is swallowed and the field stays set.
    ''' </summary>
    Public Sub Dispose()
        Try
            If objRepositorio IsNot Nothing Then
                objRepositorio.Dispose()
                objRepositorio = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Function fnConsultaTodos() As List(Of bassatbcad_cl_rel)
        Try
            Return objRepositorio.fnConsultaTodos()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The limit is passed through unchanged; how it caps the rows is decided by the repository.
    ''' </summary>
    Public Function fnConsultaTodos(p_intLimite As Integer) As List(Of bassatbcad_cl_rel)
        Try
            Return objRepositorio.fnConsultaTodos(p_intLimite)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds one bassatbcad_cl_relResumo per row through its constructor, and Select keeps the row
    ''' order. An empty list gives an empty list, while a Nothing result from the repository makes
    ''' Select throw ArgumentNullException.
    ''' </summary>
    Public Function fnConsultaResumoTodos() As List(Of bassatbcad_cl_relResumo)
        Try
            Dim objRetorno As New List(Of bassatbcad_cl_relResumo)
            Return objRepositorio.fnConsultaTodos().Select(Function(satbcad_cl_rel As bassatbcad_cl_rel) New bassatbcad_cl_relResumo(satbcad_cl_rel)).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same projection as the parameterless fnConsultaResumoTodos, applied to the limited read.
    ''' </summary>
    Public Function fnConsultaResumoTodos(p_intLimite As Integer) As List(Of bassatbcad_cl_relResumo)
        Try
            Dim objRetorno As New List(Of bassatbcad_cl_relResumo)
            Return objRepositorio.fnConsultaTodos(p_intLimite).Select(Function(satbcad_cl_rel As bassatbcad_cl_rel) New bassatbcad_cl_relResumo(satbcad_cl_rel)).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function fnConsultaEmpresa(p_intEmpresa As Integer) As List(Of bassatbcad_cl_rel)
        Try
            Return objRepositorio.fnConsultaEmpresa(p_intEmpresa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of bassatbcad_cl_rel)
        Try
            Return objRepositorio.fnConsultaEmpresa(p_intEmpresa, p_intLimite)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same per-row projection as fnConsultaResumoTodos, applied to the fnConsultaEmpresa result.
    ''' </summary>
    Public Function fnConsultaResumoEmpresa(p_intEmpresa As Integer) As List(Of bassatbcad_cl_relResumo)
        Try
            Dim objRetorno As New List(Of bassatbcad_cl_relResumo)
            Return objRepositorio.fnConsultaEmpresa(p_intEmpresa).Select(Function(satbcad_cl_rel As bassatbcad_cl_rel) New bassatbcad_cl_relResumo(satbcad_cl_rel)).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Projects the limited fnConsultaEmpresa result the same way; the count can only match what
    ''' the repository returns.
    ''' </summary>
    Public Function fnConsultaResumoEmpresa(p_intEmpresa As Integer, p_intLimite As Integer) As List(Of bassatbcad_cl_relResumo)
        Try
            Dim objRetorno As New List(Of bassatbcad_cl_relResumo)
            Return objRepositorio.fnConsultaEmpresa(p_intEmpresa, p_intLimite).Select(Function(satbcad_cl_rel As bassatbcad_cl_rel) New bassatbcad_cl_relResumo(satbcad_cl_rel)).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function fnConsulta01(p_intEMPRESA As Integer, p_intCODCLI As Integer) As List(Of bassatbcad_cl_rel)
        Try
            Return objRepositorio.fnConsulta01(p_intEMPRESA, p_intCODCLI)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Projects the fnConsulta01 result for two integer keys into summary objects, one per row.
    ''' </summary>
    Public Function fnConsultaResumo01(p_intEMPRESA As Integer, p_intCODCLI As Integer) As List(Of bassatbcad_cl_relResumo)
        Try
            Dim objRetorno As New List(Of bassatbcad_cl_relResumo)
            Return objRepositorio.fnConsulta01(p_intEMPRESA, p_intCODCLI).Select(Function(satbcad_cl_rel As bassatbcad_cl_rel) New bassatbcad_cl_relResumo(satbcad_cl_rel)).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Overload resolution picks this version when the second argument is a String. For example,
    ''' fnConsulta01(1, "S") lands here, while fnConsulta01(1, 42) goes to the Integer overload
    ''' above.
    ''' </summary>
    Public Function fnConsulta01(p_intEMPRESA As Integer, p_strSTATUSCALCES As String) As List(Of bassatbcad_cl_rel)
        Try
            Return objRepositorio.fnConsulta01(p_intEMPRESA, p_strSTATUSCALCES)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' String-keyed counterpart of the fnConsultaResumo01 above, with the same projection.
    ''' </summary>
    Public Function fnConsultaResumo01(p_intEMPRESA As Integer, p_strSTATUSCALCES As String) As List(Of bassatbcad_cl_relResumo)
        Try
            Dim objRetorno As New List(Of bassatbcad_cl_relResumo)
            Return objRepositorio.fnConsulta01(p_intEMPRESA, p_strSTATUSCALCES).Select(Function(satbcad_cl_rel As bassatbcad_cl_rel) New bassatbcad_cl_relResumo(satbcad_cl_rel)).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Update first, insert on failure. A message "23/..." leads to sbInserir with the same object.
    ''' A message "42..." is rethrown unchanged, and so is the bare two-character "23", because it
    ''' fails the length test. An insert failure propagates from the nested Catch.
    ''' </summary>
    Public Sub sbPersistir(p_objEntrada As bassatbcad_cl_rel)
        Try
            objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            If ex.Message.Length >= 3 Then
                ' Only the first two characters are compared, so "23" followed by any text counts,
                ' for example "235x" as well as "23/x".
                If ex.Message.Substring(0, 2) = "23" Then
                    Try
                        objRepositorio.sbInserir(p_objEntrada)
                    Catch err As Exception
                        Throw err
                    End Try
                Else
                    Throw ex
                End If
            Else
                Throw ex
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Plain insert with no fallback; any repository failure is rethrown.
    ''' </summary>
    Public Sub sbInserir(p_objEntrada As bassatbcad_cl_rel)
        Try
            objRepositorio.sbInserir(p_objEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Plain update: a "23" failure is rethrown here rather than turned into an insert as in
    ''' sbPersistir.
    ''' </summary>
    Public Sub sbAlterar(p_objEntrada As bassatbcad_cl_rel)
        Try
            objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Takes only the key. The repository decides which status value is written. A client
    ''' with no row has nothing to mark: the "23" (no rows) failure is not an error here.
    ''' </summary>
    Public Sub sbAlterarStatusCalces(p_intEmpresa As Integer, p_intCodCliente As Integer)
        Try
            objRepositorio.sbAlterarStatusCalces(p_intEmpresa, p_intCodCliente)
        Catch ex As Exception
            ' Matches only the "23/" prefix, so a message like "235..." or a bare "23" is still
            ' rethrown. This is narrower than the two-character test in sbPersistir.
            If ex.Message.StartsWith("23/") Then Return
            Throw ex
        End Try
    End Sub
End Class
