''' <summary>
''' Drives a screen as a user would, beside Comum's Controles: types into its controls and presses keys on the form.
''' </summary>
Public Module Tela
    ''' <summary>
    ''' Takes name/text pairs two at a time, so it needs an even count: an odd one fails on the last
    ''' name's missing text.
    ''' </summary>
    Public Sub sbTexto(ByVal p_frm As Form, ByVal ParamArray p_arrPares() As String)
        For i = 0 To p_arrPares.Length - 1 Step 2
            fnCtl(Of Control)(p_frm, p_arrPares(i)).Text = p_arrPares(i + 1)
        Next
    End Sub

    Public Function fnTexto(ByVal p_frm As Form, ByVal p_strNome As String) As String
        Return fnCtl(Of Control)(p_frm, p_strNome).Text
    End Function

    ''' <summary>
    ''' KeyDown then KeyUp, both raised on the form itself, so shortcuts the form handles see a full
    ''' key press; OnKeyDown and OnKeyUp are protected, hence reflection.
    ''' </summary>
    Public Sub sbTecla(ByVal p_frm As Form, ByVal p_enmTecla As Keys)
        For Each strEvento In {"OnKeyDown", "OnKeyUp"}
            GetType(Control).GetMethod(strEvento, Membro).Invoke(p_frm, {New KeyEventArgs(p_enmTecla)})
        Next
    End Sub

    ''' <summary>Rows of a query, each as its columns joined by "|".</summary>
    Public Function fnLinhas(ByVal p_strConsulta As String, ByVal ParamArray p_arrParametros() As Object) As List(Of String)
        ' Parameters are named by position: the first value is @p0, the next @p1.
        Dim lst = p_arrParametros.Select(Function(v, i) New BancoDados.clsParametrosDados("@p" & i, v)).ToList
        Try
            ' A NULL column joins as an empty string, which is why the expected rows hold "||".
            Return New BancoDados.Dados().fnExecutaComando(p_strConsulta, lst).Tables(0).Rows.Cast(Of DataRow).
                Select(Function(r) String.Join("|", r.ItemArray)).ToList
        Catch ex As BancoDados.ExcecaoBancoDados When ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.Inexistente
            ' When the query reports Inexistente, the result is an empty list rather than an
            ' error.
            Return New List(Of String)
        End Try
    End Function

    Public Sub sbExecutar(ByVal p_strComando As String, ByVal ParamArray p_arrParametros() As Object)
        Dim objDados As New BancoDados.Dados()
        Try
            objDados.sbExecutaComando(p_strComando, p_arrParametros.Select(Function(v, i) New BancoDados.clsParametrosDados("@p" & i, v)).ToList)
            ' Commits only after the statement ran; when it reports Inexistente, the commit is
            ' skipped.
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados When ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.Inexistente
        End Try
    End Sub

    ''' <summary>A contract number of its own per run (the points' table is keyed by it).</summary>
    Public Function fnContrato(ByVal ParamArray p_arrItens() As basDoc_Itm.Basica.BasDoc_Itm) As adatbCtr_Geral.Basica.AdatbCtr_Geral
        ' Static keeps the last id handed out across calls within the process.
        Static intUltimo As Integer
        ' Tenths of a second since midnight, Mod 299999, plus 700000: at 10:00:00 that is 360000
        ' Mod 299999 = 60001, so 760001; Math.Max gives two calls within one tenth distinct ids.
        Dim intId = Math.Max(700000 + CInt(Now.TimeOfDay.TotalSeconds * 10) Mod 299999, intUltimo + 1)
        intUltimo = intId
        Return New adatbCtr_Geral.Basica.AdatbCtr_Geral With {.GRPEMPRESA = 1, .EMPRESA = 1, .IDCONTRATO = intId, .CODCADFORCLI = 101,
            .CODCADUNIFORCLI = 1101, .IDENTIFICADOR = intId & "000", .ItensDocumento = p_arrItens.ToList}
    End Function
End Module
