' Wraps a GRUPOCONTRATO repository built by facGRUPOCONTRATO and passes its queries, inserts,
' updates and deletes through, plus two methods that open frmGrpEmpresa as a modal dialog. Each
' constructor sets intIdConexao and takes objRepositorio from the factory overload that matches
' the connection details given; no constructor touches a configuration lock. Queries return the
' repository's lists, and the Resumo variants map each record to basGRUPOCONTRATOResumo.
' sbPersistir updates first and inserts only when the update fails with a message starting with
' "23". Dispose disposes the repository and must be called explicitly.
Imports sa_glo_FuncoesGlobais
Imports System.Windows.Forms

Public Class negGRUPOCONTRATO

    ' ============================================================================================================================
    ' A T E N » √ O !
    ' ----------------------------------------------------------------------------------------------------------------------------
    ' Toda e qualquer altera»√o neste arquivo deve ser feita SOMENTE em sua CONTRAPARTE (SQL example C# ou JAVA)
    ' - - DIFEREN«AS DE BANCO (ORACLE / SQL) DEVEM SER FEITAS NOS REPOSITORIOS
    ' ============================================================================================================================

    Private objRepositorio As IGRUPOCONTRATO
    ''' <summary>
    ''' Connection id passed to the constructor, or 0 when none is given.
    ''' </summary>
    Private intIdConexao As Integer

    ''' <summary>
    ''' Set only by the (company, user) constructor; after any other constructor they stay 0 and
    ''' Nothing, and sbChamarGrpEmpresa then passes those defaults to the form.
    ''' </summary>
    Private intEmpresa As Integer
    Private strUsuario As String

    ''' <summary>
    ''' Full overload: credentials, connection id and database type all go to the factory.
    ''' </summary>
    Sub New(p_strServidor As String,
            p_strBanco As String,
            p_strUsuarioBanco As String,
            p_strSenhaBanco As String,
            p_intIdConexao As Integer,
            p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao


            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco, p_intIdConexao, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same as the full overload without a connection id, so intIdConexao is 0.
    ''' </summary>
    Sub New(p_strServidor As String,
           p_strBanco As String,
           p_strUsuarioBanco As String,
           p_strSenhaBanco As String,
           p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0

            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Sub New(p_strServidor As String,
          p_strBanco As String,
          p_strUsuarioBanco As String,
          p_strSenhaBanco As String)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0

            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Sub New(p_strServidor As String,
           p_strBanco As String,
           p_strUsuarioBanco As String,
           p_strSenhaBanco As String,
           p_intIdConexao As Integer)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao

            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco,
                                                     p_strSenhaBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Server, database and connection id only; credentials are left to facGRUPOCONTRATO.
    ''' </summary>
    Sub New(p_strServidor As String,
            p_strBanco As String,
            p_intIdConexao As Integer)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao

            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_strServidor, p_strBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Server and database only; the factory chooses credentials and connection.
    ''' </summary>
    Sub New(p_strServidor As String,
           p_strBanco As String)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0

            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_strServidor, p_strBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Company and user are stored for sbChamarGrpEmpresa. The repository is built
    ''' exactly as in the parameterless constructor.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
          p_strUsuario As String)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0
            intEmpresa = p_intEmpresa
            strUsuario = p_strUsuario

            objRepositorio = facGRUPOCONTRATO.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Only the connection id reaches the factory.
    ''' </summary>
    Sub New(p_intIdConexao As Integer)
        Try

            ' Fabricar Repositorio
            intIdConexao = p_intIdConexao

            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Only the database type reaches the factory.
    ''' </summary>
    Sub New(p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try

            ' Fabricar Repositorio
            intIdConexao = 0

            objRepositorio = facGRUPOCONTRATO.fnConstruir(p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The factory is called with no arguments, and company and user are left at their defaults.
    ''' </summary>
    Sub New()
        Try

            ' Fabricar Repositorio
            intIdConexao = 0

            objRepositorio = facGRUPOCONTRATO.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions from the repository's Dispose are swallowed. Setting the field to Nothing makes a
    ''' second call a no-op, and any data method called afterwards fails with
    ''' NullReferenceException. The class declares no Implements IDisposable, so Using cannot call
    ''' this.
    ''' </summary>
    Public Sub Dispose()
        Try
            If (objRepositorio IsNot Nothing) Then
                objRepositorio.Dispose()
                objRepositorio = Nothing
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub
    Public Function fnConsultaTodos() As List(Of basGRUPOCONTRATO)
        Dim objRetorno As List(Of basGRUPOCONTRATO)

        Try
            ' Returns the repository's list reference directly.
            objRetorno = objRepositorio.fnConsultaTodos()

        Catch ex As Exception
            Throw ex
        End Try
        Return objRetorno
    End Function
    Public Function fnConsultaTodos(p_intLimite As Integer) As List(Of basGRUPOCONTRATO)
        Dim objRetorno As List(Of basGRUPOCONTRATO)

        Try
            ' p_intLimite is passed as given, with no range check here.
            objRetorno = objRepositorio.fnConsultaTodos(p_intLimite)

        Catch ex As Exception
            Throw ex
        End Try
        Return objRetorno
    End Function
    Public Function fnConsultaResumoTodos() As List(Of basGRUPOCONTRATOResumo)

        Try
            Dim objLista As New List(Of basGRUPOCONTRATOResumo)
            Dim objRetorno = objRepositorio.fnConsultaTodos

            ' One summary per record, in repository order: 4 records give 4 summaries, and none
            ' gives an empty list.
            Return (From GRUPOCONTRATO As basGRUPOCONTRATO
                    In objRetorno
                    Select New basGRUPOCONTRATOResumo(GRUPOCONTRATO)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Public Function fnConsultaResumoTodos(p_intLimite As Integer) As List(Of basGRUPOCONTRATOResumo)
        Try
            Dim objLista As New List(Of basGRUPOCONTRATOResumo)
            ' Same projection applied to the limited result.
            Dim objRetorno = objRepositorio.fnConsultaTodos(p_intLimite)

            Return (From GRUPOCONTRATO As basGRUPOCONTRATO
                    In objRetorno
                    Select New basGRUPOCONTRATOResumo(GRUPOCONTRATO)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Two-part key, passed to the repository in the same order: group contract id first, then
    ''' company group.
    ''' </summary>
    Public Function fnConsulta01(ByVal p_intIDGRUPOCONTRATO As Integer, ByVal p_intGRPEMPRESA As Integer) As List(Of basGRUPOCONTRATO)
        Dim objRetorno As List(Of basGRUPOCONTRATO)

        Try
            objRetorno = objRepositorio.fnConsulta01(p_intIDGRUPOCONTRATO, p_intGRPEMPRESA)

        Catch ex As Exception
            Throw ex
        End Try
        Return objRetorno
    End Function
    Public Function fnConsultacomWhere(ByVal p_obj As basGRUPOCONTRATO) As List(Of basGRUPOCONTRATO)
        Try
            ' VB is case-insensitive, so the lower-case fnconsultacomwhere binds to the
            ' repository's member.
            Return objRepositorio.fnconsultacomwhere(p_obj)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function fnConsulta(ByVal p_objtodos As basGRUPOCONTRATO) As List(Of basGRUPOCONTRATO)
        Try
            ' The whole object is handed to the repository as the filter.
            Return objRepositorio.fnconsulta(p_objtodos)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Public Function fnHDR() As String
        Try
            Return objRepositorio.fnHDR
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The company number goes straight to the repository's per-company query.
    ''' </summary>
    Public Function fnConsultaTodosPorEmpresa(ByVal p_Empresa As Integer) As List(Of basGRUPOCONTRATO)
        Try
            Return objRepositorio.fnConsultaTodosPorEmpresa(p_Empresa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaResumo01(ByVal p_intIDGRUPOCONTRATO As Integer, ByVal p_intGRPEMPRESA As Integer) As List(Of basGRUPOCONTRATOResumo)

        Try
            Dim objLista As New List(Of basGRUPOCONTRATOResumo)
            ' Same two-key lookup as fnConsulta01, then each record is mapped to a summary.
            Dim objRetorno = objRepositorio.fnConsulta01(p_intIDGRUPOCONTRATO, p_intGRPEMPRESA)

            Return (From GRUPOCONTRATO As basGRUPOCONTRATO
                    In objRetorno
                    Select New basGRUPOCONTRATOResumo(GRUPOCONTRATO)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Update-first upsert: sbAlterar is tried, and sbInserir runs only on the "23" condition
    ''' below.
    ''' </summary>
    Public Sub sbPersistir(p_objEntrada As basGRUPOCONTRATO)
        Try

            objRepositorio.sbAlterar(p_objEntrada)

        Catch ex As Exception

            ' The length check guards Substring(0, 2): a message of exactly "23" is rethrown
            ' without an insert, while "23 ..." leads to the insert.
            If ex.Message.Length >= 3 Then
                If ex.Message.Substring(0, 2) = "23" Then
                    Try
                        objRepositorio.sbInserir(p_objEntrada)
                        ' Return so the update's exception is not rethrown; if the insert fails,
                        ' its exception replaces the update's.
                        Return

                    Catch exin As Exception
                        Throw exin

                    End Try
                End If
            End If
            ' All other update failures are rethrown.
            Throw ex
        End Try
    End Sub

    Public Sub sbInserir(p_objEntrada As basGRUPOCONTRATO)
        Try
            objRepositorio.sbInserir(p_objEntrada)

        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    Public Sub sbExcluir(ByVal p_GRPEmpresa As String,
                 ByVal p_idContrato As String)
        Try
            ' Both keys are Strings here, although fnConsulta01 takes Integers; the order is
            ' company group, then contract id.
            objRepositorio.sbExcluir(p_GRPEmpresa, p_idContrato)

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    Public Sub sbAlterar(p_objEntrada As basGRUPOCONTRATO)
        Try
            objRepositorio.sbAlterar(p_objEntrada)

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    ''' <summary>
    ''' Uses the stored company and user, so it depends on which constructor built the instance;
    ''' ShowDialog blocks until the form closes, and Using then disposes it.
    ''' </summary>
    Public Sub sbChamarGrpEmpresa()
        Try
            Using x As New frmGrpEmpresa(intEmpresa, strUsuario)
                x.ShowDialog()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    ''' <summary>
    ''' Takes company and user from the arguments, so it behaves the same whichever constructor
    ''' built the instance.
    ''' </summary>
    Public Sub sbChamarTelaGrpEmpresa(ByVal p_Empresa As Integer, ByVal p_Usuario As String)
        Try
            Using x As New frmGrpEmpresa(p_Empresa, p_Usuario)
                x.ShowDialog()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
End Class
