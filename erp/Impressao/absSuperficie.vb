Imports System.Drawing.Drawing2D
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts

''' <summary>Onde NegImprimir desenha uma página: medidas em milímetros, convertidas aqui para pontos.</summary>
Friend MustInherit Class absSuperficie
    ''' <summary>
    ''' 72 / 25.4 ≈ 2.835 points per millimetre, so 10 mm is about 28.35 pt.
    ''' </summary>
    Protected Const CONST_PontosPorMm As Double = 72 / 25.4

    ''' <summary>
    ''' Returns the width in millimetres, measured in the surface's own font. NegImprimir uses it
    ''' for wrapping and alignment.
    ''' </summary>
    MustOverride Function fnLargura(ByVal p_strTexto As String, ByVal p_objTexto As basTexto, ByVal p_enmEstilo As FontStyle) As Double
    ''' <summary>
    ''' p_dblX and p_dblY are the anchor in millimetres. p_dblDx and p_dblDy offset the text inside
    ''' the frame rotated by the text's angle.
    ''' </summary>
    MustOverride Sub sbTexto(ByVal p_strTexto As String, ByVal p_objTexto As basTexto, ByVal p_enmEstilo As FontStyle, ByVal p_objCor As Color,
                             ByVal p_dblX As Double, ByVal p_dblY As Double, ByVal p_dblDx As Double, ByVal p_dblDy As Double)
    MustOverride Sub sbLinha(ByVal p_objTraco As basTraco, ByVal p_dblX1 As Double, ByVal p_dblY1 As Double, ByVal p_dblX2 As Double, ByVal p_dblY2 As Double)
    MustOverride Sub sbRetangulo(ByVal p_objTraco As basTraco, ByVal p_dblX As Double, ByVal p_dblY As Double, ByVal p_dblLargura As Double,
                                 ByVal p_dblAltura As Double, ByVal p_blnCheio As Boolean, ByVal p_blnCirculo As Boolean)
    MustOverride Sub sbImagem(ByVal p_objImagem As Image, ByVal p_dblX As Double, ByVal p_dblY As Double, ByVal p_dblLargura As Double, ByVal p_dblAltura As Double)

    ''' <summary>Espessura em pontos; zero é o traço mais fino.</summary>
    Protected Shared Function fnEspessura(ByVal p_objTraco As basTraco) As Double
        ' Thickness is in points. Anything below 0.25 pt, zero included, is drawn at 0.25 pt.
        Return Math.Max(p_objTraco.Espessura, 0.25)
    End Function
End Class

''' <summary>Desenho num Graphics do System.Drawing: impressora e visualização.</summary>
Friend Class supGraphics
    Inherits absSuperficie

    Private ReadOnly objGraphics As Graphics
    Private ReadOnly objFormato As StringFormat

    Sub New(ByVal p_objGraphics As Graphics)
        objGraphics = p_objGraphics
        ' Page units become points on the given Graphics. The millimetre-to-point conversion then
        ' holds on printer and bitmap alike.
        objGraphics.PageUnit = GraphicsUnit.Point
        objGraphics.SmoothingMode = SmoothingMode.AntiAlias
        objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' The typographic format avoids the extra padding of the default format. Adding
        ' MeasureTrailingSpaces makes trailing spaces count in measured widths, which the default
        ' typographic format omits.
        objFormato = CType(StringFormat.GenericTypographic.Clone, StringFormat)
        objFormato.FormatFlags = objFormato.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
    End Sub

    Private Function fnFonte(ByVal p_objTexto As basTexto, ByVal p_enmEstilo As FontStyle) As Font
        ' A new Font is created per call. Each caller disposes it through Using.
        Return New Font(p_objTexto.Fonte, CSng(p_objTexto.Tamanho), p_enmEstilo, GraphicsUnit.Point)
    End Function

    Overrides Function fnLargura(p_strTexto As String, p_objTexto As basTexto, p_enmEstilo As FontStyle) As Double
        Using objFonte = fnFonte(p_objTexto, p_enmEstilo)
            ' MeasureString returns points because of the PageUnit set above. Dividing gives
            ' millimetres.
            Return objGraphics.MeasureString(p_strTexto, objFonte, PointF.Empty, objFormato).Width / CONST_PontosPorMm
        End Using
    End Function

    Overrides Sub sbTexto(p_strTexto As String, p_objTexto As basTexto, p_enmEstilo As FontStyle, p_objCor As Color,
                          p_dblX As Double, p_dblY As Double, p_dblDx As Double, p_dblDy As Double)
        ' Saving and restoring the state limits the translate and rotate to this single string.
        Dim objEstado = objGraphics.Save()
        ' The frame is moved to the anchor and then rotated. Dx and dy therefore follow the angle,
        ' and a multi-line text turns as one block.
        objGraphics.TranslateTransform(CSng(p_dblX * CONST_PontosPorMm), CSng(p_dblY * CONST_PontosPorMm))
        objGraphics.RotateTransform(CSng(p_objTexto.Angulo))
        Using objFonte = fnFonte(p_objTexto, p_enmEstilo), objPincel As New SolidBrush(p_objCor)
            objGraphics.DrawString(p_strTexto, objFonte, objPincel, CSng(p_dblDx * CONST_PontosPorMm), CSng(p_dblDy * CONST_PontosPorMm), objFormato)
        End Using
        objGraphics.Restore(objEstado)
    End Sub

    Overrides Sub sbLinha(p_objTraco As basTraco, p_dblX1 As Double, p_dblY1 As Double, p_dblX2 As Double, p_dblY2 As Double)
        ' Pen width is in points because of PageUnit.Point.
        Using objCaneta As New Pen(p_objTraco.Cor, CSng(fnEspessura(p_objTraco)))
            objGraphics.DrawLine(objCaneta, CSng(p_dblX1 * CONST_PontosPorMm), CSng(p_dblY1 * CONST_PontosPorMm),
                                 CSng(p_dblX2 * CONST_PontosPorMm), CSng(p_dblY2 * CONST_PontosPorMm))
        End Using
    End Sub

    Overrides Sub sbRetangulo(p_objTraco As basTraco, p_dblX As Double, p_dblY As Double, p_dblLargura As Double, p_dblAltura As Double,
                              p_blnCheio As Boolean, p_blnCirculo As Boolean)
        Dim objArea As New RectangleF(CSng(p_dblX * CONST_PontosPorMm), CSng(p_dblY * CONST_PontosPorMm),
                                      CSng(p_dblLargura * CONST_PontosPorMm), CSng(p_dblAltura * CONST_PontosPorMm))
        If p_blnCheio Then
            Using objPincel As New SolidBrush(p_objTraco.Cor)
                objGraphics.FillRectangle(objPincel, objArea)
            End Using
        Else
            Using objCaneta As New Pen(p_objTraco.Cor, CSng(fnEspessura(p_objTraco)))
                ' The float overload of DrawRectangle is used because it takes the RectangleF
                ' coordinates directly.
                If p_blnCirculo Then objGraphics.DrawEllipse(objCaneta, objArea) Else objGraphics.DrawRectangle(objCaneta, objArea.X, objArea.Y, objArea.Width, objArea.Height)
            End Using
        End If
    End Sub

    Overrides Sub sbImagem(p_objImagem As Image, p_dblX As Double, p_dblY As Double, p_dblLargura As Double, p_dblAltura As Double)
        objGraphics.DrawImage(p_objImagem, CSng(p_dblX * CONST_PontosPorMm), CSng(p_dblY * CONST_PontosPorMm),
                              CSng(p_dblLargura * CONST_PontosPorMm), CSng(p_dblAltura * CONST_PontosPorMm))
    End Sub
End Class

''' <summary>Desenho numa página do PDFsharp.</summary>
Friend Class supPdf
    Inherits absSuperficie

    Private ReadOnly objGraphics As XGraphics
    ''' <summary>Cada imagem vai uma só vez para o arquivo, por mais páginas que a usem.</summary>
    Private ReadOnly dicImagens As Dictionary(Of Image, XImage)

    Sub New(ByVal p_objGraphics As XGraphics, ByVal p_dicImagens As Dictionary(Of Image, XImage))
        objGraphics = p_objGraphics
        ' The cache dictionary belongs to the caller and is shared across this document's pages.
        dicImagens = p_dicImagens
    End Sub

    Private Shared Function fnFonte(ByVal p_objTexto As basTexto, ByVal p_enmEstilo As FontStyle) As XFont
        ' FontStyle And 3 keeps only the Bold and Italic bits. Underline and Strikeout are dropped
        ' when mapping to XFontStyleEx.
        Return New XFont(p_objTexto.Fonte, p_objTexto.Tamanho, CType(CInt(p_enmEstilo) And 3, XFontStyleEx))
    End Function

    Overrides Function fnLargura(p_strTexto As String, p_objTexto As basTexto, p_enmEstilo As FontStyle) As Double
        ' XGraphics measures in points here. Dividing by the constant returns millimetres, like
        ' supGraphics.
        Return objGraphics.MeasureString(p_strTexto, fnFonte(p_objTexto, p_enmEstilo)).Width / CONST_PontosPorMm
    End Function

    Overrides Sub sbTexto(p_strTexto As String, p_objTexto As basTexto, p_enmEstilo As FontStyle, p_objCor As Color,
                          p_dblX As Double, p_dblY As Double, p_dblDx As Double, p_dblDy As Double)
        Dim objEstado = objGraphics.Save()
        objGraphics.TranslateTransform(p_dblX * CONST_PontosPorMm, p_dblY * CONST_PontosPorMm)
        objGraphics.RotateTransform(p_objTexto.Angulo)
        ' TopLeft positioning matches the top-left origin used by supGraphics. Both surfaces then
        ' apply the same dy offsets.
        objGraphics.DrawString(p_strTexto, fnFonte(p_objTexto, p_enmEstilo), New XSolidBrush(XColor.FromArgb(p_objCor.ToArgb)),
                               p_dblDx * CONST_PontosPorMm, p_dblDy * CONST_PontosPorMm, XStringFormats.TopLeft)
        objGraphics.Restore(objEstado)
    End Sub

    Overrides Sub sbLinha(p_objTraco As basTraco, p_dblX1 As Double, p_dblY1 As Double, p_dblX2 As Double, p_dblY2 As Double)
        objGraphics.DrawLine(New XPen(XColor.FromArgb(p_objTraco.Cor.ToArgb), fnEspessura(p_objTraco)), p_dblX1 * CONST_PontosPorMm,
                             p_dblY1 * CONST_PontosPorMm, p_dblX2 * CONST_PontosPorMm, p_dblY2 * CONST_PontosPorMm)
    End Sub

    Overrides Sub sbRetangulo(p_objTraco As basTraco, p_dblX As Double, p_dblY As Double, p_dblLargura As Double, p_dblAltura As Double,
                              p_blnCheio As Boolean, p_blnCirculo As Boolean)
        Dim objArea As New XRect(p_dblX * CONST_PontosPorMm, p_dblY * CONST_PontosPorMm, p_dblLargura * CONST_PontosPorMm, p_dblAltura * CONST_PontosPorMm)
        If p_blnCheio Then
            ' Passing a brush to DrawRectangle fills the box and draws no outline.
            objGraphics.DrawRectangle(New XSolidBrush(XColor.FromArgb(p_objTraco.Cor.ToArgb)), objArea)
        ElseIf p_blnCirculo Then
            objGraphics.DrawEllipse(New XPen(XColor.FromArgb(p_objTraco.Cor.ToArgb), fnEspessura(p_objTraco)), objArea)
        Else
            objGraphics.DrawRectangle(New XPen(XColor.FromArgb(p_objTraco.Cor.ToArgb), fnEspessura(p_objTraco)), objArea)
        End If
    End Sub

    Overrides Sub sbImagem(p_objImagem As Image, p_dblX As Double, p_dblY As Double, p_dblLargura As Double, p_dblAltura As Double)
        ' The key is the Image instance itself. A new bitmap, such as one adjusted for opacity, is
        ' converted again.
        If Not dicImagens.ContainsKey(p_objImagem) Then
            Dim objFluxo As New MemoryStream
            ' Converting through an in-memory PNG keeps transparency when the image goes to the
            ' PDF.
            p_objImagem.Save(objFluxo, Imaging.ImageFormat.Png)
            ' The stream is rewound so that XImage reads the PNG from its first byte.
            objFluxo.Position = 0
            dicImagens(p_objImagem) = XImage.FromStream(objFluxo)
        End If
        objGraphics.DrawImage(dicImagens(p_objImagem), p_dblX * CONST_PontosPorMm, p_dblY * CONST_PontosPorMm,
                              p_dblLargura * CONST_PontosPorMm, p_dblAltura * CONST_PontosPorMm)
    End Sub
End Class

''' <summary>
''' Fontes do PDF: as famílias pedidas pelos relatórios (Arial, Times New Roman, Courier New, Calibri) são lidas das
''' fontes DejaVu dos pacotes Debian fonts-dejavu-core e fonts-dejavu-extra (as condensadas têm larguras
''' próximas das da Arial e da Times).
''' </summary>
Friend Class resFontes
    Implements IFontResolver

    ''' <summary>
    ''' The folder where the DejaVu .ttf files are read.
    ''' </summary>
    Private Const CONST_Pasta As String = "/usr/share/fonts/truetype/dejavu"

    Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        ' Any family containing COURIER maps to the mono face, TIMES to the condensed serif, and
        ' every other family to the condensed sans. For example, "Arial" maps to
        ' DejaVuSansCondensed.
        Dim strFace As String = If(familyName.ToUpper.Contains("COURIER"), "DejaVuSansMono", If(familyName.ToUpper.Contains("TIMES"), "DejaVuSerifCondensed", "DejaVuSansCondensed"))
        ' Bold picks the "-Bold" file, such as DejaVuSerifCondensed-Bold. Italic is only marked
        ' for simulation, so no italic files are needed.
        Return New FontResolverInfo(strFace & If(bold, "-Bold", ""), False, italic)
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
        ' The face name from ResolveTypeface becomes the file name directly.
        Return File.ReadAllBytes(Path.Combine(CONST_Pasta, faceName & ".ttf"))
    End Function
End Class
