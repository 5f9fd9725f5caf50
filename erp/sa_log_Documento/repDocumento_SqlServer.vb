Imports BancoDados
''' <summary>
''' Reads and writes one document across TBDOC, TBDOCIT, TBDOCNF and TBDOCNE through a single Dados.
''' Comando is overwritten by every step, so two calls running on one instance at once would
''' overwrite each other's SQL.
''' </summary>
Friend Class repDocumento_SqlServer
    Implements IDocumento
    Protected objDados As Dados
    Protected Comando As String

    ''' <summary>
    ''' Lets repDocumento_MySql set objDados itself without first creating a SQL Server Dados.
    ''' </summary>
    Protected Sub New()
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            Me.objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Dispose() Implements IDocumento.Dispose
        Try
            ' Errors while closing, including a missing objDados, are swallowed, so Dispose never
            ' throws.
            objDados.sbFechaBanco()
        Catch ex As Exception
        End Try
    End Sub

    Private Function fnChave(ByVal p_intEmpresa As Integer, ByVal p_intSeq As Integer) As List(Of clsParametrosDados)
        ' This is the EMPRESA/SEQ key that every statement here filters or inserts by. A new list
        ' is built on each call because the insert steps AddRange their own parameters onto it.
        Return New List(Of clsParametrosDados) From {New clsParametrosDados("@EMPRESA", p_intEmpresa), New clsParametrosDados("@SEQ", p_intSeq)}
    End Function

    ''' <summary>
    ''' Executa a consulta; Nothing quando não há linhas.
    ''' </summary>
    Private Function fnLinhas(ByVal p_strComando As String, ByVal p_intEmpresa As Integer, ByVal p_intSeq As Integer) As DataRowCollection
        Try
            ' Only the first table of the result is used.
            Return objDados.fnExecutaComando(p_strComando, fnChave(p_intEmpresa, p_intSeq)).Tables(0).Rows
        Catch ex As ExcecaoBancoDados
            ' Dados reports an empty result as ExcecaoBancoDados with code Inexistente, as the
            ' tests check, and that case becomes Nothing. Any other database error is rethrown as
            ' a plain Exception with the text "code - message".
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return Nothing
            Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
        End Try
    End Function

    Private Shared Function fnNum(ByVal p_objValor As Object) As Double
        ' DBNull and blank text both become 0, so NULL columns never reach CDbl. For example,
        ' DBNull gives 0, "  " gives 0 and 3.5 gives 3.5; text that is not numeric still throws
        ' from CDbl.
        Return If(IsDBNull(p_objValor) OrElse p_objValor.ToString.Trim = "", 0, CDbl(p_objValor))
    End Function

    Private Shared Function fnTexto(ByVal p_objValor As Object) As String
        ' DBNull becomes "" and every other value is trimmed; for example, "ABC  " becomes "ABC".
        Return If(IsDBNull(p_objValor), "", p_objValor.ToString.Trim)
    End Function

    ''' <summary>
    ''' Cabeçalho, itens (por ITEM), nota e NF-e do documento; Nothing quando o cabeçalho não existe. Nota e NF-e
    ''' ausentes vêm vazias.
    ''' </summary>
    Public Overridable Function fnConsultaDocumentoCompleto(ByVal p_intEmpresa As Integer, ByVal p_intSeq As Integer) As basDocumentoExtendido Implements IDocumento.fnConsultaDocumentoCompleto
        Dim objDoc As basDocumentoExtendido
        Dim objLinhas As DataRowCollection
        Dim Registro As DataRow
        Try
            Comando = "Select EMPRESA, SEQ, TPMOV, TIPOFC, CODFC, NOMEFC, NUMNF, SERIENF, DTEMDOC, DTESDOC, DTATDOC, HRATDOC, VALTOTNOTA, STATUS, SEQRELACIONADO, OBS" &
                      " From TBDOC Where EMPRESA = @EMPRESA And SEQ = @SEQ"
            ' The four reads are separate queries on the same key, run outside any transaction.
            objLinhas = fnLinhas(Comando, p_intEmpresa, p_intSeq)
            ' Without a header row the child tables are not read at all, and the caller receives
            ' Nothing.
            If objLinhas Is Nothing Then Return Nothing
            ' Only the first returned row is used.
            Registro = objLinhas(0)
            ' EMPRESA and SEQ are converted directly because they matched the filter. Every other
            ' numeric column passes through fnNum, so a NULL reads as 0; for example, a NULL
            ' SEQRELACIONADO gives 0, meaning no origin document.
            objDoc = New basDocumentoExtendido With {.Empresa = CInt(Registro("EMPRESA")), .Seq = CInt(Registro("SEQ")), .Tpmov = CInt(fnNum(Registro("TPMOV"))),
                    .Tipofc = CInt(fnNum(Registro("TIPOFC"))), .Codfc = CInt(fnNum(Registro("CODFC"))), .Nomefc = fnTexto(Registro("NOMEFC")), .Numnf = fnTexto(Registro("NUMNF")),
                    .Serienf = fnTexto(Registro("SERIENF")), .Dtemdoc = fnTexto(Registro("DTEMDOC")), .Dtesdoc = fnTexto(Registro("DTESDOC")), .Dtatdoc = fnTexto(Registro("DTATDOC")),
                    .Hratdoc = fnTexto(Registro("HRATDOC")), .Valtotnota = fnNum(Registro("VALTOTNOTA")), .Status = fnTexto(Registro("STATUS")),
                    .Seqrelacionado = CInt(fnNum(Registro("SEQRELACIONADO"))), .Obs = fnTexto(Registro("OBS"))}

            Comando = "Select EMPRESA, SEQ, ITEM, CODITEM, DSCMAT, QTDMAT, VALUNIT, VALTOTAL, TPMOV, NUMNF, SERIENF, DTEMDOC, DTATDOC, HRATDOC, STATUS" &
                      " From TBDOCIT Where EMPRESA = @EMPRESA And SEQ = @SEQ Order By ITEM"
            objLinhas = fnLinhas(Comando, p_intEmpresa, p_intSeq)
            ' With no item rows, the Itens list stays empty as created with the object.
            If objLinhas IsNot Nothing Then
                For Each Registro In objLinhas
                    ' ITEM is stored in Seqmat, the field fnInsereDoc writes back as ITEM. A
                    ' loaded document inserted again therefore keeps its item numbers.
                    objDoc.Itens.Add(New basItemDocumento With {.Empresa = CInt(Registro("EMPRESA")), .Seq = CInt(Registro("SEQ")), .Seqmat = CInt(Registro("ITEM")),
                        .Coditem = fnTexto(Registro("CODITEM")), .Dscmat = fnTexto(Registro("DSCMAT")), .Qtdmat = fnNum(Registro("QTDMAT")),
                        .Valunit = fnNum(Registro("VALUNIT")), .Valtotal = fnNum(Registro("VALTOTAL")), .Tpmov = CInt(fnNum(Registro("TPMOV"))),
                        .Numnf = fnTexto(Registro("NUMNF")), .Serienf = fnTexto(Registro("SERIENF")), .Dtemdoc = fnTexto(Registro("DTEMDOC")),
                        .Dtatdoc = fnTexto(Registro("DTATDOC")), .Hratdoc = fnTexto(Registro("HRATDOC")), .Status = fnTexto(Registro("STATUS"))})
                Next
            End If

            Comando = "Select BASEISS, ALIQISS, VALISS, VALRETISS, VALRETPIS, VALRETCOFINS, VALRETINSS, VALRETIR, VALRETCSLL From TBDOCNF Where EMPRESA = @EMPRESA And SEQ = @SEQ"
            objLinhas = fnLinhas(Comando, p_intEmpresa, p_intSeq)
            ' Without a TBDOCNF row, the NotaFiscal created with the document stays, with all
            ' values 0.
            If objLinhas IsNot Nothing Then
                Registro = objLinhas(0)
                objDoc.NotaFiscal = New basNotaFiscalDocumento With {.Baseiss = fnNum(Registro("BASEISS")), .Aliqiss = fnNum(Registro("ALIQISS")), .Valiss = fnNum(Registro("VALISS")),
                        .Valretiss = fnNum(Registro("VALRETISS")), .Valretpis = fnNum(Registro("VALRETPIS")), .Valretcofins = fnNum(Registro("VALRETCOFINS")),
                        .Valretinss = fnNum(Registro("VALRETINSS")), .Valretir = fnNum(Registro("VALRETIR")), .Valretcsll = fnNum(Registro("VALRETCSLL"))}
            End If

            Comando = "Select MODELO, NUMNFE, DATANFE, HORANFE, STTRNFE From TBDOCNE Where EMPRESA = @EMPRESA And SEQ = @SEQ"
            objLinhas = fnLinhas(Comando, p_intEmpresa, p_intSeq)
            ' Without a TBDOCNE row, XmlNFE keeps empty texts and Sttrnfe 0.
            If objLinhas IsNot Nothing Then
                Registro = objLinhas(0)
                objDoc.XmlNFE = New basXmlNFE With {.Modelo = fnTexto(Registro("MODELO")), .Numnfe = fnTexto(Registro("NUMNFE")), .Datanfe = fnTexto(Registro("DATANFE")),
                        .Horanfe = fnTexto(Registro("HORANFE")), .Sttrnfe = CInt(fnNum(Registro("STTRNFE")))}
            End If
            Return objDoc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Próximo número de documento do gerador saspglo_hdr.
    ''' </summary>
    Protected Overridable Function fnProximoSeq() As Integer
        Try
            ' This is the SQL Server form, the procedure name with bare arguments;
            ' repDocumento_MySql overrides it. The number is read from Prox_val in the first
            ' result table.
            Comando = "saspglo_hdr 0, 0, 'SEQDOC'"
            Return CInt(objDados.fnExecutaComando(Comando).Tables(0).Rows(0).Item("Prox_val"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Grava cabeçalho, itens (ITEM: Seqmat, ou a posição na lista quando 0; NUMNF vazio: 0), nota e NF-e (sem modelo: o do argumento) numa
    ''' transação e devolve o SEQ novo. Erro: desfaz tudo e repassa.
    ''' </summary>
    Public Overridable Function fnInsereDoc(ByVal p_objDocumento As basDocumentoExtendido, ByVal p_strModelo As String) As Integer Implements IDocumento.fnInsereDoc
        Dim intSeq As Integer, intItem As Integer
        Dim lstParametros As List(Of clsParametrosDados)
        Try
            ' The number is drawn before any insert, and the same value is used as SEQ in all four
            ' tables.
            intSeq = fnProximoSeq()
            With p_objDocumento
                Comando = "Insert Into TBDOC (EMPRESA, SEQ, TPMOV, TIPOFC, CODFC, NOMEFC, NUMNF, SERIENF, DTEMDOC, DTESDOC, DTATDOC, HRATDOC, VALTOTNOTA, STATUS, SEQRELACIONADO, OBS)" &
                          " Values (@EMPRESA, @SEQ, @TPMOV, @TIPOFC, @CODFC, @NOMEFC, @NUMNF, @SERIENF, @DTEMDOC, @DTESDOC, @DTATDOC, @HRATDOC, @VALTOTNOTA, @STATUS, @SEQRELACIONADO, @OBS)"
                ' The key uses the document's Empresa, which negDocumento fills with its own
                ' company when it is 0, together with the new number. The object's Seq is never
                ' read here and is not updated.
                lstParametros = fnChave(.Empresa, intSeq)
                ' NUMNF is text in the object but is written as an integer through Val: "000123"
                ' gives 123, "" gives 0 and "12A" gives 12. A value beyond the Integer range makes
                ' CInt throw, which leads to the rollback.
                lstParametros.AddRange({New clsParametrosDados("@TPMOV", .Tpmov), New clsParametrosDados("@TIPOFC", .Tipofc), New clsParametrosDados("@CODFC", .Codfc),
                    New clsParametrosDados("@NOMEFC", .Nomefc), New clsParametrosDados("@NUMNF", CInt(Val(.Numnf))), New clsParametrosDados("@SERIENF", .Serienf),
                    New clsParametrosDados("@DTEMDOC", .Dtemdoc), New clsParametrosDados("@DTESDOC", .Dtesdoc), New clsParametrosDados("@DTATDOC", .Dtatdoc),
                    New clsParametrosDados("@HRATDOC", .Hratdoc), New clsParametrosDados("@VALTOTNOTA", .Valtotnota), New clsParametrosDados("@STATUS", .Status),
                    New clsParametrosDados("@SEQRELACIONADO", .Seqrelacionado), New clsParametrosDados("@OBS", .Obs)})
                ' Nothing here is committed until sbFazCommit below; an exception in any of the
                ' four tables lands in the Catch and its rollback.
                objDados.sbExecutaComando(Comando, True, lstParametros)

                For Each objItem As basItemDocumento In .Itens
                    ' intItem counts every item, numbered or not, so it always equals the item's
                    ' position in the list.
                    intItem += 1
                    Comando = "Insert Into TBDOCIT (EMPRESA, SEQ, ITEM, CODITEM, DSCMAT, QTDMAT, VALUNIT, VALTOTAL, TPMOV, NUMNF, SERIENF, DTEMDOC, DTATDOC, HRATDOC, STATUS)" &
                              " Values (@EMPRESA, @SEQ, @ITEM, @CODITEM, @DSCMAT, @QTDMAT, @VALUNIT, @VALTOTAL, @TPMOV, @NUMNF, @SERIENF, @DTEMDOC, @DTATDOC, @HRATDOC, @STATUS)"
                    lstParametros = fnChave(.Empresa, intSeq)
                    ' Seqmat wins when it is not 0. For example, Seqmat values 0, 5, 0 are written
                    ' as ITEM 1, 5, 3. Items use their own NUMNF (via Val), TPMOV and dates, not
                    ' the header's.
                    lstParametros.AddRange({New clsParametrosDados("@ITEM", If(objItem.Seqmat = 0, intItem, objItem.Seqmat)), New clsParametrosDados("@CODITEM", objItem.Coditem),
                        New clsParametrosDados("@DSCMAT", objItem.Dscmat), New clsParametrosDados("@QTDMAT", objItem.Qtdmat), New clsParametrosDados("@VALUNIT", objItem.Valunit),
                        New clsParametrosDados("@VALTOTAL", objItem.Valtotal), New clsParametrosDados("@TPMOV", objItem.Tpmov), New clsParametrosDados("@NUMNF", CInt(Val(objItem.Numnf))),
                        New clsParametrosDados("@SERIENF", objItem.Serienf), New clsParametrosDados("@DTEMDOC", objItem.Dtemdoc), New clsParametrosDados("@DTATDOC", objItem.Dtatdoc),
                        New clsParametrosDados("@HRATDOC", objItem.Hratdoc), New clsParametrosDados("@STATUS", objItem.Status)})
                    objDados.sbExecutaComando(Comando, True, lstParametros)
                Next

                With .NotaFiscal
                    Comando = "Insert Into TBDOCNF (EMPRESA, SEQ, BASEISS, ALIQISS, VALISS, VALRETISS, VALRETPIS, VALRETCOFINS, VALRETINSS, VALRETIR, VALRETCSLL)" &
                              " Values (@EMPRESA, @SEQ, @BASEISS, @ALIQISS, @VALISS, @VALRETISS, @VALRETPIS, @VALRETCOFINS, @VALRETINSS, @VALRETIR, @VALRETCSLL)"
                    ' A TBDOCNF row is always written, all zeros if the caller left NotaFiscal
                    ' untouched. Inside With .NotaFiscal, the key has to come from p_objDocumento
                    ' explicitly.
                    lstParametros = fnChave(p_objDocumento.Empresa, intSeq)
                    lstParametros.AddRange({New clsParametrosDados("@BASEISS", .Baseiss), New clsParametrosDados("@ALIQISS", .Aliqiss), New clsParametrosDados("@VALISS", .Valiss),
                        New clsParametrosDados("@VALRETISS", .Valretiss), New clsParametrosDados("@VALRETPIS", .Valretpis), New clsParametrosDados("@VALRETCOFINS", .Valretcofins),
                        New clsParametrosDados("@VALRETINSS", .Valretinss), New clsParametrosDados("@VALRETIR", .Valretir), New clsParametrosDados("@VALRETCSLL", .Valretcsll)})
                    objDados.sbExecutaComando(Comando, True, lstParametros)
                End With

                With .XmlNFE
                    Comando = "Insert Into TBDOCNE (EMPRESA, SEQ, MODELO, NUMNF, SERIENF, NUMNFE, DATANFE, HORANFE, STTRNFE)" &
                              " Values (@EMPRESA, @SEQ, @MODELO, @NUMNF, @SERIENF, @NUMNFE, @DATANFE, @HORANFE, @STTRNFE)"
                    lstParametros = fnChave(p_objDocumento.Empresa, intSeq)
                    ' An empty Modelo falls back to the argument; an untouched XmlNFE inserted
                    ' through negDocumento's default is written as "NFCE". NUMNF and SERIENF are
                    ' copied from the header.
                    lstParametros.AddRange({New clsParametrosDados("@MODELO", If(.Modelo = "", p_strModelo, .Modelo)), New clsParametrosDados("@NUMNF", CInt(Val(p_objDocumento.Numnf))),
                        New clsParametrosDados("@SERIENF", p_objDocumento.Serienf), New clsParametrosDados("@NUMNFE", .Numnfe), New clsParametrosDados("@DATANFE", .Datanfe),
                        New clsParametrosDados("@HORANFE", .Horanfe), New clsParametrosDados("@STTRNFE", .Sttrnfe)})
                    objDados.sbExecutaComando(Comando, True, lstParametros)
                End With
            End With
            ' The commit comes only after all four tables are written; the value returned is the
            ' number from fnProximoSeq.
            objDados.sbFazCommit()
            Return intSeq
        Catch ex As Exception
            Try
                ' A failing rollback is ignored, so the caller receives the original exception
                ' rather than the rollback error.
                objDados.sbFazRollback()
            Catch
            End Try
            Throw ex
        End Try
    End Function
End Class
