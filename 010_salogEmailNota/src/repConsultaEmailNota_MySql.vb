''' <summary>
''' Inherits every lookup, insert and update from the SQL Server repository unchanged. Only the data
''' object is replaced, built here with the MYSQL bank type.
''' </summary>
Friend Class repConsultaEmailNota_MySql
    Inherits repConsultaEmailNota_SqlServer

    ''' <summary>
    ''' Assigns no objDados; a derived class using this constructor must set objDados before any
    ''' query runs, because both overrides call objDados.fnExecutaComando.
    ''' </summary>
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Same as the four-argument constructor, but also passes p_intIdConexao on to
    ''' BancoDados.Dados.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String, _
                   ByVal p_intIdConexao As Integer)
        ' The only difference from the four-argument form is the extra p_intIdConexao passed as
        ' the sixth argument to BancoDados.Dados.
        Try
            ' Any failure while building the MySQL connection object propagates to the caller.
            objDados = New BancoDados.Dados(p_strServidor, _
                                            p_strBanco, _
                                            p_strUsuario, _
                                            p_strSenha, _
                                            BancoDados.Dados.enmTipoBanco.MYSQL, _
                                            p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the MYSQL data object without a connection id, leaving that argument to whatever
    ''' BancoDados.Dados does with five arguments.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, _
                   ByVal p_strBanco As String, _
                   ByVal p_strUsuario As String, _
                   ByVal p_strSenha As String)
        Try
            objDados = New BancoDados.Dados(p_strServidor, _
                                            p_strBanco, _
                                            p_strUsuario, _
                                            p_strSenha, _
                                            BancoDados.Dados.enmTipoBanco.MYSQL)
        Catch ex As Exception
            ' Rethrows whatever BancoDados.Dados raised, so the caller sees the original exception
            ' type.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' MariaDB form of the preload: LIMIT for Top, ifnull for the two-argument isnull, concat for + on
    ''' strings; the values go as parameters.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(p_intEmpresa As Integer, p_intLimite As Integer, strGrpEmpresa As String) As List(Of basConsultaEmailNota)
        Try
            Dim objParametros As New List(Of BancoDados.clsParametrosDados)
            ' Comando and Retorno are instance fields rewritten on every call, and the method
            ' returns the Retorno it has just set.
            Comando = fnSelecao()
            Comando += " Where" & vbNewLine
            Comando += " Tit.GrpEmpresa = @GrpEmpresa" & vbNewLine
            Comando += " And Doc.Empresa = @Empresa" & vbNewLine
            Comando += " And Doc.TipoFc = 1" & vbNewLine
            Comando += " And Doc.Status in ('4','G')" & vbNewLine
            Comando += " And DNe.SttrNFE in (1,12)" & vbNewLine
            ' Keeps only notes whose email has not yet been recorded as sent, so a note drops out
            ' of this preload once EmailEnv is filled.
            Comando += " And DNe.EmailEnv is null" & vbNewLine
            Comando += " order by Doc.DTEMDOC DESC" & vbNewLine
            ' The limit is bound as a parameter, so a p_intLimite of 50 returns at most the 50
            ' most recent documents by DTEMDOC.
            Comando += " LIMIT @Limite"
            objParametros.Add(New BancoDados.clsParametrosDados("@GrpEmpresa", strGrpEmpresa))
            objParametros.Add(New BancoDados.clsParametrosDados("@Empresa", p_intEmpresa))
            objParametros.Add(New BancoDados.clsParametrosDados("@Limite", p_intLimite))
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando, objParametros))
        Catch erro As BancoDados.ExcecaoBancoDados
            ' An empty result surfaces as the NenhumRegistro code, which is turned into an empty
            ' list so callers never need to handle "no rows" as an error.
            If erro.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.NenhumRegistro Then
                Retorno = New List(Of basConsultaEmailNota)
            Else
                ' Any other database error is rewrapped as a plain Exception whose message is the
                ' numeric code, a dash and the driver message.
                Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
            End If
        End Try
        Return Retorno
    End Function

    Public Overrides Function fnConsulta01(intEmpresa As Integer, strGrpEmpresa As String, p_CodFc As String, p_strNumNota As String, p_strDocumento As String, p_strCodAgencia As String, p_strCodConta As String, p_strCodCliente As String, p_strCodBanco As String, p_strNumNfe As String, p_DtEmDocIni As String, p_DtEmDocFim As String, p_Valor As Double, p_strEmailEnviado As String) As List(Of basConsultaEmailNota)
        Try
            Dim objParametros As New List(Of BancoDados.clsParametrosDados)
            Comando = fnSelecao()
            Comando += " Where" & vbNewLine
            Comando += " Doc.Empresa = @Empresa" & vbNewLine
            Comando += " And Doc.TipoFc = 1" & vbNewLine
            Comando += " And Doc.Status in ('4','G')" & vbNewLine
            Comando += " And DNe.SttrNFE in (1,12)" & vbNewLine
            objParametros.Add(New BancoDados.clsParametrosDados("@Empresa", intEmpresa))
            ' An empty p_strEmailEnviado means unsent notes only; any non-empty value drops the
            ' filter and returns sent and unsent notes alike.
            If p_strEmailEnviado = "" Then
                Comando += " And DNe.EmailEnv is null" & vbNewLine
            End If
            ' Either date bound alone opens the range: a blank start becomes "00000000" and a
            ' blank end "99999999", so giving only a start returns every document from that value
            ' upward.
            If p_DtEmDocIni.Trim <> "" OrElse p_DtEmDocFim.Trim <> "" Then
                Comando += " and Doc.DtEmDoc between @DtIni and @DtFim" & vbNewLine
                objParametros.Add(New BancoDados.clsParametrosDados("@DtIni", If(p_DtEmDocIni.Trim = "", "00000000", p_DtEmDocIni)))
                objParametros.Add(New BancoDados.clsParametrosDados("@DtFim", If(p_DtEmDocFim.Trim = "", "99999999", p_DtEmDocFim)))
            End If
            ' The customer code is compared with cli.CodCliente, which the join ties to Doc.CodFc.
            If p_CodFc.Trim <> "" Then
                Comando += " and cli.CodCliente = @CodFc" & vbNewLine
                objParametros.Add(New BancoDados.clsParametrosDados("@CodFc", p_CodFc.Trim))
            End If
            If p_strDocumento.Trim <> "" Then
                Comando += " and Doc.Seq = @Documento" & vbNewLine
                objParametros.Add(New BancoDados.clsParametrosDados("@Documento", p_strDocumento.Trim))
            End If
            If p_strCodBanco.Trim <> "" Then
                Comando += " and Ban.CodBco = @CodBanco" & vbNewLine
                objParametros.Add(New BancoDados.clsParametrosDados("@CodBanco", p_strCodBanco.Trim))
            End If
            ' The note number is tested for blank after trimming, but the value bound to @NumNota
            ' is the untrimmed string.
            If p_strNumNota.Trim <> "" Then
                Comando += " And DNe.NumNFE = @NumNota" & vbNewLine
                objParametros.Add(New BancoDados.clsParametrosDados("@NumNota", p_strNumNota))
            End If
            If p_strNumNfe.Trim <> "" Then
                Comando += " and Doc.NumNF = @NumNF" & vbNewLine
                objParametros.Add(New BancoDados.clsParametrosDados("@NumNF", p_strNumNfe.Trim))
            End If
            ' A value of 0 means no amount filter; any other value must equal Tit.Valtitulo
            ' exactly.
            If p_Valor <> 0 Then
                Comando += " and Tit.Valtitulo = @Valor" & vbNewLine
                objParametros.Add(New BancoDados.clsParametrosDados("@Valor", p_Valor))
            End If
            ' Unlike fnConsultaTodos, this query has no LIMIT, so every matching row is returned.
            Comando += " order by Doc.DTEMDOC DESC"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando, objParametros))
        Catch erro As BancoDados.ExcecaoBancoDados
            If erro.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.NenhumRegistro Then
                Retorno = New List(Of basConsultaEmailNota)
            Else
                Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
            End If
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' The columns and joins both queries share, as the SQL Server class writes them.
    ''' </summary>
    Private Function fnSelecao() As String
        ' The same text is the start of both queries, so a column or join added here reaches both
        ' fnConsultaTodos and fnConsulta01.
        Dim strSelecao As String = "select" & vbNewLine
        strSelecao += " Cli.RazSocial as Cliente," & vbNewLine
        strSelecao += " DNe.NumNFE as 'NumNota'," & vbNewLine
        strSelecao += " Doc.NumNF as RPS," & vbNewLine
        strSelecao += " Doc.DtEmDoc as 'DtEmissao'," & vbNewLine
        strSelecao += " Tit.Valtitulo as Valor," & vbNewLine
        strSelecao += " Bol.ValorLiquido as 'ValLiquido'," & vbNewLine
        strSelecao += " Tit.DtVenc," & vbNewLine
        strSelecao += " Tit.DtProrr," & vbNewLine
        ' ifnull gives an empty string for unsent notes, so EmailEnviado, DataDeEnvio and
        ' HoraDeEnvio never come back as NULL.
        strSelecao += " ifnull(DNe.EmailEnv,'') as 'EmailEnviado'," & vbNewLine
        strSelecao += " ifnull(DNe.DataEmail,'') as 'DataDeEnvio'," & vbNewLine
        strSelecao += " ifnull(DNe.HoraEmail,'') as 'HoraDeEnvio'," & vbNewLine
        ' Builds a label such as CodBco-NomeBco - Agencia:CodAge - Conta:CodCta; MySQL concat
        ' yields NULL if any one of those columns is NULL.
        strSelecao += " concat(Ban.CodBco, '-', Ban.NomeBco, ' - Agencia:', Ban.CodAge, ' - Conta:', Ban.CodCta) as 'Banco'," & vbNewLine
        strSelecao += " Tit.IDTitulo," & vbNewLine
        strSelecao += " Bol.IDBanco," & vbNewLine
        strSelecao += " Doc.Seq as Documento," & vbNewLine
        strSelecao += " cli.CodCliente" & vbNewLine
        ' Every join is inner, so a document missing its title, NF-e record, customer, boleto or
        ' bank account row never appears in either query.
        strSelecao += " From tbdoc Doc" & vbNewLine
        ' A title belongs to a document when they share Empresa and Tit.Numdoc equals Doc.Seq.
        strSelecao += " inner Join SaTbFin_Titulo Tit on Doc.Empresa = Tit.Empresa And Doc.Seq = Tit.Numdoc" & vbNewLine
        strSelecao += " inner Join TbDocNe DNe on Doc.Empresa = DNe.Empresa And Doc.Seq = DNe.Seq " & vbNewLine
        strSelecao += " inner Join TbCli Cli on Doc.Empresa = Cli.Empresa And Doc.CodFc = Cli.CodCliente" & vbNewLine
        ' The boleto must match both the title id and the title's bank id.
        strSelecao += " inner Join SaTbFin_Boleto Bol on Tit.IDTitulo = Bol.IDTitulo And Tit.IDBanco = Bol.IDBanco" & vbNewLine
        ' Tit.IDBanco refers to Ban.idContaBan, the bank account row that supplies the Banco
        ' label.
        strSelecao += " inner Join SaTbCad_Banco Ban on Tit.IDBanco = Ban.idContaBan" & vbNewLine
        Return strSelecao
    End Function
End Class
