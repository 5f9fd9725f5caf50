''' <summary>
''' Consulta e captura de naturezas de operação (TBCFOP).
''' </summary>
Public Class negCFOP
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub

    Public Function fnConsulta(ByVal p_strDescricao As String) As List(Of basCFOP)
        Try
            Return New repCFOP().fnConsulta(p_strDescricao)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a captura de naturezas de operação; devolve a escolhida ou Nothing quando cancelada.
    ''' </summary>
    Public Shared Function sbAbreTelaCaptura(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String) As basCFOP
        Try
            Dim objNeg As New negCFOP(p_intEmpresa, p_strUsuario)
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaCFOP", "Captura de Naturezas de Operação (CFOP)", p_strUsuario, {{"txtFiltro", ""}}, Function(f) objNeg.fnConsulta(f(0)))
                frm.ShowDialog()
                Return CType(frm.objCapturado, basCFOP)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
