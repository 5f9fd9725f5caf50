Imports Xunit
Imports sa_ctr_Coleta

''' <summary>
''' The jobs of part 007 on the screens the contract maintenance opens (company 1, user ADMIN of the shipped settings,
''' local MariaDB), and the rules they rest on.
''' </summary>
Public Class ColetaTeste

    ''' <summary>
    ''' Fills a collection point's form as a user would, then picks its region and days in the
    ''' combos by their shown text.
    ''' </summary>
    Private Sub sbPonto(ByVal frm As Form, ByVal p_strPonto As String, ByVal p_strRegiao As String, ByVal p_strDias As String)
        ' Name/text pairs; the days 1 and 28 typed here come back as DIA_INI_COLETA and
        ' DIA_FIM_COLETA in the rows asserted below.
        sbTexto(frm, "txtContato", "MARIA", "txtPontoColeta", p_strPonto, "txtDDD", "19", "txtTelefone", "32345678", "txtDDi", "1", "txtDDf", "28")
        sbEscolher(frm, "cboRegiao", p_strRegiao)
        sbEscolher(frm, "cboDias", p_strDias)
    End Sub

    <Fact>
    Public Sub PontosDeColeta_AdicionaDoisAlteraPesquisaLimpa()
        ' A contract number of its own, so points left by earlier runs in ADATBCTR_COLETA never
        ' mix into the rows read back here.
        Dim objContrato = fnContrato()
        Dim id = objContrato.IDCONTRATO
        ' Customer 101's StatusCalces is emptied first, so the closing "PENDENTE" check can only
        ' pass if this run's saves set it.
        sbExecutar("UPDATE satbcad_cl_rel SET StatusCalces = '' WHERE Empresa = 1 AND CodCli = 101")
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmCadColeta(1, "ADMIN", objContrato))
            ' The first one saved with Ctrl+A (key down and up: one save).
            sbPonto(frm, "PORTARIA", "ZONA SUL", "TERCA E SEXTA") : sbTecla(frm, Keys.Control Or Keys.A)
            ' Limpar empties the form, so the next point is added as a new one instead of editing
            ' PORTARIA.
            sbClicar(frm, "btnLimpar")
            sbPonto(frm, "ALMOXARIFADO", "ZONA NORTE", "SEGUNDA E QUINTA") : sbClicar(frm, "btnAdd")
            ' Each identifier is the contract number plus a three-digit sequence: for contract
            ' 712345, PORTARIA is 712345000 and ALMOXARIFADO 712345001; the codes 902 and 901 are
            ' what the chosen regions and days are stored as.
            Assert.Equal({id & "000|PORTARIA|902|902|1|28", id & "001|ALMOXARIFADO|901|901|1|28"},
                         fnLinhas("SELECT IDENT_CONTRATO, PONTO_COLETA, REGIAO, DIA_COLETA, DIA_INI_COLETA, DIA_FIM_COLETA FROM ADATBCTR_COLETA WHERE IDCONTRATO = @p0 ORDER BY IDENT_CONTRATO", id))
            ' Change the second one: picked in the grid, its contact and region edited.
            sbDuploClique(frm, "dgvConsulta", 3, "ALMOXARIFADO")
            ' Double-clicking a row (column 3 holds the point's name) loads that point back into
            ' the fields.
            Assert.Equal("MARIA", fnTexto(frm, "txtContato"))
            sbTexto(frm, "txtContato", "JOAO") : sbEscolher(frm, "cboRegiao", "ZONA SUL") : sbClicar(frm, "btnSalvar")
            ' Ordered by name, so the edited ALMOXARIFADO comes first with JOAO and region 902,
            ' while PORTARIA keeps MARIA.
            Assert.Equal({"ALMOXARIFADO|JOAO|902", "PORTARIA|MARIA|902"},
                         fnLinhas("SELECT PONTO_COLETA, CONTATO, REGIAO FROM ADATBCTR_COLETA WHERE IDCONTRATO = @p0 ORDER BY PONTO_COLETA", id))
            ' The three searches; the one-row search comes while the second row is the grid's current one.
            sbEscolher(frm, "cboSelecionar", "Geral") : sbClicar(frm, "btnConsulta")
            ' Geral lists every point of the contract, PORTARIA before ALMOXARIFADO.
            Assert.Equal({"PORTARIA", "ALMOXARIFADO"}, fnColuna(frm, "dgvConsulta", 3))
            ' Identificador needs the whole identifier, contract number plus "001".
            sbEscolher(frm, "cboSelecionar", "Identificador") : sbTexto(frm, "txtPesquisar", id & "001") : sbClicar(frm, "btnConsulta")
            Assert.Equal({"ALMOXARIFADO"}, fnColuna(frm, "dgvConsulta", 3))
            ' The single row picked loads what was saved, so the contact reads JOAO and not the
            ' MARIA typed at creation.
            sbDuploClique(frm, "dgvConsulta", 3, "ALMOXARIFADO") : Assert.Equal("JOAO", fnTexto(frm, "txtContato"))
            ' Ponto de Coleta matches on part of the name: "PORT" finds PORTARIA only.
            sbEscolher(frm, "cboSelecionar", "Ponto de Coleta") : sbTexto(frm, "txtPesquisar", "PORT") : sbClicar(frm, "btnConsulta")
            Assert.Equal({"PORTARIA"}, fnColuna(frm, "dgvConsulta", 3))
            ' A point added after a filtered search takes the next identifier of all the contract's points.
            sbClicar(frm, "btnLimpar")
            ' The joined texts are "" only if all three fields were emptied.
            Assert.Equal("", fnTexto(frm, "txtContato") & fnTexto(frm, "txtPontoColeta") & fnTexto(frm, "txtTelefone"))
            sbPonto(frm, "GUARITA", "ZONA SUL", "TERCA E SEXTA") : sbClicar(frm, "btnAdd")
            ' The grid shows only PORTARIA, yet GUARITA takes 002, after the 000 and 001 of all
            ' the contract's points; Single also proves GUARITA was saved once.
            Assert.Equal(id & "002", fnLinhas("SELECT IDENT_CONTRATO FROM ADATBCTR_COLETA WHERE IDCONTRATO = @p0 AND PONTO_COLETA = 'GUARITA'", id).Single)
            sbSemErro(objMsg)
            ' Four saves happened (Ctrl+A, two Add clicks and Salvar), so four "Registro" messages
            ' also show the key down and up saved once.
            Assert.Equal(4, objMsg.Textos.Where(Function(t) t.StartsWith("Registro")).Count)
            ' Each search had an option chosen in cboSelecionar first, so the prompt for one must
            ' never appear.
            Assert.DoesNotContain("Selecione uma opção de pesquisa.", objMsg.Textos)
            ' Saving points marks the customer's StatusCalces as PENDENTE.
            Assert.Equal("PENDENTE", fnLinhas("SELECT StatusCalces FROM satbcad_cl_rel WHERE Empresa = 1 AND CodCli = 101").Single)
        End Using
    End Sub

    ''' <summary>
    ''' A contract item of 10 units at 100 each (total 1000); the 10 is the ceiling that the 11
    ''' typed later exceeds.
    ''' </summary>
    Private Function fnItem(ByVal p_strCodigo As String, ByVal p_strDescricao As String) As basDoc_Itm.Basica.BasDoc_Itm
        Return New basDoc_Itm.Basica.BasDoc_Itm With {.CODMAT = p_strCodigo, .DSCMAT = p_strDescricao, .UNDMAT = "UN", .QTDUND = 1,
            .VALUNIT = 100, .QTDMAT = 10, .VALTOTAL = 1000, .SITTRIB = "0", .PERCICMS = 12, .PERCICMSS = 18}
    End Function

    <Fact>
    Public Sub ItensDoPonto_IncluiDoisAlteraUmExcluiUm()
        ' The contract carries the two items the point's screen offers in grdContratoItens.
        Dim objContrato = fnContrato(fnItem("000101", "CACAMBA 3 M3"), fnItem("000102", "CACAMBA 4 M3"))
        Dim id = objContrato.IDCONTRATO
        Dim objNeg As New negContratoColeta(1, "ADMIN")
        ' The point is written straight through negContratoColeta, its Idcoleta taken from fnHDR,
        ' so this test needs no point screen.
        objNeg.sbPersistir(New basContratoColeta With {.Idcontrato = id, .Idcoleta = CInt(objNeg.fnHDR()), .Local_coleta = 101,
                           .Ident_contrato = id & "000", .Ponto_coleta = "PORTARIA"})
        ' Reads the point back with its Idcoleta, which both the movement below and the items
        ' screen use.
        Dim objPonto = objNeg.fnConsultaExtendida(id).Single
        ' A movement of item 000102 billed in a document still open (STATUS 1) keeps that item from being deleted.
        Dim intDoc = 900000 + id Mod 99999
        ' INSERT IGNORE lets a run that lands on a number already present go on; STATUS 1 is the
        ' open document.
        sbExecutar("INSERT IGNORE INTO TBDOC (EMPRESA, SEQ, STATUS) VALUES (1, @p0, '1')", intDoc)
        ' @p0 serves as both movement id and contract, so the movement of 000102 hangs on this
        ' contract's point and the open document.
        sbExecutar("INSERT INTO ADATBCTR_MOVCOL (IDMOVIMENTACAO, IDCONTRATO, IDCOLETA, CODITEM, NUMDOC, STATUS) VALUES (@p0, @p0, @p1, '000102', @p2, '3')", id, objPonto.Idcoleta, intDoc)
        ' Shared by the checks below; where VALINCINERACAO is wrapped in REPLACE, a value kept
        ' with a comma still compares as 1.5.
        Dim strItens = "SELECT CODITEM, QTDMAT, VALINCINERACAO, PERCICMS FROM ADATBCTR_COLETA_ITM WHERE IDCONTRATO = @p0 ORDER BY CODITEM"
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmItemsdaColeta("1", 1, objContrato, objPonto))
            ' Column 0 of grdContratoItens holds the item code; the double-click picks that
            ' contract item.
            sbDuploClique(frm, "grdContratoItens", 0, "000101")
            ' 11 is over the contract's 10, and "1,5" is the pt-BR way to type 1.5.
            sbTexto(frm, "txtQtdColetada", "11", "txtIncinerada", "1,5") : sbClicar(frm, "btnIncluir")
            Assert.Contains("Quantidade excede o valor do contrato.", objMsg.Textos)
            ' With 4 the include goes through, the incineration still 1,5 from the refused try.
            sbTexto(frm, "txtQtdColetada", "4") : sbClicar(frm, "btnIncluir")
            sbDuploClique(frm, "grdContratoItens", 0, "000102")
            sbTexto(frm, "txtQtdColetada", "2") : sbClicar(frm, "btnIncluir")
            ' PERCICMS 12 comes from the item's PERCICMS, not its PERCICMSS of 18.
            Assert.Equal({"000101|4|1.5|12", "000102|2|0|12"}, fnLinhas(strItens.Replace("VALINCINERACAO", "REPLACE(VALINCINERACAO, ',', '.')"), id))
            ' Change: the incineration value comes back as the screen shows it ("1,5") and is kept as 1.5.
            sbDuploClique(frm, "grdContratoItens", 0, "000101")
            Assert.Equal("1,5", fnTexto(frm, "txtIncinerada"))
            ' Alterar changes only the quantity, 4 to 3; the incineration stays 1.5.
            sbTexto(frm, "txtQtdColetada", "3") : sbClicar(frm, "btnAlterar")
            Assert.Equal({"000101|3|1.5|12", "000102|2|0|12"}, fnLinhas(strItens.Replace("VALINCINERACAO", "REPLACE(VALINCINERACAO, ',', '.')"), id))
            sbDuploClique(frm, "grdContratoItens", 0, "000102") : sbClicar(frm, "btnExcluir")
            ' The movement inserted above blocks deleting 000102.
            Assert.Contains("Não foi possível excluir o produto devido a uma movimentação existente.", objMsg.Textos)
            ' Limpar drops the double-clicked item, so Excluir then deletes nothing.
            sbDuploClique(frm, "grdContratoItens", 0, "000101") : sbClicar(frm, "btnLimpar") : sbClicar(frm, "btnExcluir")
            ' Last, because the refusal message before it stays in the list.
            Assert.Equal("Nenhum Item Selecionado", objMsg.Textos.Last)
            sbDuploClique(frm, "grdContratoItens", 0, "000101") : sbClicar(frm, "btnExcluir")
            ' No REPLACE needed here, since the one row left has incineration 0.
            Assert.Equal({"000102|2|0|12"}, fnLinhas(strItens, id))
            ' grdColetaItens, the point's own items, is refreshed after the delete.
            Assert.Equal({"000102"}, fnColuna(frm, "grdColetaItens", 0))
            sbSemErro(objMsg)
            Assert.Contains("O item foi excluído com sucesso.", objMsg.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub OutroEndereco_SalvaNoPontoEscolhido()
        Dim objContrato = fnContrato()
        ' Customer 103 and unit 1103, so these points and the StatusCalces check are kept apart
        ' from customer 101's test.
        objContrato.CODCADFORCLI = 103 : objContrato.CODCADUNIFORCLI = 1103
        Dim id = objContrato.IDCONTRATO
        Dim objNeg As New negContratoColeta(1, "ADMIN")
        sbExecutar("UPDATE satbcad_cl_rel SET StatusCalces = '' WHERE Empresa = 1 AND CodCli = 103")
        For Each strPonto In {"PORTARIA", "ALMOXARIFADO"}
            ' Both points share customer and unit, with identifiers 000 and 001.
            objNeg.sbPersistir(New basContratoColeta With {.Idcontrato = id, .Idcoleta = CInt(objNeg.fnHDR()), .Local_coleta = 103, .Codcaduni = 1103,
                               .Ident_contrato = id & If(strPonto = "PORTARIA", "000", "001"), .Ponto_coleta = strPonto})
        Next
        Using objMsg As New Mensagens(), frm = fnAbrir(New frmCadColeta(1, "ADMIN", objContrato))
            ' Each point picked in the grid gets its own other address.
            For Each strPonto In {"PORTARIA", "ALMOXARIFADO"}
                ' Picking the point first decides which row the other address is saved on.
                sbDuploClique(frm, "dgvConsulta", 3, strPonto)
                ' Modal is set up before the click that opens frmOutroEndereco and fills that
                ' dialog when it shows.
                Using New Modal("frmOutroEndereco", Sub(f)
                                                        ' The complement is left empty, which is the empty
                                                        ' column between 10 and CENTRO in the rows below.
                                                        sbTexto(f, "txtEndereco", "RUA " & strPonto, "txtNumero", "10", "txtBairro", "CENTRO", "txtCidade", "CAMPINAS", "txtUf", "SP", "txtCep", "13010-000")
                                                        sbClicar(f, "btnSalvar")
                                                        ' Saves first, then closes the dialog, so control
                                                        ' returns to the loop.
                                                        sbClicar(f, "btnSair")
                                                    End Sub)
                    sbClicar(frm, "btnEndereco")
                End Using
            Next
            sbSemErro(objMsg)
            ' Exactly one message per save, nothing else.
            Assert.Equal({"Registro salvo!", "Registro salvo!"}, objMsg.Textos)
            Assert.Equal({"ALMOXARIFADO|RUA ALMOXARIFADO|10||CENTRO|CAMPINAS|SP|13010-000", "PORTARIA|RUA PORTARIA|10||CENTRO|CAMPINAS|SP|13010-000"},
                         fnLinhas("SELECT PONTO_COLETA, ENDERECO, NUMERO, COMPLEMENTO, BAIRRO, CIDADE, UF, CEP FROM ADATBCTR_COLETA WHERE IDCONTRATO = @p0 ORDER BY PONTO_COLETA", id))
            sbDuploClique(frm, "dgvConsulta", 3, "PORTARIA")
            ' Picking PORTARIA again shows its saved address on the main screen.
            Assert.Equal("RUA PORTARIA", fnTexto(frm, "txtEndereco"))
            Assert.Equal("PENDENTE", fnLinhas("SELECT StatusCalces FROM satbcad_cl_rel WHERE Empresa = 1 AND CodCli = 103").Single)
        End Using
    End Sub

End Class
