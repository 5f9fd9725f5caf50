Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Test helper (link it into a test project with &lt;Compile Include="..\Comum\Controles.vb" /&gt;): drives a screen's
''' controls as a user would: finds them by name, clicks buttons (their own OnClick, so the handlers run as wired), picks
''' list entries, reads and picks grid rows. fnAbrir shows the screen in pt-BR, as the ERP runs.
''' </summary>
Public Module Controles
    Friend Const Membro As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Public Function fnAbrir(Of T As Form)(ByVal p_frm As T) As T
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        p_frm.Show()
        Return p_frm
    End Function

    Public Function fnCtl(Of T As Control)(ByVal p_frm As Form, ByVal p_strNome As String) As T
        Return CType(p_frm.Controls.Find(p_strNome, True).First, T)
    End Function

    Public Sub sbClicar(ByVal p_frm As Form, ByVal p_strNome As String)
        GetType(Control).GetMethod("OnClick", Membro).Invoke(fnCtl(Of Control)(p_frm, p_strNome), {EventArgs.Empty})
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

    ''' <summary>Asserts that no error box was shown.</summary>
    Public Sub sbSemErro(ByVal p_objMsg As Mensagens)
        Xunit.Assert.True(Not p_objMsg.Titulos.Contains("Erro"), String.Join(" | ", p_objMsg.Textos))
    End Sub
End Module
