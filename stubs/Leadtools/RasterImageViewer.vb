' Stand-in for the LEADTOOLS WinForms image viewer (RasterImageViewer), on a scrolling Panel.
' Normal paints the image at ScaleFactor with scroll bars, Stretch fills the view; the mouse pans
' or zooms to a dragged rectangle, as InteractiveMode says.

Namespace Leadtools.WinForms

    Public Enum RasterViewerSizeMode
        Normal
        Stretch
    End Enum

    Public Enum RasterViewerCenterMode
        None
    End Enum

    Public Enum RasterViewerInteractiveMode
        None
        Pan
        ZoomTo
    End Enum

    Public Enum RasterViewerInteractiveRegionType
        Rectangle
    End Enum

    Public Enum RasterViewerInteractiveStatus
        ''' <summary>
        ''' Only End exists in this stub, and InteractiveZoomTo is raised once, at mouse-up.
        ''' LEADTOOLS also reports Begin and Working statuses while the rectangle is being dragged.
        ''' </summary>
        [End]
    End Enum

    Public Class RasterViewerRectangleEventArgs
        Inherits ComponentModel.CancelEventArgs

        Public ReadOnly Status As RasterViewerInteractiveStatus
        Public ReadOnly Rectangle As Rectangle

        Public Sub New(status As RasterViewerInteractiveStatus, rect As Rectangle)
            Me.Status = status
            Rectangle = rect
        End Sub
    End Class

    Public Class RasterImageViewer
        Inherits Panel

        ' Set by the designers; the stand-in draws no frame, shadow, floater or region.
        Public AnimateFloater, AnimateRegion, AutoDisposeImages, AutoResetOffset, AutoResetScaleFactor, AutoResetScrollPosition As Boolean
        ''' <summary>
        ''' EnableKeyboard is only stored here, and no key handling reads it. In LEADTOOLS it turns
        ''' keyboard scrolling of the view on or off.
        ''' </summary>
        Public EnableKeyboard, FloaterVisible, FrameIsPartOfView, FrameShadowIsPartOfView, RightAlignImage As Boolean
        Public CenterMode As RasterViewerCenterMode
        Public FloaterImage As IRasterImage
        Public FloaterPosition As Point
        Public FrameColor, FrameShadowColor As Color
        Public FrameShadowSize, FrameSize, Offset As SizeF
        Public InteractiveRegionCombineMode As RasterRegionCombineMode
        Public InteractiveRegionType As RasterViewerInteractiveRegionType

        Public InteractiveMode As RasterViewerInteractiveMode
        Public PaintProperties As RasterPaintProperties = RasterPaintProperties.Default

        Public Event ScaleFactorChanged As EventHandler
        Public Event SizeModeChanged As EventHandler
        Public Event InteractiveZoomTo As EventHandler(Of RasterViewerRectangleEventArgs)

        Private mImage As IRasterImage
        Private mSizeMode As RasterViewerSizeMode
        Private mScale As Single = 1
        Private mUpdating As Integer
        Private mDragging As Boolean
        Private mDown, mDownScroll As Point
        Private mZoomRect As Rectangle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property DoubleBuffer As Boolean
            Get
                Return DoubleBuffered
            End Get
            Set(value As Boolean)
                DoubleBuffered = value
            End Set
        End Property

        ' A new image starts scrolled to its top left corner.
        Public Property Image As IRasterImage
            Get
                Return mImage
            End Get
            Set(value As IRasterImage)
                If AutoDisposeImages AndAlso mImage IsNot Nothing AndAlso mImage IsNot value Then mImage.Dispose()
                mImage = value
                ' This stub scrolls to the top left whatever AutoResetScrollPosition holds, and it
                ' keeps ScaleFactor even when AutoResetScaleFactor is set. LEADTOOLS applies those
                ' resets only as the two flags say.
                AutoScrollPosition = New Point(0, 0)
                Changed()
            End Set
        End Property

        Public ReadOnly Property IsImageAvailable As Boolean
            Get
                Return mImage IsNot Nothing
            End Get
        End Property

        Public Property SizeMode As RasterViewerSizeMode
            Get
                Return mSizeMode
            End Get
            Set(value As RasterViewerSizeMode)
                If value = mSizeMode Then Return
                mSizeMode = value
                Changed()
                RaiseEvent SizeModeChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' The zoom used in Normal mode (1 = one screen pixel for each image pixel).
        Public Property ScaleFactor As Single
            Get
                Return mScale
            End Get
            Set(value As Single)
                If value = mScale Then Return
                mScale = value
                Changed()
                RaiseEvent ScaleFactorChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' The scales actually painted: ScaleFactor in Normal, view size / image size in Stretch.
        Public ReadOnly Property CurrentXScaleFactor As Single
            Get
                If mSizeMode = RasterViewerSizeMode.Stretch AndAlso mImage IsNot Nothing Then Return CSng(ClientSize.Width / mImage.Width)
                Return mScale
            End Get
        End Property

        Public ReadOnly Property CurrentYScaleFactor As Single
            Get
                If mSizeMode = RasterViewerSizeMode.Stretch AndAlso mImage IsNot Nothing Then Return CSng(ClientSize.Height / mImage.Height)
                Return mScale
            End Get
        End Property

        ' The painted image in client coordinates; X and Y are negative when scrolled.
        Public ReadOnly Property PhysicalViewRectangle As Rectangle
            Get
                If mImage Is Nothing Then Return Rectangle.Empty
                If mSizeMode = RasterViewerSizeMode.Stretch Then Return ClientRectangle
                Return New Rectangle(AutoScrollPosition.X, AutoScrollPosition.Y, CInt(mImage.Width * mScale), CInt(mImage.Height * mScale))
            End Get
        End Property

        ' Scrolls so that the point (client coordinates) comes to the centre of the view.
        Public Sub CenterAtPoint(p As Point)
            Dim v As Size = ViewSize()
            AutoScrollPosition = New Point(p.X - AutoScrollPosition.X - v.Width \ 2, p.Y - AutoScrollPosition.Y - v.Height \ 2)
            If mUpdating = 0 Then Invalidate()
        End Sub

        ' The client area less the scroll bars shown (Mono counts them into ClientSize).
        Private Function ViewSize() As Size
            Return New Size(ClientSize.Width - If(VScroll, SystemInformation.VerticalScrollBarWidth, 0), ClientSize.Height - If(HScroll, SystemInformation.HorizontalScrollBarHeight, 0))
        End Function

        Public Sub BeginUpdate()
            mUpdating += 1
        End Sub

        Public Sub EndUpdate()
            If mUpdating > 0 Then mUpdating -= 1
            Changed()
        End Sub

        ' Picks up an image changed in place (rotated, grey-scaled) as well.
        Public Overrides Sub Refresh()
            Changed()
            MyBase.Refresh()
        End Sub

        ' Sets the scroll range to the painted size and repaints unless updates are held.
        Private Sub Changed()
            Dim sz As New Size(0, 0)
            If mImage IsNot Nothing AndAlso mSizeMode = RasterViewerSizeMode.Normal Then sz = New Size(CInt(mImage.Width * mScale), CInt(mImage.Height * mScale))
            If AutoScrollMinSize <> sz Then AutoScrollMinSize = sz
            If mUpdating = 0 Then Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mImage Is Nothing OrElse mUpdating > 0 Then Return
            ' Only the visible part of the image is drawn.
            Dim r As Rectangle = PhysicalViewRectangle
            Dim vis As Rectangle = Rectangle.Intersect(r, ClientRectangle)
            If vis.IsEmpty Then Return
            Dim kx As Double = r.Width / mImage.Width, ky As Double = r.Height / mImage.Height
            Dim src As Rectangle = Rectangle.FromLTRB(CInt(Math.Floor((vis.Left - r.X) / kx)), CInt(Math.Floor((vis.Top - r.Y) / ky)), CInt(Math.Ceiling((vis.Right - r.X) / kx)), CInt(Math.Ceiling((vis.Bottom - r.Y) / ky)))
            mImage.Paint(e.Graphics, New Rectangle(0, 0, mImage.Width, mImage.Height), src, r, vis, PaintProperties)
            If mDragging AndAlso InteractiveMode = RasterViewerInteractiveMode.ZoomTo Then
                e.Graphics.DrawRectangle(Pens.Black, mZoomRect)
                Using p As New Pen(Color.White)
                    p.DashStyle = DashStyle.Dash
                    e.Graphics.DrawRectangle(p, mZoomRect)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left AndAlso mImage IsNot Nothing AndAlso InteractiveMode <> RasterViewerInteractiveMode.None Then
                mDragging = True
                mDown = e.Location
                mDownScroll = New Point(-AutoScrollPosition.X, -AutoScrollPosition.Y)
                mZoomRect = Rectangle.Empty
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If mDragging Then
                If InteractiveMode = RasterViewerInteractiveMode.Pan Then
                    AutoScrollPosition = New Point(mDownScroll.X - e.X + mDown.X, mDownScroll.Y - e.Y + mDown.Y)
                Else
                    mZoomRect = Rectangle.FromLTRB(Math.Min(mDown.X, e.X), Math.Min(mDown.Y, e.Y), Math.Max(mDown.X, e.X), Math.Max(mDown.Y, e.Y))
                End If
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If mDragging AndAlso e.Button = MouseButtons.Left Then
                mDragging = False
                Capture = False ' so a message box the handler shows gets the mouse
                Invalidate()
                If InteractiveMode = RasterViewerInteractiveMode.ZoomTo AndAlso mZoomRect.Width > 0 AndAlso mZoomRect.Height > 0 Then ZoomTo(mZoomRect)
            End If
            MyBase.OnMouseUp(e)
        End Sub

        ' Asks the InteractiveZoomTo handlers, then zooms so the rectangle fills the view, centred.
        Private Sub ZoomTo(rc As Rectangle)
            Dim e As New RasterViewerRectangleEventArgs(RasterViewerInteractiveStatus.End, rc)
            RaiseEvent InteractiveZoomTo(Me, e)
            If e.Cancel Then Return
            Dim r As Rectangle = PhysicalViewRectangle
            Dim kx As Single = CurrentXScaleFactor, ky As Single = CurrentYScaleFactor
            Dim v As Size = ViewSize()
            Dim cx As Double = (rc.X + rc.Width / 2 - r.X) / kx, cy As Double = (rc.Y + rc.Height / 2 - r.Y) / ky
            BeginUpdate()
            SizeMode = RasterViewerSizeMode.Normal
            ScaleFactor = CSng(Math.Max(v.Width / rc.Width * kx, v.Height / rc.Height * ky))
            r = PhysicalViewRectangle
            CenterAtPoint(New Point(CInt(cx * mScale + r.X), CInt(cy * mScale + r.Y)))
            EndUpdate()
        End Sub

    End Class

End Namespace
