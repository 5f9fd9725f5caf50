Imports BancoDados
''' <summary>
''' Holds the queries for both databases; repProduto_MySql inherits them and changes only the Dados
''' connection it opens.
''' </summary>
Friend Class repProduto_SqlServer
    Implements IProduto
    ''' <summary>
    ''' Protected so the MySQL subclass can assign its own connection in its constructor.
    ''' </summary>
    Protected objDados As Dados
    ''' <summary>
    ''' Rebuilt from scratch at the start of each query.
    ''' </summary>
    Protected Comando As String

    ''' <summary>
    ''' The MySQL subclass's constructor calls this one implicitly, so it can open its own Dados
    ''' instead of a SQL Server one.
    ''' </summary>
    Protected Sub New()
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            Me.objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Errors while closing are ignored, so disposal never throws.
    ''' </summary>
    Public Sub Dispose() Implements IProduto.Dispose
        Try
            objDados.sbFechaBanco()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Materiais da empresa cujo código, ou um código equivalente em TBMATEQ, é o informado. Sem linhas: lista vazia.
    ''' </summary>
    Public Overridable Function fnConsultaEquivalencia(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String) As List(Of basProduto) Implements IProduto.fnConsultaEquivalencia
        ' Holds the parameters sent with the query; @EMPRESA and @CODIGO are each used twice.
        Dim lstParametros As New List(Of clsParametrosDados)
        Try
            Comando = "Select MAT.CODITEM, MAT.DSCITEM From TBMAT MAT" & vbCrLf
            Comando &= " Where MAT.EMPRESA = @EMPRESA" & vbCrLf
            ' A material matches by its own code or through any TBMATEQ row in the same company
            ' whose CODEQUIV is the code. If item 100 has the equivalent "ABC", searching "100" or
            ' "ABC" returns item 100. Using In returns each material once even when several
            ' equivalents point to it.
            Comando &= " And (MAT.CODITEM = @CODIGO Or MAT.CODITEM In (Select EQ.CODITEM From TBMATEQ EQ Where EQ.EMPRESA = @EMPRESA And EQ.CODEQUIV = @CODIGO))"
            lstParametros.Add(New clsParametrosDados("@EMPRESA", p_intEmpresa))
            ' The code is trimmed before the match, which is exact rather than a partial match.
            lstParametros.Add(New clsParametrosDados("@CODIGO", p_strCodigo.Trim))
            Return (From Registro As DataRow In objDados.fnExecutaComando(Comando, lstParametros).Tables(0).Rows
                    Select New basProduto With {.Coditem = Registro.Item("CODITEM").ToString.Trim,
                                                .Dscitem = Registro.Item("DSCITEM").ToString.Trim}).ToList
        Catch ex As ExcecaoBancoDados
            ' An Inexistente database error means an empty list. Other database errors become a
            ' plain Exception with the code and message.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basProduto)
            Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
        Catch ex As Exception
            ' Exceptions other than database ones pass through unchanged.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Materiais da empresa com a unidade principal (equivalência tipo 1 e sua descrição em TBUND, que é do grupo de
    ''' empresas). Código e descrição vazios não filtram; a descrição casa por trecho. Sem linhas: lista vazia.
    ''' </summary>
    Public Overridable Function fnConsultaCaptura(ByVal p_intEmpresa As Integer, ByVal p_intGrpEmpresa As Integer, ByVal p_strCodigo As String, ByVal p_strDescricao As String) As List(Of basEquivalencia) Implements IProduto.fnConsultaCaptura
        Dim lstParametros As New List(Of clsParametrosDados)
        Try
            Comando = "Select MAT.CODITEM, MAT.DSCITEM, EQ.UNDITEM, UND.DSCUND From TBMAT MAT" & vbCrLf
            ' The left join keeps materials that have no type 1 equivalence; their unit code and
            ' description then come out empty. A material with several type 1 rows appears once
            ' per row.
            Comando &= " Left Join TBMATEQ EQ On EQ.EMPRESA = MAT.EMPRESA And EQ.CODITEM = MAT.CODITEM And EQ.TIPO = 1" & vbCrLf
            ' The unit description is looked up under the group company parameter, not the
            ' material's company.
            Comando &= " Left Join TBUND UND On UND.EMPRESA = @GRPEMPRESA And UND.CODIGO = EQ.UNDITEM" & vbCrLf
            Comando &= " Where MAT.EMPRESA = @EMPRESA" & vbCrLf
            lstParametros.Add(New clsParametrosDados("@EMPRESA", p_intEmpresa))
            lstParametros.Add(New clsParametrosDados("@GRPEMPRESA", p_intGrpEmpresa))
            ' A blank code adds no filter. A non-blank code must match exactly after trimming.
            If p_strCodigo.Trim <> "" Then
                Comando &= " And MAT.CODITEM = @CODIGO" & vbCrLf
                lstParametros.Add(New clsParametrosDados("@CODIGO", p_strCodigo.Trim))
            End If
            ' A blank description adds no filter. A typed % or _ keeps its LIKE wildcard meaning
            ' inside the %…% pattern.
            If p_strDescricao.Trim <> "" Then
                Comando &= " And MAT.DSCITEM Like @DESCRICAO" & vbCrLf
                lstParametros.Add(New clsParametrosDados("@DESCRICAO", "%" & p_strDescricao.Trim & "%"))
            End If
            ' Appended last, after the optional And clauses, so the filters stay inside the Where
            ' clause.
            Comando &= " Order By MAT.CODITEM"
            ' DBNull unit columns from the left joins turn into "" through ToString.
            Return (From Registro As DataRow In objDados.fnExecutaComando(Comando, lstParametros).Tables(0).Rows
                    Select New basEquivalencia With {.Coditem = Registro.Item("CODITEM").ToString.Trim,
                                                     .Dscitem = Registro.Item("DSCITEM").ToString.Trim,
                                                     .Unditem = Registro.Item("UNDITEM").ToString.Trim,
                                                     .Dscund = Registro.Item("DSCUND").ToString.Trim}).ToList
        Catch ex As ExcecaoBancoDados
            ' An Inexistente database error means an empty list. Other database errors become a
            ' plain Exception with the code and message.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basEquivalencia)
            Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
