''' <summary>
''' Inherits every item query and overrides only the limited listing. fnConsulta01, sbAlterar
''' and sbInserir send the base class's SQL text over the MySQL connection.
''' </summary>
Friend Class repNfProdutos_MySql
    Inherits repNfProdutos_SqlServer

#Region "Construtores"

    Protected Sub New()
        MyBase.New()

    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        MyBase.New()

        Try
            ' Same as the base constructors except for enmTipoBanco.MySql.
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        MyBase.New()

        Try
            objDados = New BancoDados.Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, BancoDados.Dados.enmTipoBanco.MySql)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

#End Region

#Region "INfProdutos"

    Public Overrides Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basNfProdutos)
        Try
            Comando = "Select" & vbNewLine
            Comando &= " Tributavel," & vbNewLine
            Comando &= " Discriminacao," & vbNewLine
            Comando &= " QTDMAT," & vbNewLine
            Comando &= " VALUNIT," & vbNewLine
            Comando &= " VALTOTAL" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " NfProdutos" & vbNewLine
            ' LIMIT 0, n returns at most n rows starting at offset 0; for example, 10 gives
            ' the first ten.
            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ee As BancoDados.ExcecaoBancoDados
            If ee.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basNfProdutos)
            Else
                Throw New Exception(ee.Codigo & " - " & ee.Mensagem)
            End If
        Catch ee As Exception
            Throw ee
        End Try

        Return Retorno
    End Function

#End Region
End Class
