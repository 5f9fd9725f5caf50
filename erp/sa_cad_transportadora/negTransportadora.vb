''' <summary>
''' Consulta e captura de transportadoras (TBTRANSP).
''' </summary>
Public Class negTransportadora
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub

    Public Function fnConsulta(ByVal p_strRazSocial As String) As List(Of basTransportadora)
        Try
            Return New repTransportadora().fnConsulta(intEmpresa, p_strRazSocial)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a captura de transportadoras da empresa; devolve a escolhida ou Nothing quando cancelada.
    ''' </summary>
    Public Function fnCaptura() As basTransportadora
        Try
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaTransportadora", "Captura de Transportadoras", strUsuario, {{"txtFiltro", ""}}, Function(f) fnConsulta(f(0)))
                frm.ShowDialog()
                Return CType(frm.objCapturado, basTransportadora)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
