''' <summary>
''' Objeto "chamar" de frmcadastro: criado com empresa e usuário, nenhum membro seu é usado pela tela.
''' </summary>
Public Class neg_Tpcontrato
    Private intEmpresa As Integer
    Private strUsuario As String

    Sub New(p_intEmpresa As Integer, p_strUsuario As String)
        intEmpresa = p_intEmpresa
        strUsuario = p_strUsuario
    End Sub
End Class
