Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' O botão das telas: mostra Texto e Imagem (do tamanho TamnhoImagem quando RedimensionarImagem) alinhados por
''' AlinharTexto/AlinharImagem, com a fonte e as cores que os designers definem. Click é o evento próprio do botão.
''' </summary>
Public Class Botao
    Inherits Button

    ''' <summary>Alinhamentos usados pelos designers; os sinônimos têm o mesmo valor.</summary>
    Public Enum eAlinhar
        ''' <summary>
        ''' Only three distinct values exist, so every synonym set to 1 is Esquerda and every one
        ''' set to 2 is Direita to fnAlinhamento and sbAtualiza: Centro_esq gives MiddleLeft,
        ''' MeioDireito gives MiddleRight.
        ''' </summary>
        Centro = 0
        MeioCentro = 0
        Esquerda = 1
        Left = 1
        eEsquerda = 1
        MeioEsquerdo = 1
        Centro_esq = 1
        ImagemME = 1
        TextoCE = 1
        Direita = 2
        Right = 2
        eDireita = 2
        MeioDireita = 2
        MeioDireito = 2
    End Enum

    ''' <summary>
    ''' Hides Control.Click: handlers attached through a Botao reference get this event, while
    ''' handlers attached through a Button or Control reference get the base event; one click fires
    ''' both.
    ''' </summary>
    Public Shadows Event Click(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Kept apart from MyBase.Text, which sbAtualiza overwrites with this value each time, so
    ''' setting Text directly lasts only until the next property change.
    ''' </summary>
    Private strTexto As String = ""
    Private imgImagem As Image
    ''' <summary>
    ''' Used only when RedimensionarImagem is True and both sides are above zero.
    ''' </summary>
    Private objTamanhoImagem As New Size(20, 20)
    Private blnRedimensionarImagem As Boolean
    Private enmAlinharImagem As eAlinhar = eAlinhar.Esquerda
    Private enmAlinharTexto As eAlinhar = eAlinhar.Centro
    Private objCorFonte As Color = Color.Navy
    Private objCorFrente1 As Color = Color.White
    Private objFonteNormal As New Font("Arial", 10.0!, FontStyle.Bold)

    ''' <summary>
    ''' With UseVisualStyleBackColor False the BackColor taken from CorFrente1 is shown; sbAtualiza
    ''' then applies the field defaults at creation.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        UseVisualStyleBackColor = False
        sbAtualiza()
    End Sub

    ''' <summary>
    ''' Each property from here to FonteNormal stores its field and calls sbAtualiza, which
    ''' reapplies all of them, so the order designers set them in does not matter.
    ''' </summary>
    <DefaultValue("")>
    Public Property Texto As String
        Get
            Return strTexto
        End Get
        Set(value As String)
            ' Nothing becomes an empty string.
            strTexto = If(value, "")
            sbAtualiza()
        End Set
    End Property

    Public Property Imagem As Image
        Get
            Return imgImagem
        End Get
        Set(value As Image)
            imgImagem = value
            sbAtualiza()
        End Set
    End Property

    Public Property TamnhoImagem As Size
        Get
            Return objTamanhoImagem
        End Get
        Set(value As Size)
            objTamanhoImagem = value
            sbAtualiza()
        End Set
    End Property

    Public Property RedimensionarImagem As Boolean
        Get
            Return blnRedimensionarImagem
        End Get
        Set(value As Boolean)
            blnRedimensionarImagem = value
            sbAtualiza()
        End Set
    End Property

    Public Property AlinharImagem As eAlinhar
        Get
            Return enmAlinharImagem
        End Get
        Set(value As eAlinhar)
            enmAlinharImagem = value
            sbAtualiza()
        End Set
    End Property

    Public Property AlinharTexto As eAlinhar
        Get
            Return enmAlinharTexto
        End Get
        Set(value As eAlinhar)
            enmAlinharTexto = value
            sbAtualiza()
        End Set
    End Property

    Public Property CorFonte As Color
        Get
            Return objCorFonte
        End Get
        Set(value As Color)
            objCorFonte = value
            sbAtualiza()
        End Set
    End Property

    Public Property CorFrente1 As Color
        Get
            Return objCorFrente1
        End Get
        Set(value As Color)
            objCorFrente1 = value
            sbAtualiza()
        End Set
    End Property

    Public Property FonteNormal As Font
        Get
            Return objFonteNormal
        End Get
        Set(value As Font)
            objFonteNormal = value
            sbAtualiza()
        End Set
    End Property

    ' Cores e fontes dos outros estados, definidas pelos designers.
    Public Property CorFonteClick As Color = Color.Navy
    ''' <summary>
    ''' Unlike the properties above, these are plain auto-properties: sbAtualiza reads none of them,
    ''' so in this class setting them changes nothing drawn.
    ''' </summary>
    Public Property CorFonteFocus As Color = Color.Navy
    Public Property CorFonteHover As Color = Color.Navy
    Public Property CorFrente2 As Color = Color.LightGray
    Public Property CorFrenteClick1 As Color = Color.White
    Public Property CorFrenteClick2 As Color = Color.SteelBlue
    Public Property CorFrenteFocus1 As Color = Color.White
    Public Property CorFrenteFocus2 As Color = Color.LightGray
    Public Property CorFrenteHover1 As Color = Color.White
    Public Property CorFrenteHover2 As Color = Color.LightBlue
    Public Property CorFundo As Color = Color.DarkGray
    Public Property CorFundoClick As Color = Color.CornflowerBlue
    Public Property CorFundoFocus As Color = Color.DarkGray
    Public Property CorFundoHover As Color = Color.DarkGray
    ''' <summary>
    ''' White at alpha 20 out of 255, nearly transparent.
    ''' </summary>
    Public Property CorSombra As Color = Color.FromArgb(20, 255, 255, 255)
    Public Property CorSombraClick As Color = Color.Gray
    Public Property CorSombraFocus As Color = Color.Blue
    Public Property CorSombraHover As Color = Color.White
    ''' <summary>
    ''' These fonts start as Nothing.
    ''' </summary>
    Public Property FonteClick As Font
    Public Property FonteFocus As Font
    Public Property FonteHover As Font

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ' The base click runs first, then the shadowing event.
        MyBase.OnClick(e)
        RaiseEvent Click(Me, e)
    End Sub

    Private Sub sbAtualiza()
        MyBase.Text = strTexto
        ForeColor = objCorFonte
        BackColor = objCorFrente1
        ' A Nothing font keeps whatever Font the control already has.
        If objFonteNormal IsNot Nothing Then Font = objFonteNormal
        ' A scaled copy is made only when all conditions hold: a 64x64 image with TamnhoImagem
        ' 20x20 and RedimensionarImagem True becomes a new 20x20 Bitmap; a width or height of 0
        ' keeps the original image.
        If imgImagem IsNot Nothing AndAlso blnRedimensionarImagem AndAlso objTamanhoImagem.Width > 0 AndAlso objTamanhoImagem.Height > 0 Then
            Image = New Bitmap(imgImagem, objTamanhoImagem)
        Else
            Image = imgImagem
        End If
        ImageAlign = fnAlinhamento(enmAlinharImagem)
        TextAlign = fnAlinhamento(enmAlinharTexto)
        ' No image gives Overlay; Direita (or any synonym with value 2) puts the image after the
        ' text; Esquerda or Centro put it before.
        If Image Is Nothing Then
            TextImageRelation = TextImageRelation.Overlay
        ElseIf enmAlinharImagem = eAlinhar.Direita Then
            TextImageRelation = TextImageRelation.TextBeforeImage
        Else
            TextImageRelation = TextImageRelation.ImageBeforeText
        End If
    End Sub

    ''' <summary>
    ''' Any value other than Esquerda or Direita, including an integer cast to eAlinhar, is centred.
    ''' </summary>
    Private Shared Function fnAlinhamento(ByVal p_enmAlinhar As eAlinhar) As ContentAlignment
        Select Case p_enmAlinhar
            Case eAlinhar.Esquerda : Return ContentAlignment.MiddleLeft
            Case eAlinhar.Direita : Return ContentAlignment.MiddleRight
            Case Else : Return ContentAlignment.MiddleCenter
        End Select
    End Function

End Class
