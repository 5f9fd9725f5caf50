Imports BancoDados
''' <summary>
''' MariaDB form of the slip query: concat for + and CONVERT(VARCHAR, ...) on strings; the keys go as
''' parameters. The row it gives is read by repBoleto.fnGererBoleto as before.
''' </summary>
Public Class repBoleto_MySql
    Inherits repBoleto

    ''' <summary>
    ''' Returns the DataSet from objDados.fnExecutaComando for one title, with issuing company,
    ''' customer, slip, bank account and bank charging settings in each result row.
    ''' </summary>
    Protected Overrides Function fnConsultaBoleto(ByVal objDados As Dados, ByVal p_strIdTitulo As String, ByVal p_strEmpresa As String) As DataSet
        Dim strComando As String
        Dim objParametros As New List(Of clsParametrosDados)

        strComando = "SELECT " & vbNewLine
        strComando &= " T2.CNPJCPF AS 'CNPJ_EMPRESA'," & vbNewLine
        strComando &= " T2.RAZSOCIAL AS 'RAZSOCIAL_EMPRESA'," & vbNewLine
        ' The address is built from street, number, district, "CEP:" with the zip, city and UF;
        ' with MySQL's CONCAT, a NULL in any part makes the whole address NULL.
        strComando &= " CONCAT(RTRIM(LTRIM(T2.ENDERECO)), ', ', T2.NUMERO, ' - ', RTRIM(LTRIM(T2.BAIRRO)), ' - ', 'CEP:', RTRIM(LTRIM(T2.CEP)), ' - ', RTRIM(LTRIM(T2.CIDADE)), ' / ', T2.UF) AS 'ENDERECO_EMPRESA'," & vbNewLine
        strComando &= " T3.CNPJCPF AS 'CNPJCPF_CLIENTE'," & vbNewLine
        strComando &= " T3.RAZSOCIAL AS 'RAZSOCIAL_CLIENTE'," & vbNewLine
        strComando &= " CONCAT(RTRIM(LTRIM(T3.ENDERECO)), ', ', T3.NUMERO, ' - ', RTRIM(LTRIM(T3.BAIRRO)), ' - ', 'CEP:', RTRIM(LTRIM(T3.CEP)), ' - ', RTRIM(LTRIM(T3.CIDADE)), ' / ', T3.UF) AS 'ENDERECO_CLIENTE', " & vbNewLine
        strComando &= " T5.CODBCO, T4.LINHADIG, T4.CODBARRA, T4.DTVENC, T5.CODAGE, T5.DIGAGE, T5.CODCTA, T5.DIGCTA, T4.NOSSONUM," & vbNewLine
        ' The slip's net value is returned under both VALOR_UNITARIO and VALOR_DOCUMENTO.
        strComando &= " T4.VALORLIQUIDO AS 'VALOR_UNITARIO'," & vbNewLine
        strComando &= " T4.VALORLIQUIDO AS 'VALOR_DOCUMENTO'," & vbNewLine
        strComando &= " T1.VALDESC, T6.VALMORA," & vbNewLine
        strComando &= " T1.DTEMISS AS 'DATA_DOCUMENTO'," & vbNewLine
        strComando &= " T1.VALOUTACR, " & vbNewLine
        strComando &= " T1.NUMTITULO AS 'NUMDOC'," & vbNewLine
        strComando &= " 'N' AS 'ACEITE'," & vbNewLine
        strComando &= " T4.DTEMISS AS 'DATA_PROCESSAMENTO'," & vbNewLine
        strComando &= " T6.CARTEIRA," & vbNewLine
        strComando &= " T6.MENSAGEM AS 'INSTRUCAO'," & vbNewLine
        strComando &= " t6.Especie," & vbNewLine
        ' Agency 1234 with digit 5 and account 678 with digit 9 give "1234-5/678-9".
        strComando &= " CONCAT(T5.CodAge, '-', T5.DigAge, '/', T5.CodCta, '-', T5.DigCta) AS 'CODCEDENTE'" & vbNewLine
        strComando &= " FROM" & vbNewLine
        strComando &= " SATBFIN_TITULO T1 " & vbNewLine
        ' The company row comes from the subquery on SATBCAD_EMPRES for @Empresa, not from the
        ' title. Every join is inner, so a title missing its customer, slip, bank account or bank
        ' charging row returns no rows.
        strComando &= " INNER JOIN SATBCAD_UNICO T2 ON T2.CODCADUNI = (SELECT CODCADUNI FROM SATBCAD_EMPRES WHERE EMPRESA = @Empresa)" & vbNewLine
        strComando &= " INNER JOIN SATBCAD_UNICO T3 ON T3.CODCADUNI = T1.CODCADUNI" & vbNewLine
        strComando &= " INNER JOIN SATBFIN_BOLETO T4 ON T4.IDTITULO = T1.IDTITULO" & vbNewLine
        strComando &= " INNER JOIN SATBCAD_BANCO T5 ON T5.IDCONTABAN = T1.IDBANCO" & vbNewLine
        ' T5 and T6 both join on the title's IDBANCO, so several T6 rows for one account produce
        ' one result row each.
        strComando &= " INNER JOIN SATBCAD_BANCO_COM T6 ON T6.IDCONTABAN = T1.IDBANCO" & vbNewLine
        strComando &= " WHERE T1.IDTITULO = @IdTitulo"
        ' Both keys go as parameters named as in the command, as the strings received.
        objParametros.Add(New clsParametrosDados("@Empresa", p_strEmpresa))
        objParametros.Add(New clsParametrosDados("@IdTitulo", p_strIdTitulo))

        Return objDados.fnExecutaComando(strComando, objParametros)
    End Function
End Class
