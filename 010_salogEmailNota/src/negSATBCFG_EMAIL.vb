''' <summary>
''' Wraps the e-mail message configuration repository (SATBCFG_EMAIL); the repository comes from
''' facSATBCFG_EMAIL.fnConstruir().
''' </summary>
Public Class negSATBCFG_EMAIL
    Private objRepositorio As ISATBCFG_EMAIL

    Public Sub New()
        Try
            ' The repository is obtained once per instance from facSATBCFG_EMAIL.fnConstruir, so
            ' every call below uses that same repository.
            objRepositorio = facSATBCFG_EMAIL.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnConsultaTodos() As List(Of basSATBCFG_EMAIL)
        Try
            Return objRepositorio.fnConsultaTodos()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaEmpresa(ByVal p_intEmpresa As Integer) As List(Of basSATBCFG_EMAIL)
        Try
            Return objRepositorio.fnConsultaEmpresa(p_intEmpresa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaProxId() As Object
        Try
            Return objRepositorio.fnConsultaProxId()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Updates the record; when no row has its Empresa and Idconfig (the data layer's "23"), inserts it.
    ''' </summary>
    Public Sub sbPersistir(ByVal p_objEntrada As basSATBCFG_EMAIL)
        Try
            objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            ' Only a message of three or more characters whose first two are "23" leads to the
            ' insert; any other failure of the update is rethrown below.
            If ex.Message.Length >= 3 Then
                If ex.Message.Substring(0, 2) = "23" Then
                    Try
                        objRepositorio.sbInserir(p_objEntrada)
                        ' Returning here keeps a successful insert from reaching the rethrow of
                        ' the update's error; a failed insert throws its own exception instead.
                        Return
                    Catch exin As Exception
                        Throw exin
                    End Try
                End If
            End If
            Throw ex
        End Try
    End Sub
End Class
