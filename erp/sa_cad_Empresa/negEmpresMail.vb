''' <summary>
''' A conta de e-mail (SMTP) das empresas.
''' </summary>
Public Class negEmpresMail
    Private objRepositorio As repEmpresMail

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        objRepositorio = New repEmpresMail
    End Sub

    ''' <summary>
    ''' A conta da empresa; lista vazia quando ela não tem conta cadastrada.
    ''' </summary>
    Public Function fnConsulta01(ByVal p_intEmpresa As Integer) As List(Of basEmpresMail)
        Try
            Return objRepositorio.fnConsulta01(p_intEmpresa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
