''' <summary>
''' Displays a hidden answer string as a puzzle. The string is rendered once into a cropped square
''' bitmap. While the game runs, only an elliptical window around the mouse pointer reveals it,
''' sandwiched between two layers of randomly enabled grid cells. A Stopwatch drives the state: the
''' constructor starts it, Stop freezes it, and once it is frozen painting switches to the whole
''' answer. Mouse movement stores the pointer as fractions of the client size, which DrawFocus turns
''' into pixels and which are also averaged into Gaze. Colour changes and resizes rebuild the cached
''' bitmaps and noise rectangles before repainting.
''' </summary>
Public Class GamePanel
    Inherits PictureBox
    Private _correctAnswer As String = ""
    Public ReadOnly Property CorrectAnswer As String
        Get
            Return _correctAnswer
        End Get
    End Property
    Public Enum StatusList
        Standby
        Play
        Gameover
    End Enum
    ''' <summary>
    ''' Derived only from GameTimer. A stopwatch that has never run (0 ms elapsed) is Standby, a
    ''' running one is Play, and a stopped one with time recorded is Gameover, so the constructor's
    ''' Restart and Stop are what move between states.
    ''' </summary>
    Public ReadOnly Property Status As StatusList
        Get
            If GameTimer Is Nothing Then Return StatusList.Standby
            If Not GameTimer.IsRunning AndAlso GameTimer.ElapsedMilliseconds = 0 Then Return StatusList.Standby
            If GameTimer.IsRunning Then Return StatusList.Play
            Return StatusList.Gameover
        End Get
    End Property
    ''' <summary>
    ''' Changing the background invalidates what is derived from it: the key colour used by
    ''' DrawFocus, and the answer bitmap, which is cleared with BackColor and cropped against it.
    ''' </summary>
    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            MyBase.BackColor = value

            SetTransparentColor()
            Disposer(BackgroundImage)
            MakeImageCharacterBase()
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Reads Black until BrushMain exists. The setter creates the brush on first use and then, like
    ''' BackColor, refreshes the key colour and rebuilds the answer bitmap.
    ''' </summary>
    Public Property MainColor As Color
        Get
            If BrushMain IsNot Nothing Then
                Return BrushMain.Color
            Else
                Return Color.Black
            End If
        End Get
        Set(value As Color)
            If BrushMain Is Nothing Then
                BrushMain = New SolidBrush(value)
            Else
                BrushMain.Color = value
            End If
            SetTransparentColor()
            MakeImageCharacterBase()
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Key colour that DrawFocus clears its bitmaps with and then makes transparent;
    ''' SetTransparentColor sets it from BackColor and MainColor.
    ''' </summary>
    Public ReadOnly Property TransparentColor As Color
        Get
            If BrushTransparent IsNot Nothing Then
                Return BrushTransparent.Color
            Else
                Return Color.Black
            End If
        End Get
    End Property
    ''' <summary>
    ''' Elapsed play time in milliseconds; it stops growing once Stop halts GameTimer.
    ''' </summary>
    Public ReadOnly Property Time As Long
        Get
            Return GameTimer.ElapsedMilliseconds
        End Get
    End Property

    Public Structure PercentagePoint
        Dim X As Double
        Dim Y As Double
    End Structure
    ''' <summary>
    ''' Running mean of pointer positions, as fractions of the client size, sampled on every mouse
    ''' move during Play; GazeCount is how many samples it averages.
    ''' </summary>
    Public ReadOnly Property Gaze As PercentagePoint
    Private GazeCount As Long
    Private WithEvents GazeTimer As Timer
    ''' <summary>
    ''' Last pointer position as fractions of the client width and height, so it keeps its meaning
    ''' after a resize.
    ''' </summary>
    Private PointerPosition As PercentagePoint
    Private setting As LevelSetting
    Private FocusSize As Double
    Private NoiseEdgeCount As Integer
    ''' <summary>
    ''' Both grids are (2 × NoiseEdgeCount + 1) cells square; they share cell geometry but enable
    ''' different cells.
    ''' </summary>
    Private NoisesFront(,) As Noise
    Private NoisesBack(,) As Noise
    Private RectImageWork As Rectangle
    Private BrushMain As SolidBrush
    Private BrushTransparent As SolidBrush
    Private GameTimer As New Stopwatch

    Private ImageCharacterBase As Bitmap
    Private ImageMask As Bitmap
    Private ImageWork As Bitmap

    Sub New(levelSetting As LevelSetting, answer As String)
        ' Resizes are repainted by the ClientSizeChanged handler after the work bitmaps and noise
        ' rectangles are rebuilt, so the automatic redraw is turned off.
        ResizeRedraw = False
        DoubleBuffered = True

        setting = levelSetting
        _correctAnswer = answer

        GazeTimer = New Timer

        GazeTimer.Interval = 250

        ' Interpolates between the design limits: a setting of 0 gives FocusSizeMin, 1 gives
        ' FocusSizeMax and 0.5 the midpoint. The result is the focus window size as a fraction of
        ' the panel.
        FocusSize = DesignConst.FocusSizeMin + (DesignConst.FocusSizeMax - DesignConst.FocusSizeMin) * setting.FocusSize

        ' With no brush yet, the getter returns Black and the setter then creates BrushMain and
        ' BrushTransparent, which the drawing and bitmap-building steps below require.
        MainColor = MainColor

        GazeCount = 0

        ' MakeNoise must run first, because it allocates the grids that ResetNoise then sizes to
        ' the client area.
        MakeNoise()
        ResetNoise()

        MakeImageCharacterBase()
        ResetWorkImages()

        ' Starting the stopwatch last puts the panel in Play.
        GameTimer.Restart()
    End Sub

    ''' <summary>
    ''' Stops both timers and disposes the brushes and bitmaps the panel owns, including any
    ''' BackgroundImage.
    ''' </summary>
    Private Sub GamePanel_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If GameTimer IsNot Nothing Then GameTimer.Stop()
        If GazeTimer IsNot Nothing Then
            GazeTimer.Stop()
            Disposer(GazeTimer)
        End If

        Disposer(BrushMain)
        Disposer(BrushTransparent)
        Disposer(ImageMask)
        Disposer(ImageWork)
        Disposer(ImageCharacterBase)
        Disposer(BackgroundImage)
    End Sub

    ''' <summary>
    ''' Gameover shows the whole answer; Standby and Play show only the noise and the focus window.
    ''' </summary>
    Private Sub GamePanel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If Status = StatusList.Gameover Then
            DrawFull(e.Graphics)
        Else
            DrawFront(e.Graphics)
        End If
    End Sub
    ''' <summary>
    ''' Layering order matters: back noise first, then the focus window drawn over it, then front
    ''' noise. This way front cells can still hide parts of the revealed answer.
    ''' </summary>
    Private Sub DrawFront(ByRef g As Graphics)
        If BrushMain Is Nothing Then Exit Sub

        Dim NoisesIndexXMax As Integer = UBound(NoisesBack, 1)
        Dim NoisesIndexYMax As Integer = UBound(NoisesBack, 2)
        For NoisesIndexY As Integer = 0 To NoisesIndexYMax
            For NoisesIndexX As Integer = 0 To NoisesIndexXMax
                If NoisesBack(NoisesIndexX, NoisesIndexY).Enabled Then
                    g.FillRectangle(BrushMain, NoisesBack(NoisesIndexX, NoisesIndexY).Rectangle)
                End If
            Next
        Next
        DrawFocus(g)
        For NoisesIndexY As Integer = 0 To NoisesIndexYMax
            For NoisesIndexX As Integer = 0 To NoisesIndexXMax
                If NoisesFront(NoisesIndexX, NoisesIndexY).Enabled Then
                    g.FillRectangle(BrushMain, NoisesFront(NoisesIndexX, NoisesIndexY).Rectangle)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Builds the focus window by masking. The mask is cleared to the key colour and an ellipse is
    ''' filled in MainColor. Once MainColor is made transparent, laying the mask over the answer
    ''' image leaves the answer visible only inside the ellipse. Making the key colour transparent
    ''' in the work image then drops everything outside it, and only the RectCut region is copied to
    ''' the screen.
    ''' </summary>
    Private Sub DrawFocus(ByRef g As Graphics)
        If ImageCharacterBase Is Nothing Then Exit Sub
        If ImageMask Is Nothing OrElse ImageWork Is Nothing Then Exit Sub
        If BrushMain Is Nothing Then Exit Sub

        Dim gMask As Graphics = Graphics.FromImage(ImageMask)
        Dim gWork As Graphics = Graphics.FromImage(ImageWork)

        gMask.Clear(TransparentColor)
        gWork.Clear(TransparentColor)

        Dim RectCut As Rectangle

        ' Example: a 400×300 client, FocusSize 0.2 and pointer (0.25, 0.5) give an 80×60 window at
        ' (60, 120), centred on pixel (100, 150).
        RectCut.Width = ImageMask.Width * FocusSize
        RectCut.Height = ImageMask.Height * FocusSize
        RectCut.X = ImageMask.Width * PointerPosition.X - (RectCut.Width / 2)
        RectCut.Y = ImageMask.Height * PointerPosition.Y - (RectCut.Height / 2)

        gMask.FillEllipse(BrushMain, RectCut)
        ' The answer bitmap is stretched over the whole client area, the same placement DrawFull
        ' uses.
        gWork.DrawImage(ImageCharacterBase, RectImageWork)

        ImageMask.MakeTransparent(MainColor)
        gWork.DrawImage(ImageMask, New Point(0, 0))

        ImageWork.MakeTransparent(TransparentColor)
        g.DrawImage(ImageWork, RectCut, RectCut, GraphicsUnit.Pixel)

        Disposer(gMask)
        Disposer(gWork)
    End Sub
    Private Sub DrawFull(ByRef g As Graphics)
        If ImageCharacterBase Is Nothing Then Exit Sub
        ' The square answer bitmap is stretched to fill the client area, so it distorts on a
        ' non-square panel.
        g.DrawImage(ImageCharacterBase, ClientRectangle)
    End Sub
    ''' <summary>
    ''' Rebuilds size-dependent state before repainting, so the next paint uses bitmaps and cell
    ''' rectangles that match the new size.
    ''' </summary>
    Private Sub GamePanel_ClientSizeChanged(sender As Object, e As EventArgs) Handles Me.ClientSizeChanged
        ResetWorkImages()
        ResetNoise()
        Refresh()
    End Sub
    Private Sub GazeTimer_Tick(sender As Object, e As EventArgs) Handles GazeTimer.Tick
    End Sub
    ''' <summary>
    ''' The gaze timer runs only while the pointer is over the panel during Play; MouseLeave and
    ''' Stop halt it.
    ''' </summary>
    Private Sub GamePanel_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        If Status = StatusList.Play Then
            GazeTimer.Start()
        End If
    End Sub

    Private Sub GamePanel_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' Stored as fractions, e.g. x 150 on a 600-wide panel gives 0.25.
        PointerPosition.X = e.Location.X / ClientRectangle.Width
        PointerPosition.Y = e.Location.Y / ClientRectangle.Height

        If Status = StatusList.Play Then
            Refresh()

            ' Incremental mean written to the backing field of Gaze. For example, a mean of 0.4
            ' over 3 samples plus a new 0.8 gives (0.4 × 3 + 0.8) / 4 = 0.5. The count stops at
            ' Long.MaxValue, and the Try drops any exception raised by the update.
            If GazeCount < Long.MaxValue Then
                Try
                    _gaze.X = (Gaze.X * GazeCount + PointerPosition.X) / (GazeCount + 1L)
                    _gaze.Y = (Gaze.Y * GazeCount + PointerPosition.Y) / (GazeCount + 1L)

                    GazeCount += 1
                Catch ex As Exception
                End Try
            End If
        End If


    End Sub
    Private Sub GamePanel_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        GazeTimer.Stop()
    End Sub
    ''' <summary>
    ''' Ends the game: stopping a stopwatch that has run turns Status to Gameover, and the refresh
    ''' paints the whole answer.
    ''' </summary>
    Sub [Stop]()
        If GameTimer IsNot Nothing Then GameTimer.Stop()
        If GazeTimer IsNot Nothing Then GazeTimer.Stop()
        Refresh()
    End Sub
    ''' <summary>
    ''' Recreates the mask and work bitmaps at the client size. When the client area has zero width
    ''' or height, no new bitmaps are created and RectImageWork keeps its old value.
    ''' </summary>
    Private Sub ResetWorkImages()
        Disposer(ImageMask)
        Disposer(ImageWork)

        With ClientRectangle
            If .Width > 0 AndAlso .Height > 0 Then
                ImageMask = New Bitmap(.Width, .Height)
                ImageWork = New Bitmap(.Width, .Height)
                RectImageWork = New Rectangle(0, 0, .Width, .Height)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Depends on both BackColor and MainColor, so both setters call it; the brush is created once
    ''' and then only recoloured.
    ''' </summary>
    Private Sub SetTransparentColor()
        Dim CTransparent As Color
        CTransparent = GetMiddleColor(BackColor, MainColor, 0.5)
        If BrushTransparent Is Nothing Then
            BrushTransparent = New SolidBrush(CTransparent)
        Else
            BrushTransparent.Color = CTransparent
        End If
    End Sub

    ''' <summary>
    ''' Picks which cells of the two grids are enabled. Front candidates are the even indices 2 to
    ''' 2N−2 and back candidates the odd indices 1 to 2N−1, so the layers never share a cell and the
    ''' outer rows and columns are never used. With NoiseEdgeCount 5 the grid is 11×11, with 16
    ''' front and 25 back candidates: the (N−1)² and N² counts the quantity settings scale. Each
    ''' pick removes its candidate, so no cell is chosen twice.
    ''' </summary>
    Private Sub MakeNoise()
        NoiseEdgeCount = DesignConst.NoiseEdgeCount
        Dim FrontCandidates As New List(Of Cell)
        Dim BackCandidates As New List(Of Cell)
        Dim RandomIndex As Integer
        Dim NoiseQuantity As Integer

        ReDim NoisesFront(NoiseEdgeCount * 2, NoiseEdgeCount * 2)
        ReDim NoisesBack(NoiseEdgeCount * 2, NoiseEdgeCount * 2)

        For NoisesIndexY As Integer = 0 To UBound(NoisesBack, 2)
            For NoisesIndexX As Integer = 0 To UBound(NoisesBack, 1)
                NoisesFront(NoisesIndexX, NoisesIndexY) = New Noise(False)
                NoisesBack(NoisesIndexX, NoisesIndexY) = New Noise(False)
            Next
        Next
        For NoisesIndexY As Integer = 2 To UBound(NoisesFront, 2) - 2 Step 2
            For NoisesIndexX As Integer = 2 To UBound(NoisesFront, 1) - 2 Step 2
                FrontCandidates.Add(New Cell(NoisesIndexX, NoisesIndexY, True))
            Next
        Next
        For NoisesIndexY As Integer = 1 To UBound(NoisesBack, 2) Step 2
            For NoisesIndexX As Integer = 1 To UBound(NoisesBack, 1) Step 2
                BackCandidates.Add(New Cell(NoisesIndexX, NoisesIndexY, True))
            Next
        Next

        NoiseQuantity = (NoiseEdgeCount - 1) * (NoiseEdgeCount - 1) * setting.NoiseQuantityFront
        For NoiseIndex As Integer = 1 To NoiseQuantity
            RandomIndex = GetRandom(0, FrontCandidates.Count - 1)
            NoisesFront(FrontCandidates(RandomIndex).X, FrontCandidates(RandomIndex).Y).Enabled = True
            FrontCandidates.RemoveAt(RandomIndex)
        Next

        NoiseQuantity = NoiseEdgeCount * NoiseEdgeCount * setting.NoiseQuantityBack
        For NoiseIndex As Integer = 1 To NoiseQuantity
            RandomIndex = GetRandom(0, BackCandidates.Count - 1)
            NoisesBack(BackCandidates(RandomIndex).X, BackCandidates(RandomIndex).Y).Enabled = True
            BackCandidates.RemoveAt(RandomIndex)
        Next
    End Sub
    ''' <summary>
    ''' Lays the grid over the client area, and each cell ends where the next begins, so rounding
    ''' never leaves gaps. For example, a 400-wide panel with NoiseEdgeCount 4 has 9 columns of
    ''' about 44.4 px. Column 1 starts at 44 and gets width 88.9 − 44 → 45, ending at 89, where
    ''' column 2 starts. Back cells copy the front geometry.
    ''' </summary>
    Private Sub ResetNoise()
        Dim NoisesIndexXMax As Integer
        Dim NoisesIndexYMax As Integer
        Dim ClientRect As Rectangle = ClientRectangle


        NoisesIndexXMax = UBound(NoisesBack, 1)
        NoisesIndexYMax = UBound(NoisesBack, 2)
        For NoisesIndexY As Integer = 0 To NoisesIndexYMax
            For NoisesIndexX As Integer = 0 To NoisesIndexXMax
                NoisesFront(NoisesIndexX, NoisesIndexY).X = ClientRect.Width / (NoiseEdgeCount * 2 + 1) * NoisesIndexX
                NoisesFront(NoisesIndexX, NoisesIndexY).Y = ClientRect.Height / (NoiseEdgeCount * 2 + 1) * NoisesIndexY
                NoisesFront(NoisesIndexX, NoisesIndexY).Width = ClientRect.Width / (NoiseEdgeCount * 2 + 1) * (NoisesIndexX + 1) - NoisesFront(NoisesIndexX, NoisesIndexY).X
                NoisesFront(NoisesIndexX, NoisesIndexY).Height = ClientRect.Height / (NoiseEdgeCount * 2 + 1) * (NoisesIndexY + 1) - NoisesFront(NoisesIndexX, NoisesIndexY).Y
                NoisesBack(NoisesIndexX, NoisesIndexY).X = NoisesFront(NoisesIndexX, NoisesIndexY).X
                NoisesBack(NoisesIndexX, NoisesIndexY).Y = NoisesFront(NoisesIndexX, NoisesIndexY).Y
                NoisesBack(NoisesIndexX, NoisesIndexY).Width = NoisesFront(NoisesIndexX, NoisesIndexY).Width
                NoisesBack(NoisesIndexX, NoisesIndexY).Height = NoisesFront(NoisesIndexX, NoisesIndexY).Height
            Next
        Next
    End Sub
    ''' <summary>
    ''' Renders the answer on a square canvas whose side is the shorter side of the primary screen's
    ''' working area. It then finds the ink's bounding box and copies that box into a square bitmap
    ''' with CharMargin on every side.
    ''' </summary>
    Private Sub MakeImageCharacterBase()
        ' Both exits come before the old image is disposed, so the previous answer bitmap survives
        ' them.
        If CorrectAnswer.Length = 0 Then Exit Sub
        If BrushMain Is Nothing Then Exit Sub

        Dim FontSize As Integer
        Dim ImageSize As Size
        Dim BitmapWork As Bitmap
        Dim gWork As Graphics
        Dim ActualRegion As Padding
        Dim WorkingPoint As Point
        Dim StringSize As Size
        Dim ActualRectSrc As Rectangle
        Dim ActualRectDst As Rectangle


        Disposer(ImageCharacterBase)

        If Screen.PrimaryScreen.WorkingArea.Width < Screen.PrimaryScreen.WorkingArea.Height Then
            ImageSize = New Size(Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Width)
        Else
            ImageSize = New Size(Screen.PrimaryScreen.WorkingArea.Height, Screen.PrimaryScreen.WorkingArea.Height)
        End If

        BitmapWork = New Bitmap(ImageSize.Width, ImageSize.Height)
        gWork = Graphics.FromImage(BitmapWork)

        ' SetFontSize fills FontSize and StringSize, which are then used to centre the text on the
        ' canvas.
        SetFontSize(gWork, BitmapWork.Size, DesignConst.PrimaryFontName, CorrectAnswer, FontSize, StringSize)
        WorkingPoint.X = (ImageSize.Width - StringSize.Width) / 2
        WorkingPoint.Y = (ImageSize.Height - StringSize.Height) / 2

        gWork.Clear(BackColor)
        Dim FontWork As New Font(DesignConst.PrimaryFontName, FontSize)
        gWork.DrawString(CorrectAnswer, FontWork, BrushMain, WorkingPoint)

        Disposer(FontWork)
        Disposer(gWork)

        ' All four sides start at −1 so each scan can tell when it has found ink. A scan stops at
        ' the first row or column containing a pixel that JudgeColor does not match to BackColor;
        ' a side with no ink stays −1.
        ActualRegion = New Padding(-1, -1, -1, -1)
        With ActualRegion
            For PointY As Integer = 0 To ImageSize.Height - 1
                For PointX As Integer = 0 To ImageSize.Width - 1
                    If Not JudgeColor(BitmapWork.GetPixel(PointX, PointY), BackColor) Then
                        .Top = PointY
                        Exit For
                    End If
                Next
                If .Top >= 0 Then Exit For
            Next
            For PointY As Integer = ImageSize.Height - 1 To 0 Step -1
                For PointX As Integer = 0 To ImageSize.Width - 1
                    If Not JudgeColor(BitmapWork.GetPixel(PointX, PointY), BackColor) Then
                        ' Bottom and Right are distances from the far edge; e.g. row 900 of 1040
                        ' gives Bottom 139.
                        .Bottom = ImageSize.Height - 1 - PointY
                        Exit For
                    End If
                Next
                If .Bottom >= 0 Then Exit For
            Next
            ' Left and Right follow the same pattern by columns. For example, ink spanning columns
            ' 300 to 700 of 1040 gives Left 300 and Right 339, a width of 1040 − 639 = 401.
            For PointX As Integer = 0 To ImageSize.Width - 1
                For PointY As Integer = 0 To ImageSize.Height - 1
                    If Not JudgeColor(BitmapWork.GetPixel(PointX, PointY), BackColor) Then
                        .Left = PointX
                        Exit For
                    End If
                Next
                If .Left >= 0 Then Exit For
            Next
            For PointX As Integer = ImageSize.Width - 1 To 0 Step -1
                For PointY As Integer = 0 To ImageSize.Height - 1
                    If Not JudgeColor(BitmapWork.GetPixel(PointX, PointY), BackColor) Then
                        .Right = ImageSize.Width - 1 - PointX
                        Exit For
                    End If
                Next
                If .Right >= 0 Then Exit For
            Next
        End With

        Dim EdgeSize As Integer
        Dim MaxLength As Integer
        Dim ImageWorkMargin As Integer
        Dim gBase As Graphics

        EdgeSize = GetMinValue(ActualRegion.Left, ActualRegion.Top, ActualRegion.Right, ActualRegion.Bottom)
        ' The larger of the ink width and height becomes the side of the square result. For
        ' example, ink 401×200 with margin M gives a (401 + 2M) square with the ink placed at (M,
        ' (201 + 2M) / 2).
        MaxLength = GetMaxValue(BitmapWork.Width - (ActualRegion.Left + ActualRegion.Right), BitmapWork.Height - (ActualRegion.Top + ActualRegion.Bottom))
        ImageWorkMargin = DesignConst.CharMargin
        ImageCharacterBase = New Bitmap(MaxLength + ImageWorkMargin * 2, MaxLength + ImageWorkMargin * 2)
        gBase = Graphics.FromImage(ImageCharacterBase)

        ActualRectSrc.Width = BitmapWork.Width - (ActualRegion.Left + ActualRegion.Right)
        ActualRectSrc.Height = BitmapWork.Height - (ActualRegion.Top + ActualRegion.Bottom)
        ActualRectSrc.X = ActualRegion.Left
        ActualRectSrc.Y = ActualRegion.Top
        ActualRectDst.Width = ActualRectSrc.Width
        ActualRectDst.Height = ActualRectSrc.Height
        ActualRectDst.X = (ImageCharacterBase.Width - ActualRectDst.Width) / 2
        ActualRectDst.Y = (ImageCharacterBase.Height - ActualRectDst.Height) / 2
        ' Clearing with BackColor gives the margins the same colour as the canvas the ink was cut
        ' from.
        gBase.Clear(BackColor)
        gBase.DrawImage(BitmapWork, ActualRectDst, ActualRectSrc, GraphicsUnit.Pixel)

        Disposer(gBase)
        Disposer(BitmapWork)
    End Sub
End Class
