Imports BancoDados

''' <summary>
''' Leitura de TBCCUSTO (centros de tipo 3); o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repCentroCusto

    ''' <summary>
    ''' Os centros de tipo 3 da empresa com o código dado (quando não vazio) e cuja descrição contém o texto, em ordem de código.
    ''' </summary>
    Public Function fnConsultaTipo3(ByVal p_intEmpresa As Integer, ByVal p_strCcusto As String, ByVal p_strDescricao As String) As List(Of basCentroCusto)
        Dim objDados As New Dados()
        Dim lstParametros As New List(Of clsParametrosDados) From {New clsParametrosDados("@Empresa", p_intEmpresa),
                                                                   New clsParametrosDados("@Descricao", "%" & p_strDescricao.Trim & "%")}
        Dim strComando As String = "Select CCUSTO, DESCRICAO From TBCCUSTO Where EMPRESA = @Empresa And TIPO = 3 And DESCRICAO Like @Descricao"
        Try
            If p_strCcusto.Trim <> "" Then
                strComando &= " And CCUSTO = @Ccusto"
                lstParametros.Add(New clsParametrosDados("@Ccusto", CInt(p_strCcusto.Trim)))
            End If
            Return (From Registro As DataRow In objDados.fnExecutaComando(strComando & " Order By CCUSTO", lstParametros).Tables(0).Rows
                    Select New basCentroCusto With {.Ccusto = CInt(Registro("CCUSTO")), .Descricao = Registro("DESCRICAO").ToString.Trim}).ToList
        Catch erro As ExcecaoBancoDados
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basCentroCusto)
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        Finally
            objDados.sbFechaBanco()
        End Try
    End Function

End Class
