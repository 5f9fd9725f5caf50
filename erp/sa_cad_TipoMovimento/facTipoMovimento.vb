Imports BancoDados
''' <summary>
''' Fábrica dos repositórios de tipo de movimento; servidor, banco e tipo de banco vêm do Dados padrão.
''' </summary>
Friend Class facTipoMovimento
    <ThreadStatic> Private Shared objDados As Dados

    Private Sub New()
    End Sub

    Public Shared Function fnConstruir() As ITipoMovimento
        Try
            fnConstruir = Nothing
            objDados = New Dados
            If objDados.TipoBanco = Dados.enmTipoBanco.SqlServer Then
                fnConstruir = New repTipoMovimento_SqlServer(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha)
            ElseIf objDados.TipoBanco = Dados.enmTipoBanco.MySql Then
                fnConstruir = New repTipoMovimento_MySql(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha)
            End If
            objDados = Nothing
        Catch ex As ExcecaoBancoDados
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
