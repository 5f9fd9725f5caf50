Imports Xunit

''' <summary>
''' Drives a screen as a user would, beside Comum's Controles: types into its controls and presses keys; Modal answers
''' a dialog the screen opens. The ERP runs in pt-BR (its screens read dates back as dd/MM/yyyy).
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

''' <summary>
''' While alive, runs p_objPasso once on the first visible form named p_strTela that opens (a modal lookup), on the
''' message loop of that dialog; a failure of the step closes the dialog and is rethrown at Dispose.
''' </summary>
Public NotInheritable Class Modal
    Implements IDisposable
    Private ReadOnly strTela As String
    Private ReadOnly objPasso As Action(Of Form)
    Private blnFeito As Boolean
    Private objErro As Exception

    Public Sub New(ByVal p_strTela As String, ByVal p_objPasso As Action(Of Form))
        strTela = p_strTela
        objPasso = p_objPasso
        AddHandler Application.Idle, AddressOf sbIdle
    End Sub

    Private Sub sbIdle(sender As Object, e As EventArgs)
        If blnFeito Then Return
        Dim frm = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = strTela AndAlso f.Visible)
        If frm Is Nothing Then Return
        blnFeito = True
        Try
            objPasso(frm)
        Catch ex As Exception
            objErro = ex
            frm.Close()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, AddressOf sbIdle
        Assert.True(blnFeito, strTela & " não abriu")
        If objErro IsNot Nothing Then Throw New Exception(strTela & ": " & objErro.Message, objErro)
    End Sub
End Class
