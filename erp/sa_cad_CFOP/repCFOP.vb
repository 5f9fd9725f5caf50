Imports BancoDados

''' <summary>
''' Leitura de TBCFOP para a captura de naturezas de operação; o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repCFOP

    ''' <summary>
    ''' As naturezas cuja descrição contém o texto (todas quando vazio), em ordem de código.
    ''' </summary>
    Public Function fnConsulta(ByVal p_strDescricao As String) As List(Of basCFOP)
        Dim objDados As New Dados()
        Try
            Return (From Registro As DataRow In objDados.fnExecutaComando("Select CODIGO, DESCRICAO From TBCFOP Where DESCRICAO Like @Descricao Order By CODIGO",
                                                    New List(Of clsParametrosDados) From {New clsParametrosDados("@Descricao", "%" & p_strDescricao.Trim & "%")}).Tables(0).Rows
                    Select New basCFOP With {.Codigo = CInt(Registro("CODIGO")), .Descricao = Registro("DESCRICAO").ToString.Trim}).ToList
        Catch erro As ExcecaoBancoDados
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basCFOP)
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        Finally
            objDados.sbFechaBanco()
        End Try
    End Function

End Class
