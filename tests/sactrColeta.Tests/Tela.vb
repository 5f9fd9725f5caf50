Imports System.Reflection

''' <summary>
''' Drives a screen as a user would: types into its controls, picks list entries, clicks its buttons (their own OnClick,
''' so the handlers run as wired) and double-clicks grid rows. The ERP runs in pt-BR.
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

    Public Sub sbTexto(ByVal p_frm As Form, ByVal ParamArray p_arrPares() As String)
        For i = 0 To p_arrPares.Length - 1 Step 2
            fnCtl(Of Control)(p_frm, p_arrPares(i)).Text = p_arrPares(i + 1)
        Next
    End Sub

    Public Function fnTexto(ByVal p_frm As Form, ByVal p_strNome As String) As String
        Return fnCtl(Of Control)(p_frm, p_strNome).Text
    End Function

    Public Sub sbClicar(ByVal p_frm As Form, ByVal p_strNome As String)
        GetType(Control).GetMethod("OnClick", Membro).Invoke(fnCtl(Of Control)(p_frm, p_strNome), {EventArgs.Empty})
    End Sub

    Public Sub sbTecla(ByVal p_frm As Form, ByVal p_enmTecla As Keys)
        For Each strEvento In {"OnKeyDown", "OnKeyUp"}
            GetType(Control).GetMethod(strEvento, Membro).Invoke(p_frm, {New KeyEventArgs(p_enmTecla)})
        Next
    End Sub

    Public Sub sbEscolher(ByVal p_frm As Form, ByVal p_strCombo As String, ByVal p_strItem As String)
        Dim cbo = fnCtl(Of ComboBox)(p_frm, p_strCombo)
        cbo.SelectedIndex = cbo.FindStringExact(p_strItem)
    End Sub

    Public Function fnColuna(ByVal p_frm As Form, ByVal p_strGrade As String, ByVal p_intColuna As Integer) As List(Of String)
        Return fnCtl(Of DataGridView)(p_frm, p_strGrade).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(p_intColuna).Value)).ToList
    End Function

    Public Sub sbDuploClique(ByVal p_frm As Form, ByVal p_strGrade As String, ByVal p_intColuna As Integer, ByVal p_strValor As String)
        Dim grd = fnCtl(Of DataGridView)(p_frm, p_strGrade)
        Dim objLinha = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(p_intColuna).Value) = p_strValor)
        grd.CurrentCell = objLinha.Cells(0)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Membro).Invoke(grd, {New DataGridViewCellEventArgs(0, objLinha.Index)})
    End Sub

    ''' <summary>Rows of a query, each as its columns joined by "|".</summary>
    Public Function fnLinhas(ByVal p_strConsulta As String, ByVal ParamArray p_arrParametros() As Object) As List(Of String)
        Dim lst = p_arrParametros.Select(Function(v, i) New BancoDados.clsParametrosDados("@p" & i, v)).ToList
        Try
            Return New BancoDados.Dados().fnExecutaComando(p_strConsulta, lst).Tables(0).Rows.Cast(Of DataRow).
                Select(Function(r) String.Join("|", r.ItemArray)).ToList
        Catch ex As BancoDados.ExcecaoBancoDados When ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.Inexistente
            Return New List(Of String)
        End Try
    End Function

    Public Sub sbExecutar(ByVal p_strComando As String, ByVal ParamArray p_arrParametros() As Object)
        Dim objDados As New BancoDados.Dados()
        Try
            objDados.sbExecutaComando(p_strComando, p_arrParametros.Select(Function(v, i) New BancoDados.clsParametrosDados("@p" & i, v)).ToList)
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados When ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.Inexistente
        End Try
    End Sub

    ''' <summary>A contract number of its own per run (the points' table is keyed by it).</summary>
    Public Function fnContrato(ByVal ParamArray p_arrItens() As basDoc_Itm.Basica.BasDoc_Itm) As adatbCtr_Geral.Basica.AdatbCtr_Geral
        Static intUltimo As Integer
        Dim intId = Math.Max(700000 + CInt(Now.TimeOfDay.TotalSeconds * 10) Mod 299999, intUltimo + 1)
        intUltimo = intId
        Return New adatbCtr_Geral.Basica.AdatbCtr_Geral With {.GRPEMPRESA = 1, .EMPRESA = 1, .IDCONTRATO = intId, .CODCADFORCLI = 101,
            .CODCADUNIFORCLI = 1101, .IDENTIFICADOR = intId & "000", .ItensDocumento = p_arrItens.ToList}
    End Function

    Public Sub sbSemErro(ByVal p_objMsg As Mensagens)
        Xunit.Assert.True(Not p_objMsg.Titulos.Contains("Erro"), String.Join(" | ", p_objMsg.Textos))
    End Sub
End Module
