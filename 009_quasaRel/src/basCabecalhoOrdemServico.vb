''' <summary>
''' Represents a header with no values: sbMontaPorXml reads nothing from its input, and fnToXml
''' always returns a document holding only an empty Cabecalho root. Any document, even one without a
''' root, therefore builds the same empty object, and Clone yields an equivalent one.
''' </summary>
Public Class basCabecalhoOrdemServico

    Public Sub New()

    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try
            Dim xmlDocumento As New XDocument(<Cabecalho></Cabecalho>)


            Return xmlDocumento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basCabecalhoOrdemServico
        Try
            Return New basCabecalhoOrdemServico(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
