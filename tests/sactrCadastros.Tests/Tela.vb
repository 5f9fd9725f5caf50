Imports Xunit

''' <summary>
''' Drives a screen as a user would, beside Comum's Controles: types into its controls and presses keys; Comum's Modal
''' answers a dialog the screen opens. The ERP runs in pt-BR (its screens read dates back as dd/MM/yyyy).
''' </summary>
Public Module Tela
    Public Sub sbTexto(ByVal p_frm As Form, ByVal p_strNome As String, ByVal p_strTexto As String)
        fnCtl(Of Control)(p_frm, p_strNome).Text = p_strTexto
    End Sub

    Public Sub sbTecla(ByVal p_frm As Form, ByVal p_strNome As String, ByVal p_enmTecla As Keys)
        Dim ctl = fnCtl(Of Control)(p_frm, p_strNome)
        GetType(Control).GetMethod("OnKeyDown", Membro).Invoke(ctl, {New KeyEventArgs(p_enmTecla)})
    End Sub

    Public Function fnValor(ByVal p_strConsulta As String) As String
        Try
            Return New BancoDados.Dados().fnExecutaComando(p_strConsulta, New List(Of BancoDados.clsParametrosDados)).Tables(0).Rows(0)(0).ToString
        Catch ex As BancoDados.ExcecaoBancoDados When ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.Inexistente
            Return Nothing
        End Try
    End Function

    ''' <summary>Test set-up outside the screens; a statement that touches no row is fine.</summary>
    Public Sub sbExecutar(ByVal p_strComando As String)
        Dim objDados As New BancoDados.Dados()
        Try
            objDados.sbExecutaComando(p_strComando, New List(Of BancoDados.clsParametrosDados))
        Catch ex As BancoDados.ExcecaoBancoDados When ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.Inexistente
        End Try
        objDados.sbFazCommit()
    End Sub

    Public Function fnSufixo() As String
        Return Now.ToString("HHmmssfff")
    End Function
End Module
