Imports BancoDados

''' <summary>
''' Leitura de TBVEND para a captura de vendedores; o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repVendedor

    ''' <summary>
    ''' Os vendedores da empresa cujo nome contém o texto (todos quando vazio), em ordem de nome.
    ''' </summary>
    Public Function fnConsulta(ByVal p_intEmpresa As Integer, ByVal p_strNome As String) As List(Of basVendedor)
        Dim objDados As New Dados()
        Try
            Return (From Registro As DataRow In objDados.fnExecutaComando("Select CODVEND, NOMEVEND, DEPTO From TBVEND Where EMPRESA = @Empresa And NOMEVEND Like @Nome Order By NOMEVEND",
                                                    New List(Of clsParametrosDados) From {New clsParametrosDados("@Empresa", p_intEmpresa),
                                                                                          New clsParametrosDados("@Nome", "%" & p_strNome.Trim & "%")}).Tables(0).Rows
                    Select New basVendedor With {.Codvend = CInt(Registro("CODVEND")), .Nomevend = Registro("NOMEVEND").ToString.Trim, .Depto = CInt(Registro("DEPTO"))}).ToList
        Catch erro As ExcecaoBancoDados
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basVendedor)
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        Finally
            objDados.sbFechaBanco()
        End Try
    End Function

End Class
