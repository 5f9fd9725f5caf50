''' <summary>
''' Consulta e captura de clientes (TBCLI).
''' </summary>
Public Class negCliente
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub

    Public Function fnConsultaCaptura(ByVal p_strRazSocial As String) As List(Of basCliente)
        Try
            Return New repCliente().fnConsultaCaptura(intEmpresa, p_strRazSocial)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a captura de clientes da empresa; devolve o cliente escolhido ou Nothing quando cancelada.
    ''' </summary>
    Public Function fnChamarTelaCaptura() As basCliente
        Try
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaCliente", "Captura de Clientes", strUsuario, {{"txtRazSocial", ""}}, Function(f) fnConsultaCaptura(f(0)))
                frm.ShowDialog()
                Return CType(frm.objCapturado, basCliente)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
