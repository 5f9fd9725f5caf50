''' <summary>
''' Reads and writes invoice e-mail data on SQL Server for IConsultaEmailNota. The queries join
''' documents, electronic invoices, receivables, boletos, clients and bank accounts, or read the
''' TesteEmailNota table. Each method builds its SQL text in the Comando field and runs it through
''' objDados. Rows from the first result table are turned into basConsultaEmailNota objects by
''' fnMontaRetorno. sbAlterar and sbInserir execute and then commit. A public constructor must
''' create objDados before any query runs, and Dispose closes it. Numeric text filters go through
''' fnLiteralNumerico, and quoted text has its apostrophes doubled.
''' </summary>
Friend Class repConsultaEmailNota_SqlServer
    Implements IConsultaEmailNota

#Region " Atributos "
    ''' <summary>
    ''' Connection wrapper created by the public constructors. The protected constructor leaves it
    ''' Nothing, so a derived class that uses that constructor must assign it before running any
    ''' command.
    ''' </summary>
    Protected objDados As BancoDados.Dados
    ''' <summary>
    ''' SQL text of the command being built. Each method overwrites it, so one instance should run
    ''' one command at a time.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Result of the latest query. It is overwritten by each query method and returned at its end.
    ''' </summary>
    Protected Retorno As List(Of basConsultaEmailNota)
#End Region

#Region " Construtors "
    ''' <summary>
    ''' For derived classes only; it creates no connection.
    ''' </summary>
    Protected Sub New()

    End Sub
    ''' <summary>
    ''' Always opens the wrapper as SQL Server, whatever type the caller had in mind, and passes the
    ''' connection id on.
    ''' </summary>
    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String, p_intIdConexao As Integer)
        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SQLServer, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same as the other constructor, without a connection id.
    ''' </summary>
    Public Sub New(p_strServidor As String, p_strBanco As String, p_strUsuario As String, p_strSenha As String)
        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SQLServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' An exception raised while closing is caught and discarded, so callers of Dispose never see
    ''' it.
    ''' </summary>
    Public Sub Dispose() Implements IConsultaEmailNota.Dispose
        Try
            objDados.sbFechaBanco()
        Catch ex As Exception

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Reads every row of TesteEmailNota with no filter or ordering and maps the rows through
    ''' fnMontaRetorno.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As List(Of basConsultaEmailNota) Implements IConsultaEmailNota.fnConsultaTodos
        Try
            Comando = "Select" & vbNewLine
            Comando += " Cliente," & vbNewLine
            Comando += " NumNota," & vbNewLine
            Comando += " RPS," & vbNewLine
            Comando += " DtEmissao," & vbNewLine
            Comando += " Valor," & vbNewLine
            Comando += " ValorLiquido," & vbNewLine
            Comando += " DtVenc," & vbNewLine
            Comando += " DtProrr," & vbNewLine
            Comando += " EmailEnviado," & vbNewLine
            Comando += " DataDeEnvio," & vbNewLine
            Comando += " HoraDeEnvio," & vbNewLine
            Comando += " Banco," & vbNewLine
            Comando += " IdTitulo," & vbNewLine
            Comando += " IdBanco," & vbNewLine
            Comando += " Documento," & vbNewLine
            Comando += " CodCliente" & vbNewLine
            Comando += " From" & vbNewLine
            Comando += " TesteEmailNota"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch erro As BancoDados.ExcecaoBancoDados
            ' An empty result is reported by the data layer as an exception with code
            ' NenhumRegistro. It is turned into an empty list, so callers get zero items instead
            ' of an error.
            If erro.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.NenhumRegistro Then 'igual 23
                Retorno = New List(Of basConsultaEmailNota)
            Else
                ' Any other database error is re-raised as a plain Exception whose message is
                ' "code - message".
                Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    Public Overridable Function fnConsultaTodos(p_intEmpresa As Integer, p_intLimite As Integer, strGrpEmpresa As String) As List(Of basConsultaEmailNota) Implements IConsultaEmailNota.fnConsultaTodos
        Try
            ' p_intLimite caps the row count; for example, 50 produces "Select Top 50". Because it
            ' is an Integer, it is concatenated directly.
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando += " Cli.RazSocial as Cliente," & vbNewLine
            Comando += " DNe.NumNFE as 'NumNota'," & vbNewLine
            Comando += " Doc.NumNF as RPS," & vbNewLine
            Comando += " Doc.DtEmDoc as 'DtEmissao'," & vbNewLine
            Comando += " Tit.Valtitulo as Valor," & vbNewLine
            Comando += " Bol.ValorLiquido as 'ValLiquido'," & vbNewLine
            Comando += " Tit.DtVenc," & vbNewLine
            Comando += " Tit.DtProrr," & vbNewLine
            ' isnull turns missing e-mail status, date and time into empty strings, so the mapped
            ' fields are "" rather than DBNull text.
            Comando += " isnull(DNe.EmailEnv,'') as 'EmailEnviado'," & vbNewLine
            Comando += " isnull(DNe.DataEmail,'') as 'DataDeEnvio'," & vbNewLine
            Comando += " isnull(DNe.HoraEmail,'') as 'HoraDeEnvio'," & vbNewLine
            ' Builds one bank description, for example CodBco 1, NomeBco X, CodAge 2, CodCta 3
            ' gives "1-X - Agencia:2 - Conta:3". Under SQL Server's default null concatenation
            ' rule, a NULL part makes the whole value NULL.
            Comando += " Ban.CodBco + '-' + Ban.NomeBco + ' - Agencia:' + Ban.CodAge + ' - Conta:' + Ban.CodCta as 'Banco'," & vbNewLine
            Comando += " Tit.IDTitulo," & vbNewLine
            Comando += " Bol.IDBanco," & vbNewLine
            Comando += " Doc.Seq as Documento," & vbNewLine
            Comando += " cli.CodCliente" & vbNewLine
            Comando += " From tbdoc Doc" & vbNewLine
            Comando += " inner Join SaTbFin_Titulo Tit on Doc.Empresa = Tit.Empresa And Doc.Seq = Tit.Numdoc" & vbNewLine
            Comando += " inner Join TbDocNe DNe on Doc.Empresa = DNe.Empresa And Doc.Seq = DNe.Seq " & vbNewLine
            Comando += " inner Join TbCli Cli on Doc.Empresa = Cli.Empresa And Doc.CodFc = Cli.CodCliente" & vbNewLine
            Comando += " inner Join SaTbFin_Boleto Bol on Tit.IDTitulo = Bol.IDTitulo And Tit.IDBanco = Bol.IDBanco" & vbNewLine
            Comando += " inner Join SaTbCad_Banco Ban on Tit.IDBanco = Ban.idContaBan" & vbNewLine
            Comando += " Where" & vbNewLine
            ' The group code arrives as text and is checked by fnLiteralNumerico. Non-numeric text
            ' raises ArgumentException before any SQL runs.
            Comando += " Tit.GrpEmpresa = " & fnLiteralNumerico(strGrpEmpresa) & vbNewLine
            Comando += " And Doc.Empresa = " & " " & p_intEmpresa & vbNewLine
            Comando += " And Doc.TipoFc = 1" & vbNewLine
            Comando += " And Doc.Status in ('4','G')" & vbNewLine
            ' Only invoices with status 1 or 12, issued for document type 1 with status 4 or G,
            ' and with no e-mail sent yet (EmailEnv null) are listed.
            Comando += " And DNe.SttrNFE in (1,12)" & vbNewLine
            Comando += " And DNe.EmailEnv is null" & vbNewLine
            ' Newest emission first, so the Top limit keeps the most recent invoices. The previous
            ' line ends in a line break, so no space is needed before "order".
            Comando += "order by Doc.DTEMDOC DESC"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch erro As BancoDados.ExcecaoBancoDados
            If erro.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.NenhumRegistro Then 'igual 23
                Retorno = New List(Of basConsultaEmailNota)
            Else
                Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    ''' <summary>
    ''' Every string filter must be non-Nothing, since .Trim is called on it. A blank or
    ''' whitespace-only value skips that filter. strGrpEmpresa, p_strCodAgencia, p_strCodConta and
    ''' p_strCodCliente don't appear in the built SQL.
    ''' </summary>
    Public Overridable Function fnConsulta01(intEmpresa As Integer, strGrpEmpresa As String, p_CodFc As String, p_strNumNota As String, p_strDocumento As String, p_strCodAgencia As String, p_strCodConta As String, p_strCodCliente As String, p_strCodBanco As String, p_strNumNfe As String, p_DtEmDocIni As String, p_DtEmDocFim As String, p_Valor As Double, p_strEmailEnviado As String) As List(Of basConsultaEmailNota) Implements IConsultaEmailNota.fnConsulta01
        Try
            Comando = "select" & vbNewLine
            Comando += " Cli.RazSocial as Cliente," & vbNewLine
            Comando += " DNe.NumNFE as 'NumNota'," & vbNewLine
            Comando += " Doc.NumNF as RPS," & vbNewLine
            Comando += " Doc.DtEmDoc as 'DtEmissao'," & vbNewLine
            Comando += " Tit.Valtitulo as Valor," & vbNewLine
            Comando += " Bol.ValorLiquido as 'ValLiquido'," & vbNewLine
            Comando += " Tit.DtVenc," & vbNewLine
            Comando += " Tit.DtProrr," & vbNewLine
            Comando += " isnull(DNe.EmailEnv,'') as 'EmailEnviado'," & vbNewLine
            Comando += " isnull(DNe.DataEmail,'') as 'DataDeEnvio'," & vbNewLine
            Comando += " isnull(DNe.HoraEmail,'') as 'HoraDeEnvio'," & vbNewLine
            Comando += " Ban.CodBco + '-' + Ban.NomeBco + ' - Agencia:' + Ban.CodAge + ' - Conta:' + Ban.CodCta as 'Banco'," & vbNewLine
            Comando += " Tit.IDTitulo," & vbNewLine
            Comando += " Bol.IDBanco," & vbNewLine
            Comando += " Doc.Seq as Documento," & vbNewLine
            Comando += " cli.CodCliente" & vbNewLine
            Comando += " From tbdoc Doc" & vbNewLine
            Comando += " inner Join SaTbFin_Titulo Tit on Doc.Empresa = Tit.Empresa And Doc.Seq = Tit.Numdoc" & vbNewLine
            Comando += " inner Join TbDocNe DNe on Doc.Empresa = DNe.Empresa And Doc.Seq = DNe.Seq " & vbNewLine
            Comando += " inner Join TbCli Cli on Doc.Empresa = Cli.Empresa And Doc.CodFc = Cli.CodCliente" & vbNewLine
            Comando += " inner Join SaTbFin_Boleto Bol on Tit.IDTitulo = Bol.IDTitulo And Tit.IDBanco = Bol.IDBanco" & vbNewLine
            Comando += " inner Join SaTbCad_Banco Ban on Tit.IDBanco = Ban.idContaBan" & vbNewLine
            Comando += " Where" & vbNewLine
            Comando += " Doc.Empresa = " & " " & intEmpresa & vbNewLine
            Comando += " And Doc.TipoFc = 1" & vbNewLine
            Comando += " And Doc.Status in ('4','G')" & vbNewLine
            Comando += " And DNe.SttrNFE in (1,12)" & vbNewLine
            ' An empty p_strEmailEnviado limits results to invoices not yet e-mailed. Any other
            ' value drops the filter, so sent and unsent invoices both appear.
            If p_strEmailEnviado = "" Then
                Comando += " And DNe.EmailEnv is null" & vbNewLine
            End If
            ' When only one date is given, a sentinel bound fills the other side: start X alone
            ' gives between 'X' and '99999999', and end Y alone gives between '00000000' and 'Y'.
            ' With both blank there is no date filter. The comparison is on the stored value as
            ' written.
            If p_DtEmDocIni.Trim <> "" AndAlso p_DtEmDocFim.Trim <> "" Then
                Comando += " and Doc.DtEmDoc between '" + Replace(p_DtEmDocIni, "'", "''") + "' and '" + Replace(p_DtEmDocFim, "'", "''") + "'" & vbNewLine
            ElseIf p_DtEmDocIni.Trim = "" AndAlso p_DtEmDocFim.Trim <> "" Then
                Comando += " and Doc.DtEmDoc between '00000000' and '" + Replace(p_DtEmDocFim, "'", "''") + "'" & vbNewLine
            ElseIf p_DtEmDocIni.Trim <> "" AndAlso p_DtEmDocFim.Trim = "" Then
                Comando += " and Doc.DtEmDoc between '" + Replace(p_DtEmDocIni, "'", "''") + "' and '99999999'" & vbNewLine
            End If
            ' Numeric filters pass through fnLiteralNumerico, so "007" becomes 7 and "abc" raises
            ' ArgumentException. Note that p_CodFc is compared with the client code column.
            If p_CodFc.Trim <> "" Then
                Comando += " and cli.CodCliente = " + fnLiteralNumerico(p_CodFc) & vbNewLine

            End If
            If p_strDocumento.Trim <> "" Then
                Comando += " and Doc.Seq = " + fnLiteralNumerico(p_strDocumento) & vbNewLine

            End If
            If p_strCodBanco.Trim <> "" Then
                Comando += " and Ban.CodBco = " + fnLiteralNumerico(p_strCodBanco) & vbNewLine

            End If
            ' The invoice number is compared as quoted text with apostrophes doubled, so its
            ' leading zeros still matter.
            If p_strNumNota.Trim <> "" Then
                Comando += " And DNe.NumNFE = '" + Replace(p_strNumNota, "'", "''") + "'" & vbNewLine
            End If
            If p_strNumNfe.Trim <> "" Then
                Comando += " and Doc.NumNF =" + fnLiteralNumerico(p_strNumNfe) & vbNewLine
            End If
            ' A value of 0 means no value filter. ToString uses the current culture, so a comma
            ' decimal separator is changed to a dot; for example 1234,5 becomes 1234.5.
            If p_Valor <> 0 Then
                Comando += " and Tit.Valtitulo =" + p_Valor.ToString.Replace(",", ".") & vbNewLine
            End If
            Comando += "order by Doc.DTEMDOC DESC"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch erro As BancoDados.ExcecaoBancoDados
            If erro.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.NenhumRegistro Then 'igual 23
                Retorno = New List(Of basConsultaEmailNota)
            Else
                Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    ''' <summary>
    ''' Stores the e-mail flag, date and time on the TBDOCNE row whose Seq equals Documento and
    ''' whose Empresa equals p_Empresa, then commits. If no row matches, nothing is changed.
    ''' </summary>
    Public Overridable Sub sbAlterar(p_ConsultaEmailNota As basConsultaEmailNota, p_Empresa As Integer) Implements IConsultaEmailNota.sbAlterar
        Try
            Comando = "Update TBDOCNE Set"
            Comando += " EmailEnv = '" + Replace(p_ConsultaEmailNota.Enviado, "'", "''") + "',"
            Comando += " DataEmail = '" + Replace(p_ConsultaEmailNota.Data, "'", "''") + "',"
            Comando += " HoraEmail = '" + Replace(p_ConsultaEmailNota.Hora, "'", "''") + "',"
            ' Drops the comma after the last SET assignment so that the WHERE clause follows valid
            ' SQL.
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando += " Where"
            Comando += " Seq = '" + Replace(p_ConsultaEmailNota.Documento, "'", "''") + "'"
            ' The company number is written as a quoted literal, for example '5'.
            Comando += " and Empresa = '" & p_Empresa & "'"
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch erro As BancoDados.ExcecaoBancoDados
            ' Database errors are re-raised as a plain Exception whose message is "code/message".
            Throw New Exception(erro.Codigo & "/" & erro.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Copies a basConsultaEmailNota into TesteEmailNota and commits. The values must follow the
    ''' same order as the column list above them.
    ''' </summary>
    Public Overridable Sub sbInserir(p_ConsultaEmailNota As basConsultaEmailNota) Implements IConsultaEmailNota.sbInserir
        Try
            Comando = "Insert Into TesteEmailNota ("
            Comando += " Cliente,"
            Comando += " NumNota,"
            Comando += " RPS,"
            Comando += " DtEmissao,"
            Comando += " Valor,"
            Comando += " ValorLiquido,"
            Comando += " DtVenc,"
            Comando += " DtProrr,"
            Comando += " EmailEnviado,"
            Comando += " DataDeEnvio,"
            Comando += " HoraDeEnvio,"
            Comando += " Banco,"
            Comando += " IdTitulo,"
            Comando += " IdBanco,"
            Comando += " Documento,"
            Comando += " CodCliente,"
            ' Replaces the trailing comma of the column list with the closing parenthesis; the
            ' same is done for the values at the end.
            Comando = Comando.Substring(0, Comando.Length - 1) + ")"

            Comando += " Values ("
            Comando += "'" + Replace(p_ConsultaEmailNota.Cliente, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.Nota, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.RPS, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.DtEmissao, "'", "''") + "',"
            ' Amounts go through fnToDbl and are formatted with the invariant culture, so the
            ' decimal separator is always a dot, for example 1234.5.
            Comando += sa_glo_FuncoesGlobais.Globais.fnToDbl(p_ConsultaEmailNota.Valor).ToString(Globalization.CultureInfo.InvariantCulture) + ","
            Comando += sa_glo_FuncoesGlobais.Globais.fnToDbl(p_ConsultaEmailNota.ValLiquido).ToString(Globalization.CultureInfo.InvariantCulture) + ","
            Comando += "'" + Replace(p_ConsultaEmailNota.Vencimento, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.Prorrogação, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.Enviado, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.Data, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.Hora, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.Banco, "'", "''") + "',"
            ' IdTitulo and IdBanco are written unquoted as numbers.
            Comando += p_ConsultaEmailNota.IdTitulo & ","
            Comando += p_ConsultaEmailNota.IdBanco & ","
            Comando += "'" + Replace(p_ConsultaEmailNota.Documento, "'", "''") + "',"
            Comando += "'" + Replace(p_ConsultaEmailNota.CodCliente, "'", "''") + "',"
            Comando = Comando.Substring(0, Comando.Length - 1) + ")"
            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch erro As BancoDados.ExcecaoBancoDados
            Throw New Exception(erro.Codigo & "/" & erro.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Checks that a text value is a number before it is placed unquoted in SQL. NumberStyles.Float
    ''' accepts surrounding spaces, a sign, a dot decimal point and an exponent, but not thousands
    ''' separators. So " 42 " gives "42", "1e3" gives "1000", and "1,5" raises ArgumentException.
    ''' </summary>
    Private Shared Function fnLiteralNumerico(p_strValor As String) As String
        Dim decValor As Decimal
        If Not Decimal.TryParse(p_strValor, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, decValor) Then
            Throw New ArgumentException("Valor numérico inválido: " & p_strValor)
        End If
        Return decValor.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Maps every row of the first table in the DataSet, so the set must contain at least one
    ''' table. Each column is read by name, and a missing column raises an exception. A blank Valor,
    ''' ValLiquido, IdTitulo or IdBanco is replaced with 0. IIf evaluates both branches and returns
    ''' Object, which is converted to the property's type on assignment.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(p_dtsEntrada As DataSet) As List(Of basConsultaEmailNota)
        Try
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                Select New basConsultaEmailNota() With {
                    .Cliente = Registro.Item("Cliente").ToString,
                    .Nota = Registro.Item("NumNota").ToString,
                    .RPS = Registro.Item("RPS").ToString,
                    .DtEmissao = Registro.Item("DtEmissao").ToString,
                    .Valor = IIf(Registro.Item("Valor").ToString <> "", Registro.Item("Valor").ToString, 0),
                    .ValLiquido = IIf(Registro.Item("ValLiquido").ToString <> "", Registro.Item("ValLiquido").ToString, 0),
                    .Vencimento = Registro.Item("DtVenc").ToString,
                    .Prorrogação = Registro.Item("DtProrr").ToString,
                    .Enviado = Registro.Item("EmailEnviado").ToString,
                    .Data = Registro.Item("DataDeEnvio").ToString,
                    .Hora = Registro.Item("HoraDeEnvio").ToString,
                    .Banco = Registro.Item("Banco").ToString,
                    .IdTitulo = IIf(Registro.Item("IdTitulo").ToString <> "", Registro.Item("IdTitulo").ToString, 0),
                    .IdBanco = IIf(Registro.Item("IdBanco").ToString <> "", Registro.Item("IdBanco").ToString, 0),
                    .Documento = Registro.Item("Documento").ToString,
                    .CodCliente = Registro.Item("CodCliente").ToString}).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
