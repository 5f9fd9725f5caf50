Imports Xunit
Imports sa_ctr_Cadastros

''' <summary>
''' The jobs of the 006 screens, each as a new user does it on the screen the menu opens (company 1, user ADMIN of
''' the shipped settings, local MariaDB), and the rules they rest on.
''' </summary>
Public Class CadastrosTeste

    <Fact>
    Public Sub GrupoDeContratos_IncluiAlteraPesquisaExclui()
        ' The suffix is appended to every description and later used as the search text, so each
        ' search lists only the rows made by this run.
        Dim s = fnSufixo()
        ' Mensagens has no answers, so every box closes with its default button. The Using
        ' disposes frm before objMsg, so boxes shown while the form closes are still answered.
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmGrpEmpresa(1, "ADMIN"))
            sbTexto(frm, "txtDescricao", "GRUPO A " & s) : sbClicar(frm, "btnIncluir")
            sbTexto(frm, "txtDescricao", "GRUPO B " & s) : sbClicar(frm, "btnIncluir")
            ' The inclusion stamp is read before the alteration, so the check below can show that
            ' the alteration keeps DATAINC and HORAINC.
            Dim strInclusao = fnValor("SELECT CONCAT(DATAINC, HORAINC) FROM ADATBCTR_GRUPO_CONTRATO WHERE DESCRICAO = 'GRUPO A " & s & "'")
            ' Column 1 of the grid holds the description. The double click loads that row into the
            ' fields for the alteration.
            sbDuploClique(frm, "dgvconsulta", 1, "GRUPO A " & s)
            sbTexto(frm, "txtDescricao", "GRUPO C " & s) : sbClicar(frm, "btnAlterar")
            sbTexto(frm, "txtDescricao", s) : sbClicar(frm, "btnpesquiar")
            ' The list is sorted before comparing because the search order is not asserted. GRUPO
            ' A no longer appears because it was renamed to C.
            Assert.Equal({"GRUPO B " & s, "GRUPO C " & s}, fnColuna(frm, "dgvconsulta", 1).OrderBy(Function(x) x))
            Assert.Equal(strInclusao, fnValor("SELECT CONCAT(DATAINC, HORAINC) FROM ADATBCTR_GRUPO_CONTRATO WHERE DESCRICAO = 'GRUPO C " & s & "'"))
            sbDuploClique(frm, "dgvconsulta", 1, "GRUPO B " & s) : sbClicar(frm, "btnExcluir")
            sbTexto(frm, "txtDescricao", s) : sbClicar(frm, "btnpesquiar")
            Assert.Equal({"GRUPO C " & s}, fnColuna(frm, "dgvconsulta", 1))
            sbSemErro(objMsg)
            ' Each of the two inclusions must have shown the success box exactly once.
            Assert.Equal(2, objMsg.Textos.Where(Function(t) t = "Registro incluído com sucesso!").Count)
            Assert.Contains("Registro excluído com sucesso.", objMsg.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub TipoDeContrato_IncluiAlteraPesquisaExclui_DescricaoVaziaAvisa()
        Dim s = fnSufixo()
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmCadastroTipoContrato("1", "ADMIN"))
            ' Incluir with an empty description only warns. Textos holding just that warning also
            ' shows that no success box followed.
            sbClicar(frm, "btnIncluir")
            Assert.Equal({"Preencha o campo!"}, objMsg.Textos)
            sbTexto(frm, "txtDescricao", "TIPO A " & s) : sbClicar(frm, "btnIncluir")
            sbTexto(frm, "txtDescricao", "TIPO B " & s) : sbClicar(frm, "btnIncluir")
            ' A change with the description erased only warns and keeps the stored one.
            sbDuploClique(frm, "dvgconsulta", 1, "TIPO A " & s)
            sbTexto(frm, "txtDescricao", "") : sbClicar(frm, "btnAlterar")
            Assert.Equal("Preencha o campo!", objMsg.Textos.Last)
            sbTexto(frm, "txtDescricao", "TIPO C " & s) : sbClicar(frm, "btnAlterar")
            ' After the alteration the grid already shows the new name, without a new search.
            Assert.Contains("TIPO C " & s, fnColuna(frm, "dvgconsulta", 1))
            ' On this screen the grid is named dvgconsulta and the button btnconsultar. fnCtl
            ' matches names exactly and fails through First when nothing matches, so these must
            ' follow the designer's names.
            sbTexto(frm, "txtDescricao", s) : sbClicar(frm, "btnconsultar")
            Assert.Equal({"TIPO B " & s, "TIPO C " & s}, fnColuna(frm, "dvgconsulta", 1).OrderBy(Function(x) x))
            sbDuploClique(frm, "dvgconsulta", 1, "TIPO B " & s) : sbClicar(frm, "btnExcluir")
            sbTexto(frm, "txtDescricao", s) : sbClicar(frm, "btnconsultar")
            Assert.Equal({"TIPO C " & s}, fnColuna(frm, "dvgconsulta", 1))
            sbSemErro(objMsg)
            Assert.Contains("Registro excluído com sucesso.", objMsg.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub TurnosDePesagem_IncluiAlteraPesquisaPorCodigoEDescricaoExclui()
        Dim s = fnSufixo()
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmTurnosPesagem(1, "ADMIN"))
            ' Each entry is a description prefix, a start hour and an end hour, with the hours
            ' typed as HH:mm.
            For Each objTurno In {({"TURNO A ", "06:00", "14:00"}), ({"TURNO B ", "14:00", "22:00"})}
                sbTexto(frm, "txtDescricao", objTurno(0) & s)
                sbTexto(frm, "txtHoraInicial", objTurno(1)) : sbTexto(frm, "txtHoraFinal", objTurno(2))
                sbClicar(frm, "btnIncluir")
            Next
            Dim strInclusao = fnValor("SELECT CONCAT(DTINC, HRINC) FROM ADATBCTR_TURNOS_PESAGEM WHERE DESCRICAO = 'TURNO A " & s & "'")
            ' cboSelecionar picks the field that the search text is matched against. sbEscolher
            ' finds the entry by its exact text.
            sbEscolher(frm, "cboSelecionar", "DESCRIÇÃO") : sbTexto(frm, "txtPesquisar", s) : sbClicar(frm, "btnconsulta")
            Assert.Equal({"TURNO A " & s, "TURNO B " & s}, fnColuna(frm, "dvgConsulta", 1).OrderBy(Function(x) x))
            sbDuploClique(frm, "dvgConsulta", 1, "TURNO A " & s)
            sbTexto(frm, "txtDescricao", "TURNO C " & s) : sbTexto(frm, "txtHoraFinal", "15:00") : sbClicar(frm, "btnAlterar")
            ' The end hour typed as 15:00 is stored as 150000. The expected value is "150000"
            ' followed by the stamp read before the change, which shows the stamp was kept.
            Assert.Equal("150000" & strInclusao, fnValor("SELECT CONCAT(HRFIN, DTINC, HRINC) FROM ADATBCTR_TURNOS_PESAGEM WHERE DESCRICAO = 'TURNO C " & s & "'"))
            ' The code is read from the table because it is assigned at inclusion. A search by
            ' code must then return only TURNO B.
            Dim strCodigoB = fnValor("SELECT CODIGO FROM ADATBCTR_TURNOS_PESAGEM WHERE DESCRICAO = 'TURNO B " & s & "'")
            sbEscolher(frm, "cboSelecionar", "CÓDIGO") : sbTexto(frm, "txtPesquisar", strCodigoB) : sbClicar(frm, "btnconsulta")
            Assert.Equal({"TURNO B " & s}, fnColuna(frm, "dvgConsulta", 1))
            sbDuploClique(frm, "dvgConsulta", 1, "TURNO B " & s) : sbClicar(frm, "btnExcluir")
            ' The search goes back to description, so the final list shows what is left of this
            ' run's rows.
            sbEscolher(frm, "cboSelecionar", "DESCRIÇÃO") : sbTexto(frm, "txtPesquisar", s) : sbClicar(frm, "btnconsulta")
            Assert.Equal({"TURNO C " & s}, fnColuna(frm, "dvgConsulta", 1))
            sbSemErro(objMsg)
        End Using
    End Sub

    <Fact>
    Public Sub Regioes_IncluiAlteraPesquisaExclui()
        Dim s = fnSufixo()
        ' On this screen the description box is txtdescricao, in lower case.
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmcadastroRegiao(1, "ADMIN"))
            sbTexto(frm, "txtdescricao", "REGIAO A " & s) : sbClicar(frm, "btnIncluir")
            sbTexto(frm, "txtdescricao", "REGIAO B " & s) : sbClicar(frm, "btnIncluir")
            ' The list refreshed after each save (fnConsulta) shows both.
            Assert.Contains("REGIAO B " & s, fnColuna(frm, "dgvconsulta", 1))
            sbDuploClique(frm, "dgvconsulta", 1, "REGIAO A " & s)
            sbTexto(frm, "txtdescricao", "REGIAO C " & s) : sbClicar(frm, "btnAlterar")
            sbTexto(frm, "txtdescricao", s) : sbClicar(frm, "btnconsultar")
            Assert.Equal({"REGIAO B " & s, "REGIAO C " & s}, fnColuna(frm, "dgvconsulta", 1).OrderBy(Function(x) x))
            sbDuploClique(frm, "dgvconsulta", 1, "REGIAO B " & s) : sbClicar(frm, "btnExcluir")
            ' The deleted region's code does not stay behind for a later alteration.
            Assert.Equal("", fnCtl(Of TextBox)(frm, "txtcodigo").Text)
            sbTexto(frm, "txtdescricao", s) : sbClicar(frm, "btnconsultar")
            Assert.Equal({"REGIAO C " & s}, fnColuna(frm, "dgvconsulta", 1))
            ' Limpar (Ctrl+M) in the title menu only clears the fields.
            sbDuploClique(frm, "dgvconsulta", 1, "REGIAO C " & s)
            ' The Limpar menu item is reached through the form's non-public property. PerformClick
            ' runs its handler as a menu click would.
            CType(frm.GetType.GetProperty("LimparCtrlMToolStripMenuItem", Membro).GetValue(frm), ToolStripMenuItem).PerformClick()
            Assert.Equal("", fnCtl(Of TextBox)(frm, "txtcodigo").Text)
            sbTexto(frm, "txtdescricao", s) : sbClicar(frm, "btnconsultar")
            ' The cleared record is still stored and is found again by the search.
            Assert.Equal({"REGIAO C " & s}, fnColuna(frm, "dgvconsulta", 1))
            sbSemErro(objMsg)
        End Using
        ' 007's collection screen lists the company's regions through fnConsulta01.
        Assert.Contains("REGIAO C " & s, New negCadastroRegiao(1, "ADMIN").fnConsulta01(1, 1).Select(Function(r) r.Descricao))
    End Sub

    <Fact>
    Public Sub Recipientes_IncluiComCapturaDeMaterialAlteraPesquisaExclui_RecusaEmUso()
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmCadRecipiente(1, "ADMIN"))
            For Each strMaterial In {"000112", "000113"}
                ' Pressing Right in txtCodigo must open the product capture dialog, because
                ' Modal's Dispose fails if the dialog never appeared. The step picks the
                ' material's row and clicks Capturar.
                Using New Modal("frmCapturaProduto", Sub(f)
                                                         fnLinha(f, "grdCaptura", 0, strMaterial)
                                                         sbClicar(f, "btnCapturar")
                                                     End Sub)
                    sbTecla(frm, "txtCodigo", Keys.Right)
                End Using
                Assert.Equal(strMaterial, fnCtl(Of TextBox)(frm, "txtCodigo").Text)
                ' The barcode is "9", then the last three digits, then the fourth and fifth
                ' digits. For 000112 that gives "9" & "112" & "11" = "911211", the value searched
                ' by barcode below.
                sbTexto(frm, "txtCodigoBarra", "9" & strMaterial.Substring(3) & strMaterial.Substring(3, 2))
                ' The decimal sizes are typed with a comma, as the pt-BR culture set by fnAbrir
                ' expects.
                For Each objCampo In {({"txtTara", "1500"}), ({"txtKilo", "8000"}), ({"txtAltura", "2,5"}), ({"txtLargura", "2,2"}),
                                      ({"txtComprimento", "6"}), ({"txtMc", "15"}), ({"txtLitros", "15000"})}
                    sbTexto(frm, objCampo(0), objCampo(1))
                Next
                sbEscolher(frm, "cboSituacao", "Em Cliente")
                sbClicar(frm, "btnIncluir")
            Next
            ' The description of 000113 was never typed, so it must have come from the captured
            ' material.
            Assert.Equal("COMPACTADOR 19 M3", fnValor("SELECT DESCRICAO FROM ADATBCTR_PROREC WHERE CODIGO = '000113'"))
            ' A code typed and left is looked up (own or equivalent code) and padded.
            sbTexto(frm, "txtCodigo", "114")
            ' OnLostFocus is invoked directly to run the lookup that leaving the field triggers.
            GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(fnCtl(Of TextBox)(frm, "txtCodigo"), {EventArgs.Empty})
            Assert.Equal("CAIXA ESTACIONARIA 30 M3", fnCtl(Of TextBox)(frm, "txtDescricao").Text)
            sbClicar(frm, "btnlimpar")
            sbEscolher(frm, "cboSelecionar", "Geral") : sbClicar(frm, "btnConsulta")
            sbDuploClique(frm, "dvgConsulta", 0, "000112")
            sbTexto(frm, "txtTara", "1600") : sbClicar(frm, "btnAlterar")
            ' The expected "1600 2.5 2" is the new tara, the height typed as "2,5" and stored as
            ' 2.5, and the SITUACAO stored for the situation chosen at inclusion.
            Assert.Equal("1600 2.5 2", fnValor("SELECT CONCAT(TARA, ' ', ALTURA, ' ', SITUACAO) FROM ADATBCTR_PROREC WHERE CODIGO = '000112'"))
            ' Each entry gives the search field, the text and the expected codes of column 0
            ' joined by spaces. The barcode built above finds 000112, and COMPACTADOR matches
            ' both.
            For Each objBusca In {({"Código do Item", "000113", "000113"}), ({"Código de Barras", "911211", "000112"}), ({"Descrição", "COMPACTADOR", "000112 000113"})}
                sbEscolher(frm, "cboSelecionar", objBusca(0)) : sbTexto(frm, "txtPesquisar", objBusca(1)) : sbClicar(frm, "btnConsulta")
                Assert.Equal(objBusca(2), String.Join(" ", fnColuna(frm, "dvgConsulta", 0)))
            Next
            sbDuploClique(frm, "dvgConsulta", 0, "000113") : sbClicar(frm, "btnExcluir")
            ' fnValor gives Nothing when no row matches.
            Assert.Null(fnValor("SELECT CODIGO FROM ADATBCTR_PROREC WHERE CODIGO = '000113'"))
            sbSemErro(objMsg)
            ' A container used by a contract item is not deleted.
            sbExecutar("INSERT IGNORE INTO ADATBCTR_DOCUME_ITM (GRPEMPRESA, EMPRESA, IDCONTRATO, ITEM, CODMAT) VALUES (1, 1, 990001, 1, '000101')")
            Try
                sbEscolher(frm, "cboSelecionar", "Código do Item") : sbTexto(frm, "txtPesquisar", "000101") : sbClicar(frm, "btnConsulta")
                sbDuploClique(frm, "dvgConsulta", 0, "000101") : sbClicar(frm, "btnExcluir")
                Assert.Equal("Registro possui um documento, portanto não pode ser excluído.", objMsg.Textos.Last)
                ' The refused container is still in the table.
                Assert.Equal("000101", fnValor("SELECT CODIGO FROM ADATBCTR_PROREC WHERE CODIGO = '000101'"))
            Finally
                sbExecutar("DELETE FROM ADATBCTR_DOCUME_ITM WHERE IDCONTRATO = 990001")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DiasDeColeta_IncluiAlteraListaExclui()
        Dim s = fnSufixo()
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmDiaColeta(1, "ADMIN"))
            sbTexto(frm, "txtDescricao", "SEG QUA SEX " & s) : sbTexto(frm, "txtQtdColetas", "3") : sbClicar(frm, "btnIncluir")
            sbTexto(frm, "txtDescricao", "TER QUI " & s) : sbTexto(frm, "txtQtdColetas", "2") : sbClicar(frm, "btnIncluir")
            ' The changed plan keeps its own inclusion stamp, whichever row is current.
            sbExecutar("UPDATE ADATBCTR_DIACOLETA SET DTINC = '20240102', HRINC = '080000' WHERE DESCRICAO = 'SEG QUA SEX " & s & "'")
            sbTexto(frm, "txtPesquisar", s) : sbClicar(frm, "btnconsulta")
            ' The first row is loaded into the fields, then the grid's current row is moved to the
            ' other plan before saving.
            sbDuploClique(frm, "dvgConsulta", 1, "SEG QUA SEX " & s) : fnLinha(frm, "dvgConsulta", 1, "TER QUI " & s)
            sbTexto(frm, "txtQtdColetas", "4") : sbClicar(frm, "btnAlterar")
            Assert.Equal("20240102080000", fnValor("SELECT CONCAT(DTINC, HRINC) FROM ADATBCTR_DIACOLETA WHERE DESCRICAO = 'SEG QUA SEX " & s & "'"))
            ' An empty search lists every plan. Column 2 holds the number of collections.
            sbTexto(frm, "txtPesquisar", "") : sbClicar(frm, "btnconsulta")
            Assert.Equal("4", CStr(fnLinha(frm, "dvgConsulta", 1, "SEG QUA SEX " & s).Cells(2).Value))
            sbDuploClique(frm, "dvgConsulta", 1, "SEG QUA SEX " & s) : sbClicar(frm, "btnExcluir")
            sbTexto(frm, "txtPesquisar", s) : sbClicar(frm, "btnconsulta")
            Assert.Equal({"TER QUI " & s}, fnColuna(frm, "dvgConsulta", 1))
            sbSemErro(objMsg)
            ' This is the full ordered list of boxes. It includes the confirmation question before
            ' the delete, which its default button answers.
            Assert.Equal({"Registro incluído com sucesso!", "Registro incluído com sucesso!", "Registro alterado com sucesso!", "Deseja excluir o item?", "Registro foi excluído com sucesso."},
                         objMsg.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub CapturaDeRecipiente_FiltraPaginaEscolheDisponivel_RecusaIndisponivel()
        Dim objCapturado As basCadastroRecipienteExtendido
        Using objMsg As New Mensagens(), objModal As New Modal("frmCapturaRecipiente",
            Sub(f)
                ' With the shown data, the first page holds 10 rows and the next page only 000111.
                Assert.Equal(10, fnColuna(f, "grdCaptura", 0).Count)
                sbClicar(f, "btnAvanca")
                Assert.Equal({"000111"}, fnColuna(f, "grdCaptura", 0))
                ' Page Up and Page Down page back and forth like the arrow buttons.
                GetType(Control).GetMethod("OnKeyDown", Membro).Invoke(f, {New KeyEventArgs(Keys.PageUp)})
                Assert.Equal(10, fnColuna(f, "grdCaptura", 0).Count)
                GetType(Control).GetMethod("OnKeyDown", Membro).Invoke(f, {New KeyEventArgs(Keys.PageDown)})
                Assert.Equal({"000111"}, fnColuna(f, "grdCaptura", 0))
                sbTexto(f, "txtDesc", "CONTAINER") : sbClicar(f, "btnPesquisar")
                Assert.Equal({"000105", "000106", "000107", "000108", "000109"}, fnColuna(f, "grdCaptura", 0))
                fnLinha(f, "grdCaptura", 0, "000105") : sbClicar(f, "btnCapturar")
                ' Capturing 000105 leaves the dialog open and shows "Item não disponível", the
                ' only box this test expects.
                Assert.True(f.Visible)
                fnLinha(f, "grdCaptura", 0, "000107") : sbClicar(f, "btnCapturar")
            End Sub)
            ' sbCapturarRecipiente opens the dialog and returns once the capture is done. The
            ' Modal must exist before this call, because its Idle handler acts on the dialog's
            ' message loop.
            objCapturado = New negCadastroRecipiente(1, "ADMIN").sbCapturarRecipiente()
            Assert.Equal({"Item não disponível"}, objMsg.Textos)
        End Using
        Assert.Equal("000107", objCapturado.Codigo)
        Assert.Equal("0", objCapturado.MAT_Dispon)
    End Sub

    <Fact>
    Public Sub UsuarioSemPermissao_NaoInclui()
        Dim s = fnSufixo()
        ' The configured user is changed along with the constructor argument. The Finally sets it
        ' back so later tests run as ADMIN.
        Configuracao.Config.Usuario = "VISITANTE"
        Try
            Using objMsg As New Mensagens(), frm = fnAbrir(New frmTurnosPesagem(1, "VISITANTE"))
                sbTexto(frm, "txtDescricao", "TURNO X " & s) : sbTexto(frm, "txtHoraInicial", "06:00") : sbTexto(frm, "txtHoraFinal", "14:00")
                sbClicar(frm, "btnIncluir")
                ' No box appears at all, neither success nor error, and the check after the Using
                ' shows that no row was stored.
                Assert.Empty(objMsg.Textos)
            End Using
        Finally
            Configuracao.Config.Usuario = "ADMIN"
        End Try
        Assert.Null(fnValor("SELECT CODIGO FROM ADATBCTR_TURNOS_PESAGEM WHERE DESCRICAO = 'TURNO X " & s & "'"))
    End Sub

    ''' <summary>007 and 008 mark the client after their own save: a client without a relation row is not an error.</summary>
    <Fact>
    Public Sub StatusCalces_MarcaPendenteEIgnoraClienteSemRelacao()
        ' INSERT IGNORE keeps a rerun from failing. The UPDATE then resets the status, so PENDENTE
        ' can only come from this call.
        sbExecutar("INSERT IGNORE INTO satbcad_cl_rel (Empresa, CodCli) VALUES (1, 990001)")
        sbExecutar("UPDATE satbcad_cl_rel SET StatusCalces = '' WHERE Empresa = 1 AND CodCli = 990001")
        Dim objNeg As New negsatbcad_cl_rel()
        objNeg.sbAlterarStatusCalces(1, 990001)
        ' Client 990002 has no relation row, and this call must still not throw.
        objNeg.sbAlterarStatusCalces(1, 990002)
        Assert.Equal("PENDENTE", fnValor("SELECT StatusCalces FROM satbcad_cl_rel WHERE Empresa = 1 AND CodCli = 990001"))
    End Sub

End Class
