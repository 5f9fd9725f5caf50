''' <summary>
''' Descrição de um documento a imprimir: a configuração da página, a estrutura desenhada em todas as páginas e
''' uma basDadoPagina por página. Todas as medidas são em milímetros, a partir das bordas da configuração.
''' </summary>
Public Class basImpressao
    ''' <summary>
    ''' Configuracao and Dados start as new, empty objects. Estrutura stays Nothing until the caller
    ''' assigns one.
    ''' </summary>
    Public Property Configuracao As New basConfiguracao
    Public Property Estrutura As basEstrutura
    Public Property Dados As New List(Of basDadoPagina)
End Class

Public Class basConfiguracao

    ''' <summary>Paisagem deita a página: o lado maior de Tamanho fica na horizontal.</summary>
    Public Enum enmOrientacao
        ''' <summary>
        ''' Retrato, Vertical, EmPe and retratoA4 all have the value 0, so they compare equal and
        ''' any of them can be used. Paisagem is the only other value.
        ''' </summary>
        Retrato = 0
        Vertical = 0
        EmPe = 0
        retratoA4 = 0
        Paisagem = 1
    End Enum

    ''' <summary>
    ''' This size type is also used for rectangles and images, so they all measure height and width
    ''' the same way.
    ''' </summary>
    Public Class basTamanho
        Public Property Altura As Double
        Public Property Largura As Double
    End Class

    Public Property Preview As Boolean
    Public Property ExibeDialogo As Boolean
    Public Property Orientacao As enmOrientacao
    ''' <summary>
    ''' The default is 210 mm wide by 297 mm high, the A4 sheet standing upright.
    ''' </summary>
    Public Property Tamanho As New basTamanho With {.Altura = 297, .Largura = 210}
    Public Property BordaEsquerda As Double
    Public Property BordaSuperior As Double
    ''' <summary>
    ''' Each configuration gets its own, initially empty, set of replacement patterns.
    ''' </summary>
    Public Property PadroesDeSubstituicao As New basPadroesDeSubstituicao

End Class

''' <summary>Padrões #Chave trocados por Valor em todo texto impresso; a chave mais longa é trocada primeiro.</summary>
Public Class basPadroesDeSubstituicao
    Public Property Padrao As New List(Of basPadrao)

    ''' <summary>
    ''' Returns "" (not Nothing) for null or empty input. Otherwise it runs every pattern over the
    ''' text in turn, each Replace working on the result of the previous one. So a Valor that
    ''' contains a shorter key is itself replaced by a later pass.
    ''' </summary>
    Friend Function fnSubstituir(ByVal p_strTexto As String) As String
        If String.IsNullOrEmpty(p_strTexto) Then Return ""
        ' Patterns with a null or empty Chave are skipped, since String.Replace rejects an empty
        ' search string. Longest keys go first, so with "#NOME" and "#NOMECLIENTE" the longer one
        ' is replaced whole instead of becoming the "#NOME" value followed by "CLIENTE". Keys of
        ' equal length keep their list order.
        For Each objPadrao In Padrao.Where(Function(p) Not String.IsNullOrEmpty(p.Chave)).OrderByDescending(Function(p) p.Chave.Length)
            ' The match is exact and case-sensitive. A Nothing Valor removes the key from the
            ' text.
            p_strTexto = p_strTexto.Replace(objPadrao.Chave, If(objPadrao.Valor, ""))
        Next
        Return p_strTexto
    End Function
End Class

Public Class basPadrao
    Public Property Chave As String
    Public Property Valor As String
End Class

Public Class basPosicao
    Public Property X As Double
    Public Property Y As Double
End Class

Public Class basTraco
    ''' <summary>
    ''' Espessura starts at 0 and the colour at black unless the caller sets them.
    ''' </summary>
    Public Property Cor As Color = Color.Black
    Public Property Espessura As Double
End Class

''' <summary>Linha de PontoA a PontoB. Ligada a um valor de coluna, o Y dos pontos conta a partir da linha do valor.</summary>
Public Class basLinha
    ''' <summary>
    ''' Both points and the stroke are created with the object, so a line never has a Nothing point
    ''' or Traco.
    ''' </summary>
    Public Property PontoA As New basPosicao
    Public Property PontoB As New basPosicao
    Public Property Traco As New basTraco
End Class

''' <summary>Retângulo (ou círculo) de Tamanho a partir de Posicao.</summary>
Public Class basRetangulo
    Public Property Traco As New basTraco
    Public Property Posicao As New basPosicao
    Public Property Tamanho As New basConfiguracao.basTamanho
    ''' <summary>
    ''' sbAdicionaCirculo sets this flag on a rectangle it has just added; the add helpers leave it
    ''' False otherwise.
    ''' </summary>
    Public Property Circulo As Boolean
End Class

Public Class basImagem
    ''' <summary>
    ''' The add helpers fill only one source: the path overload sets Caminho and leaves Imagem as
    ''' Nothing, and the Image overload sets Imagem with Caminho as Nothing.
    ''' </summary>
    Public Property Caminho As String
    Public Property Imagem As Image
    Public Property Posicao As New basPosicao
    Public Property Tamanho As New basConfiguracao.basTamanho
    ''' <summary>0 a 100.</summary>
    Public Property Opacidade As Double = 100
    Public Property TonsDeCinza As Boolean
End Class

''' <summary>Um valor (linha ou parágrafo) de um texto, com cor e estilo próprios quando dados.</summary>
Public Class basValor
    Public Property Texto As String
    ''' <summary>
    ''' The one-argument sbAdicionaValor leaves Cor and Estilo as Nothing. The three-argument form
    ''' always gives both a value.
    ''' </summary>
    Public Property Cor As Color?
    Public Property Estilo As FontStyle?
End Class

''' <summary>
''' Texto ancorado em X, Y. Cada valor adicionado começa uma linha nova; com Largura e Quebra (ou JustificadoPreserva)
''' o valor quebra nas palavras. Recuo desloca a primeira linha. Alinhamentos em basAlinhamento.
''' </summary>
Public Class basTexto
    Public Property Cor As Color = Color.Black
    ''' <summary>
    ''' These defaults apply only when an object initialiser doesn't set them. sbAdicionaTexto and
    ''' sbAdicionaColuna always pass the font and size the caller gives.
    ''' </summary>
    Public Property Fonte As String = "ARIAL"
    Public Property Tamanho As Double = 10
    Public Property X As Double
    Public Property Y As Double
    Public Property Estilo As FontStyle
    Public Property Angulo As Double
    Public Property Espacamento As Double
    Public Property AlinhamentoVertical As Integer
    Public Property AlinhamentoHorizontal As Integer
    ''' <summary>
    ''' Largura starts at 0, as do Recuo and both alignments.
    ''' </summary>
    Public Property Largura As Double
    Public Property Quebra As Boolean
    Public Property Recuo As Double
    Public Property Valores As New List(Of basValor)

    ''' <summary>
    ''' Stores the string exactly as given, Nothing included, as a new value at the end of Valores.
    ''' </summary>
    Public Sub sbAdicionaValor(ByVal p_strValor As String)
        Valores.Add(New basValor With {.Texto = p_strValor})
    End Sub

    ''' <summary>
    ''' The Color and FontStyle arguments are wrapped into the nullable properties, so this value
    ''' always carries its own colour and style.
    ''' </summary>
    Public Sub sbAdicionaValor(ByVal p_strValor As String, ByVal p_objCor As Color, ByVal p_enmEstilo As FontStyle)
        Valores.Add(New basValor With {.Texto = p_strValor, .Cor = p_objCor, .Estilo = p_enmEstilo})
    End Sub
End Class

''' <summary>Coluna nomeada: cada valor vai uma linha abaixo do anterior (altura da fonte mais Espacamento).</summary>
Public Class basColuna
    Inherits basTexto
    ''' <summary>
    ''' sbAdicionaValorAColuna finds a column by this name and uses the first match. A second column
    ''' with the same name on a page never receives values that way.
    ''' </summary>
    Public Property Nome As String
    ''' <summary>Linha desenhada junto de cada valor (Nothing onde não há), na mesma ordem dos valores.</summary>
    Public Property Linhas As New List(Of basLinha)
End Class

Public Class basBarras
    Public Property Tipo As basCodigoDeBarra.enmTipoCodigo
    Public Property Valor As String
    Public Property Altura As Double
    Public Property Largura As Double
    Public Property X As Double
    Public Property Y As Double
    Public Property ExibeTexto As Boolean
    ''' <summary>
    ''' sbAdicionaCodigoDeBarra fills only colour, font, size and style here. Its X, Y and Valores
    ''' stay at their defaults.
    ''' </summary>
    Public Property Texto As New basTexto
End Class

Public Class basIcone
    Public Enum enmIcones
        ''' <summary>
        ''' Corte is the only icon the enum defines.
        ''' </summary>
        Corte = 0
    End Enum
    Public Property Icone As enmIcones
    Public Property Altura As Double
    Public Property Largura As Double
    Public Property X As Double
    Public Property Y As Double
    Public Property Angulo As Double
End Class

''' <summary>O que se desenha numa página: base comum da estrutura e dos dados de página.</summary>
Public MustInherit Class basElementos
    ''' <summary>
    ''' All four lists are created with the object, so callers can add to them without checking for
    ''' Nothing.
    ''' </summary>
    Public Property Textos As New List(Of basTexto)
    Public Property Linhas As New List(Of basLinha)
    Public Property Retangulos As New List(Of basRetangulo)
    Public Property Imagens As New List(Of basImagem)

    ''' <summary>
    ''' Adds a text whose Valores list is empty. The caller then adds the lines through
    ''' Textos.Last.sbAdicionaValor, which is what the basDadoPagina overload does.
    ''' </summary>
    Public Sub sbAdicionaTexto(ByVal p_objCor As Color, ByVal p_strFonte As String, ByVal p_dblTamanho As Double,
                               Optional ByVal p_dblX As Double = 0, Optional ByVal p_dblY As Double = 0,
                               Optional ByVal p_enmEstilo As FontStyle = FontStyle.Regular, Optional ByVal p_dblAngulo As Double = 0,
                               Optional ByVal p_dblEspacamento As Double = 0, Optional ByVal p_intAlinVertical As Integer = 0,
                               Optional ByVal p_intAlinHorizontal As Integer = 0,
                               Optional ByVal p_dblLargura As Double = 0, Optional ByVal p_blnQuebra As Boolean = False,
                               Optional ByVal p_dblRecuo As Double = 0)
        Textos.Add(New basTexto With {.Cor = p_objCor, .Fonte = p_strFonte, .Tamanho = p_dblTamanho, .X = p_dblX, .Y = p_dblY,
                                      .Estilo = p_enmEstilo, .Angulo = p_dblAngulo, .Espacamento = p_dblEspacamento,
                                      .AlinhamentoVertical = p_intAlinVertical, .AlinhamentoHorizontal = p_intAlinHorizontal,
                                      .Largura = p_dblLargura, .Quebra = p_blnQuebra, .Recuo = p_dblRecuo})
    End Sub

    ''' <summary>
    ''' Every coordinate defaults to 0, so leaving them all out gives a line from the origin to the
    ''' origin.
    ''' </summary>
    Public Sub sbAdicionaLinha(ByVal p_objCor As Color, ByVal p_dblEspessura As Double, Optional ByVal p_dblX1 As Double = 0,
                               Optional ByVal p_dblY1 As Double = 0, Optional ByVal p_dblX2 As Double = 0, Optional ByVal p_dblY2 As Double = 0)
        Linhas.Add(New basLinha With {.Traco = New basTraco With {.Cor = p_objCor, .Espessura = p_dblEspessura},
                                      .PontoA = New basPosicao With {.X = p_dblX1, .Y = p_dblY1},
                                      .PontoB = New basPosicao With {.X = p_dblX2, .Y = p_dblY2}})
    End Sub

    ''' <summary>
    ''' Height comes before width in the arguments. The position defaults to the origin.
    ''' </summary>
    Public Sub sbAdicionaRetangulo(ByVal p_objCor As Color, ByVal p_dblEspessura As Double, ByVal p_dblAltura As Double,
                                   ByVal p_dblLargura As Double, Optional ByVal p_dblX As Double = 0, Optional ByVal p_dblY As Double = 0)
        Retangulos.Add(New basRetangulo With {.Traco = New basTraco With {.Cor = p_objCor, .Espessura = p_dblEspessura},
                                              .Posicao = New basPosicao With {.X = p_dblX, .Y = p_dblY},
                                              .Tamanho = New basConfiguracao.basTamanho With {.Altura = p_dblAltura, .Largura = p_dblLargura}})
    End Sub

    ''' <summary>
    ''' Unlike the rectangle helper, this one requires X and Y.
    ''' </summary>
    Public Sub sbAdicionaCirculo(ByVal p_objCor As Color, ByVal p_dblEspessura As Double, ByVal p_dblAltura As Double,
                                 ByVal p_dblLargura As Double, ByVal p_dblX As Double, ByVal p_dblY As Double)
        ' Reuses the rectangle helper so the stroke, position and size are built the same way. The
        ' new entry is the last item of Retangulos.
        sbAdicionaRetangulo(p_objCor, p_dblEspessura, p_dblAltura, p_dblLargura, p_dblX, p_dblY)
        ' Correct only because the call just above appended the rectangle at the end of the list.
        Retangulos.Last.Circulo = True
    End Sub

    ''' <summary>
    ''' Opacidade defaults to 100, the top of its 0 to 100 range. Imagem stays Nothing, so the
    ''' picture comes from Caminho.
    ''' </summary>
    Public Sub sbAdicionaImagem(ByVal p_strCaminho As String, ByVal p_dblAltura As Double, ByVal p_dblLargura As Double,
                                ByVal p_dblX As Double, ByVal p_dblY As Double, Optional ByVal p_dblOpacidade As Double = 100,
                                Optional ByVal p_blnTonsDeCinza As Boolean = False)
        Imagens.Add(New basImagem With {.Caminho = p_strCaminho, .Opacidade = p_dblOpacidade, .TonsDeCinza = p_blnTonsDeCinza,
                                        .Posicao = New basPosicao With {.X = p_dblX, .Y = p_dblY},
                                        .Tamanho = New basConfiguracao.basTamanho With {.Altura = p_dblAltura, .Largura = p_dblLargura}})
    End Sub

    Public Sub sbAdicionaImagem(ByVal p_objImagem As Image, ByVal p_dblAltura As Double, ByVal p_dblLargura As Double,
                                ByVal p_dblX As Double, ByVal p_dblY As Double, Optional ByVal p_dblOpacidade As Double = 100,
                                Optional ByVal p_blnTonsDeCinza As Boolean = False)
        ' CStr(Nothing) makes the compiler pick the String overload. A bare Nothing could match
        ' either overload, including this one.
        sbAdicionaImagem(CStr(Nothing), p_dblAltura, p_dblLargura, p_dblX, p_dblY, p_dblOpacidade, p_blnTonsDeCinza)
        ' The entry just appended gets the in-memory picture, while its Caminho stays Nothing.
        Imagens.Last.Imagem = p_objImagem
    End Sub
End Class

''' <summary>Desenhada em todas as páginas, por baixo dos dados: ImagemFundo primeiro, depois as demais.</summary>
Public Class basEstrutura
    Inherits basElementos
    ''' <summary>
    ''' Nothing unless assigned. None of the inherited add helpers fill it.
    ''' </summary>
    Public Property ImagemFundo As basImagem
End Class

Public Class basDadoPagina
    Inherits basElementos
    ''' <summary>
    ''' Columns, barcodes and icons exist only on page data, not on the shared structure.
    ''' </summary>
    Public Property Colunas As New List(Of basColuna)
    Public Property CodigosDeBarra As New List(Of basBarras)
    Public Property Icones As New List(Of basIcone)

    ''' <summary>
    ''' X, Y and the text are required here, and the sixth argument is a String, so a call with text
    ''' resolves to this overload rather than the base one. Example: (Color.Black, "ARIAL", 10, 20,
    ''' 30, "Total") gives one basTexto at 20, 30 whose Valores hold "Total".
    ''' </summary>
    Public Overloads Sub sbAdicionaTexto(ByVal p_objCor As Color, ByVal p_strFonte As String, ByVal p_dblTamanho As Double,
                                         ByVal p_dblX As Double, ByVal p_dblY As Double, ByVal p_strTexto As String,
                                         Optional ByVal p_enmEstilo As FontStyle = FontStyle.Regular, Optional ByVal p_dblAngulo As Double = 0,
                                         Optional ByVal p_dblEspacamento As Double = 0, Optional ByVal p_intAlinVertical As Integer = 0,
                                         Optional ByVal p_intAlinHorizontal As Integer = 0,
                                         Optional ByVal p_dblLargura As Double = 0, Optional ByVal p_blnQuebra As Boolean = False,
                                         Optional ByVal p_dblRecuo As Double = 0)
        MyBase.sbAdicionaTexto(p_objCor, p_strFonte, p_dblTamanho, p_dblX, p_dblY, p_enmEstilo, p_dblAngulo, p_dblEspacamento,
                               p_intAlinVertical, p_intAlinHorizontal, p_dblLargura, p_blnQuebra, p_dblRecuo)
        ' The text just created is the last item of Textos, so the value lands on it.
        Textos.Last.sbAdicionaValor(p_strTexto)
    End Sub

    ''' <summary>
    ''' The column starts with no values and no lines. p_dblEspacamentoLinha becomes Espacamento.
    ''' Quebra and Recuo stay at False and 0, because this helper doesn't expose them.
    ''' </summary>
    Public Sub sbAdicionaColuna(ByVal p_strNome As String, ByVal p_objCor As Color, ByVal p_strFonte As String, ByVal p_dblTamanho As Double,
                                ByVal p_dblX As Double, ByVal p_dblY As Double, Optional ByVal p_enmEstilo As FontStyle = FontStyle.Regular,
                                Optional ByVal p_dblAngulo As Double = 0, Optional ByVal p_dblEspacamentoLinha As Double = 0,
                                Optional ByVal p_intAlinVertical As Integer = 0,
                                Optional ByVal p_intAlinHorizontal As Integer = 0,
                                Optional ByVal p_dblLargura As Double = 0)
        Colunas.Add(New basColuna With {.Nome = p_strNome, .Cor = p_objCor, .Fonte = p_strFonte, .Tamanho = p_dblTamanho, .X = p_dblX,
                                        .Y = p_dblY, .Estilo = p_enmEstilo, .Angulo = p_dblAngulo, .Espacamento = p_dblEspacamentoLinha,
                                        .AlinhamentoVertical = p_intAlinVertical, .AlinhamentoHorizontal = p_intAlinHorizontal,
                                        .Largura = p_dblLargura})
    End Sub

    ''' <summary>O valor vai para a próxima linha da coluna; uma coluna que não existe na página é um erro do relatório.</summary>
    Public Sub sbAdicionaValorAColuna(ByVal p_strNome As String, ByVal p_strValor As String, Optional ByVal p_objLinha As basLinha = Nothing)
        ' Only columns already added to this page with sbAdicionaColuna can be found, so the
        ' column must be created before its values.
        Dim objColuna = Colunas.FirstOrDefault(Function(c) c.Nome = p_strNome)
        ' The exception names the missing column. Nothing is added when it is thrown.
        If objColuna Is Nothing Then Throw New ArgumentException("Coluna " & p_strNome & " não existe na página.")
        ' The value keeps the column's colour and style, because it is added with Cor and Estilo
        ' as Nothing.
        objColuna.sbAdicionaValor(p_strValor)
        ' The line entry is appended even when it is Nothing, so index i of Linhas always belongs
        ' to value i. Example: values "A" then "B", with a line only on "B", leave Linhas as
        ' {Nothing, line}. Adding a value through the inherited sbAdicionaValor would skip this
        ' step.
        objColuna.Linhas.Add(p_objLinha)
    End Sub

    Public Sub sbAdicionaCodigoDeBarra(ByVal p_enmTipo As basCodigoDeBarra.enmTipoCodigo, ByVal p_strValor As String,
                                       ByVal p_dblAltura As Double, ByVal p_dblLargura As Double, ByVal p_dblX As Double, ByVal p_dblY As Double,
                                       ByVal p_blnExibeTexto As Boolean, Optional ByVal p_objCor As Color? = Nothing,
                                       Optional ByVal p_strFonte As String = "ARIAL", Optional ByVal p_dblTamanho As Double = 8,
                                       Optional ByVal p_enmEstilo As FontStyle = FontStyle.Regular)
        ' When no colour is given, the barcode text is black. Font and size default to ARIAL and
        ' 8.
        CodigosDeBarra.Add(New basBarras With {.Tipo = p_enmTipo, .Valor = p_strValor, .Altura = p_dblAltura, .Largura = p_dblLargura,
                                               .X = p_dblX, .Y = p_dblY, .ExibeTexto = p_blnExibeTexto,
                                               .Texto = New basTexto With {.Cor = If(p_objCor, Color.Black), .Fonte = p_strFonte,
                                                                           .Tamanho = p_dblTamanho, .Estilo = p_enmEstilo}})
    End Sub

    Public Sub sbAdicionaIcone(ByVal p_enmIcone As basIcone.enmIcones, ByVal p_dblAltura As Double, ByVal p_dblLargura As Double,
                               ByVal p_dblX As Double, ByVal p_dblY As Double, Optional ByVal p_dblAngulo As Double = 0)
        ' Height comes before width in the arguments. The angle defaults to 0.
        Icones.Add(New basIcone With {.Icone = p_enmIcone, .Altura = p_dblAltura, .Largura = p_dblLargura, .X = p_dblX, .Y = p_dblY,
                                      .Angulo = p_dblAngulo})
    End Sub
End Class
