''' <summary>
''' The slip builder of 002's Boleto: 010's negBoleto (title, company and bank account into a basBoletoSimples), with the
''' (empresa, usuario) constructor Boleto calls.
''' </summary>
Public Class negFinBoleto
    Inherits sa_log_EmailNota.negBoleto

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        MyBase.New()
    End Sub

End Class
