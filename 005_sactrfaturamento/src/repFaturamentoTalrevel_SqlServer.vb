''' <summary>
''' SQL Server implementation of the billing repository. It owns one BancoDados.Dados connection
''' created in the constructor and closed by Dispose. fnConsultaGrid builds a SELECT over TBDOC
''' joined with ADATBCTR_FATURA from the given filters, runs it, and maps the resulting DataSet to
''' grid rows through fnMontaRetornoGrid. fnInsereFinanceiro runs an UPDATE and commits. Comando and
''' Retorno are instance fields rewritten by every call, and the Protected Overridable members let a
''' subclass replace the query or the row mapping.
''' </summary>
Friend Class repFaturamentoTalrevel_SqlServer
    Implements IFaturamentoTalrevel
    Protected objDados As BancoDados.Dados
    Protected Comando As String
    Protected Retorno As List(Of basFaturamentoTalrevelGrid)

    ''' <summary>
    ''' Leaves objDados as Nothing; only a subclass can call it.
    ''' </summary>
    Protected Sub New()

        End Sub


    ''' <summary>
    ''' Both constructors fix the database type to SqlServer; this one also passes the connection
    ''' id.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        Try
            Me.objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SqlServer, p_intIdConexao)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            Me.objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Closes the connection and ignores any error, including the one raised when objDados is
    ''' Nothing.
    ''' </summary>
    Public Sub Dispose() Implements IFaturamentoTalrevel.Dispose
        Try
            objDados.sbFechaBanco()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Filters whose value is 0 are left out, because comparing an Integer with Nothing compares it
    ''' with 0. So p_intSeq = 0 adds no SEQ condition, while 15 adds "And T1.SEQ = 15". Company and
    ''' origin movement type are always applied. Both date strings must be non-null, since Trim is
    ''' called on them.
    ''' </summary>
    Public Overridable Function fnConsultaGrid(p_intEmpresa As Integer, p_intSeq As Integer, p_intcodcliente As Integer, p_strDataIni As String, p_strDataFim As String, p_intIdContrato As Integer, p_intNumNf As Integer, p_intTPMovOrigem As Integer, p_intTPMovDestino As Integer) As List(Of basFaturamentoTalrevelGrid) Implements IFaturamentoTalrevel.fnConsultaGrid
        Dim lstParametros As New List(Of BancoDados.clsParametrosDados)
        Try

            Comando = "Select" & vbCrLf
            Comando = Comando & " T1.SEQ," & vbCrLf
            Comando = Comando & " T1.CODFC," & vbCrLf
            Comando = Comando & " T1.NOMEFC," & vbCrLf
            Comando = Comando & " T1.NUMNF," & vbCrLf
            Comando = Comando & " T1.VALTOTNOTA," & vbCrLf
            Comando = Comando & " T2.DTEMISFAT," & vbCrLf
            Comando = Comando & " T2.IDCONTRATO " & vbCrLf
            Comando = Comando & " From TBDOC T1 " & vbCrLf
            Comando = Comando & " INNER Join ADATBCTR_FATURA T2 on T1.EMPRESA = T2.EMPRESA And T1.SEQ = T2.NUMDOC" & vbCrLf
            Comando = Comando & " WHERE" & vbCrLf
            ' The integers here are concatenated into the text, while contract id and invoice
            ' number below go through named parameters.
            Comando = Comando & " T1.EMPRESA = " & p_intEmpresa & vbCrLf
            Comando = Comando & " And T1.TPMOV = " & p_intTPMovOrigem & vbCrLf
            If p_intSeq <> Nothing Then
                Comando = Comando & " And T1.SEQ = " & p_intSeq & vbCrLf
            End If
            If p_intcodcliente <> Nothing Then
                Comando = Comando & " And T1.CODFC = " & p_intcodcliente & vbCrLf
            End If
            If p_intIdContrato <> Nothing Then
                Comando = Comando & " And T2.IDCONTRATO = @IDCONTRATO" & vbCrLf
                lstParametros.Add(New BancoDados.clsParametrosDados("@IDCONTRATO", p_intIdContrato))
            End If
            If p_intNumNf <> Nothing Then
                Comando = Comando & " And T1.NUMNF = @NUMNF" & vbCrLf
                lstParametros.Add(New BancoDados.clsParametrosDados("@NUMNF", p_intNumNf))
            End If
            ' Three cases: both ends, only a start, or only an end; with neither, no date filter
            ' is added. Single quotes are doubled so each value stays one string literal. A
            ' missing end is replaced by a fixed literal bound; for example, a start alone gives
            ' BETWEEN start AND '99999999'.
            If p_strDataIni.Trim <> "" AndAlso p_strDataFim.Trim <> "" Then
                Comando = Comando & " And T2.DTEMISFAT BETWEEN '" & p_strDataIni.Trim.Replace("'", "''") & "' AND '" & p_strDataFim.Replace("'", "''") & "' " & vbCrLf
            ElseIf p_strDataIni.Trim <> "" AndAlso p_strDataFim.Trim = "" Then
                Comando = Comando & " And T2.DTEMISFAT BETWEEN '" & p_strDataIni.Trim.Replace("'", "''") & "' AND '99999999' " & vbCrLf
            ElseIf p_strDataIni.Trim = "" AndAlso p_strDataFim.Trim <> "" Then
                Comando = Comando & " And T2.DTEMISFAT BETWEEN '00000000' AND '" & p_strDataFim.Replace("'", "''") & "' " & vbCrLf
            End If
            ' Excludes any document whose SEQ is already referenced as SEQRelacionado by a
            ' document of the destination movement type in the same company whose status is
            ' neither '0' nor '2'.
            Comando = Comando & " and seq not in (select SEQRelacionado from tbdoc where empresa = " & p_intEmpresa & " and tpmov = " & p_intTPMovDestino & " and status not in ('0','2') and SEQRelacionado is not null)" & vbCrLf
            ' Newest emission dates first.
            Comando = Comando & " order by T2.DTEMISFAT desc"


            ' The parameter list collected above travels with the command text.
            Retorno = fnMontaRetornoGrid(objDados.fnExecutaComando(Comando, lstParametros))
        Catch ex As BancoDados.ExcecaoBancoDados
            ' BancoDados reports a query with no rows as ConsultaSemRetorno, and it becomes an
            ' empty list, so a search with no match returns no Nothing. Other database errors are
            ' rethrown as a plain Exception with the text "code - message".
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.ConsultaSemRetorno Then
                Retorno = New List(Of basFaturamentoTalrevelGrid)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function


    ''' <summary>
    ''' Copies numnf from the TBDOC row with the given seq onto the satbfin_titulo rows of the same
    ''' company whose numdoc equals that row's seqrelacionado. Returns True after the commit even
    ''' when no row matched; any exception from execution or commit yields False.
    ''' </summary>
    Public Function fnInsereFinanceiro(p_intEmpresa As Integer, p_intSeq As Integer) As Boolean Implements IFaturamentoTalrevel.fnInsereFinanceiro
        Try
            Comando = "update" & vbCrLf
            Comando = Comando & " satbfin_titulo set numnf = t2.numnf"
            Comando = Comando & " from"
            Comando = Comando & " satbfin_titulo t1 inner join tbdoc t2 on t1.empresa = t2.empresa and t1.numdoc = t2.seqrelacionado"
            Comando = Comando & " where "
            Comando = Comando & " t1.empresa = " & p_intEmpresa
            Comando = Comando & " and t2.seq = " & p_intSeq

            objDados.sbExecutaComando(Comando)
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados
            Return False
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Maps each row of the first table. Numeric columns go through ToString, so an empty string
    ''' (also what DBNull gives) becomes 0 before the cast. For example, CODFC "42" gives 42 and an
    ''' empty VALTOTNOTA gives 0.0. NOMEFC, DTEMISFAT and NUMNF stay text. A non-numeric value makes
    ''' CType throw, and the exception is rethrown.
    ''' </summary>
    Protected Overridable Function fnMontaRetornoGrid(p_dtsEntrada As DataSet) As List(Of basFaturamentoTalrevelGrid)
        Try
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basFaturamentoTalrevelGrid With {
                          .CodigoCliente = CType(IIf(Registro.Item("CODFC").ToString <> "", Registro.Item("CODFC").ToString, 0), Integer),
                          .Documento = CType(IIf(Registro.Item("SEQ").ToString <> "", Registro.Item("SEQ").ToString, 0), Integer),
                          .IDContrato = CType(IIf(Registro.Item("IDCONTRATO").ToString <> "", Registro.Item("IDCONTRATO").ToString, 0), Integer),
                          .Cliente = Registro.Item("NOMEFC").ToString,
                          .ValorTotal = CType(IIf(Registro.Item("VALTOTNOTA").ToString <> "", Registro.Item("VALTOTNOTA").ToString, 0), Double),
                          .DataFatura = Registro.Item("DTEMISFAT").ToString,
                          .Fatura = Registro.Item("NUMNF").ToString
                              }).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
