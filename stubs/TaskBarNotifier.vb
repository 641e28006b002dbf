' Stands in for TaskBarNotifier, the pop-up notice window near the taskbar: a small borderless
' form over the skin bitmap, with the title and the text drawn in their rectangles, shown at the
' bottom right of the screen for the times given and closed by its close bitmap.
Public Class TaskBarNotifier
    Inherits Form

    Private lTitulo As String
    Private lTexto As String
    Private lFechar As Bitmap
    Private lPosicaoFechar As Point
    Private lMouseSobre As Boolean
    Private WithEvents lTempo As New Timer

    Public Property TitleRectangle As Rectangle
    Public Property TextRectangle As Rectangle
    Public Property NormalTitleColor As Color
    Public Property HoverTitleColor As Color
    Public Property NormalContentColor As Color
    Public Property HoverContentColor As Color
    Public Property CloseButtonClickEnabled As Boolean
    ' The click, focus-rectangle and mouse-over flags only keep their values: the program handles
    ' no click event and turns both mouse-over options off, which is how this window behaves.
    Public Property TitleClickEnabled As Boolean
    Public Property TextClickEnabled As Boolean
    Public Property DrawTextFocusRect As Boolean
    Public Property KeepVisibleOnMouseOver As Boolean
    Public Property ReShowOnMouseOver As Boolean

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        TopMost = True
        StartPosition = FormStartPosition.Manual
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>The skin; pixels of the transparency colour are not part of the window.</summary>
    Public Sub SetBackgroundBitmap(ByVal pImagem As Image, ByVal pCorTransparente As Color)
        BackgroundImage = pImagem
        TransparencyKey = pCorTransparente
    End Sub

    Public Sub SetCloseBitmap(ByVal pImagem As Image, ByVal pCorTransparente As Color, ByVal pPosicao As Point)
        lFechar = New Bitmap(pImagem)
        lFechar.MakeTransparent(pCorTransparente)
        lPosicaoFechar = pPosicao
    End Sub

    ''' <summary>Shows the notice for the three times together (in milliseconds), then hides it.</summary>
    Public Overloads Sub Show(ByVal pTitulo As String, ByVal pTexto As String, ByVal pTempoMostrar As Integer, ByVal pTempoFicar As Integer, ByVal pTempoEsconder As Integer)
        lTitulo = pTitulo
        lTexto = pTexto
        ClientSize = New Size(Math.Max(BackgroundImage.Width, Math.Max(TitleRectangle.Right, TextRectangle.Right)), Math.Max(BackgroundImage.Height, Math.Max(TitleRectangle.Bottom, TextRectangle.Bottom)))
        Location = New Point(Screen.PrimaryScreen.WorkingArea.Right - Width, Screen.PrimaryScreen.WorkingArea.Bottom - Height)
        lTempo.Interval = pTempoMostrar + pTempoFicar + pTempoEsconder
        lTempo.Start()
        Show()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        TextRenderer.DrawText(e.Graphics, lTitulo, Font, TitleRectangle, If(lMouseSobre, HoverTitleColor, NormalTitleColor), TextFormatFlags.WordBreak)
        TextRenderer.DrawText(e.Graphics, lTexto, Font, TextRectangle, If(lMouseSobre, HoverContentColor, NormalContentColor), TextFormatFlags.WordBreak)
        If lFechar IsNot Nothing Then e.Graphics.DrawImage(lFechar, lPosicaoFechar)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        lMouseSobre = True
        Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        lMouseSobre = False
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        If CloseButtonClickEnabled AndAlso lFechar IsNot Nothing AndAlso New Rectangle(lPosicaoFechar, lFechar.Size).Contains(e.Location) Then Hide()
        MyBase.OnMouseUp(e)
    End Sub

    Private Sub lTempo_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles lTempo.Tick
        lTempo.Stop()
        Hide()
    End Sub

End Class
