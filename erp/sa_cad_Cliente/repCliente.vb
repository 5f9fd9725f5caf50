Imports BancoDados

''' <summary>
''' Leitura de TBCLI para a captura de clientes; o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repCliente

    ''' <summary>
    ''' Os clientes da empresa cuja razão social contém o texto (todos quando vazio), em ordem de razão social.
    ''' </summary>
    Public Function fnConsultaCaptura(ByVal p_intEmpresa As Integer, ByVal p_strRazSocial As String) As List(Of basCliente)
        Dim objDados As New Dados()
        Dim strComando As String
        Try
            strComando = "Select CODCLIENTE, RAZSOCIAL, CGCCPF From TBCLI" & vbNewLine
            strComando &= " Where EMPRESA = @Empresa And RAZSOCIAL Like @RazSocial" & vbNewLine
            strComando &= " Order By RAZSOCIAL"
            Return (From Registro As DataRow In objDados.fnExecutaComando(strComando, New List(Of clsParametrosDados) From {
                                                    New clsParametrosDados("@Empresa", p_intEmpresa),
                                                    New clsParametrosDados("@RazSocial", "%" & p_strRazSocial.Trim & "%")}).Tables(0).Rows
                    Select New basCliente With {
                        .Codcliente = Registro("CODCLIENTE").ToString.Trim,
                        .Razsocial = Registro("RAZSOCIAL").ToString.Trim,
                        .Cgccpf = Registro("CGCCPF").ToString.Trim}).ToList
        Catch erro As ExcecaoBancoDados
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basCliente)
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        End Try
    End Function

End Class
