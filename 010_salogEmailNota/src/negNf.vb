''' <summary>
''' Wraps the invoice (NFS-e) header repository; the repository comes from facNf.fnConstruir().
''' </summary>
Public Class negNf
    Private objRepositorio As INf

    Public Sub New()
        Try
            objRepositorio = facNf.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnConsulta01(ByVal p_NumEmpresa As String, ByVal p_NumDoc As String) As List(Of basNf)
        Try
            Return objRepositorio.fnConsulta01(p_NumEmpresa, p_NumDoc)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
