''' <summary>
''' Serializes a route service-order header to an XDocument whose root is an empty Cabecalho
''' element. The XDocument constructor hands its input to sbMontaPorXml, which reads nothing from
''' it. Clone round-trips through fnToXml and that constructor, so a clone carries no values from
''' the source.
''' </summary>
Public Class basCabecalhoOrdemServicoRota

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

    End Sub

    Public Function fnToXml() As XDocument

        Try

            Dim objXml As New XDocument(New XElement("Cabecalho", ""))

            Return objXml

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function Clone() As basCabecalhoOrdemServicoRota

        Try

            Return New basCabecalhoOrdemServicoRota(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
