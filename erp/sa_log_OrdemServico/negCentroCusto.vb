''' <summary>
''' Consulta e captura dos centros de custo analíticos (tipo 3, TBCCUSTO).
''' </summary>
Public Class negCentroCusto
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub

    ''' <summary>
    ''' O centro de tipo 3 do código (lista vazia quando não existe).
    ''' </summary>
    Public Function fnConsultaTipo3(ByVal p_strCcusto As String) As List(Of basCentroCusto)
        Try
            Return New repCentroCusto().fnConsultaTipo3(intEmpresa, p_strCcusto, "")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsulta(ByVal p_strDescricao As String) As List(Of basCentroCusto)
        Try
            Return New repCentroCusto().fnConsultaTipo3(intEmpresa, "", p_strDescricao)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a captura de centros de custo; devolve o escolhido ou Nothing quando cancelada.
    ''' </summary>
    Public Function fnChamaCaptura() As basCentroCusto
        Try
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaCentroCusto", "Captura de Centros de Custo", strUsuario, {{"txtFiltro", ""}}, Function(f) fnConsulta(f(0)))
                frm.ShowDialog()
                Return CType(frm.objCapturado, basCentroCusto)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
