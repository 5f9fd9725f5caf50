' Stores the company and user in the shared Configuracao.Config when constructed, and opens the
' modal frmEmailNota form on request.
Imports System.Windows.Forms

Public Class negEmailNota

    Public Sub New(p_intEmpresa As Integer, p_strUsuario As String)
        Try
            Configuracao.Config.Empresa = p_intEmpresa
            Configuracao.Config.Usuario = p_strUsuario
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub sbChamarTelaEmailNota(p_intEmpresa As Integer, p_strUsuario As String)
        Try
            ' The Using block disposes the form once ShowDialog returns after the form closes.
            Using frmOcorrencia As New frmEmailNota(p_intEmpresa, p_strUsuario)
                frmOcorrencia.ShowDialog()
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
