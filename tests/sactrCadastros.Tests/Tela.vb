Imports System.Reflection
Imports Xunit

''' <summary>
''' Drives a screen as a user would: types into its controls, clicks its buttons (their own OnClick, so the form's
''' handlers run as wired), double-clicks grid rows and presses keys; Modal answers a dialog the screen opens.
''' The ERP runs in pt-BR (its screens read dates back as dd/MM/yyyy).
''' </summary>
Public Module Tela
    Private Const Membro As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Public Function fnAbrir(Of T As Form)(ByVal p_frm As T) As T
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        p_frm.Show()
        Return p_frm
    End Function

    Public Function fnCtl(Of T As Control)(ByVal p_frm As Form, ByVal p_strNome As String) As T
        Return CType(p_frm.Controls.Find(p_strNome, True).First, T)
    End Function

    Public Sub sbTexto(ByVal p_frm As Form, ByVal p_strNome As String, ByVal p_strTexto As String)
        fnCtl(Of Control)(p_frm, p_strNome).Text = p_strTexto
    End Sub

    Public Sub sbClicar(ByVal p_frm As Form, ByVal p_strNome As String)
        Dim ctl = fnCtl(Of Control)(p_frm, p_strNome)
        GetType(Control).GetMethod("OnClick", Membro).Invoke(ctl, {EventArgs.Empty})
    End Sub

    Public Sub sbTecla(ByVal p_frm As Form, ByVal p_strNome As String, ByVal p_enmTecla As Keys)
        Dim ctl = fnCtl(Of Control)(p_frm, p_strNome)
        GetType(Control).GetMethod("OnKeyDown", Membro).Invoke(ctl, {New KeyEventArgs(p_enmTecla)})
    End Sub

    Public Sub sbEscolher(ByVal p_frm As Form, ByVal p_strCombo As String, ByVal p_strItem As String)
        Dim cbo = fnCtl(Of ComboBox)(p_frm, p_strCombo)
        cbo.SelectedIndex = cbo.FindStringExact(p_strItem)
    End Sub

    ''' <summary>Values of one grid column, in the order shown.</summary>
    Public Function fnColuna(ByVal p_frm As Form, ByVal p_strGrade As String, ByVal p_intColuna As Integer) As List(Of String)
        Return fnCtl(Of DataGridView)(p_frm, p_strGrade).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(p_intColuna).Value)).ToList
    End Function

    ''' <summary>Makes the row whose column holds the value the current one (selected), as a click on it does.</summary>
    Public Function fnLinha(ByVal p_frm As Form, ByVal p_strGrade As String, ByVal p_intColuna As Integer, ByVal p_strValor As String) As DataGridViewRow
        Dim grd = fnCtl(Of DataGridView)(p_frm, p_strGrade)
        Dim objLinha = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(p_intColuna).Value) = p_strValor)
        grd.CurrentCell = objLinha.Cells(0)
        objLinha.Selected = True
        Return objLinha
    End Function

    Public Sub sbDuploClique(ByVal p_frm As Form, ByVal p_strGrade As String, ByVal p_intColuna As Integer, ByVal p_strValor As String)
        Dim objLinha = fnLinha(p_frm, p_strGrade, p_intColuna, p_strValor)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Membro).Invoke(objLinha.DataGridView, {New DataGridViewCellEventArgs(0, objLinha.Index)})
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

    ''' <summary>Asserts that no error box was shown.</summary>
    Public Sub sbSemErro(ByVal p_objMsg As Mensagens)
        Assert.True(Not p_objMsg.Titulos.Contains("Erro"), String.Join(" | ", p_objMsg.Textos))
    End Sub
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
