Imports BancoDados

''' <summary>
''' Leitura de TBTRANSP para a captura de transportadoras; o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repTransportadora

    ''' <summary>
    ''' As transportadoras da empresa cuja razão social contém o texto (todas quando vazio), em ordem de razão social.
    ''' </summary>
    Public Function fnConsulta(ByVal p_intEmpresa As Integer, ByVal p_strRazSocial As String) As List(Of basTransportadora)
        Dim objDados As New Dados()
        Try
            Return (From Registro As DataRow In objDados.fnExecutaComando("Select CODTRANSP, RAZSOCIAL From TBTRANSP Where EMPRESA = @Empresa And RAZSOCIAL Like @RazSocial Order By RAZSOCIAL",
                                                    New List(Of clsParametrosDados) From {New clsParametrosDados("@Empresa", p_intEmpresa),
                                                                                          New clsParametrosDados("@RazSocial", "%" & p_strRazSocial.Trim & "%")}).Tables(0).Rows
                    Select New basTransportadora With {.Codtransp = CInt(Registro("CODTRANSP")), .Razsocial = Registro("RAZSOCIAL").ToString.Trim}).ToList
        Catch erro As ExcecaoBancoDados
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basTransportadora)
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        Finally
            objDados.sbFechaBanco()
        End Try
    End Function

End Class
