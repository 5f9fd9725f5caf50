''' <summary>
''' Os bancos com que as empresas têm conta.
''' </summary>
Public Class negbanco
    Private objRepositorio As repbanco

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        objRepositorio = New repbanco
    End Sub

    ''' <summary>
    ''' Os bancos da empresa; lista vazia quando ela não tem conta.
    ''' </summary>
    Public Function fnConsultaEmpresa(ByVal p_intEmpresa As Integer) As List(Of basbanco)
        Try
            Return objRepositorio.fnConsultaEmpresa(p_intEmpresa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
