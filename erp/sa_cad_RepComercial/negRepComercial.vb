''' <summary>
''' Consulta e captura de representantes comerciais (TBREPCOM).
''' </summary>
Public Class negRepComercial
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub

    Public Function fnConsulta(ByVal p_strNome As String) As List(Of basRepComercialResumo)
        Try
            Return New repRepComercial().fnConsulta(intEmpresa, p_strNome)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a captura de representantes da empresa dada; devolve o escolhido ou Nothing quando cancelada.
    ''' </summary>
    Public Function fnAbreTelaCaptura(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String) As basRepComercialResumo
        Try
            Dim objNeg As New negRepComercial(p_intEmpresa, p_strUsuario)
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaRepComercial", "Captura de Representantes Comerciais", p_strUsuario, {{"txtFiltro", ""}}, Function(f) objNeg.fnConsulta(f(0)))
                frm.ShowDialog()
                Return CType(frm.objCapturado, basRepComercialResumo)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
