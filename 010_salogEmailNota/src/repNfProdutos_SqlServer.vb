' Reads and writes nota product lines on SQL Server through INfProdutos. Each method builds SQL
' text in the shared Comando field, runs it on objDados and maps the result rows with
' fnMontaRetorno into basNfProdutos objects that hold every value as a string. A "record not
' found" database error becomes an empty list, and other database errors become an Exception with
' the code and message. Writes are committed right after they run, and Dispose closes the
' connection.
Imports BancoDados

Friend Class repNfProdutos_SqlServer
    Implements INfProdutos

#Region "Atributos"

    ''' <summary>
    ''' Set only by the public constructors. Comando and Retorno are reused by every call, so each
    ''' call overwrites the text and list left by the previous one.
    ''' </summary>
    Protected objDados As Dados
    Protected Comando As String
    Protected Retorno As List(Of basNfProdutos)

#End Region

#Region "Construtores / Destrutores"

    Protected Sub New()
        MyBase.New()

    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        MyBase.New()

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer, p_intIdConexao)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        MyBase.New()

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

    ''' <summary>
    ''' Swallows any exception from closing, including the one raised when the protected constructor
    ''' left objDados unset.
    ''' </summary>
    Public Sub Dispose() Implements INfProdutos.Dispose
        Try
            objDados.sbFechaBanco()
        Catch
            'do nothing
        End Try

    End Sub

#End Region

#Region "INfProdutos"

    ''' <summary>
    ''' Reads every row of NfProdutos. If Dados reports RegistroNaoEncontrado, the result is an
    ''' empty list instead of an error.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As List(Of basNfProdutos) Implements INfProdutos.fnConsultaTodos
        Try
            Comando = "Select" & vbNewLine
            Comando &= " Tributavel," & vbNewLine
            Comando &= " Discriminacao," & vbNewLine
            Comando &= " QTDMAT," & vbNewLine
            Comando &= " VALUNIT," & vbNewLine
            Comando &= " VALTOTAL" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " NfProdutos"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ee As ExcecaoBancoDados
            If ee.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNfProdutos)
            Else
                Throw New Exception(ee.Codigo & " - " & ee.Mensagem)
            End If
        Catch ee As Exception
            Throw ee
        End Try

        Return Retorno
    End Function

    Public Overridable Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basNfProdutos) Implements INfProdutos.fnConsultaTodos
        Try
            ' The limit is an Integer, so it is appended as plain digits: 10 gives "Select Top
            ' 10". With no ORDER BY, the server picks which rows are returned.
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando &= " Tributavel," & vbNewLine
            Comando &= " Discriminacao," & vbNewLine
            Comando &= " QTDMAT," & vbNewLine
            Comando &= " VALUNIT," & vbNewLine
            Comando &= " VALTOTAL" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " NfProdutos"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ee As ExcecaoBancoDados
            If ee.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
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
    ''' Returns the item lines of one document from tbdocit, each flagged 'SIM' with its description
    ''' trimmed. UNION ALL then adds one row for each matching tbdoc record with "Observação: " plus
    ''' its OBS, a blank flag and zeros. The column names come from the first SELECT.
    ''' </summary>
    Overridable Function fnConsulta01(ByVal p_intEmpresa As Int32, ByVal p_NumNota As String) As List(Of basNfProdutos) Implements INfProdutos.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " '" & "SIM" & "' as 'Tributavel'," & vbNewLine
            Comando &= " rtrim(ltrim(DSCMAT)) as 'Discriminacao'," & vbNewLine
            Comando &= " QTDMAT," & vbNewLine
            Comando &= " VALUNIT," & vbNewLine
            Comando &= " VALTOTAL" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " tbdocit" & vbNewLine
            Comando &= " Where" & vbNewLine
            Comando &= " empresa = " & p_intEmpresa & " and seq = '" & fnEscapaSql(p_NumNota) & "'" & vbNewLine
            Comando &= " union all" & vbNewLine
            Comando &= "Select" & vbNewLine
            Comando &= " '' as 'Tributavel'," & vbNewLine
            Comando &= " 'Observação: ' + rtrim(ltrim(OBS)) as 'Discriminacao'," & vbNewLine
            Comando &= " 0 as 'QTDMAT'," & vbNewLine
            Comando &= " 0 as 'VALUNIT'," & vbNewLine
            Comando &= " 0 as 'VALTOTAL'" & vbNewLine
            Comando &= " From tbdoc where empresa = " & p_intEmpresa & " and seq = '" & fnEscapaSql(p_NumNota) & "'" & vbNewLine & vbNewLine

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ee As ExcecaoBancoDados
            If ee.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNfProdutos)
            Else
                Throw New Exception(ee.Codigo & " - " & ee.Mensagem)
            End If
        Catch ee As Exception
            Throw ee
        End Try

        Return Retorno
    End Function

    Overridable Sub sbAlterar(ByVal p_NfProdutos As basNfProdutos) Implements INfProdutos.sbAlterar
        Try
            Comando = "Update NfProdutos SET"
            Comando &= " Tributavel = '" & fnEscapaSql(p_NfProdutos.Tributavel) & "',"
            ' Drops the trailing comma of the SET list, so the list can grow by adding lines that
            ' each end with a comma.
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando &= " Where"
            ' Only Tributavel is changed. Rows are matched on the four other fields, so every row
            ' equal to the object on all four is updated.
            Comando &= " Discriminacao = '" & fnEscapaSql(p_NfProdutos.Discriminacao) & "'"
            ' These numeric columns are compared with quoted text, written with an invariant
            ' decimal separator so the server can convert it whatever the process culture.
            Comando &= " And QTDMAT = '" & fnNumeroSql(p_NfProdutos.Qtdmat) & "'"
            Comando &= " And VALUNIT = '" & fnNumeroSql(p_NfProdutos.Valunit) & "'"
            Comando &= " And VALTOTAL = '" & fnNumeroSql(p_NfProdutos.Valtotal) & "'"

            objDados.sbExecutaComando(Comando)
            ' Commits at once, so each call is its own transaction.
            objDados.sbFazCommit()


        Catch ee As ExcecaoBancoDados
            Throw New Exception(ee.Codigo & "/" & ee.Mensagem)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

    Overridable Sub sbInserir(ByVal p_NfProdutos As basNfProdutos) Implements INfProdutos.sbInserir
        Try
            Comando = "Insert Into NfProdutos ("
            Comando &= " Tributavel,"
            Comando &= " Discriminacao,"
            Comando &= " QTDMAT,"
            Comando &= " VALUNIT,"
            Comando &= " VALTOTAL,"
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            Comando &= " Values ("
            Comando &= "'" & fnEscapaSql(p_NfProdutos.Tributavel) & "',"
            Comando &= "'" & fnEscapaSql(p_NfProdutos.Discriminacao) & "',"
            ' Unlike sbAlterar, numbers are inserted through fnEscapaSql. They keep whatever text
            ' the object holds, quoted as strings.
            Comando &= "'" & fnEscapaSql(p_NfProdutos.Qtdmat) & "',"
            Comando &= "'" & fnEscapaSql(p_NfProdutos.Valunit) & "',"
            Comando &= "'" & fnEscapaSql(p_NfProdutos.Valtotal) & "',"
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()

        Catch ee As ExcecaoBancoDados
            Throw New Exception(ee.Codigo & "/" & ee.Mensagem)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

    ''' <summary>
    ''' Maps each row of table 0 to one basNfProdutos, in row order. ToString turns DBNull into an
    ''' empty string and writes numbers in the current culture. An empty table gives an empty list.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(ByVal p_dtsEntrada As DataSet) As List(Of basNfProdutos)
        Try
            Return p_dtsEntrada.Tables(0).Rows.Cast(Of DataRow)().Select(Function(Registro As DataRow) New basNfProdutos() With {
                       .Tributavel = Registro("Tributavel").ToString,
                       .Discriminacao = Registro("Discriminacao").ToString,
                       .Qtdmat = Registro("QTDMAT").ToString,
                       .Valunit = Registro("VALUNIT").ToString,
                       .Valtotal = Registro("VALTOTAL").ToString
                        }).ToList
        Catch ee As Exception
            Throw ee
        End Try
    End Function

    ''' <summary>
    ''' Takes Object, so Nothing becomes an empty string through Convert.ToString before the single
    ''' quotes are doubled.
    ''' </summary>
    Protected Shared Function fnEscapaSql(ByVal p_Valor As Object) As String
        Return Convert.ToString(p_Valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rewrites number text in the current culture with the invariant culture; other text is
    ''' only escaped.
    ''' </summary>
    Private Shared Function fnNumeroSql(ByVal p_Valor As Object) As String
        Dim decValor As Decimal
        ' NumberStyles.Number accepts a sign and group separators. In a comma-decimal culture,
        ' "1.234,50" parses to 1234.50 and is written "1234.50". Text that does not parse, such as
        ' "abc", is only escaped.
        If Decimal.TryParse(Convert.ToString(p_Valor), Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, decValor) Then
            Return decValor.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return fnEscapaSql(p_Valor)
    End Function

#End Region

End Class
