''' <summary>
''' A skinned pop-up that rises at the bottom right of the screen's working area, stays, and sinks
''' away again, without taking the focus or a taskbar entry.
''' </summary>
Public Class TaskBarNotifier
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In client pixels on the skin, used both to draw the title and text and to test where the
    ''' mouse is.
    ''' </summary>
    Public TitleRectangle As Rectangle
    Public TextRectangle As Rectangle
    ''' <summary>
    ''' CloseButtonClickEnabled decides whether mouse-up on the close button closes; all three flags
    ''' turn the cursor into a hand over their area.
    ''' </summary>
    Public CloseButtonClickEnabled As Boolean
    Public TitleClickEnabled As Boolean
    Public TextClickEnabled As Boolean
    Public DrawTextFocusRect As Boolean
    ''' <summary>
    ''' KeepVisibleOnMouseOver holds the Visible state while the mouse is on the pop-up;
    ''' ReShowOnMouseOver turns a sinking pop-up back upward.
    ''' </summary>
    Public KeepVisibleOnMouseOver As Boolean
    Public ReShowOnMouseOver As Boolean

    ''' <summary>
    ''' The tick moves through these in order, Appearing to Visible to Disappearing, and
    ''' CloseNotifier returns to Hidden.
    ''' </summary>
    Private Enum TaskbarStates
        Hidden
        Appearing
        Visible
        Disappearing
    End Enum

    ''' <summary>
    ''' One timer drives everything: 10 ms ticks while moving, one StayTime tick while Visible.
    ''' </summary>
    Private WithEvents AnimationTimer As New Timer
    Private TaskbarState As TaskbarStates = TaskbarStates.Hidden
    Private BackgroundBitmap As Bitmap
    Private CloseBitmap As Bitmap
    Private CloseLocation As Point
    Private TitleText, ContentText As String
    ''' <summary>
    ''' ShowEvents and HideEvents are step counts, kept at 1 or more so the tick never divides by
    ''' zero.
    ''' </summary>
    Private ShowEvents, StayTime, HideEvents As Integer
    Private MouseOverPopup, MouseOverText As Boolean

    Public Sub New()
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        TopMost = True
        ' OnPaint draws everything into a buffer, so the repaint on each mouse move does not
        ' flicker.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The skin sets the pop-up's size; its pixels of the given colour are transparent.
    ''' </summary>
    Public Sub SetBackgroundBitmap(ByVal image As Image, ByVal transparencyColor As Color)
        ' A copy is kept, so the caller may dispose its image; Show and OnPaint read this bitmap,
        ' so call this before Show.
        BackgroundBitmap = New Bitmap(image)
        Size = BackgroundBitmap.Size
        TransparencyKey = transparencyColor
    End Sub

    Public Sub SetCloseBitmap(ByVal image As Image, ByVal transparencyColor As Color, ByVal position As Point)
        CloseBitmap = New Bitmap(image)
        ' Unlike the background, whose transparency comes from the form's TransparencyKey, the
        ' close bitmap has its own pixels made transparent.
        CloseBitmap.MakeTransparent(transparencyColor)
        CloseLocation = position
    End Sub

    ''' <summary>
    ''' Rises over timeToShow, stays timeToStay, then sinks away over timeToHide (milliseconds).
    ''' </summary>
    Public Overloads Sub Show(ByVal title As String, ByVal text As String, ByVal timeToShow As Integer, ByVal timeToStay As Integer, ByVal timeToHide As Integer)
        TitleText = title
        ContentText = text
        ' StayTime becomes the timer interval, which must be positive, so zero or less becomes 1.
        StayTime = Math.Max(timeToStay, 1)
        ' The animation moves the pop-up in steps of 10 milliseconds.
        ShowEvents = Math.Max(timeToShow \ 10, 1)
        HideEvents = Math.Max(timeToHide \ 10, 1)
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Right-aligned and just below the working area: with its bottom at 1040 the pop-up starts
        ' at Top 1040, out of sight.
        Bounds = New Rectangle(area.Right - BackgroundBitmap.Width, area.Bottom, BackgroundBitmap.Width, BackgroundBitmap.Height)
        TaskbarState = TaskbarStates.Appearing
        AnimationTimer.Interval = 10
        AnimationTimer.Start()
        MyBase.Show()
        Invalidate()
    End Sub

    Private Sub AnimationTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AnimationTimer.Tick
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Select Case TaskbarState
            Case TaskbarStates.Appearing
                ' Each tick rises by Height \ ShowEvents pixels, clamped at the resting place:
                ' Height 100 and timeToShow 500 give 50 steps of 2 pixels, ending at Top 940.
                Top = Math.Max(Top - Math.Max(Height \ ShowEvents, 1), area.Bottom - Height)
                If Top = area.Bottom - Height Then
                    TaskbarState = TaskbarStates.Visible
                    AnimationTimer.Interval = StayTime
                End If
            Case TaskbarStates.Visible
                ' Leaving the state unchanged repeats this check every StayTime until the mouse
                ' leaves.
                If KeepVisibleOnMouseOver And MouseOverPopup Then Exit Sub
                TaskbarState = TaskbarStates.Disappearing
                AnimationTimer.Interval = 10
            Case TaskbarStates.Disappearing
                If ReShowOnMouseOver And MouseOverPopup Then
                    ' The interval is still 10, so rising continues from the current Top.
                    TaskbarState = TaskbarStates.Appearing
                    Exit Sub
                End If
                ' Height 100 and timeToHide 1000 give HideEvents 100, so 1 pixel per tick.
                Top += Math.Max(Height \ HideEvents, 1)
                If Top >= area.Bottom Then CloseNotifier()
        End Select
    End Sub

    Private Sub CloseNotifier()
        ' The timer stops first, so no later tick moves the hidden form.
        AnimationTimer.Stop()
        TaskbarState = TaskbarStates.Hidden
        Hide()
    End Sub

    Private ReadOnly Property CloseRectangle() As Rectangle
        Get
            Return New Rectangle(CloseLocation, CloseBitmap.Size)
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(BackgroundBitmap, 0, 0, BackgroundBitmap.Width, BackgroundBitmap.Height)
        ' SetCloseBitmap must have been called before the first paint.
        e.Graphics.DrawImage(CloseBitmap, CloseRectangle)
        TextRenderer.DrawText(e.Graphics, TitleText, Font, TitleRectangle, Color.Black, TextFormatFlags.VerticalCenter)
        TextRenderer.DrawText(e.Graphics, ContentText, Font, TextRectangle, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        ' A focus rectangle marks clickable text while the mouse is over it.
        If DrawTextFocusRect And TextClickEnabled And MouseOverText Then ControlPaint.DrawFocusRectangle(e.Graphics, TextRectangle)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MouseOverPopup = True
        ' Recomputed on every move and drawn by OnPaint as the focus rectangle, hence the
        ' Invalidate below.
        MouseOverText = TextRectangle.Contains(e.Location)
        If (TitleClickEnabled And TitleRectangle.Contains(e.Location)) Or (TextClickEnabled And MouseOverText) Or (CloseButtonClickEnabled And CloseRectangle.Contains(e.Location)) Then
            Cursor = Cursors.Hand
        Else
            Cursor = Cursors.Default
        End If
        Invalidate()
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MouseOverPopup = False
        MouseOverText = False
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        ' Only the close button acts here; other clicks just go on to MyBase.
        If CloseButtonClickEnabled And CloseRectangle.Contains(e.Location) Then CloseNotifier()
        MyBase.OnMouseUp(e)
    End Sub

End Class
