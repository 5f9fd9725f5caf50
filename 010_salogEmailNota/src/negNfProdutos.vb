''' <summary>
''' Wraps the invoice item repository; the repository comes from facNfProdutos.fnConstruir().
''' </summary>
Public Class negNfProdutos
    Private objRepositorio As INfProdutos

    Public Sub New()
        Try
            objRepositorio = facNfProdutos.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnConsulta01(ByVal p_intEmpresa As Integer, ByVal p_NumNota As String) As List(Of basNfProdutos)
        Try
            Return objRepositorio.fnConsulta01(p_intEmpresa, p_NumNota)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
