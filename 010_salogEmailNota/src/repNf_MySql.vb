Imports BancoDados

''' <summary>
''' Only the limited fnConsultaTodos is overridden here. Anything else comes from
''' repNf_SqlServer unchanged and runs against the MySQL connection opened below.
''' </summary>
Friend Class repNf_MySql
    Inherits repNf_SqlServer

#Region "Construtores"

    ''' <summary>
    ''' Leaves objDados unassigned. Only a derived class that sets it afterwards can run queries
    ''' through this path.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        ' The base parameterless constructor runs first, so the objDados assigned afterwards is
        ' the field the queries in this class send their SQL through.
        MyBase.New()

        Try
            ' The arguments are the same as for the SQL Server repository, but
            ' enmTipoBanco.MySql makes Dados open a MySQL connection. p_intIdConexao is passed
            ' through as given.
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ee As Exception
            ' Rethrows the same exception object, so a failed connection setup reaches the caller
            ' as the exception Dados raised.
            Throw ee
        End Try
    End Sub

    ''' <summary>
    ''' Same as the constructor above but without a connection id; which Dados overload is called is
    ''' the only difference.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        MyBase.New()

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

#End Region

#Region "INf"

    ''' <summary>
    ''' MySQL has no TOP, so the row limit becomes LIMIT offset, count. For example, a limit of
    ''' 50 gives LIMIT 0, 50: rows 1 to 50.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basNf)
        ' Every name in this list must exist in NotaFiscal; otherwise MySQL rejects the whole
        ' statement, and the error comes back through the Else branch below.
        Try
            Comando = "Select" & vbNewLine
            Comando &= " DataEmissao," & vbNewLine
            Comando &= " HoraEmissao," & vbNewLine
            Comando &= " Competencia," & vbNewLine
            Comando &= " NumNFSe," & vbNewLine
            Comando &= " CodigoVerificacao," & vbNewLine
            Comando &= " NumRPS," & vbNewLine
            Comando &= " SerieRPS," & vbNewLine
            Comando &= " Tipo," & vbNewLine
            Comando &= " BaseICMS," & vbNewLine
            Comando &= " IssRetido," & vbNewLine
            Comando &= " ValISS," & vbNewLine
            Comando &= " BaseISS," & vbNewLine
            Comando &= " aliqiss," & vbNewLine
            Comando &= " ValorLiquidoNFSe," & vbNewLine
            Comando &= " ValRetPis," & vbNewLine
            Comando &= " ValRetCofins," & vbNewLine
            Comando &= " ValRetINSS," & vbNewLine
            Comando &= " ValRetIR," & vbNewLine
            Comando &= " ValRetCSLL," & vbNewLine
            Comando &= " Deducoes," & vbNewLine
            Comando &= " PerRetPis," & vbNewLine
            Comando &= " PerRetCofins," & vbNewLine
            Comando &= " PerRetINSS," & vbNewLine
            Comando &= " PerRetIR," & vbNewLine
            Comando &= " PerRetCSLL," & vbNewLine
            Comando &= " PerRetISS," & vbNewLine
            Comando &= " ValRetISS," & vbNewLine
            Comando &= " CodCNAE," & vbNewLine
            Comando &= " Descricao," & vbNewLine
            Comando &= " CNPJ," & vbNewLine
            Comando &= " InscMunicipal," & vbNewLine
            Comando &= " RazSocialEmpresa," & vbNewLine
            Comando &= " EnderecoEmpresa," & vbNewLine
            Comando &= " NumeroEmpresa," & vbNewLine
            Comando &= " complementoEmpresa," & vbNewLine
            Comando &= " BairroEmpresa," & vbNewLine
            Comando &= " CidadeEmpresa," & vbNewLine
            Comando &= " UFEmpresa," & vbNewLine
            Comando &= " CEPEmpresa," & vbNewLine
            Comando &= " telefoneEmpresa," & vbNewLine
            Comando &= " email1Empresa," & vbNewLine
            Comando &= " cgccpf," & vbNewLine
            Comando &= " RazSocialCliente," & vbNewLine
            Comando &= " Endereco," & vbNewLine
            Comando &= " Numero," & vbNewLine
            Comando &= " Complemento," & vbNewLine
            Comando &= " Bairro," & vbNewLine
            Comando &= " Cidade," & vbNewLine
            Comando &= " UF," & vbNewLine
            Comando &= " CEP," & vbNewLine
            Comando &= " telefoneEMP," & vbNewLine
            Comando &= " Email1" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " NotaFiscal" & vbNewLine
            ' p_intLimite is an Integer, so concatenating it can only add a number to the
            ' text.
            Comando &= " LIMIT 0, " & p_intLimite

            ' With no filter and no ORDER BY, MySQL decides which rows fall inside the limit.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ee As ExcecaoBancoDados
            ' Dados reports an empty result as RegistroNaoEncontrado. Turning that into an
            ' empty list lets callers get zero invoices instead of an exception.
            If ee.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNf)
            Else
                ' Other database errors are rethrown as a plain Exception with "code -
                ' message" text. From here on, callers can no longer catch ExcecaoBancoDados.
                Throw New Exception(ee.Codigo & " - " & ee.Mensagem)
            End If
        Catch ee As Exception
            ' Errors that are not database errors pass through with their original type.
            Throw ee
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' MariaDB form of the invoice header: concat builds the two phone numbers, which + turns into
    ''' numbers there; the keys go as parameters.
    ''' </summary>
    Public Overrides Function fnConsulta01(ByVal p_NumEmpresa As String, ByVal p_NumDoc As String) As List(Of basNf)
        Try
            Dim objParametros As New List(Of clsParametrosDados)
            ' Reads one invoice header by company and sequence, with tbdoc as the driving table.
            ' Every inner join must find a match, or the invoice yields no row at all. The CNAE
            ' description and the two e-mail addresses are optional and come back NULL when they
            ' are missing.
            Comando = "select" & vbCrLf
            Comando += " dne.DataNFE as DataEmissao," & vbCrLf
            Comando += " dne.HoraNFE as HoraEmissao," & vbCrLf
            ' Competencia is the first six characters of DataNFE, so its value depends on the text
            ' form in which DataNFE is stored.
            Comando += " left(dne.datanfe,6) as 'Competencia'," & vbCrLf
            Comando += " dne.NumNfe as 'NumNFSe'," & vbCrLf
            Comando += " dne.NumProOK as 'CodigoVerificacao'," & vbCrLf
            Comando += " dne.NumNF as 'NumRPS'," & vbCrLf
            Comando += " dne.SerieNF as 'SerieRPS'," & vbCrLf
            Comando += " 1 as 'Tipo'," & vbCrLf
            Comando += " doc.VALTOTNOTA," & vbCrLf
            ' IssRetido is 1 when ISS was withheld and 2 otherwise; a zero, negative or NULL
            ' ValRetISS all give 2, because NULL > 0 is not true.
            Comando += " Case when dnf.ValRetISS > 0 then 1 else 2 end as IssRetido," & vbCrLf
            Comando += " dnf.ValISS," & vbCrLf
            Comando += " dnf.BaseISS," & vbCrLf
            Comando += " dnf.aliqiss," & vbCrLf
            ' The net value is the note total less the six withheld amounts. For example, 1000 -
            ' 30 (Cofins) - 6.50 (Pis) - 15 (IR) - 10 (CSLL) - 0 - 0 gives 938.50. If any of these
            ' amounts is NULL, the whole result is NULL.
            Comando += " doc.ValTotNota-dnf.ValRetCofins-dnf.ValRetPis-dnf.ValRetIR-dnf.ValRetCSLL-dnf.ValRetINSS-dnf.ValRetISS as 'ValorLiquidoNFSe'," & vbCrLf
            Comando += " dnf.ValRetPis," & vbCrLf
            Comando += " dnf.ValRetCofins," & vbCrLf
            Comando += " dnf.ValRetINSS," & vbCrLf
            Comando += " dnf.ValRetIR," & vbCrLf
            Comando += " dnf.ValRetCSLL," & vbCrLf
            Comando += " 0 as 'Deducoes'," & vbCrLf
            Comando += " dnf.PerRetPis," & vbCrLf
            Comando += " dnf.PerRetCofins," & vbCrLf
            Comando += " dnf.PerRetINSS," & vbCrLf
            Comando += " dnf.PerRetIR," & vbCrLf
            Comando += " dnf.PerRetCSLL," & vbCrLf
            Comando += " dnf.PerRetISS," & vbCrLf
            Comando += " dnf.ValRetISS," & vbCrLf
            Comando += " pnf.CodCNAE," & vbCrLf
            Comando += " cne.Descricao," & vbCrLf
            Comando += " par.cgc as 'CNPJ'," & vbCrLf
            Comando += " RTRIM(LTRIM(par.inscmun)) as InscMunicipal," & vbCrLf
            Comando += " par.RazSocial as 'RazSocialEmpresa'," & vbCrLf
            Comando += " par.Endereco as 'EnderecoEmpresa'," & vbCrLf
            Comando += " par.Numero as 'NumeroEmpresa'," & vbCrLf
            Comando += " par.complemento as 'complementoEmpresa'," & vbCrLf
            Comando += " par.Bairro as 'BairroEmpresa'," & vbCrLf
            Comando += " par.Cidade as 'CidadeEmpresa'," & vbCrLf
            Comando += " par.UF as 'UFEmpresa'," & vbCrLf
            Comando += " par.CEP as 'CEPEmpresa'," & vbCrLf
            Comando += " par.InscRedCom," & vbCrLf
            ' Formats the company phone as (DDD)xxxx-xxxx from characters 1 to 4 and 5 to 8 of the
            ' trimmed number, so '11' and '12345678' give '(11)1234-5678' and any digits past the
            ' eighth are dropped. CONCAT yields NULL if DDD1 or Telefone1 is NULL.
            Comando += " concat('(', rtrim(ltrim(par.DDD1)), ')', substring(rtrim(ltrim(par.Telefone1)),1,4), '-', substring(rtrim(ltrim(par.Telefone1)),5,4)) as 'telefoneEmpresa'," & vbCrLf
            Comando += " cad1.email1 as 'email1Empresa'," & vbCrLf
            Comando += " cli.cgccpf," & vbCrLf
            Comando += " cli.RazSocial," & vbCrLf
            Comando += " cli.Endereco," & vbCrLf
            Comando += " cli.Numero," & vbCrLf
            Comando += " cli.Complemento," & vbCrLf
            Comando += " cli.Bairro," & vbCrLf
            Comando += " cli.Cidade," & vbCrLf
            Comando += " cli.UF," & vbCrLf
            Comando += " cli.CEP," & vbCrLf
            Comando += " cli.InscMun," & vbCrLf
            Comando += " cli.InscRedCom as InscRedComCliente," & vbCrLf
            ' The customer phone takes up to five characters after the hyphen, so a nine-digit
            ' '912345678' with DDD '21' gives '(21)9123-45678', while an eight-digit number comes
            ' out in the same form as the company's.
            Comando += " concat('(', rtrim(ltrim(cli.DDD1)), ')', substring(rtrim(ltrim(cli.Telefone1)),1,4), '-', substring(rtrim(ltrim(cli.Telefone1)),5,5)) as telefoneEMP," & vbCrLf
            Comando += " cad2.Email1" & vbCrLf
            Comando += "from tbdoc doc" & vbCrLf
            Comando += " inner join tbdocne dne on doc.Empresa = dne.empresa and doc.seq = dne.seq" & vbCrLf
            Comando += " inner join tbdocnf dnf on doc.empresa = dnf.empresa and doc.seq = dnf.Seq " & vbCrLf
            Comando += " inner join tbpnf   pnf on doc.Empresa = pnf.Empresa and doc.tpmov = pnf.codigo" & vbCrLf
            Comando += " left join TBCNAE   cne on pnf.CodCNAE = cne.CodCNAE" & vbCrLf
            Comando += " inner join tbpar   par on doc.Empresa = par.Empresa" & vbCrLf
            ' The company e-mail comes from the tbcad row whose Codigo equals the company number
            ' and whose Tipo is 5; if several rows match, the header row is repeated once for each
            ' match.
            Comando += " left join tbcad   cad1 on par.Empresa = cad1.Codigo And cad1.Tipo = 5" & vbCrLf
            Comando += " inner join tbcli   cli on doc.Empresa = cli.Empresa and doc.CodFc = cli.CodCliente" & vbCrLf
            ' The customer e-mail uses Tipo 1 and matches on both company and customer code;
            ' duplicate matches here also multiply the returned rows.
            Comando += " left join tbcad   cad2 on cli.Empresa = cad2.Empresa and cli.CodCliente = cad2.Codigo and cad2.Tipo = 1" & vbCrLf
            Comando += " where doc.empresa = @Empresa and doc.seq = @Seq" & vbCrLf
            ' Both keys are bound as strings, exactly as received, and parameters keep their
            ' values out of the SQL text.
            objParametros.Add(New clsParametrosDados("@Empresa", p_NumEmpresa))
            objParametros.Add(New clsParametrosDados("@Seq", p_NumDoc))
            ' Exceptions of other types are not caught in this method and propagate unchanged.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando, objParametros))
        Catch ex As ExcecaoBancoDados
            ' Only the Inexistente code becomes an empty list here; RegistroNaoEncontrado, which
            ' fnConsultaTodos treats as an empty result, falls to the Else branch and is rethrown
            ' as a plain Exception.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then
                Retorno = New List(Of basNf)
            Else
                ' CStr turns the code into text before the join, and the message keeps the same
                ' 'code - message' form as fnConsultaTodos.
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        End Try
        Return Retorno
    End Function

#End Region
End Class
