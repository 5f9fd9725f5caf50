' Builds the data for one bank payment slip, a boleto, from a title id and a company code.
' fnConsultaBoleto reads the title, the company and the client, the slip record and the bank
' account in one SQL query. fnGererBoleto then copies the first row into a single
' quasaRel.basDadosBoletoSimples entry and the slip header, formatting CPF/CNPJ, dates and money
' through Globais. Both arguments are escaped by fnEscapaSql before they are placed in the SQL
' text.
Imports BancoDados
Imports sa_glo_FuncoesGlobais
Public Class repBoleto

    ''' <summary>
    ''' Opens a new Dados with its default constructor, runs the query and reads every field from
    ''' row 0 of table 0. The query must therefore return at least one row, or the row access throws
    ''' and the exception reaches the caller. The retorno.Dados list gets exactly one entry.
    ''' </summary>
    Public Function fnGererBoleto(ByVal p_strIdTitulo As String, ByVal p_strEmpresa As String) As quasaRel.basBoletoSimples
        Try
            Dim objDados As New Dados()
            Dim dtsLista As New DataSet
            Dim retorno As New quasaRel.basBoletoSimples

            dtsLista = fnConsultaBoleto(objDados, p_strIdTitulo, p_strEmpresa)

            ' Recibo and Sacador fields that share a column get the same value. VALOR_UNITARIO and
            ' VALOR_DOCUMENTO both come from T4.VALORLIQUIDO. The late-fee field is formatted from
            ' the constant zero rather than from a query column.
            retorno.Dados.Add(New quasaRel.basDadosBoletoSimples With {
                              .PagadorSacador = dtsLista.Tables(0).Rows(0).Item("RAZSOCIAL_CLIENTE").ToString.Trim & " - " & Globais.fnFormataCPFouCNPJ(dtsLista.Tables(0).Rows(0).Item("CNPJCPF_CLIENTE").ToString.Trim),
                              .PagadorPagador = dtsLista.Tables(0).Rows(0).Item("RAZSOCIAL_CLIENTE").ToString.Trim & " - " & Globais.fnFormataCPFouCNPJ(dtsLista.Tables(0).Rows(0).Item("CNPJCPF_CLIENTE").ToString.Trim),
                              .EnderecoPagador = dtsLista.Tables(0).Rows(0).Item("ENDERECO_CLIENTE").ToString.Trim,
                              .CodigoBanco = dtsLista.Tables(0).Rows(0).Item("CODBCO").ToString.Trim,
                              .LinhaDigitavel = dtsLista.Tables(0).Rows(0).Item("LINHADIG").ToString.Trim,
                              .CodigoDeBarras0 = dtsLista.Tables(0).Rows(0).Item("CODBARRA").ToString.Trim,
                              .VencimentoRecibo = Globais.fnFormatarData(dtsLista.Tables(0).Rows(0).Item("DTVENC").ToString.Trim),
                              .VencimentoSacador = Globais.fnFormatarData(dtsLista.Tables(0).Rows(0).Item("DTVENC").ToString.Trim),
                              .AgenciaCodigoBeneficiarioRecibo = dtsLista.Tables(0).Rows(0).Item("CODCEDENTE").ToString.Trim,
                              .AgenciaCodigoBeneficiarioSacador = dtsLista.Tables(0).Rows(0).Item("CODCEDENTE").ToString.Trim,
                              .NossoNumeroRecibo = dtsLista.Tables(0).Rows(0).Item("NOSSONUM").ToString.Trim,
                              .NossoNumeroSacador = dtsLista.Tables(0).Rows(0).Item("NOSSONUM").ToString.Trim,
                              .CarteiraSacador = dtsLista.Tables(0).Rows(0).Item("CARTEIRA").ToString.Trim,
                              .EspecieSacador = "R$",
                              .QuantidadeSacador = "",
                              .ValorUnitarioSacador = "",
                              .ValorDocumentoRecibo = Globais.fnFormataValorMonetario(dtsLista.Tables(0).Rows(0).Item("VALOR_UNITARIO").ToString.Trim, True, False),
                              .ValorDocumentoSacador = Globais.fnFormataValorMonetario(dtsLista.Tables(0).Rows(0).Item("VALOR_DOCUMENTO").ToString.Trim, True, False),
                              .ValorDescontoSacador = Globais.fnFormataValorMonetario(dtsLista.Tables(0).Rows(0).Item("VALDESC").ToString.Trim, True, False),
                              .ValorMoraSacador = Globais.fnFormataValorMonetario(0.00, True, False),
                              .DataDocumentoSacador = Globais.fnFormatarData(dtsLista.Tables(0).Rows(0).Item("DATA_DOCUMENTO").ToString.Trim),
                              .ValorAcrescimoSacador = Globais.fnFormataValorMonetario(dtsLista.Tables(0).Rows(0).Item("VALOUTACR").ToString.Trim, True, False),
                              .AceiteSacador = dtsLista.Tables(0).Rows(0).Item("ACEITE").ToString.Trim,
                              .DataProcesamentoSacador = Globais.fnFormatarData(dtsLista.Tables(0).Rows(0).Item("DATA_PROCESSAMENTO").ToString.Trim),
                              .CodigoBanco2 = dtsLista.Tables(0).Rows(0).Item("CODBCO").ToString.Trim,
                              .NumeroDocumentoRecibo = dtsLista.Tables(0).Rows(0).Item("NUMDOC").ToString.Trim,
                              .NumeroDocumentoSacador = dtsLista.Tables(0).Rows(0).Item("NUMDOC").ToString.Trim,
                              .ValorCobradoSacador = Globais.fnFormataValorMonetario(dtsLista.Tables(0).Rows(0).Item("VALOR_UNITARIO").ToString.Trim, True, False),
                              .EspecieDocumentoSacador = dtsLista.Tables(0).Rows(0).Item("Especie").ToString.Trim,
                              .InstrucoesSacador = dtsLista.Tables(0).Rows(0).Item("INSTRUCAO").ToString.Trim,
                              .InstrucoesPagador = ""
                              })

            ' The header's beneficiary data comes from the company row (T2) that the company code
            ' selected, not from the client.
            retorno.Cabecalho.SubsBeneficiarioCNPJ = dtsLista.Tables(0).Rows(0).Item("CNPJ_EMPRESA").ToString.Trim
            retorno.Cabecalho.SubsBeneficiarioEndereco = dtsLista.Tables(0).Rows(0).Item("ENDERECO_EMPRESA").ToString.Trim
            retorno.Cabecalho.SubsBeneficiarioNome = dtsLista.Tables(0).Rows(0).Item("RAZSOCIAL_EMPRESA").ToString.Trim

            Return retorno
        Catch ee As Exception
            Throw ee
        End Try
    End Function

    ''' <summary>
    ''' Reads the one row of the slip: title, company, client, slip record and bank account.
    ''' </summary>
    Protected Overridable Function fnConsultaBoleto(ByVal objDados As Dados, ByVal p_strIdTitulo As String, ByVal p_strEmpresa As String) As DataSet
        Dim strComando As String

        strComando = "SELECT " & vbNewLine
        strComando &= " T2.CNPJCPF AS 'CNPJ_EMPRESA'," & vbNewLine
        strComando &= " T2.RAZSOCIAL AS 'RAZSOCIAL_EMPRESA'," & vbNewLine
        ' Builds a one-line address in SQL as "street, number - district - CEP:zip - city / UF".
        ' CONVERT turns the numeric NUMERO into text so it can be concatenated.
        strComando &= " RTRIM(LTRIM(T2.ENDERECO)) + ', ' + CONVERT(VARCHAR,T2.NUMERO) + ' - ' + RTRIM(LTRIM(T2.BAIRRO)) + ' - ' + 'CEP:' + '" & "'" & " + RTRIM(LTRIM(T2.CEP)) + ' - ' + RTRIM(LTRIM(T2.CIDADE)) + ' / ' + T2.UF AS 'ENDERECO_EMPRESA'," & vbNewLine
        strComando &= " T3.CNPJCPF AS 'CNPJCPF_CLIENTE'," & vbNewLine
        strComando &= " T3.RAZSOCIAL AS 'RAZSOCIAL_CLIENTE'," & vbNewLine
        strComando &= " RTRIM(LTRIM(T3.ENDERECO)) + ', ' + CONVERT(VARCHAR,T3.NUMERO) + ' - ' + RTRIM(LTRIM(T3.BAIRRO)) + ' - ' + 'CEP:' + '" & "'" & " + RTRIM(LTRIM(T3.CEP)) + ' - ' + RTRIM(LTRIM(T3.CIDADE)) + ' / ' + T3.UF AS 'ENDERECO_CLIENTE', " & vbNewLine
        strComando &= " T5.CODBCO, " & vbNewLine
        strComando &= " T4.LINHADIG," & vbNewLine
        strComando &= " T4.CODBARRA," & vbNewLine
        strComando &= " T4.DTVENC," & vbNewLine
        strComando &= " T5.CODAGE," & vbNewLine
        strComando &= " T5.DIGAGE," & vbNewLine
        strComando &= " T5.CODCTA," & vbNewLine
        strComando &= " T5.DIGCTA," & vbNewLine
        strComando &= " T4.NOSSONUM," & vbNewLine
        strComando &= " T4.VALORLIQUIDO AS 'VALOR_UNITARIO'," & vbNewLine
        strComando &= " T4.VALORLIQUIDO AS 'VALOR_DOCUMENTO'," & vbNewLine
        strComando &= " T1.VALDESC," & vbNewLine
        strComando &= " T6.VALMORA," & vbNewLine
        strComando &= " T1.DTEMISS AS 'DATA_DOCUMENTO'," & vbNewLine
        strComando &= " T1.VALOUTACR, " & vbNewLine
        strComando &= " T1.NUMTITULO AS 'NUMDOC'," & vbNewLine
        strComando &= " 'N' AS 'ACEITE'," & vbNewLine
        strComando &= " T4.DTEMISS AS 'DATA_PROCESSAMENTO'," & vbNewLine
        strComando &= " T6.CARTEIRA," & vbNewLine
        strComando &= " T6.MENSAGEM AS 'INSTRUCAO'," & vbNewLine
        strComando &= " t6.Especie,"
        ' Joins agency and account with their check digits. For example, CodAge 1234, DigAge 5,
        ' CodCta 67890 and DigCta 1 give "1234-5/67890-1", which fills both beneficiary-code
        ' fields.
        strComando &= " T5.CodAge + '-' + T5.DigAge + '/' + T5.CodCta +  '-' + T5.DigCta AS 'CODCEDENTE'" & vbNewLine

        strComando &= " FROM" & vbNewLine
        strComando &= " SATBFIN_TITULO T1 " & vbNewLine
        ' The company row is not joined to the title. It is found by looking up the company code's
        ' CODCADUNI in SATBCAD_EMPRES, so the subquery must yield a single value.
        strComando &= " INNER JOIN SATBCAD_UNICO T2 ON T2.CODCADUNI = (SELECT CODCADUNI FROM SATBCAD_EMPRES WHERE EMPRESA = '" & fnEscapaSql(p_strEmpresa) & "')" & vbNewLine
        strComando &= " INNER JOIN SATBCAD_UNICO T3 ON T3.CODCADUNI = T1.CODCADUNI" & vbNewLine
        strComando &= " INNER JOIN SATBFIN_BOLETO T4 ON T4.IDTITULO = T1.IDTITULO" & vbNewLine
        strComando &= " INNER JOIN SATBCAD_BANCO T5 ON T5.IDCONTABAN = T1.IDBANCO" & vbNewLine
        ' T5 and T6 both join on the title's bank account. Each matching T6 row produces its own
        ' result row, and only the first one is used.
        strComando &= " INNER JOIN SATBCAD_BANCO_COM T6 ON T6.IDCONTABAN = T1.IDBANCO" & vbNewLine
        strComando &= " WHERE T1.IDTITULO = '" & fnEscapaSql(p_strIdTitulo) & "'"

        Return objDados.fnExecutaComando(strComando)
    End Function

    Private Shared Function fnEscapaSql(ByVal p_strValor As String) As String
        ' Doubles each single quote so the value stays inside its quoted SQL literal, e.g. D'Avila
        ' becomes D''Avila.
        Return Convert.ToString(p_strValor).Replace("'", "''")
    End Function
End Class
