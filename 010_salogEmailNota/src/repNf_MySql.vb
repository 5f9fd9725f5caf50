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
        MyBase.New()

        Try
            ' The arguments are the same as for the SQL Server repository, but
            ' enmTipoBanco.MySql makes Dados open a MySQL connection. p_intIdConexao is passed
            ' through as given.
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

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
            Throw ee
        End Try

        Return Retorno
    End Function

#End Region
End Class
