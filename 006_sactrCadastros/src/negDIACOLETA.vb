' Wraps a DIACOLETA repository built by facDIACOLETA and passes its queries, inserts, updates and
' deletes through, plus two methods that open frmDiaColeta as a modal dialog. Each constructor
' sets intIdConexao, calls sbLock with the company and user, and only then asks the factory
' overload that matches the connection details given for a repository, kept in objRepositorio.
' Every data method forwards to that repository and rethrows any exception. The Resumo variants
' map each returned record to basDIACOLETAResumo. Dispose must be called explicitly when done,
' because it both releases the configuration lock recorded by sbLock and disposes the repository.
Imports sa_glo_FuncoesGlobais
Imports System.Windows.Forms

Public Class negDIACOLETA

    ' ============================================================================================================================
    ' A T E N » √ O !
    ' ----------------------------------------------------------------------------------------------------------------------------
    ' Toda e qualquer altera»√o neste arquivo deve ser feita SOMENTE em sua CONTRAPARTE (SQL example C# ou JAVA)
    ' - - DIFEREN«AS DE BANCO (ORACLE / SQL) DEVEM SER FEITAS NOS REPOSITORIOS
    ' ============================================================================================================================

    Private objRepositorio As IDIACOLETA
    ''' <summary>
    ''' Lock value returned by Config.fnAtivarLock when this instance took the lock; it stays empty
    ''' when a lock was already active, and Dispose hands it back to sbDesativarLock.
    ''' </summary>
    Private strLockConfig As String
    ''' <summary>
    ''' Connection id passed to the constructor, or 0 for overloads that take none.
    ''' </summary>
    Private intIdConexao As Integer

    ''' <summary>
    ''' Company and user recorded by sbLock; sbChamarDiaColeta opens its form with these stored
    ''' values.
    ''' </summary>
    Private intEmpresa As Integer
    Private strUsuario As String

    ''' <summary>
    ''' Most specific overload: credentials, connection id and database type all go to the factory.
    ''' sbLock runs before fnConstruir, so if the factory throws, the exception is rethrown and no
    ''' instance is returned, although the lock step has already run.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
            p_strUsuario As String,
            p_strServidor As String,
            p_strBanco As String,
            p_strUsuarioBanco As String,
            p_strSenhaBanco As String,
            p_intIdConexao As Integer,
            p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco, p_intIdConexao, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same as the full overload but without a connection id, so intIdConexao is 0 and the factory
    ''' chooses the connection.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
           p_strUsuario As String,
           p_strServidor As String,
           p_strBanco As String,
           p_strUsuarioBanco As String,
           p_strSenhaBanco As String,
           p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Sub New(p_intEmpresa As Integer,
          p_strUsuario As String,
          p_strServidor As String,
          p_strBanco As String,
          p_strUsuarioBanco As String,
          p_strSenhaBanco As String)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Sub New(p_intEmpresa As Integer,
           p_strUsuario As String,
           p_strServidor As String,
           p_strBanco As String,
           p_strUsuarioBanco As String,
           p_strSenhaBanco As String,
           p_intIdConexao As Integer)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Server, database and connection id only; no credentials are passed, so facDIACOLETA supplies
    ''' them.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
            p_strUsuario As String,
            p_strServidor As String,
            p_strBanco As String,
            p_intIdConexao As Integer)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_strServidor, p_strBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Sub New(p_intEmpresa As Integer,
           p_strUsuario As String,
           p_strServidor As String,
           p_strBanco As String)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_strServidor, p_strBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Only the connection id reaches the factory; server, database and credentials are left to
    ''' facDIACOLETA.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
          p_strUsuario As String,
          p_intIdConexao As Integer)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Sub New(p_intEmpresa As Integer,
          p_strUsuario As String,
          p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir(p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The factory is called with no arguments, so the repository's connection comes entirely from
    ''' facDIACOLETA.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
    p_strUsuario As String)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0
            sbLock(p_intEmpresa, p_strUsuario)

            objRepositorio = facDIACOLETA.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Records company and user for this instance, and touches the configuration only when
    ''' Config.LockAtivo is false. While a lock is active, later instances
    ''' neither clear the configuration nor receive a lock value.
    ''' </summary>
    Public Sub sbLock(p_intEmpresa As Integer, p_strUsuario As String)
        Try
            ' Reset before the check, because sbLock is public and can be called again; an
            ' instance that then finds a lock active keeps no stale value from an earlier call.
            strLockConfig = ""
            intEmpresa = p_intEmpresa
            strUsuario = p_strUsuario
            If (Not Configuracao.Config.LockAtivo) Then
                ' The configuration is cleared for the new company and user before fnAtivarLock
                ' runs, so the lock is taken over the freshly reset configuration.
                Configuracao.Config.sbLimparConfig(p_intEmpresa, p_strUsuario)
                strLockConfig = Configuracao.Config.fnAtivarLock
            End If

        Catch ex As Exception
            Throw ex
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Releases the lock this instance took.
    ''' Exceptions from the repository's Dispose are swallowed. Clearing the field makes a
    ''' second call a no-op. Any other method called afterwards fails with
    ''' NullReferenceException. The class declares no Implements IDisposable, so this must be
    ''' called explicitly rather than through Using.
    ''' </summary>
    Public Sub Dispose()
        Try
            ' Runs before the repository check, so sbDesativarLock is called on every Dispose,
            ' including repeated calls, with whatever strLockConfig holds.
            Configuracao.Config.sbDesativarLock(strLockConfig)
            If (objRepositorio IsNot Nothing) Then
                objRepositorio.Dispose()
                objRepositorio = Nothing
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub
    Public Function fnConsultaTodos() As List(Of basDIACOLETA)
        Dim objRetorno As List(Of basDIACOLETA)

        Try
            ' Returns the repository's list reference directly, without filtering or reordering.
            objRetorno = objRepositorio.fnConsultaTodos()

        Catch ex As Exception
            Throw ex
        End Try
        Return objRetorno
    End Function
    Public Function fnConsultaTodos(p_intLimite As Integer) As List(Of basDIACOLETA)
        Dim objRetorno As List(Of basDIACOLETA)

        Try
            ' p_intLimite is passed untouched; there is no range check here, so zero or negative
            ' limits are handled by the repository.
            objRetorno = objRepositorio.fnConsultaTodos(p_intLimite)

        Catch ex As Exception
            Throw ex
        End Try
        Return objRetorno
    End Function
    Public Function fnConsultaResumoTodos() As List(Of basDIACOLETAResumo)

        Try
            Dim objLista As New List(Of basDIACOLETAResumo)
            Dim objRetorno = objRepositorio.fnConsultaTodos

            ' Projects each record, in the order the repository returned them, into a summary
            ' built from it: 3 records give 3 summaries, and an empty result gives an empty list.
            Return (From DIACOLETA As basDIACOLETA
                    In objRetorno
                    Select New basDIACOLETAResumo(DIACOLETA)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Public Function fnConsultaResumoTodos(p_intLimite As Integer) As List(Of basDIACOLETAResumo)
        Try
            Dim objLista As New List(Of basDIACOLETAResumo)
            ' Same projection as the parameterless version, applied to the limited result.
            Dim objRetorno = objRepositorio.fnConsultaTodos(p_intLimite)

            Return (From DIACOLETA As basDIACOLETA
                    In objRetorno
                    Select New basDIACOLETAResumo(DIACOLETA)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Integer overload of fnConsulta01; the result is still a list of full records, because the
    ''' repository returns a list.
    ''' </summary>
    Public Function fnConsulta01(ByVal p_intCODIGO As Integer) As List(Of basDIACOLETA)
        Dim objRetorno As List(Of basDIACOLETA)

        Try
            objRetorno = objRepositorio.fnConsulta01(p_intCODIGO)

        Catch ex As Exception
            Throw ex
        End Try
        Return objRetorno
    End Function
    ''' <summary>
    ''' Same integer lookup as fnConsulta01, with each record mapped to a summary.
    ''' </summary>
    Public Function fnConsultaResumo01(ByVal p_intCODIGO As Integer) As List(Of basDIACOLETAResumo)

        Try
            Dim objLista As New List(Of basDIACOLETAResumo)
            Dim objRetorno = objRepositorio.fnConsulta01(p_intCODIGO)

            Return (From DIACOLETA As basDIACOLETA
                    In objRetorno
                    Select New basDIACOLETAResumo(DIACOLETA)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' String overload; overload resolution uses the argument type, so passing "5" as a String
    ''' comes here, not to the Integer lookup.
    ''' </summary>
    Public Function fnConsulta01(ByVal p_strDESCRICAO As String) As List(Of basDIACOLETA)
        Dim objRetorno As List(Of basDIACOLETA)

        Try
            objRetorno = objRepositorio.fnConsulta01(p_strDESCRICAO)

        Catch ex As Exception
            Throw ex
        End Try
        Return objRetorno
    End Function
    Public Function fnConsultaResumo01(ByVal p_strDESCRICAO As String) As List(Of basDIACOLETAResumo)

        Try
            Dim objLista As New List(Of basDIACOLETAResumo)
            Dim objRetorno = objRepositorio.fnConsulta01(p_strDESCRICAO)

            Return (From DIACOLETA As basDIACOLETA
                    In objRetorno
                    Select New basDIACOLETAResumo(DIACOLETA)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' The whole record is handed to the repository as the filter object.
    ''' </summary>
    Public Function fnConsulta(ByVal p_obj As basDIACOLETA) As List(Of basDIACOLETA)

        Try
            Return objRepositorio.fnConsulta(p_obj)

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Returns the repository's fnHDR string unchanged.
    ''' </summary>
    Public Function fnHDR() As String

        Try
            Return objRepositorio.fnHDR

        Catch ex As Exception
            Throw ex

        End Try
    End Function
    Public Function fnConsultaComWhere(p_objwhere As basDIACOLETA) As List(Of basDIACOLETA)

        Try
            ' VB identifiers are case-insensitive, so the lower-case fnConsultacomWhere binds to
            ' the repository's member whatever its declared casing.
            Return objRepositorio.fnConsultacomWhere(p_objwhere)

        Catch ex As Exception
            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Update-first upsert: sbAlterar is tried, and sbInserir runs only when the update fails with
    ''' a message whose first two characters are "23".
    ''' </summary>
    Public Sub sbPersistir(p_objEntrada As basDIACOLETA)
        Try

            objRepositorio.sbAlterar(p_objEntrada)

        Catch ex As Exception

            ' The length check guards Substring(0, 2). A message of exactly "23" has length 2 and
            ' is rethrown without an insert; "23 ..." leads to the insert; "42 ..." is rethrown.
            If ex.Message.Length >= 3 Then
                If ex.Message.Substring(0, 2) = "23" Then
                    Try
                        ' Return after a successful insert so the update's exception is not
                        ' rethrown; if the insert fails, its exception replaces the update's.
                        objRepositorio.sbInserir(p_objEntrada)
                        Return

                    Catch exin As Exception
                        Throw exin

                    End Try
                End If
            End If
            ' Every other update failure reaches the caller unchanged.
            Throw ex
        End Try
    End Sub
    Public Sub sbExcluir(ByVal p_Codigo As String)
        Try
            ' The key is passed as a String, while fnConsulta01 looks up by Integer.
            objRepositorio.sbExcluir(p_Codigo)

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    Public Sub sbInserir(p_objEntrada As basDIACOLETA)
        Try
            objRepositorio.sbInserir(p_objEntrada)

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    Public Sub sbAlterar(p_objEntrada As basDIACOLETA)
        Try
            objRepositorio.sbAlterar(p_objEntrada)

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    ''' <summary>
    ''' Uses the company and user stored by sbLock at construction; ShowDialog blocks until the form
    ''' closes, and Using then disposes it.
    ''' </summary>
    Public Sub sbChamarDiaColeta()
        Try
            Using x As New frmDiaColeta(intEmpresa, strUsuario)
                x.ShowDialog()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    ''' <summary>
    ''' Uses neither the repository nor the stored company and user; both come from the arguments.
    ''' </summary>
    Public Sub sbChamarTelaDiaColeta(ByVal p_Empresa As Integer, ByVal p_Usuario As String)
        Try
            Using x As New frmDiaColeta(p_Empresa, p_Usuario)
                x.ShowDialog()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
    End Sub

End Class
