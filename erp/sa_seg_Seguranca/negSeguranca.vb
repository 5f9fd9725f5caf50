Imports BancoDados

''' <summary>
''' Segurança das telas: diz se o usuário da empresa pode executar a ação da rotina, pela tabela SATBSEG_PERMISSAO
''' (valores comparados sem espaços nas pontas). Sem o registro a resposta é False.
''' </summary>
Public Class negSeguranca

    Public Shared Function fnChecaSeguranca(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_strRotina As String, ByVal p_strAcao As String) As Boolean
        Dim objDados As New Dados
        Dim lstParametros As New List(Of clsParametrosDados) From {
            New clsParametrosDados("@empresa", p_intEmpresa),
            New clsParametrosDados("@usuario", If(p_strUsuario, "").Trim),
            New clsParametrosDados("@rotina", If(p_strRotina, "").Trim),
            New clsParametrosDados("@acao", If(p_strAcao, "").Trim)}
        Dim dtsPermissao As DataSet = objDados.fnExecutaComando("SELECT COUNT(*) FROM SATBSEG_PERMISSAO WHERE EMPRESA = @empresa AND USUARIO = @usuario AND ROTINA = @rotina AND ACAO = @acao", lstParametros)
        Return CInt(dtsPermissao.Tables(0).Rows(0).Item(0)) > 0
    End Function

End Class
