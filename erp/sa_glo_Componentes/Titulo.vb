Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' A barra de título das telas: o título, a empresa, as duas linhas de mensagem do rodapé
''' (sbAlteraMensagem 1 e 2) e, com ComMenu, o botão que dispara MenuClick.
''' </summary>
Public Class Titulo
    Inherits UserControl

    ''' <summary>
    ''' Raised with the Titulo control itself as sender when btnMenu is clicked. It can only happen
    ''' while ComMenu is True, because the button is hidden otherwise.
    ''' </summary>
    Public Event MenuClick(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' All four labels draw white text with a transparent background over the control's Navy
    ''' BackColor.
    ''' </summary>
    Private ReadOnly lblTitulo As New Label With {.Name = "lblTitulo", .AutoSize = False, .ForeColor = Color.White, .BackColor = Color.Transparent,
                                                  .Font = New Font("Arial", 14.0!, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly lblEmpresa As New Label With {.Name = "lblEmpresa", .AutoSize = False, .ForeColor = Color.White, .BackColor = Color.Transparent,
                                                   .Font = New Font("Arial", 8.0!, FontStyle.Bold), .TextAlign = ContentAlignment.TopRight}
    Private ReadOnly lblMensagem1 As New Label With {.Name = "lblMensagem1", .AutoSize = False, .ForeColor = Color.White, .BackColor = Color.Transparent,
                                                     .Font = New Font("Arial", 8.0!), .TextAlign = ContentAlignment.MiddleRight}
    Private ReadOnly lblMensagem2 As New Label With {.Name = "lblMensagem2", .AutoSize = False, .ForeColor = Color.White, .BackColor = Color.Transparent,
                                                     .Font = New Font("Arial", 8.0!), .TextAlign = ContentAlignment.MiddleRight}
    ''' <summary>
    ''' The button stays hidden until ComMenu is set to True.
    ''' </summary>
    Private ReadOnly btnMenu As New Button With {.Name = "btnMenu", .Text = "≡", .Size = New Size(24, 24), .Visible = False, .TabStop = False,
                                                 .BackColor = Color.White, .ForeColor = Color.Navy, .FlatStyle = FlatStyle.Flat}

    ''' <summary>
    ''' strTitulo never holds Nothing, because the Titulo setter replaces Nothing with "".
    ''' </summary>
    Private strTitulo As String = ""
    Private intEmpresa As Integer
    Private blnComMenu As Boolean
    Private blnTituloMenor As Boolean
    ''' <summary>
    ''' Starts as True, which matches the footer labels being visible by default.
    ''' </summary>
    Private blnExibeRodape As Boolean = True

    Public Sub New()
        MyBase.New()
        BackColor = Color.Navy
        Size = New Size(600, 53)
        ' btnMenu is added first, so it sits on top of the z-order, above the labels.
        Controls.AddRange(New Control() {btnMenu, lblTitulo, lblEmpresa, lblMensagem1, lblMensagem2})
        ' Forwards the click with Me as sender instead of the button.
        AddHandler btnMenu.Click, Sub(s, e) RaiseEvent MenuClick(Me, e)
        ' Lays out the children for the initial 600x53 size.
        sbPosiciona()
    End Sub

    Public Property Titulo As String
        Get
            Return strTitulo
        End Get
        Set(value As String)
            ' Nothing is stored as "", so both the getter and the label always get a string.
            strTitulo = If(value, "")
            lblTitulo.Text = strTitulo
        End Set
    End Property

    Public Property Empresa As Integer
        Get
            Return intEmpresa
        End Get
        Set(value As Integer)
            intEmpresa = value
            ' Shows, for example, "Empresa: 12"; an unset value shows "Empresa: 0".
            lblEmpresa.Text = "Empresa: " & intEmpresa
        End Set
    End Property

    Public Property ComMenu As Boolean
        Get
            Return blnComMenu
        End Get
        Set(value As Boolean)
            blnComMenu = value
            btnMenu.Visible = value
            ' Re-runs the layout because the title's left edge depends on whether the button is
            ' shown.
            sbPosiciona()
        End Set
    End Property

    Public Property TituloMenor As Boolean
        Get
            Return blnTituloMenor
        End Get
        Set(value As Boolean)
            blnTituloMenor = value
            ' Builds a new bold Arial font each time: 10 pt when True, 14 pt when False.
            lblTitulo.Font = New Font("Arial", If(value, 10.0!, 14.0!), FontStyle.Bold)
        End Set
    End Property

    Public Property ExibeRodape As Boolean
        Get
            Return blnExibeRodape
        End Get
        Set(value As Boolean)
            blnExibeRodape = value
            ' Hides only the two message lines; lblEmpresa stays visible.
            lblMensagem1.Visible = value
            lblMensagem2.Visible = value
        End Set
    End Property

    ''' <summary>O menu da tela; as telas o abrem no MenuClick.</summary>
    Public Property Menu As ContextMenuStrip

    Public Property Texto As String = ""
    Public Property Usuario As String = ""
    Public Property Versao As String = ""
    Public Property ExibeLogotipo As Boolean = True
    Public Property BordaAutomatica As Boolean = True
    Public Property TamanhoAutomatico As Boolean = True
    Public Property RodapeXml As String = ""

    ''' <summary>Troca a linha de mensagem 1 ou 2 do rodapé.</summary>
    Public Sub sbAlteraMensagem(ByVal p_intIndice As Integer, ByVal p_strTexto As String)
        ' Indices other than 1 or 2 are ignored.
        If p_intIndice = 1 Then
            lblMensagem1.Text = p_strTexto
        ElseIf p_intIndice = 2 Then
            lblMensagem2.Text = p_strTexto
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' Re-runs the layout after every size change.
        sbPosiciona()
    End Sub

    Private Sub sbPosiciona()
        ' A left edge of 32 leaves room for the 24-pixel button placed at x 4; without the menu
        ' the title starts at 6.
        Dim intEsquerda As Integer = If(blnComMenu, 32, 6)
        ' The rightmost 220 pixels hold the empresa and message column, and the title keeps at
        ' least 50 pixels. At Width 600 with the menu, the title spans 32 to 380. At Width 200
        ' without the menu, 200-220=-20 loses to 56, so the title spans 6 to 56.
        Dim intDireita As Integer = Math.Max(Width - 220, intEsquerda + 50)
        ' Centers the button vertically; at height 53 it lands at y (53-24)\2 = 14.
        btnMenu.Location = New Point(4, (Height - btnMenu.Height) \ 2)
        lblTitulo.SetBounds(intEsquerda, 0, intDireita - intEsquerda, Height)
        ' The right column stacks three 16-pixel rows at y 2, 18 and 34, which fit within the
        ' default 53-pixel height. Each row ends 4 pixels from the right edge.
        lblEmpresa.SetBounds(intDireita, 2, Width - intDireita - 4, 16)
        lblMensagem1.SetBounds(intDireita, 18, Width - intDireita - 4, 16)
        lblMensagem2.SetBounds(intDireita, 34, Width - intDireita - 4, 16)
    End Sub

End Class
