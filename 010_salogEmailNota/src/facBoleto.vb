''' <summary>
''' Picks the slip repository for the database that the default connection (BancoDados.ini) names.
''' </summary>
Friend Class facBoleto

    Private Sub New()

    End Sub

    Public Shared Function fnConstruir() As repBoleto
        Try
            If New BancoDados.Dados().TipoBanco = BancoDados.Dados.enmTipoBanco.MySql Then
                Return New repBoleto_MySql
            End If
            Return New repBoleto
        Catch erro As Exception
            Throw erro
        End Try
    End Function

End Class
