Imports BancoDados
''' <summary>
''' Versão MySQL: só a chamada do gerador de números muda (CALL).
''' </summary>
Friend Class repDocumento_MySql
    Inherits repDocumento_SqlServer

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            ' The connection data is the same, but it is tagged MySql; the implicit call to the
            ' protected empty base constructor means no SQL Server Dados is created first.
            Me.objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Protected Overrides Function fnProximoSeq() As Integer
        Try
            ' MySQL runs the procedure with CALL and parenthesised arguments; Prox_val is read
            ' from the first result table as in the base.
            Comando = "CALL saspglo_hdr(0, 0, 'SEQDOC')"
            Return CInt(objDados.fnExecutaComando(Comando).Tables(0).Rows(0).Item("Prox_val"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
