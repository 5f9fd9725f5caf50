Imports BancoDados

''' <summary>
''' Leitura de TBREPCOM para a captura de representantes; o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repRepComercial

    ''' <summary>
    ''' Os representantes da empresa cujo nome contém o texto (todos quando vazio), em ordem de nome.
    ''' </summary>
    Public Function fnConsulta(ByVal p_intEmpresa As Integer, ByVal p_strNome As String) As List(Of basRepComercialResumo)
        Dim objDados As New Dados()
        Try
            Return (From Registro As DataRow In objDados.fnExecutaComando("Select CODREPCOM, NOMEREPCOM From TBREPCOM Where EMPRESA = @Empresa And NOMEREPCOM Like @Nome Order By NOMEREPCOM",
                                                    New List(Of clsParametrosDados) From {New clsParametrosDados("@Empresa", p_intEmpresa),
                                                                                          New clsParametrosDados("@Nome", "%" & p_strNome.Trim & "%")}).Tables(0).Rows
                    Select New basRepComercialResumo With {.Codrepcom = CInt(Registro("CODREPCOM")), .Nomerepcom = Registro("NOMEREPCOM").ToString.Trim}).ToList
        Catch erro As ExcecaoBancoDados
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basRepComercialResumo)
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        Finally
            objDados.sbFechaBanco()
        End Try
    End Function

End Class
