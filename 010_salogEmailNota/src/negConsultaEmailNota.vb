' Business layer for e-mail note records that passes queries, inserts and updates to an
' IConsultaEmailNota repository built by facConsultaEmailNota. Each constructor calls the factory
' overload that matches the connection details supplied, so the repository exists before any query
' runs. The summary queries run the same repository calls as the full ones and project each row
' into basConsultaEmailNotaResumo. Dispose releases the repository, and any query made after it
' meets a Nothing repository.
Imports BancoDados.BancoDados
Imports BancoDados.BancoDados.Dados
Imports BancoDados.BancoDados.Dados.BDCriarComando
Imports System.Linq

Public Class negConsultaEmailNota
    ''' <summary>
    ''' Set once by the constructor and cleared by Dispose; every method below uses it without a
    ''' null check.
    ''' </summary>
    Private objRepositorio As IConsultaEmailNota
    ''' <summary>
    ''' Connection id given to the constructor, or 0 when the overload takes none.
    ''' </summary>
    Private intIdConexao As Integer

    ''' <summary>
    ''' Most complete overload: server, database, credentials, connection id and database type all
    ''' go straight to the factory. Any factory error is rethrown to the caller.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, _
                 ByVal p_strBanco As String, _
                 ByVal p_strUsuarioBanco As String, _
                 ByVal p_strSenhaBanco As String, _
                 ByVal p_intIdConexao As Integer, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facConsultaEmailNota.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, _
                                          p_intIdConexao, p_enmTipoBanco)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same as the full overload but without a connection id, so intIdConexao stays 0.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, _
                 ByVal p_strBanco As String, _
                 ByVal p_strUsuarioBanco As String, _
                 ByVal p_strSenhaBanco As String, ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            objRepositorio = facConsultaEmailNota.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, p_enmTipoBanco)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_strServidor As String, _
                 ByVal p_strBanco As String, _
                 ByVal p_strUsuarioBanco As String, _
                 ByVal p_strSenhaBanco As String)
        Try
            intIdConexao = 0
            objRepositorio = facConsultaEmailNota.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String, _
                 ByVal p_strBanco As String, _
                 ByVal p_strUsuarioBanco As String, _
                 ByVal p_strSenhaBanco As String, _
                 ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facConsultaEmailNota.fnConstruir(p_strServidor, p_strBanco, p_strUsuarioBanco, p_strSenhaBanco, _
                                          p_intIdConexao)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' No user or password is passed to the factory by this overload.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facConsultaEmailNota.fnConstruir(p_strServidor, p_strBanco, p_intIdConexao)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String)
        Try
            intIdConexao = 0
            objRepositorio = facConsultaEmailNota.fnConstruir(p_strServidor, p_strBanco)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Only a connection id is passed; server, database and credentials are not given to the
    ''' factory.
    ''' </summary>
    Public Sub New(ByVal p_intIdConexao As Integer)
        Try
            intIdConexao = p_intIdConexao
            objRepositorio = facConsultaEmailNota.fnConstruir(p_intIdConexao)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Only the database type reaches the factory, and intIdConexao is 0.
    ''' </summary>
    Public Sub New(ByVal p_enmTipoBanco As BancoDados.Dados.enmTipoBanco)
        Try
            intIdConexao = 0
            objRepositorio = facConsultaEmailNota.fnConstruir(p_enmTipoBanco)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Passes no connection details at all to the factory.
    ''' </summary>
    Public Sub New()
        Try
            intIdConexao = 0
            objRepositorio = facConsultaEmailNota.fnConstruir()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' This is a plain method, and the class declares no IDisposable, so callers must call it
    ''' explicitly rather than rely on a Using block. Setting the field to Nothing makes a second
    ''' call do nothing. Any error raised while disposing the repository is swallowed.
    ''' </summary>
    Public Sub Dispose()
        Try
            If Not objRepositorio Is Nothing Then
                objRepositorio.Dispose()
                objRepositorio = Nothing
            End If


        Catch ex As Exception
        End Try
    End Sub

    Public Function fnConsultaTodos() As List(Of basConsultaEmailNota)
        Try
            Return objRepositorio.fnConsultaTodos()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Company, row limit and company group are passed on unchanged; the repository decides what
    ''' the limit means.
    ''' </summary>
    Public Function fnConsultaTodos(ByVal p_intEmpresa As Integer, ByVal p_intLimite As Integer,
                                    ByVal strGrpEmpresa As String) As List(Of basConsultaEmailNota)
        Try
            Return objRepositorio.fnConsultaTodos(p_intEmpresa, p_intLimite, strGrpEmpresa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function fnConsultaResumoTodos() As List(Of basConsultaEmailNotaResumo)
        Try
            Dim vRetorno As New List(Of basConsultaEmailNotaResumo)

            ' Each full record goes to the basConsultaEmailNotaResumo constructor. The result
            ' holds one summary per record, in the repository's order, and is empty when the
            ' repository returns an empty list.
            Return objRepositorio.fnConsultaTodos().Select(Function(ConsultaEmailNota As basConsultaEmailNota) New basConsultaEmailNotaResumo(ConsultaEmailNota)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' All fourteen filters are passed on in order. Dates arrive as strings and the amount as
    ''' Double, so any parsing or empty-value handling happens in the repository.
    ''' </summary>
    Public Function fnConsulta01(ByVal intEmpresa As Integer,
                                 ByVal strGrpEmpresa As String,
                                 ByVal p_CodFc As String,
                                 ByVal p_strNumNota As String,
                                 ByVal p_strDocumento As String,
                                 ByVal p_strCodAgencia As String,
                                 ByVal p_strCodConta As String,
                                 ByVal p_strCodCliente As String,
                                 ByVal p_strCodBanco As String,
                                 ByVal p_strNumNfe As String,
                                 ByVal p_DtEmDocIni As String,
                                 ByVal p_DtEmDocFim As String,
                                 ByVal p_Valor As Double, ByVal p_ConfEmail As String) As List(Of basConsultaEmailNota)
        Try
            Return objRepositorio.fnConsulta01(intEmpresa, strGrpEmpresa, p_CodFc, p_strNumNota, p_strDocumento, p_strCodAgencia, p_strCodConta, p_strCodCliente, p_strCodBanco, p_strNumNfe,
                                               p_DtEmDocIni, p_DtEmDocFim, p_Valor, p_ConfEmail)

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Runs the same fnConsulta01 query as above. p_strEmailEnviado fills the slot that
    ''' fnConsulta01 calls p_ConfEmail, so both methods filter the same way for equal arguments
    ''' before each row is mapped to a summary.
    ''' </summary>
    Public Function fnConsultaResumo01(ByVal intEmpresa As Integer,
                                       ByVal strGrpEmpresa As String,
                                       ByVal p_CodFc As String,
                                       ByVal p_strNumNota As String,
                                       ByVal p_strDocumento As String,
                                       ByVal p_strCodAgencia As String,
                                       ByVal p_strCodConta As String,
                                       ByVal p_strCodCliente As String,
                                       ByVal p_strCodBanco As String,
                                       ByVal p_strNumNfe As String,
                                       ByVal p_DtEmDocIni As String,
                                       ByVal p_DtEmDocFim As String,
                                       ByVal p_Valor As Double, ByVal p_strEmailEnviado As String) As List(Of basConsultaEmailNotaResumo)
        Try
            Dim vRetorno As New List(Of basConsultaEmailNotaResumo)

            Dim lista As List(Of basConsultaEmailNota) = objRepositorio.fnConsulta01(intEmpresa, strGrpEmpresa, p_CodFc, p_strNumNota, p_strDocumento, p_strCodAgencia, p_strCodConta, p_strCodCliente, p_strCodBanco, p_strNumNfe,
                                  p_DtEmDocIni, p_DtEmDocFim, p_Valor, p_strEmailEnviado)

            Return lista.Select(Function(ConsultaEmailNota As basConsultaEmailNota) New basConsultaEmailNotaResumo(ConsultaEmailNota)).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Public Sub sbPersistir(ByVal p_objEntrada As basConsultaEmailNota)
    End Sub

    ''' <summary>
    ''' Hands the record straight to the repository and rethrows any exception.
    ''' </summary>
    Public Sub sbInserir(ByVal p_objEntrada As basConsultaEmailNota)
        Try
            objRepositorio.sbInserir(p_objEntrada)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The company is sent to the repository as a separate argument next to the record.
    ''' </summary>
    Public Sub sbAlterar(ByVal p_objEntrada As basConsultaEmailNota, ByVal p_Empresa As Integer)
        Try
            objRepositorio.sbAlterar(p_objEntrada, p_Empresa)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
