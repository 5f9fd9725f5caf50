''' <summary>
''' Holds one item as three strings and converts it to and from an XML document rooted at Dado, with
''' children txtItem, txtQtdItem and txtCls. The XML constructor reads the children through
''' sbMontaPorXml, fnToXml writes them back, and Clone relies on that pair to copy.
''' </summary>
Public Class basDadosCertificadoResiduos

  Private strtxtItem As String
  Private strtxtQtdItem As String
  Private strtxtCls As String

  Public Sub New()

    Try
      strtxtItem = ""
      strtxtQtdItem = ""
      strtxtCls = ""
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

  Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

    Try

      ' If the root is not Dado, or a child is missing, the matching field stays Nothing rather
      ' than an empty string. The quantity is kept as text and never parsed as a number.
      strtxtItem = p_xmlEntrada.<Dado>.<txtItem>.Value
      strtxtQtdItem = p_xmlEntrada.<Dado>.<txtQtdItem>.Value
      strtxtCls = p_xmlEntrada.<Dado>.<txtCls>.Value

    Catch excecao As Exception
      Throw excecao
    End Try

  End Sub

  Public Function fnToXml() As XDocument

    Try

      Dim xmlRetorno As New XDocument(New Object() {
                                    <Dado></Dado>
      })

      ' A field holding Nothing becomes an empty element here, so after Clone it reads back as an
      ' empty string.
      xmlRetorno.<Dado>.First.Add(<txtItem><%= Me.strtxtItem %></txtItem>)
      xmlRetorno.<Dado>.First.Add(<txtQtdItem><%= Me.strtxtQtdItem %></txtQtdItem>)
      xmlRetorno.<Dado>.First.Add(<txtCls><%= Me.strtxtCls %></txtCls>)

      Return xmlRetorno

    Catch excecao As Exception
      Throw excecao
    End Try

  End Function

  Public Function Clone() As basDadosCertificadoResiduos

    Try

      Return New basDadosCertificadoResiduos(fnToXml)

    Catch excecao As Exception

      Throw excecao

    End Try

  End Function

  Public Property txtItem As String
    Get
      Return strtxtItem
    End Get
    Set(ByVal Value As String)
      strtxtItem = Value
    End Set
  End Property

  Public Property txtQtdItem As String
    Get
      Return strtxtQtdItem
    End Get
    Set(ByVal Value As String)
      strtxtQtdItem = Value
    End Set
  End Property

  Public Property txtCls As String
    Get
      Return strtxtCls
    End Get
    Set(ByVal Value As String)
      strtxtCls = Value
    End Set
  End Property

End Class
