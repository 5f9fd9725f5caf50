Imports BancoDados

''' <summary>
''' Leitura de SATBCAD_BANCO; o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repbanco

    ''' <summary>
    ''' Os bancos das contas da empresa, um por código, em ordem de nome.
    ''' </summary>
    Public Function fnConsultaEmpresa(ByVal p_intEmpresa As Integer) As List(Of basbanco)
        Dim objDados As New Dados()
        Dim strComando As String
        Try
            strComando = "Select Distinct CODBCO, NOMEBCO From SATBCAD_BANCO Where EMPRESA = @Empresa Order By NOMEBCO"
            Return (From Registro As DataRow In objDados.fnExecutaComando(strComando, New List(Of clsParametrosDados) From {New clsParametrosDados("@Empresa", p_intEmpresa)}).Tables(0).Rows
                    Select New basbanco With {
                        .Codbco = Registro("CODBCO").ToString.Trim,
                        .Nombco = Registro("NOMEBCO").ToString.Trim}).ToList
        Catch erro As ExcecaoBancoDados
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basbanco)
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        End Try
    End Function

End Class
