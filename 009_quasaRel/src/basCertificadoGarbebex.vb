''' <summary>
''' Wraps a single basDadosCertificadoGarbebex and maps it to and from an XML document rooted at
''' CertificadoGarbebex, whose children come from that object's own fnToXml. Clone goes through
''' fnToXml and the XML constructor, so the nested data is carried into the copy only if the nested
''' object writes a Dados root.
''' </summary>
Public Class basCertificadoGarbebex

  Private objDados As basDadosCertificadoGarbebex

  Public Sub New()

    Try

      objDados = New basDadosCertificadoGarbebex
    Catch excecao As Exception
      Throw excecao
    End Try
  End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)

    Try

      Call sbMontaPorXml(p_xmlEntrada)

    Catch excecao As Exception
      Throw excecao
    End Try


  End Sub

    ''' <summary>
    ''' Only the Dados children of a CertificadoGarbebex root are passed on. More than one Dados
    ''' makes the XDocument constructor throw, since a document allows a single root.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

    Try

      ' With no Dados child, the new XDocument has no root, and basDadosCertificadoGarbebex
      ' receives that empty document.
      objDados = New basDadosCertificadoGarbebex(New XDocument(
        p_xmlEntrada.<CertificadoGarbebex>.<Dados>
       ))

    Catch excecao As Exception
      Throw excecao
    End Try


  End Sub


  Public Function fnToXml() As XDocument

    Try

      Dim xmlRetorno As New XDocument(New Object() {
                                    <CertificadoGarbebex></CertificadoGarbebex>
      })
      ' Elements of the nested document yields its root element, which becomes the only child
      ' here. objDados must not be Nothing, or this call fails.
      xmlRetorno.<CertificadoGarbebex>.First.Add(
        objDados.fnToXml.Elements
      )

      Return xmlRetorno

    Catch excecao As Exception
      Throw excecao
    End Try

  End Function


  Public Function Clone() As basCertificadoGarbebex

    Try

      Return New basCertificadoGarbebex(fnToXml)

    Catch excecao As Exception

      Throw excecao

    End Try

  End Function

  Public Property Dados As basDadosCertificadoGarbebex
    Get
      Return objDados
    End Get
    Set(ByVal Value As basDadosCertificadoGarbebex)
      objDados = Value
    End Set
  End Property


End Class
