Imports BancoDados

''' <summary>
''' Leitura de SATBCAD_EMPRESMAIL; o SQL serve a SQL Server e a MySQL.
''' </summary>
Friend Class repEmpresMail

    Public Function fnConsulta01(ByVal p_intEmpresa As Integer) As List(Of basEmpresMail)
        Dim objDados As New Dados()
        Dim strComando As String
        Try
            strComando = "Select EMPRESA, SMTP, PORTASMTP, SSLSMTP, REQUERAUTENTICACAOSMTP, EMAIL, NOMECONTA, SENHA" & vbNewLine
            strComando &= " From SATBCAD_EMPRESMAIL" & vbNewLine
            strComando &= " Where EMPRESA = @Empresa"
            ' DBNull or non-numeric text in PORTASMTP goes through Val and becomes port 0 instead
            ' of failing. The SSL and authentication flags are True for any non-zero number. SENHA
            ' is copied untrimmed, unlike the other text columns, so its stored form is kept
            ' exactly.
            Return (From Registro As DataRow In objDados.fnExecutaComando(strComando, New List(Of clsParametrosDados) From {New clsParametrosDados("@Empresa", p_intEmpresa)}).Tables(0).Rows
                    Select New basEmpresMail With {
                        .Empresa = CInt(Registro("EMPRESA")),
                        .Smtp = Registro("SMTP").ToString.Trim,
                        .Portasmtp = CInt(Val(Registro("PORTASMTP").ToString)),
                        .Sslsmtp = Val(Registro("SSLSMTP").ToString) <> 0,
                        .Requerautenticacaosmtp = Val(Registro("REQUERAUTENTICACAOSMTP").ToString) <> 0,
                        .Email = Registro("EMAIL").ToString.Trim,
                        .Nomeconta = Registro("NOMECONTA").ToString.Trim,
                        .Senha = Registro("SENHA").ToString}).ToList
        Catch erro As ExcecaoBancoDados
            ' An Inexistente database error becomes an empty list, which callers read as no
            ' account for the company.
            If erro.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente Then Return New List(Of basEmpresMail)
            ' Any other database error is rethrown as a plain Exception whose message is the code
            ' followed by the database message.
            Throw New Exception(erro.Codigo & " - " & erro.Mensagem)
        End Try
    End Function

End Class
