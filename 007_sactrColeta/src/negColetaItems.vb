''' <summary>
''' Wraps a collection-items repository for the business layer. Each constructor records a
''' connection id, calls sbLock, and then asks facColetaItems.fnConstruir for a repository built
''' from whatever connection settings that overload receives. Every other method forwards to that
''' repository. sbLock and Dispose share strLockConfig, the token returned by
''' Configuracao.Config.fnAtivarLock, so an instance that activated the lock releases it when
''' disposed. Summary queries turn repository rows into basColetaItemsResumo objects one for one,
''' and sbPersistir picks between update and insert by inspecting how the update failed.
''' </summary>
Public Class negColetaItems

#Region "Declarações"

    ''' <summary>
    ''' Set once by the constructor and cleared by Dispose; calling a query after Dispose
    ''' dereferences Nothing and raises a NullReferenceException, which is rethrown to the caller.
    ''' </summary>
    Private objRepositorio As IColetaItems

    ''' <summary>
    ''' Holds the token from fnAtivarLock only when this instance activated the lock; Dispose hands
    ''' it back to sbDesativarLock.
    ''' </summary>
    Private strLockConfig As String
    ''' <summary>
    ''' Connection id passed to the constructor; overloads that take none store 0.
    ''' </summary>
    Private intIdConexao As Integer
    Private intEmpresa As Integer
    Private strUsuario As String
#End Region

#Region "Construtores / Destructores"
    ''' <summary>
    ''' The overloads differ only in which connection settings reach fnConstruir. In each one the
    ''' lock and configuration reset happen before the factory runs.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String, ByVal p_intIdConexao As Integer, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = p_intIdConexao
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_intIdConexao, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the overload above, without a connection id, so intIdConexao is 0.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String)
        Try
            intIdConexao = 0
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuarioBanco As String, ByVal p_strSenhaBanco As String, ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_strServidor, p_strBanco, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strServidor As String, ByVal p_strBanco As String)
        Try
            intIdConexao = 0
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_strServidor, p_strBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds the repository from the connection id alone, with no server or credentials.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir(p_enmTipoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Leaves every connection choice to the factory's parameterless overload.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        Try
            intIdConexao = 0
            Call sbLock(p_intEmpresa, p_strUsuario)
            objRepositorio = facColetaItems.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Takes the configuration lock only when none is active. In that case it first clears the
    ''' configuration for the given company and user, then activates the lock and keeps its token.
    ''' When LockAtivo is already True, nothing is cleared and this instance owns no token.
    ''' </summary>
    Public Sub sbLock(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        Try
            ' Reset first so that a repeated call never keeps a token from an earlier activation.
            strLockConfig = ""
            If Configuracao.Config.LockAtivo = False Then
                Call Configuracao.Config.sbLimparConfig(p_intEmpresa, p_strUsuario)
                strLockConfig = Configuracao.Config.fnAtivarLock
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Releases the lock this instance took. A second call does nothing once the repository is
    ''' released. Any error from the repository's Dispose is discarded.
    ''' </summary>
    Public Sub Dispose()
        Try
            Configuracao.Config.sbDesativarLock(strLockConfig)
            If objRepositorio IsNot Nothing Then
                objRepositorio.Dispose()
                objRepositorio = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Metodo - Genérico"

    ''' <summary>
    ''' Returns the repository's list as is, with no copying or filtering here.
    ''' </summary>
    Public Function fnConsultaTodos() As System.Collections.Generic.List(Of basColetaItems)
        Try
            Return objRepositorio.fnConsultaTodos
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Sub sbDeletar(ByVal p_ColetaItems As basColetaItems)
        Try
            Call objRepositorio.sbDeletar(p_ColetaItems)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Takes contract, collection and item as strings, while fnConsulta01 takes integer keys; the
    ''' values reach the repository unchanged.
    ''' </summary>
    Public Function fnConsultaMOVCOL(ByVal p_strIdcontrato As String, ByVal p_strIdcoleta As String, p_CodItem As String) As List(Of basMovCol)
        Try
            Return objRepositorio.fnConsultaMOVCOL(p_strIdcontrato, p_strIdcoleta, p_CodItem)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns whatever Boolean the repository reports for this company and sequence.
    ''' </summary>
    Public Function fnConsultaStatusDOC(ByVal p_strEMPRESA As String, ByVal p_strSEQ As String) As Boolean
        Try
            Return objRepositorio.fnConsultaStatusDOC(p_strEMPRESA, p_strSEQ)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The limit is forwarded untouched; how it caps the rows is decided by the repository.
    ''' </summary>
    Public Function fnConsultaTodos(ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basColetaItems)
        Try
            Return objRepositorio.fnConsultaTodos(p_intLimite)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function fnConsultaResumoTodos() As List(Of basColetaItemsResumo)
        Try

            Dim objRetorno As New List(Of basColetaItemsResumo)
            Dim colColetaItems As List(Of basColetaItems) = objRepositorio.fnConsultaTodos
            ' Projects row by row, keeping order and count: three items in give three summaries
            ' out. A Nothing list from the repository makes Select throw ArgumentNullException.
            Return colColetaItems.Select(Function(ColetaItems) New basColetaItemsResumo(ColetaItems)).ToList

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function fnConsultaResumoTodos(ByVal p_intLimite As Integer) As List(Of basColetaItemsResumo)
        Try

            Dim objRetorno As New List(Of basColetaItemsResumo)
            Dim colColetaItems As List(Of basColetaItems) = objRepositorio.fnConsultaTodos(p_intLimite)
            ' Same one-for-one projection, applied to the limited query.
            Return colColetaItems.Select(Function(ColetaItems) New basColetaItemsResumo(ColetaItems)).ToList

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Filters by contract, collection, collection location and item code; the three-key overload
    ''' below drops the location.
    ''' </summary>
    Public Function fnConsulta01(p_intIDCONTRATO As Integer, p_intIDCOLETA As Integer, p_intLOCAL_COLETA As Integer, p_strCODITEM As String) As List(Of basColetaItems)
        Try
            Return objRepositorio.fnConsulta01(p_intIDCONTRATO, p_intIDCOLETA, p_intLOCAL_COLETA, p_strCODITEM)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same four keys as fnConsulta01, but the rows come back as summaries.
    ''' </summary>
    Public Function fnConsultaResumo01(p_intIDCONTRATO As Integer, p_intIDCOLETA As Integer, p_intLOCAL_COLETA As Integer, p_strCODITEM As String) As List(Of basColetaItemsResumo)
        Try
            Dim objRetorno As New List(Of basColetaItemsResumo)
            Dim colColetaItems As List(Of basColetaItems) = objRepositorio.fnConsulta01(p_intIDCONTRATO, p_intIDCOLETA, p_intLOCAL_COLETA, p_strCODITEM)
            Return colColetaItems.Select(Function(ColetaItems) New basColetaItemsResumo(ColetaItems)).ToList
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Matches on contract, collection and item code only, so rows from any collection location
    ''' qualify.
    ''' </summary>
    Public Function fnConsulta01(p_intIDCONTRATO As Integer, p_intIDCOLETA As Integer, p_strCODITEM As String) As List(Of basColetaItems)
        Try
            Return objRepositorio.fnConsulta01(p_intIDCONTRATO, p_intIDCOLETA, p_strCODITEM)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Narrows only by contract and collection, so every item of that collection is returned.
    ''' </summary>
    Public Function fnConsulta02(p_intIDCONTRATO As Integer, p_intIDCOLETA As Integer) As List(Of basColetaItems)
        Try
            Return objRepositorio.fnConsulta02(p_intIDCONTRATO, p_intIDCOLETA)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsulta03(p_GRPEmpresa As Integer, p_Empresa As Integer, p_intIDCONTRATO As Integer) As List(Of basColetaItems)
        Dim colRetorno As List(Of basColetaItems) = Nothing

        Return colRetorno
    End Function

    ''' <summary>
    ''' Asks the repository whether this item code applies to the contract and returns its answer
    ''' unchanged.
    ''' </summary>
    Public Function fnConsultaCodItem(ByVal p_strIdContrato As String, ByVal p_strCoditem As String) As Boolean
        Try
            Return objRepositorio.fnConsultaCodItem(p_strIdContrato, p_strCoditem)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Three-key summary variant; its rows match the three-key fnConsulta01.
    ''' </summary>
    Public Function fnConsultaResumo01(p_intIDCONTRATO As Integer, p_intIDCOLETA As Integer, p_strCODITEM As String) As List(Of basColetaItemsResumo)

        Try
            Dim objRetorno As New List(Of basColetaItemsResumo)
            Dim colColetaItems As List(Of basColetaItems) = objRepositorio.fnConsulta01(p_intIDCONTRATO, p_intIDCOLETA, p_strCODITEM)
            Return colColetaItems.Select(Function(ColetaItems) New basColetaItemsResumo(ColetaItems)).ToList
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Update-first upsert: sbAlterar always runs first, and only a failure of it can lead to
    ''' sbInserir.
    ''' </summary>
    Public Sub sbPersistir(ByVal p_objEntrada As basColetaItems)
        Try
            Call objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            ' Falls back to insert only when the message is at least three characters long and
            ' starts with "23". A message "23000: ..." triggers the insert, while "42S02: ..." or
            ' exactly "23" is rethrown. The length test also keeps Substring(0, 2) from throwing
            ' on very short messages.
            If ex.Message.Length >= 3 AndAlso ex.Message.Substring(0, 2) = "23" Then
                Try
                    ' If the insert also fails, its exception reaches the caller and the update's
                    ' exception is discarded.
                    Call objRepositorio.sbInserir(p_objEntrada)
                Catch exch As Exception
                    Throw exch
                End Try
            Else
                Throw ex
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Inserts directly, with none of sbPersistir's fallback.
    ''' </summary>
    Public Sub sbInserir(ByVal p_objEntrada As basColetaItems)
        Try
            Call objRepositorio.sbInserir(p_objEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Updates directly; a failure here is always rethrown, never turned into an insert.
    ''' </summary>
    Public Sub sbAlterar(ByVal p_objEntrada As basColetaItems)
        Try
            Call objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
