''' <summary>
''' Inherits every item query and overrides only the limited listing. fnConsulta01, sbAlterar
''' and sbInserir send the base class's SQL text over the MySQL connection.
''' </summary>
Friend Class repNfProdutos_MySql
    Inherits repNfProdutos_SqlServer

#Region "Construtores"

    ''' <summary>
    ''' Builds the object without a connection; objDados stays unset until a derived class assigns
    ''' it, so no query can run before that.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Opens the MySQL-backed Dados with an explicit connection id; the four-argument overload
    ''' below does the same but leaves that id to Dados.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        ' The base parameterless constructor runs first, so the objDados assigned afterwards is
        ' the field the queries in this class send their SQL through.
        MyBase.New()

        Try
            ' Same as the base constructors except for enmTipoBanco.MySql.
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        MyBase.New()

        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

#End Region

#Region "INfProdutos"

    ''' <summary>
    ''' p_intLimite should be zero or more: 0 yields LIMIT 0, 0 and an empty result, while a
    ''' negative value gives text such as LIMIT 0, -1, which MySQL rejects as a syntax error.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basNfProdutos)
        Try
            Comando = "Select" & vbNewLine
            Comando &= " Tributavel," & vbNewLine
            Comando &= " Discriminacao," & vbNewLine
            Comando &= " QTDMAT," & vbNewLine
            Comando &= " VALUNIT," & vbNewLine
            Comando &= " VALTOTAL" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " NfProdutos" & vbNewLine
            ' LIMIT 0, n returns at most n rows starting at offset 0; for example, 10 gives
            ' the first ten.
            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ee As BancoDados.ExcecaoBancoDados
            ' An empty result comes back as an empty list; any other database error becomes a
            ' plain Exception with the text 'code - message'.
            If ee.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNfProdutos)
            Else
                Throw New Exception(ee.Codigo & " - " & ee.Mensagem)
            End If
        Catch ee As Exception
            Throw ee
        End Try

        Return Retorno
    End Function

    ''' <summary>
    ''' MariaDB form of the items: concat joins the "Observação: " text, which + turns into 0 there;
    ''' the keys go as parameters.
    ''' </summary>
    Public Overrides Function fnConsulta01(ByVal p_intEmpresa As Int32, ByVal p_NumNota As String) As List(Of basNfProdutos)
        Try
            Dim objParametros As New List(Of BancoDados.clsParametrosDados)
            ' Items and the note share one result: each tbdocit row of the invoice gives a taxable
            ' line, and the tbdoc row adds a line with zero amounts carrying the observation, so
            ' an invoice whose header exists yields at least that line even when it has no items.
            Comando = "Select" & vbNewLine
            Comando &= " 'SIM' as 'Tributavel'," & vbNewLine
            Comando &= " rtrim(ltrim(DSCMAT)) as 'Discriminacao'," & vbNewLine
            Comando &= " QTDMAT," & vbNewLine
            Comando &= " VALUNIT," & vbNewLine
            Comando &= " VALTOTAL" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " tbdocit" & vbNewLine
            Comando &= " Where" & vbNewLine
            Comando &= " empresa = @Empresa and seq = @Seq" & vbNewLine
            Comando &= " union all" & vbNewLine
            Comando &= "Select" & vbNewLine
            Comando &= " '' as 'Tributavel'," & vbNewLine
            ' In MySQL, CONCAT returns NULL if OBS is NULL, so that line's Discriminacao is NULL
            ' rather than the label alone; a stored OBS of '  Paid  ' becomes 'Observação: Paid'.
            Comando &= " concat('Observação: ', rtrim(ltrim(OBS))) as 'Discriminacao'," & vbNewLine
            Comando &= " 0 as 'QTDMAT'," & vbNewLine
            Comando &= " 0 as 'VALUNIT'," & vbNewLine
            Comando &= " 0 as 'VALTOTAL'" & vbNewLine
            Comando &= " From tbdoc where empresa = @Empresa and seq = @Seq" & vbNewLine
            ' Each placeholder appears twice, once in each half of the union, and the same two
            ' values fill all four places.
            objParametros.Add(New BancoDados.clsParametrosDados("@Empresa", p_intEmpresa))
            objParametros.Add(New BancoDados.clsParametrosDados("@Seq", p_NumNota))

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando, objParametros))
        Catch ee As BancoDados.ExcecaoBancoDados
            ' Only ExcecaoBancoDados is caught in this method; any other exception leaves it
            ' unchanged.
            If ee.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNfProdutos)
            Else
                Throw New Exception(ee.Codigo & " - " & ee.Mensagem)
            End If
        End Try

        Return Retorno
    End Function

#End Region
End Class
