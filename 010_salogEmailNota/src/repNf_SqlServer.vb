' Reads and writes electronic service invoice records in SQL Server through a Dados connection
' wrapper from BancoDados, and exposes them as basNf objects. Each query method builds its SQL
' text in the shared Comando field, runs it with fnExecutaComando, and hands the resulting DataSet
' to fnMontaRetorno, which turns every row into a basNf with string properties. sbAlterar and
' sbInserir build UPDATE and INSERT statements against NotaFiscal, run them with sbExecutaComando,
' and then call sbFazCommit. Every text value goes through fnTextoSql before it is placed inside
' single quotes. Dispose closes the connection and discards any error from doing so.
Imports BancoDados

Friend Class repNf_SqlServer
    Implements INf

    ''' <summary>
    ''' Connection wrapper that every query and command goes through; the public constructors create
    ''' it for SQL Server, while the protected constructor leaves it Nothing for a subclass to
    ''' assign before any other call.
    ''' </summary>
    Protected objDados As Dados
    ''' <summary>
    ''' Holds the SQL text of the call in progress; each method overwrites it from scratch, so one
    ''' instance can serve only one call at a time.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Holds the list built by the most recent query, which is also the value that query returns.
    ''' </summary>
    Protected Retorno As List(Of basNf)

    ''' <summary>
    ''' Creates no connection; a subclass using this constructor must set objDados itself, or every
    ''' later method fails on a Nothing reference.
    ''' </summary>
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Opens a SQL Server connection through Dados and passes p_intIdConexao to it unchanged; any
    ''' failure from Dados is rethrown to the caller.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)

        Try

            objDados = New Dados(p_strServidor, _
                    p_strBanco, _
                    p_strUsuario, _
                    p_strSenha, _
                    Dados.enmTipoBanco.SqlServer, _
                    p_intIdConexao)

        Catch ex As Exception
            ' Rethrows so that a connection failure stops construction rather than leaving
            ' objDados unset.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same as the constructor above but uses the Dados overload without a connection id.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try

            objDados = New Dados(p_strServidor, _
                                p_strBanco, _
                                p_strUsuario, _
                                p_strSenha, _
                                Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Closes the database through sbFechaBanco; any exception, including a NullReferenceException
    ''' when objDados was never set, is discarded, so Dispose does not throw.
    ''' </summary>
    Public Sub Dispose() Implements INf.Dispose

        Try

            objDados.sbFechaBanco()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns every NotaFiscal row without a filter or an ordering, mapped through fnMontaRetorno.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As System.Collections.Generic.List(Of basNf) _
        Implements INf.fnConsultaTodos

        Try
            ' Each column name ends with vbCrLf, so the statement is sent as one column per line;
            ' the last column, Email1, has no trailing comma before From.
            Comando = "Select" & vbCrLf
            Comando += " DataEmissao," & vbCrLf
            Comando += " HoraEmissao," & vbCrLf
            Comando += " Competencia," & vbCrLf
            Comando += " NumNFSe," & vbCrLf
            Comando += " CodigoVerificacao," & vbCrLf
            Comando += " NumRPS," & vbCrLf
            Comando += " SerieRPS," & vbCrLf
            Comando += " Tipo," & vbCrLf
            Comando += " BaseICMS," & vbCrLf
            Comando += " IssRetido," & vbCrLf
            Comando += " ValISS," & vbCrLf
            Comando += " BaseISS," & vbCrLf
            Comando += " aliqiss," & vbCrLf
            Comando += " ValorLiquidoNFSe," & vbCrLf
            Comando += " ValRetPis," & vbCrLf
            Comando += " ValRetCofins," & vbCrLf
            Comando += " ValRetINSS," & vbCrLf
            Comando += " ValRetIR," & vbCrLf
            Comando += " ValRetCSLL," & vbCrLf
            Comando += " Deducoes," & vbCrLf
            Comando += " PerRetPis," & vbCrLf
            Comando += " PerRetCofins," & vbCrLf
            Comando += " PerRetINSS," & vbCrLf
            Comando += " PerRetIR," & vbCrLf
            Comando += " PerRetCSLL," & vbCrLf
            Comando += " PerRetISS," & vbCrLf
            Comando += " ValRetISS," & vbCrLf
            Comando += " CodCNAE," & vbCrLf
            Comando += " Descricao," & vbCrLf
            Comando += " CNPJ," & vbCrLf
            Comando += " InscMunicipal," & vbCrLf
            Comando += " RazSocialEmpresa," & vbCrLf
            Comando += " EnderecoEmpresa," & vbCrLf
            Comando += " NumeroEmpresa," & vbCrLf
            Comando += " complementoEmpresa," & vbCrLf
            Comando += " BairroEmpresa," & vbCrLf
            Comando += " CidadeEmpresa," & vbCrLf
            Comando += " UFEmpresa," & vbCrLf
            Comando += " CEPEmpresa," & vbCrLf
            Comando += " telefoneEmpresa," & vbCrLf
            Comando += " email1Empresa," & vbCrLf
            Comando += " cgccpf," & vbCrLf
            Comando += " RazSocialCliente," & vbCrLf
            Comando += " Endereco," & vbCrLf
            Comando += " Numero," & vbCrLf
            Comando += " Complemento," & vbCrLf
            Comando += " Bairro," & vbCrLf
            Comando += " Cidade," & vbCrLf
            Comando += " UF," & vbCrLf
            Comando += " CEP," & vbCrLf
            Comando += " telefoneEMP," & vbCrLf
            Comando += " Email1" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " NotaFiscal"

            ' fnExecutaComando returns a DataSet whose first table fnMontaRetorno reads, so the
            ' selected columns must carry the names that fnMontaRetorno indexes.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados

            ' A not-found error (RegistroNaoEncontrado) is turned into an empty list instead of an error. Any other code
            ' becomes a plain Exception with the text "code - message", so callers can no longer
            ' catch ExcecaoBancoDados.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNf)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If

        Catch ex As Exception
            ' Errors that are not ExcecaoBancoDados, including those raised inside fnMontaRetorno,
            ' pass through unchanged.
            Throw ex
        End Try

        ' Either the mapped rows or, on a not-found error, a new empty list.
        Return Retorno

    End Function

    ''' <summary>
    ''' Same query as the parameterless overload, but capped at p_intLimite rows by SQL Server's TOP
    ''' clause.
    ''' </summary>
    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As System.Collections.Generic.List(Of basNf) _
        Implements INf.fnConsultaTodos

        Try
            ' The limit is turned into text with CStr, so 50 produces "Select Top 50"; a limit of
            ' 0 asks SQL Server for no rows, and no order is given, so which rows come back is up
            ' to the server.
            Comando = "Select Top " & CStr(p_intLimite) & vbCrLf
            Comando += " DataEmissao," & vbCrLf
            Comando += " HoraEmissao," & vbCrLf
            Comando += " Competencia," & vbCrLf
            Comando += " NumNFSe," & vbCrLf
            Comando += " CodigoVerificacao," & vbCrLf
            Comando += " NumRPS," & vbCrLf
            Comando += " SerieRPS," & vbCrLf
            Comando += " Tipo," & vbCrLf
            Comando += " BaseICMS," & vbCrLf
            Comando += " IssRetido," & vbCrLf
            Comando += " ValISS," & vbCrLf
            Comando += " BaseISS," & vbCrLf
            Comando += " aliqiss," & vbCrLf
            Comando += " ValorLiquidoNFSe," & vbCrLf
            Comando += " ValRetPis," & vbCrLf
            Comando += " ValRetCofins," & vbCrLf
            Comando += " ValRetINSS," & vbCrLf
            Comando += " ValRetIR," & vbCrLf
            Comando += " ValRetCSLL," & vbCrLf
            Comando += " Deducoes," & vbCrLf
            Comando += " PerRetPis," & vbCrLf
            Comando += " PerRetCofins," & vbCrLf
            Comando += " PerRetINSS," & vbCrLf
            Comando += " PerRetIR," & vbCrLf
            Comando += " PerRetCSLL," & vbCrLf
            Comando += " PerRetISS," & vbCrLf
            Comando += " ValRetISS," & vbCrLf
            Comando += " CodCNAE," & vbCrLf
            Comando += " Descricao," & vbCrLf
            Comando += " CNPJ," & vbCrLf
            Comando += " InscMunicipal," & vbCrLf
            Comando += " RazSocialEmpresa," & vbCrLf
            Comando += " EnderecoEmpresa," & vbCrLf
            Comando += " NumeroEmpresa," & vbCrLf
            Comando += " complementoEmpresa," & vbCrLf
            Comando += " BairroEmpresa," & vbCrLf
            Comando += " CidadeEmpresa," & vbCrLf
            Comando += " UFEmpresa," & vbCrLf
            Comando += " CEPEmpresa," & vbCrLf
            Comando += " telefoneEmpresa," & vbCrLf
            Comando += " email1Empresa," & vbCrLf
            Comando += " cgccpf," & vbCrLf
            Comando += " RazSocialCliente," & vbCrLf
            Comando += " Endereco," & vbCrLf
            Comando += " Numero," & vbCrLf
            Comando += " Complemento," & vbCrLf
            Comando += " Bairro," & vbCrLf
            Comando += " Cidade," & vbCrLf
            Comando += " UF," & vbCrLf
            Comando += " CEP," & vbCrLf
            Comando += " telefoneEMP," & vbCrLf
            Comando += " Email1" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " NotaFiscal"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados

            ' Not-found becomes an empty list and any other code becomes a plain Exception reading
            ' "code - message", as in the parameterless overload.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNf)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno

    End Function


    ''' <summary>
    ''' Builds one invoice view for a single document, identified by company and document sequence,
    ''' by joining the document tables with the company's settings and the customer's record.
    ''' </summary>
    Public Overridable Function fnConsulta01(ByVal p_NumEmpresa As String, ByVal p_NumDoc As String) As System.Collections.Generic.List(Of basNf) _
        Implements INf.fnConsulta01
        Try

            ' Every column is aliased so that the result carries the names fnMontaRetorno reads.
            Comando = "select" & vbCrLf
            Comando += " dne.DataNFE as DataEmissao," & vbCrLf
            Comando += " dne.HoraNFE as HoraEmissao," & vbCrLf
            ' Competencia is the first six characters of DataNFE; a shorter value comes back
            ' whole.
            Comando += " left(dne.datanfe,6) as 'Competencia'," & vbCrLf
            Comando += " dne.NumNfe as 'NumNFSe'," & vbCrLf
            Comando += " dne.NumProOK as 'CodigoVerificacao'," & vbCrLf
            Comando += " dne.NumNF as 'NumRPS'," & vbCrLf
            Comando += " dne.SerieNF as 'SerieRPS'," & vbCrLf
            ' Tipo is always the literal 1 for rows from this query.
            Comando += " 1 as 'Tipo'," & vbCrLf
            Comando += " doc.VALTOTNOTA," & vbCrLf
            ' IssRetido is 1 when the ISS retention is above zero and 2 otherwise; a NULL
            ' ValRetISS fails the comparison and also yields 2.
            Comando += " Case when dnf.ValRetISS > 0 then 1 else 2 end as IssRetido," & vbCrLf
            Comando += " dnf.ValISS," & vbCrLf
            Comando += " dnf.BaseISS," & vbCrLf
            Comando += " dnf.aliqiss," & vbCrLf
            ' Net value is the note total minus the six retentions, for example 1000 - 30 - 6.5 -
            ' 15 - 10 - 0 - 50 = 888.5; if any operand is NULL the whole result is NULL and ends
            ' up as an empty string.
            Comando += " doc.ValTotNota-dnf.ValRetCofins-dnf.ValRetPis-dnf.ValRetIR-dnf.ValRetCSLL-dnf.ValRetINSS-dnf.ValRetISS as 'ValorLiquidoNFSe'," & vbCrLf
            Comando += " dnf.ValRetPis," & vbCrLf
            Comando += " dnf.ValRetCofins," & vbCrLf
            Comando += " dnf.ValRetINSS," & vbCrLf
            Comando += " dnf.ValRetIR," & vbCrLf
            Comando += " dnf.ValRetCSLL," & vbCrLf
            ' Deducoes is always the literal 0 here.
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
            ' Leading and trailing spaces are stripped from the municipal registration.
            Comando += " RTRIM(LTRIM(par.inscmun)) as InscMunicipal," & vbCrLf
            Comando += " par.RazSocial as 'RazSocialEmpresa'," & vbCrLf
            Comando += " par.Endereco as 'EnderecoEmpresa'," & vbCrLf
            Comando += " par.Numero as 'NumeroEmpresa'," & vbCrLf
            Comando += " par.complemento as 'complementoEmpresa'," & vbCrLf
            Comando += " par.Bairro as 'BairroEmpresa'," & vbCrLf
            Comando += " par.Cidade as 'CidadeEmpresa'," & vbCrLf
            Comando += " par.UF as 'UFEmpresa'," & vbCrLf
            Comando += " par.CEP as 'CEPEmpresa'," & vbCrLf
            ' The client's cli.InscRedCom below comes back as InscRedComCliente.
            Comando += " par.InscRedCom," & vbCrLf
            ' Builds the company phone from the trimmed area code and the first eight characters
            ' of the trimmed number, so DDD 11 with 12345678 gives (11)1234-5678; extra digits
            ' beyond eight are dropped.
            Comando += " '(' + rtrim(ltrim(par.DDD1))+ ')' + substring(rtrim(ltrim(par.Telefone1)),1,4) + '-' + substring(rtrim(ltrim(par.Telefone1)),5,4) as 'telefoneEmpresa'," & vbCrLf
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
            ' The customer phone keeps five characters after the hyphen, so 11 with 123456789
            ' gives (11)1234-56789; under SQL Server's default setting a NULL area code or number
            ' makes the whole value NULL.
            Comando += " '(' + rtrim(ltrim(cli.DDD1))+ ')' + substring(rtrim(ltrim(cli.Telefone1)),1,4) + '-' + substring(rtrim(ltrim(cli.Telefone1)),5,5) as telefoneEMP," & vbCrLf
            Comando += " cad2.Email1" & vbCrLf
            ' The inner joins require matching rows in tbdocne, tbdocnf, tbpnf, tbpar and tbcli; a
            ' document missing any of them returns no rows.
            Comando += "from tbdoc doc" & vbCrLf
            Comando += " inner join tbdocne dne on doc.Empresa = dne.empresa and doc.seq = dne.seq" & vbCrLf
            Comando += " inner join tbdocnf dnf on doc.empresa = dnf.empresa and doc.seq = dnf.Seq " & vbCrLf
            Comando += " inner join tbpnf   pnf on doc.Empresa = pnf.Empresa and doc.tpmov = pnf.codigo" & vbCrLf
            ' A left join keeps the document when its CNAE code has no description; Descricao then
            ' arrives as NULL and becomes an empty string.
            Comando += " left join TBCNAE   cne on pnf.CodCNAE = cne.CodCNAE" & vbCrLf
            Comando += " inner join tbpar   par on doc.Empresa = par.Empresa" & vbCrLf
            ' cad1 is the company's own registry entry of Tipo 5, matched on the company number
            ' alone; more than one match would repeat the result row.
            Comando += " left join tbcad   cad1 on par.Empresa = cad1.Codigo And cad1.Tipo = 5" & vbCrLf
            Comando += " inner join tbcli   cli on doc.Empresa = cli.Empresa and doc.CodFc = cli.CodCliente" & vbCrLf
            ' cad2 is the customer's registry entry of Tipo 1, matched on both company and
            ' customer code; when absent, Email1 is NULL.
            Comando += " left join tbcad   cad2 on cli.Empresa = cad2.Empresa and cli.CodCliente = cad2.Codigo and cad2.Tipo = 1" & vbCrLf
            ' Both keys are compared as quoted text after fnTextoSql doubles any single quote, so
            ' a key like ab'c is sent as 'ab''c'.
            Comando += " where doc.empresa = '" & fnTextoSql(p_NumEmpresa) & "' and doc.seq = '" & fnTextoSql(p_NumDoc) & "'" & vbCrLf

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados

            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNf)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' Rewrites every stored field of one NotaFiscal row from p_Nf, locating the row by emission
    ''' date, emission time and NFSe number, then commits.
    ''' </summary>
    Public Overridable Sub sbAlterar(ByVal p_Nf As basNf) Implements INf.sbAlterar

        Try

            ' The three key fields are left out of the SET list because they are used in the WHERE
            ' clause; Inscredcom, InscMun and InscredcomCliente are not written either.
            Comando = "Update NotaFiscal SET"
            ' Every value, including amounts and percentages, is sent as a quoted text literal,
            ' and a Nothing property becomes the empty literal ''.
            Comando += " Competencia = '" + fnTextoSql(p_Nf.Competencia) + "',"
            Comando += " CodigoVerificacao = '" + fnTextoSql(p_Nf.Codigoverificacao) + "',"
            Comando += " NumRPS = '" + fnTextoSql(p_Nf.Numrps) + "',"
            Comando += " SerieRPS = '" + fnTextoSql(p_Nf.Serierps) + "',"
            Comando += " Tipo = '" + fnTextoSql(p_Nf.Tipo) + "',"
            Comando += " BaseICMS = '" + fnTextoSql(p_Nf.Baseicms) + "',"
            Comando += " IssRetido = '" + fnTextoSql(p_Nf.Issretido) + "',"
            Comando += " ValISS = '" + fnTextoSql(p_Nf.Valiss) + "',"
            Comando += " BaseISS = '" + fnTextoSql(p_Nf.Baseiss) + "',"
            Comando += " aliqiss = '" + fnTextoSql(p_Nf.Aliqiss) + "',"
            Comando += " ValorLiquidoNFSe = '" + fnTextoSql(p_Nf.Valorliquidonfse) + "',"
            Comando += " ValRetPis = '" + fnTextoSql(p_Nf.Valretpis) + "',"
            Comando += " ValRetCofins = '" + fnTextoSql(p_Nf.Valretcofins) + "',"
            Comando += " ValRetINSS = '" + fnTextoSql(p_Nf.Valretinss) + "',"
            Comando += " ValRetIR = '" + fnTextoSql(p_Nf.Valretir) + "',"
            Comando += " ValRetCSLL = '" + fnTextoSql(p_Nf.Valretcsll) + "',"
            Comando += " Deducoes = '" + fnTextoSql(p_Nf.Deducoes) + "',"
            Comando += " PerRetPis = '" + fnTextoSql(p_Nf.Perretpis) + "',"
            Comando += " PerRetCofins = '" + fnTextoSql(p_Nf.Perretcofins) + "',"
            Comando += " PerRetINSS = '" + fnTextoSql(p_Nf.Perretinss) + "',"
            Comando += " PerRetIR = '" + fnTextoSql(p_Nf.Perretir) + "',"
            Comando += " PerRetCSLL = '" + fnTextoSql(p_Nf.Perretcsll) + "',"
            Comando += " PerRetISS = '" + fnTextoSql(p_Nf.Perretiss) + "',"
            Comando += " ValRetISS = '" + fnTextoSql(p_Nf.Valretiss) + "',"
            Comando += " CodCNAE = '" + fnTextoSql(p_Nf.Codcnae) + "',"
            Comando += " Descricao = '" + fnTextoSql(p_Nf.Descricao) + "',"
            Comando += " CNPJ = '" + fnTextoSql(p_Nf.Cnpj) + "',"
            Comando += " InscMunicipal = '" + fnTextoSql(p_Nf.Inscmunicipal) + "',"
            Comando += " RazSocialEmpresa = '" + fnTextoSql(p_Nf.Razsocialempresa) + "',"
            Comando += " EnderecoEmpresa = '" + fnTextoSql(p_Nf.Enderecoempresa) + "',"
            Comando += " NumeroEmpresa = '" + fnTextoSql(p_Nf.Numeroempresa) + "',"
            Comando += " complementoEmpresa = '" + fnTextoSql(p_Nf.Complementoempresa) + "',"
            Comando += " BairroEmpresa = '" + fnTextoSql(p_Nf.Bairroempresa) + "',"
            Comando += " CidadeEmpresa = '" + fnTextoSql(p_Nf.Cidadeempresa) + "',"
            Comando += " UFEmpresa = '" + fnTextoSql(p_Nf.Ufempresa) + "',"
            Comando += " CEPEmpresa = '" + fnTextoSql(p_Nf.Cepempresa) + "',"
            Comando += " telefoneEmpresa = '" + fnTextoSql(p_Nf.Telefoneempresa) + "',"
            Comando += " email1Empresa = '" + fnTextoSql(p_Nf.Email1empresa) + "',"
            Comando += " cgccpf = '" + fnTextoSql(p_Nf.Cgccpf) + "',"
            Comando += " RazSocialCliente = '" + fnTextoSql(p_Nf.Razsocialcliente) + "',"
            Comando += " Endereco = '" + fnTextoSql(p_Nf.Endereco) + "',"
            Comando += " Numero = '" + fnTextoSql(p_Nf.Numero) + "',"
            Comando += " Complemento = '" + fnTextoSql(p_Nf.Complemento) + "',"
            Comando += " Bairro = '" + fnTextoSql(p_Nf.Bairro) + "',"
            Comando += " Cidade = '" + fnTextoSql(p_Nf.Cidade) + "',"
            Comando += " UF = '" + fnTextoSql(p_Nf.Uf) + "',"
            Comando += " CEP = '" + fnTextoSql(p_Nf.Cep) + "',"
            Comando += " telefoneEMP = '" + fnTextoSql(p_Nf.Telefoneemp) + "',"
            Comando += " Email1 = '" + fnTextoSql(p_Nf.Email1) + "',"
            ' Drops the comma left after the final Email1 assignment so that WHERE follows a valid
            ' SET list.
            Comando = Comando.Substring(0, Comando.Length - 1)
            ' No separator other than a leading space is used, so the statement is built on a
            ' single line.
            Comando += " Where"
            Comando += " DataEmissao = '" & fnTextoSql(p_Nf.Dataemissao) & "'"
            Comando += " And HoraEmissao = '" & fnTextoSql(p_Nf.Horaemissao) & "'"
            Comando += " And NumNFSe = '" & fnTextoSql(p_Nf.Numnfse) & "'"
            ' sbFazCommit runs only after the statement succeeds; if the statement throws, the
            ' commit is skipped and the error propagates.
            objDados.sbExecutaComando(Comando)

            objDados.sbFazCommit()

        Catch ex As ExcecaoBancoDados
            ' Database errors become a plain Exception whose text is "code/message", with a slash
            ' rather than the hyphen used by the query methods.
            Throw New Exception(CStr(ex.Codigo) + "/" + ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Adds one NotaFiscal row from p_Nf and commits; Inscredcom, InscMun and InscredcomCliente are
    ''' not stored.
    ''' </summary>
    Public Overridable Sub sbInserir(ByVal p_Nf As basNf) Implements INf.sbInserir

        Try

            ' The column list has 52 names and the Values list below has 52 values in the same
            ' order; adding or moving a column means changing both at the same position.
            Comando = "Insert Into NotaFiscal ("
            Comando += " DataEmissao,"
            Comando += " HoraEmissao,"
            Comando += " Competencia,"
            Comando += " NumNFSe,"
            Comando += " CodigoVerificacao,"
            Comando += " NumRPS,"
            Comando += " SerieRPS,"
            Comando += " Tipo,"
            Comando += " BaseICMS,"
            Comando += " IssRetido,"
            Comando += " ValISS,"
            Comando += " BaseISS,"
            Comando += " aliqiss,"
            Comando += " ValorLiquidoNFSe,"
            Comando += " ValRetPis,"
            Comando += " ValRetCofins,"
            Comando += " ValRetINSS,"
            Comando += " ValRetIR,"
            Comando += " ValRetCSLL,"
            Comando += " Deducoes,"
            Comando += " PerRetPis,"
            Comando += " PerRetCofins,"
            Comando += " PerRetINSS,"
            Comando += " PerRetIR,"
            Comando += " PerRetCSLL,"
            Comando += " PerRetISS,"
            Comando += " ValRetISS,"
            Comando += " CodCNAE,"
            Comando += " Descricao,"
            Comando += " CNPJ,"
            Comando += " InscMunicipal,"
            Comando += " RazSocialEmpresa,"
            Comando += " EnderecoEmpresa,"
            Comando += " NumeroEmpresa,"
            Comando += " complementoEmpresa,"
            Comando += " BairroEmpresa,"
            Comando += " CidadeEmpresa,"
            Comando += " UFEmpresa,"
            Comando += " CEPEmpresa,"
            Comando += " telefoneEmpresa,"
            Comando += " email1Empresa,"
            Comando += " cgccpf,"
            Comando += " RazSocialCliente,"
            Comando += " Endereco,"
            Comando += " Numero,"
            Comando += " Complemento,"
            Comando += " Bairro,"
            Comando += " Cidade,"
            Comando += " UF,"
            Comando += " CEP,"
            Comando += " telefoneEMP,"
            Comando += " Email1,"
            ' Replaces the trailing comma after Email1 with the closing parenthesis of the column
            ' list.
            Comando = Comando.Substring(0, Comando.Length - 1) + ")"
            Comando += " Values ("
            ' Each value is wrapped in single quotes after fnTextoSql, so a Nothing property is
            ' stored as an empty string.
            Comando += "'" + fnTextoSql(p_Nf.Dataemissao) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Horaemissao) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Competencia) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Numnfse) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Codigoverificacao) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Numrps) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Serierps) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Tipo) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Baseicms) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Issretido) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valiss) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Baseiss) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Aliqiss) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valorliquidonfse) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valretpis) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valretcofins) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valretinss) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valretir) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valretcsll) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Deducoes) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Perretpis) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Perretcofins) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Perretinss) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Perretir) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Perretcsll) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Perretiss) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Valretiss) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Codcnae) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Descricao) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Cnpj) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Inscmunicipal) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Razsocialempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Enderecoempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Numeroempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Complementoempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Bairroempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Cidadeempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Ufempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Cepempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Telefoneempresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Email1empresa) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Cgccpf) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Razsocialcliente) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Endereco) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Numero) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Complemento) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Bairro) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Cidade) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Uf) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Cep) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Telefoneemp) + "',"
            Comando += "'" + fnTextoSql(p_Nf.Email1) + "',"
            ' Same trailing-comma trim for the Values list before the statement runs.
            Comando = Comando.Substring(0, Comando.Length - 1) + ")"
            objDados.sbExecutaComando(Comando)

            ' Committed only when the insert itself did not throw.
            objDados.sbFazCommit()

        Catch ex As ExcecaoBancoDados
            ' Same "code/message" wrapping as sbAlterar.
            Throw New Exception(CStr(ex.Codigo) + "/" + ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Converts every row of the DataSet's first table into a basNf, calling ToString on each
    ''' column, so a DBNull value becomes an empty string and a number becomes its text.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(ByVal p_dtsEntrada As DataSet) As List(Of basNf)
        Try

            ' Column names here must match the aliases in fnConsulta01, for example VALTOTNOTA to
            ' Baseicms, RazSocial to Razsocialcliente, and InscMun and InscRedComCliente for the
            ' customer.
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basNf With {
                        .Dataemissao = Registro("DataEmissao").ToString,
                        .Horaemissao = Registro("HoraEmissao").ToString,
                        .Competencia = Registro("Competencia").ToString,
                        .Numnfse = Registro("NumNFSe").ToString,
                        .Codigoverificacao = Registro("CodigoVerificacao").ToString,
                        .Numrps = Registro("NumRPS").ToString,
                        .Serierps = Registro("SerieRPS").ToString,
                        .Tipo = Registro("Tipo").ToString,
                        .Baseicms = Registro("VALTOTNOTA").ToString,
                        .Issretido = Registro("IssRetido").ToString,
                        .Valiss = Registro("ValISS").ToString,
                        .Baseiss = Registro("BaseISS").ToString,
                        .Aliqiss = Registro("aliqiss").ToString,
                        .Valorliquidonfse = Registro("ValorLiquidoNFSe").ToString,
                        .Valretpis = Registro("ValRetPis").ToString,
                        .Valretcofins = Registro("ValRetCofins").ToString,
                        .Valretinss = Registro("ValRetINSS").ToString,
                        .Valretir = Registro("ValRetIR").ToString,
                        .Valretcsll = Registro("ValRetCSLL").ToString,
                        .Deducoes = Registro("Deducoes").ToString,
                        .Perretpis = Registro("PerRetPis").ToString,
                        .Perretcofins = Registro("PerRetCofins").ToString,
                        .Perretinss = Registro("PerRetINSS").ToString,
                        .Perretir = Registro("PerRetIR").ToString,
                        .Perretcsll = Registro("PerRetCSLL").ToString,
                        .Perretiss = Registro("PerRetISS").ToString,
                        .Valretiss = Registro("ValRetISS").ToString,
                        .Codcnae = Registro("CodCNAE").ToString,
                        .Descricao = Registro("Descricao").ToString,
                        .Cnpj = Registro("CNPJ").ToString,
                        .Inscmunicipal = Registro("InscMunicipal").ToString,
                        .Razsocialempresa = Registro("RazSocialEmpresa").ToString,
                        .Enderecoempresa = Registro("EnderecoEmpresa").ToString,
                        .Numeroempresa = Registro("NumeroEmpresa").ToString,
                        .Complementoempresa = Registro("complementoEmpresa").ToString,
                        .Bairroempresa = Registro("BairroEmpresa").ToString,
                        .Cidadeempresa = Registro("CidadeEmpresa").ToString,
                        .Ufempresa = Registro("UFEmpresa").ToString,
                        .Cepempresa = Registro("CEPEmpresa").ToString,
                        .Inscredcom = Registro("Inscredcom").ToString,
                        .Telefoneempresa = Registro("telefoneEmpresa").ToString,
                        .Email1empresa = Registro("email1Empresa").ToString,
                        .Cgccpf = Registro("cgccpf").ToString,
                        .Razsocialcliente = Registro("RazSocial").ToString,
                        .Endereco = Registro("Endereco").ToString,
                        .Numero = Registro("Numero").ToString,
                        .Complemento = Registro("Complemento").ToString,
                        .Bairro = Registro("Bairro").ToString,
                        .Cidade = Registro("Cidade").ToString,
                        .Uf = Registro("UF").ToString,
                        .Cep = Registro("CEP").ToString,
                        .InscMun = Registro("InscMun").ToString,
                        .InscredcomCliente = Registro("InscRedComCliente").ToString,
                        .Telefoneemp = Registro("telefoneEMP").ToString,
                        .Email1 = Registro("Email1").ToString}
                    ).ToList

        Catch ex As Exception
            ' An error from reading a column, such as one missing from the table, is rethrown to
            ' the calling query method, whose generic Catch rethrows it again.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote in the value so that it can sit inside a quoted SQL literal, for
    ''' example ab'c becomes ab''c.
    ''' </summary>
    Private Function fnTextoSql(ByVal p_strValor As String) As String
        Return Replace(p_strValor, "'", "''")
    End Function

End Class
