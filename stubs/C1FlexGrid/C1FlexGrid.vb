' Stand-in for the ComponentOne C1FlexGrid grid control (C1.Win.C1FlexGrid.C1FlexGrid): holds and
' paints the cells (fixed rows on top, frozen rows and columns that stay put), selects cells, rows
' or several rows, sorts, scrolls with its own scroll bars. Written from the callers in src/.

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event BeforeRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Public Event RowColChange As EventHandler
        Public Event BeforeSelChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Public Event SelChange As EventHandler
        Public Event BeforeScroll(ByVal sender As Object, ByVal e As RangeEventArgs)
        Public Event BeforeSort(ByVal sender As Object, ByVal e As SortColEventArgs)
        Public Event AfterSort(ByVal sender As Object, ByVal e As SortColEventArgs)

        Private ReadOnly mRows As RowCollection
        Private ReadOnly mCols As ColumnCollection
        Private mStyles As CellStyleCollection
        Private mRow As Integer = -1, mCol As Integer = -1
        Private mSelectionMode As SelectionModeEnum
        Private mExtendLastCol As Boolean
        Private mRedraw As Boolean = True
        Private mColumnInfo As String = ""
        Private mSortCol As Integer = -1, mSortDesc As Boolean
        ' Layout, worked out again by Sync after a change: cell area, scroll state and page sizes.
        Private mDirty As Boolean = True, mSyncing As Boolean
        Private mArea As Rectangle
        Private mTopRow As Integer, mScrollX As Integer
        Private mMaxTop As Integer, mMaxX As Integer, mPageRows As Integer, mPageW As Integer
        Private mRowH As Integer
        ' Column being sized by dragging its border in a fixed row: shown width and mouse x at the start.
        Private mSizeCol As Integer = -1, mSizeW As Integer, mSizeX As Integer
        Private WithEvents mV As New VScrollBar
        Private WithEvents mH As New HScrollBar

        ''' <summary>
        ''' These six properties are only stored. Painting and input never read them, so there is no
        ''' cell editor, focus rectangle, column dragging or automatic resizing, and HighLight set
        ''' to Never does not turn highlighting off as it does in C1FlexGrid.
        ''' </summary>
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property FocusRect As FocusRectEnum
        Public Property AllowEditing As Boolean
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AutoResize As Boolean
        Public Property KeyActionEnter As KeyActionEnum

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            mRows = New RowCollection(Me)
            mCols = New ColumnCollection(Me)
            Styles = New CellStyleCollection("")
            ' A new grid has a single row here, where a new C1FlexGrid starts with 50 rows and 10
            ' columns.
            mRows.Count = 1
            mV.Visible = False
            mH.Visible = False
            Controls.Add(mV)
            Controls.Add(mH)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property Rows As RowCollection
            Get
                Return mRows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return mCols
            End Get
        End Property

        ' The EmptyArea style colours the control's background, the Normal font sets the row height.
        Public Property Styles As CellStyleCollection
            Get
                Return mStyles
            End Get
            Set(ByVal value As CellStyleCollection)
                mStyles = value
                If Not value.Add("EmptyArea").BackColor.IsEmpty Then BackColor = value.Add("EmptyArea").BackColor
                mRowH = If(value.Normal.Font, Font).Height + 4
                Changed()
            End Set
        End Property

        ' "count,fixed,...": the designer's column count and fixed columns.
        Public Property ColumnInfo As String
            Get
                Return mColumnInfo
            End Get
            Set(ByVal value As String)
                mColumnInfo = value
                ' Only the first two comma-separated fields are read. The per-column settings that
                ' C1FlexGrid keeps in this string, such as widths and captions, are ignored.
                Dim p() As String = value.Split(","c)
                If p.Length > 1 Then
                    mCols.Count = CInt(Val(p(0)))
                    mCols.Fixed = CInt(Val(p(1)))
                End If
            End Set
        End Property

        Public Property SelectionMode As SelectionModeEnum
            Get
                Return mSelectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                mSelectionMode = value : Changed()
            End Set
        End Property

        Public Property ExtendLastCol As Boolean
            Get
                Return mExtendLastCol
            End Get
            Set(ByVal value As Boolean)
                mExtendLastCol = value : Changed()
            End Set
        End Property

        ' False holds all painting until it is True again.
        Public Property Redraw As Boolean
            Get
                Return mRedraw
            End Get
            Set(ByVal value As Boolean)
                mRedraw = value : Changed()
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(ByVal value As Integer)
                [Select](value, mCol)
            End Set
        End Property

        ''' <summary>
        ''' RowSel always equals Row here, so a selection never spans more than the current row. In
        ''' C1FlexGrid, RowSel is the far end of the selected range and can be set.
        ''' </summary>
        Public ReadOnly Property RowSel As Integer
            Get
                Return mRow
            End Get
        End Property

        ''' <summary>
        ''' ColSel always equals Col, whereas in C1FlexGrid it is the settable far column of the
        ''' selected range.
        ''' </summary>
        Public ReadOnly Property ColSel As Integer
            Get
                Return mCol
            End Get
        End Property

        Public ReadOnly Property MouseRow As Integer
            Get
                Dim r, c As Integer
                HitTest(PointToClient(MousePosition), r, c)
                Return r
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Dim r, c As Integer
                HitTest(PointToClient(MousePosition), r, c)
                Return c
            End Get
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return mRows(row).GetData(col)
            End Get
            Set(ByVal value As Object)
                SetData(row, col, value)
            End Set
        End Property

        ' Stores the value converted to the column's DataType when it converts, else as given.
        Public Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            Dim t As Type = mCols(col).DataType
            If t IsNot Nothing AndAlso value IsNot Nothing AndAlso Not t.IsInstanceOfType(value) Then
                Try
                    value = Convert.ChangeType(value, t)
                Catch ex As Exception
                End Try
            End If
            mRows(row).SetData(col, value)
            Changed()
        End Sub

        ' Wipes the contents and the styles of all cells, rows and columns.
        Public Sub Clear(Optional ByVal flags As ClearFlags = ClearFlags.All)
            ' The flags argument is ignored, so data and styles are wiped alike. C1FlexGrid clears
            ' only what the ClearFlags ask for, such as just the content or just the styles.
            For Each rw In mRows.List
                rw.Data = New Object() {}
                rw.CellStyles = New CellStyle() {}
                rw.Style = Nothing
            Next
            For Each cl In mCols.List
                cl.mStyle = Nothing
            Next
            Changed()
        End Sub

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
            mRows(row).SetStyle(col, style)
            Changed()
        End Sub

        Public Sub Sort(ByVal flags As SortFlags, ByVal col As Integer)
            Dim t As Type = mCols(col).DataType
            ' Only a flags value of exactly Descending sorts descending. Any other value,
            ' including Descending combined with options such as IgnoreCase, sorts ascending, and
            ' those options are not honoured as they are in C1FlexGrid.
            mRows.Sort(col, t Is Nothing OrElse t Is GetType(String), flags = SortFlags.Descending)
            Changed()
        End Sub

        ' Selects from code (no Before events, no cancel); RowColChange and SelChange follow.
        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer, Optional ByVal show As Boolean = False)
            If mSelectionMode = SelectionModeEnum.ListBox Then
                For Each rw In mRows.List
                    rw.IsSelected = False
                Next
                If row >= mRows.Fixed AndAlso row < mRows.Count Then mRows(row).IsSelected = True
            End If
            MoveTo(Math.Min(row, mRows.Count - 1), Math.Min(col, mCols.Count - 1), show)
        End Sub

        ' The cell's rectangle in the control's coordinates.
        Public Function GetCellRect(ByVal row As Integer, ByVal col As Integer) As Rectangle
            Sync()
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing, fixedRight As Integer
            ColPos(xs, ws, fixedRight)
            Return New Rectangle(xs(col), RowY(row), ws(col), mRowH)
        End Function

        Friend ReadOnly Property RowH As Integer
            Get
                Return mRowH
            End Get
        End Property

        ' Any change of content or layout: work the layout out again and repaint.
        Friend Sub Changed()
            mDirty = True
            If mRow >= mRows.Count Then mRow = mRows.Count - 1
            If mCol >= mCols.Count Then mCol = mCols.Count - 1
            If mRedraw Then Invalidate()
        End Sub

        Private Function FixedRowsCount() As Integer
            Return Math.Min(mRows.Fixed + mRows.Frozen, mRows.Count)
        End Function

        Private Function FixedColsCount() As Integer
            Return Math.Min(mCols.Fixed + mCols.Frozen, mCols.Count)
        End Function

        Private Function RowY(ByVal r As Integer) As Integer
            If r < FixedRowsCount() Then Return mArea.Y + r * mRowH
            Return mArea.Y + (r - mTopRow) * mRowH
        End Function

        ' x and shown width of every column (0 when hidden); fixedRight is where scrolling columns start.
        Private Sub ColPos(ByRef xs() As Integer, ByRef ws() As Integer, ByRef fixedRight As Integer)
            Dim n As Integer = mCols.Count, nf As Integer = FixedColsCount()
            ReDim xs(n - 1), ws(n - 1)
            Dim x As Integer = mArea.X, last As Integer = -1
            fixedRight = x
            For c As Integer = 0 To n - 1
                If c = nf Then fixedRight = x : x -= mScrollX
                xs(c) = x
                If mCols(c).Visible Then ws(c) = mCols(c).Width : last = c
                x += ws(c)
            Next
            If nf >= n Then fixedRight = x
            If mExtendLastCol AndAlso last >= 0 AndAlso x < mArea.Right Then ws(last) += mArea.Right - x
        End Sub

        ' Places the scroll bars and keeps the scroll position inside its range.
        Private Sub Sync()
            If Not mDirty Then Return
            mDirty = False
            Dim nfR As Integer = FixedRowsCount(), nfC As Integer = FixedColsCount()
            Dim totalW As Integer = 0, fixedW As Integer = 0
            For c As Integer = 0 To mCols.Count - 1
                If mCols(c).Visible Then
                    totalW += mCols(c).Width
                    If c < nfC Then fixedW += mCols(c).Width
                End If
            Next
            Dim w As Integer = ClientSize.Width - 4, h As Integer = ClientSize.Height - 4
            Dim needV, needH As Boolean
            For k As Integer = 1 To 2
                needV = mRows.Count * mRowH > h - If(needH, mH.Height, 0)
                needH = totalW > w - If(needV, mV.Width, 0)
            Next
            If needV Then w -= mV.Width
            If needH Then h -= mH.Height
            mArea = New Rectangle(2, 2, Math.Max(0, w), Math.Max(0, h))
            Dim scrollRows As Integer = mRows.Count - nfR
            mPageRows = Math.Max(1, (h - nfR * mRowH) \ mRowH)
            mMaxTop = Math.Max(0, scrollRows - mPageRows)
            mTopRow = Math.Max(0, Math.Min(mTopRow, mMaxTop))
            mPageW = Math.Max(1, w - fixedW)
            mMaxX = Math.Max(0, totalW - fixedW - mPageW)
            mScrollX = Math.Max(0, Math.Min(mScrollX, mMaxX))
            mSyncing = True
            mV.SetBounds(2 + w, 2, mV.Width, Math.Max(1, h))
            mV.Maximum = Math.Max(0, scrollRows - 1)
            mV.LargeChange = mPageRows
            mV.Value = mTopRow
            mH.SetBounds(2, 2 + h, Math.Max(1, w), mH.Height)
            mH.Maximum = Math.Max(0, totalW - fixedW - 1)
            mH.LargeChange = mPageW
            mH.SmallChange = 20
            mH.Value = mScrollX
            mV.Visible = needV
            mH.Visible = needH
            mSyncing = False
        End Sub

        Private Sub HitTest(ByVal p As Point, ByRef r As Integer, ByRef c As Integer)
            r = -1 : c = -1
            Sync()
            If Not mArea.Contains(p) Then Return
            Dim k As Integer = (p.Y - mArea.Y) \ mRowH
            If k >= FixedRowsCount() Then k += mTopRow
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing, fixedRight As Integer
            ColPos(xs, ws, fixedRight)
            For i As Integer = 0 To mCols.Count - 1
                If ws(i) > 0 AndAlso p.X >= xs(i) AndAlso p.X < xs(i) + ws(i) AndAlso (i < FixedColsCount() OrElse p.X >= fixedRight) Then c = i
            Next
            If k < mRows.Count AndAlso c >= 0 Then r = k Else c = -1
        End Sub

        ' The column whose right border in a fixed row is under p, or -1.
        Private Function SizingCol(ByVal p As Point) As Integer
            SizingCol = -1
            Sync()
            If Not mArea.Contains(p) OrElse (p.Y - mArea.Y) \ mRowH >= Math.Min(mRows.Fixed, mRows.Count) Then Return -1
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing, fixedRight As Integer
            ColPos(xs, ws, fixedRight)
            For c As Integer = 0 To mCols.Count - 1
                Dim x As Integer = xs(c) + ws(c)
                If ws(c) > 0 AndAlso Math.Abs(p.X - x) <= 3 AndAlso (c < FixedColsCount() OrElse x > fixedRight) Then SizingCol = c
            Next
        End Function

        ' The rows and columns in view for a scroll position, for BeforeScroll.
        Private Function ViewRange(ByVal top As Integer, ByVal x As Integer) As CellRange
            Dim r1 As Integer = FixedRowsCount() + top, c1 As Integer = FixedColsCount(), cx As Integer = 0
            While c1 < mCols.Count - 1 AndAlso cx + If(mCols(c1).Visible, mCols(c1).Width, 0) <= x
                cx += If(mCols(c1).Visible, mCols(c1).Width, 0) : c1 += 1
            End While
            Return New CellRange(r1, c1, Math.Min(mRows.Count - 1, r1 + mPageRows - 1), mCols.Count - 1)
        End Function

        Private Sub SetScroll(ByVal top As Integer, ByVal x As Integer)
            Sync()
            top = Math.Max(0, Math.Min(top, mMaxTop))
            x = Math.Max(0, Math.Min(x, mMaxX))
            If top = mTopRow AndAlso x = mScrollX Then Return
            Dim e As New RangeEventArgs(ViewRange(mTopRow, mScrollX), ViewRange(top, x))
            RaiseEvent BeforeScroll(Me, e)
            If e.Cancel Then Return
            mTopRow = top : mScrollX = x
            Changed()
        End Sub

        Private Sub EnsureVisible(ByVal r As Integer, ByVal c As Integer)
            Sync()
            Dim nfR As Integer = FixedRowsCount(), nfC As Integer = FixedColsCount()
            Dim top As Integer = mTopRow, x As Integer = mScrollX
            If r >= nfR Then
                If r - nfR < top Then top = r - nfR
                If r - nfR >= top + mPageRows Then top = r - nfR - mPageRows + 1
            End If
            If c >= nfC AndAlso mCols(c).Visible Then
                Dim cl As Integer = 0
                For i As Integer = nfC To c - 1
                    If mCols(i).Visible Then cl += mCols(i).Width
                Next
                If cl + mCols(c).Width > x + mPageW Then x = cl + mCols(c).Width - mPageW
                If cl < x Then x = cl
            End If
            SetScroll(top, x)
        End Sub

        Private Sub ScrollBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles mV.Scroll, mH.Scroll
            ' (Mono leaves e.OldValue at -1.)
            Dim cur As Integer = If(sender Is mV, mTopRow, mScrollX)
            If e.NewValue = cur OrElse e.Type = ScrollEventType.EndScroll Then Return
            Dim a As New RangeEventArgs(ViewRange(mTopRow, mScrollX), ViewRange(If(sender Is mV, e.NewValue, mTopRow), If(sender Is mH, e.NewValue, mScrollX)))
            RaiseEvent BeforeScroll(Me, a)
            If a.Cancel Then e.NewValue = cur
        End Sub

        Private Sub ScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mV.ValueChanged, mH.ValueChanged
            If mSyncing Then Return
            mTopRow = mV.Value : mScrollX = mH.Value
            If mRedraw Then Invalidate()
        End Sub

        ' Moves the current cell; RowColChange and SelChange follow when something changed.
        Private Sub MoveTo(ByVal r As Integer, ByVal c As Integer, ByVal show As Boolean)
            Dim moved As Boolean = r <> mRow OrElse c <> mCol
            mRow = r : mCol = c
            If show AndAlso r >= 0 AndAlso c >= 0 Then EnsureVisible(r, c)
            If mRedraw Then Invalidate()
            If moved Then RaiseEvent RowColChange(Me, EventArgs.Empty)
            If moved OrElse mSelectionMode = SelectionModeEnum.ListBox Then RaiseEvent SelChange(Me, EventArgs.Empty)
        End Sub

        ' A move by the user: BeforeRowColChange and BeforeSelChange first, either may cancel it.
        Private Sub UserMove(ByVal r As Integer, ByVal c As Integer, ByVal mods As Keys)
            Dim listBox As Boolean = mSelectionMode = SelectionModeEnum.ListBox
            If r <> mRow OrElse c <> mCol Then
                Dim a As New RangeEventArgs(New CellRange(mRow, mCol, mRow, mCol), New CellRange(r, c, r, c))
                RaiseEvent BeforeRowColChange(Me, a)
                If a.Cancel Then Return
            End If
            If r <> mRow OrElse c <> mCol OrElse listBox Then
                Dim b As New RangeEventArgs(New CellRange(mRow, mCol, mRow, mCol), New CellRange(r, c, r, c))
                RaiseEvent BeforeSelChange(Me, b)
                If b.Cancel Then Return
            End If
            If listBox Then
                If (mods And Keys.Control) <> 0 Then
                    mRows(r).IsSelected = Not mRows(r).IsSelected
                Else
                    Dim anchor As Integer = If((mods And Keys.Shift) <> 0 AndAlso mRow >= mRows.Fixed, mRow, r)
                    For i As Integer = 0 To mRows.Count - 1
                        mRows(i).IsSelected = i >= Math.Min(anchor, r) AndAlso i <= Math.Max(anchor, r)
                    Next
                End If
            End If
            MoveTo(r, c, True)
        End Sub

        Private Function IsSelectedCell(ByVal r As Integer, ByVal c As Integer) As Boolean
            Select Case mSelectionMode
                Case SelectionModeEnum.Cell : Return r = mRow AndAlso c = mCol
                Case SelectionModeEnum.Row : Return r = mRow
                Case Else : Return mRows(r).IsSelected
            End Select
        End Function

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            mDirty = True
            MyBase.OnSizeChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Not mRedraw Then Return
            Sync()
            Dim g As Graphics = e.Graphics
            Dim xs() As Integer = Nothing, ws() As Integer = Nothing, fixedRight As Integer
            ColPos(xs, ws, fixedRight)
            Dim nfR As Integer = FixedRowsCount(), nfC As Integer = FixedColsCount()
            Dim scrollPart As Rectangle = Rectangle.FromLTRB(fixedRight, mArea.Top, mArea.Right, mArea.Bottom)
            For r As Integer = 0 To mRows.Count - 1
                If r >= nfR AndAlso r < nfR + mTopRow Then Continue For
                Dim y As Integer = RowY(r)
                If y >= mArea.Bottom Then Exit For
                For c As Integer = 0 To mCols.Count - 1
                    If ws(c) <= 0 Then Continue For
                    Dim rc As New Rectangle(xs(c), y, ws(c), mRowH)
                    Dim clip As Rectangle = Rectangle.Intersect(rc, If(c < nfC, mArea, scrollPart))
                    If clip.Width <= 0 OrElse clip.Height <= 0 Then Continue For
                    g.SetClip(clip)
                    DrawCell(g, r, c, rc)
                Next
            Next
            g.ResetClip()
            If mV.Visible AndAlso mH.Visible Then g.FillRectangle(SystemBrushes.Control, mArea.Right, mArea.Bottom, mV.Width, mH.Height)
            ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawCell(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rc As Rectangle)
            Dim rw = mRows(r), col = mCols(c)
            Dim isFixed As Boolean = r < mRows.Fixed OrElse c < mCols.Fixed
            Dim chain As New List(Of CellStyle) From {mStyles.Normal}
            If isFixed Then
                chain.Add(mStyles.Fixed)
            Else
                If r < FixedRowsCount() OrElse c < FixedColsCount() Then chain.Add(mStyles.Frozen)
                chain.Add(col.mStyle) : chain.Add(rw.Style) : chain.Add(rw.GetStyle(c))
                If IsSelectedCell(r, c) Then chain.Add(mStyles.Highlight)
            End If
            Dim back As Color = BackColor, fore As Color = ForeColor, fnt As Font = Font
            Dim trim As StringTrimming = StringTrimming.None, both As Boolean = True, line As Color = Color.Empty
            For Each s In chain
                If s Is Nothing Then Continue For
                If Not s.BackColor.IsEmpty Then back = s.BackColor
                If Not s.ForeColor.IsEmpty Then fore = s.ForeColor
                If s.Font IsNot Nothing Then fnt = s.Font
                If s.HasTrimming Then trim = s.Trimming
                If Not s.Border.Color.IsEmpty Then line = s.Border.Color
                If s.Border.HasDirection Then both = s.Border.Direction = BorderDirEnum.Both
            Next
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rc)
            End Using
            Dim v As Object = rw.GetData(c)
            If v IsNot Nothing Then
                Dim text As String
                If col.Format <> "" AndAlso TypeOf v Is IFormattable Then
                    text = CType(v, IFormattable).ToString(col.Format, Globalization.CultureInfo.InvariantCulture)
                Else
                    text = v.ToString()
                End If
                ' libgdiplus draws the ellipsis only for wrapping text cut by the cell's height.
                Using sf As New StringFormat(If(trim = StringTrimming.None, StringFormatFlags.NoWrap, 0)), fb As New SolidBrush(fore)
                    sf.LineAlignment = StringAlignment.Center
                    sf.Trimming = trim
                    If If(isFixed, col.TextAlignFixed, col.TextAlign) = TextAlignEnum.CenterCenter Then
                        sf.Alignment = StringAlignment.Center
                    ElseIf Not isFixed AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Date AndAlso IsNumeric(v) Then
                        sf.Alignment = StringAlignment.Far
                    End If
                    g.DrawString(text, fnt, fb, New RectangleF(rc.X + 2, rc.Y, rc.Width - 4, rc.Height), sf)
                End Using
            End If
            If Not line.IsEmpty Then
                Using p As New Pen(line)
                    g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    If both Then g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                End Using
            End If
        End Sub

        ' A press on a column's right border in a fixed row starts sizing that column. Else a click on
        ' a fixed row raises BeforeSort; unless cancelled the grid sorts on that column (ascending,
        ' then descending on the next click). A click on a cell selects it.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If CanFocus Then Focus()
            If e.Button <> MouseButtons.Left Then Return
            mSizeCol = SizingCol(e.Location)
            If mSizeCol >= 0 Then
                Dim xs() As Integer = Nothing, ws() As Integer = Nothing, fixedRight As Integer
                ColPos(xs, ws, fixedRight)
                mSizeW = ws(mSizeCol) : mSizeX = e.X
                Return
            End If
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If r < 0 Then Return
            If r < mRows.Fixed Then
                Dim a As New SortColEventArgs(c)
                RaiseEvent BeforeSort(Me, a)
                If a.Cancel Then Return
                mSortDesc = c = mSortCol AndAlso Not mSortDesc
                mSortCol = c
                Sort(If(mSortDesc, SortFlags.Descending, SortFlags.Ascending), c)
                RaiseEvent AfterSort(Me, a)
            ElseIf c >= mCols.Fixed Then
                UserMove(r, c, ModifierKeys)
            End If
        End Sub

        ' While sizing, the column follows the mouse (at least Cols.MinSize, 4 pixels or more wide);
        ' else the cursor shows VSplit over a border that can be dragged.
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If mSizeCol >= 0 Then
                mCols(mSizeCol).Width = Math.Max(Math.Max(mCols.MinSize, 4), mSizeW + e.X - mSizeX)
            Else
                Cursor = If(SizingCol(e.Location) >= 0, Cursors.VSplit, Cursors.Default)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            mSizeCol = -1
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            SetScroll(mTopRow - Math.Sign(e.Delta) * 3, mScrollX)
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                ' Only arrow and page keys are taken as input. Home, End and Tab do not move the
                ' current cell here, unlike in C1FlexGrid.
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ' Arrow and page keys move the current cell as a click would.
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Sync()
            Dim r As Integer = mRow, c As Integer = mCol, d As Integer = 0
            Select Case e.KeyCode
                Case Keys.Up : r -= 1
                Case Keys.Down : r += 1
                Case Keys.PageUp : r -= mPageRows
                Case Keys.PageDown : r += mPageRows
                Case Keys.Left : d = -1
                Case Keys.Right : d = 1
                Case Else : Return
            End Select
            e.Handled = True
            r = Math.Min(Math.Max(r, mRows.Fixed), mRows.Count - 1)
            If c < mCols.Fixed Then c = mCols.Fixed - d
            If d <> 0 Then
                Dim i As Integer = c + d
                While i >= mCols.Fixed AndAlso i < mCols.Count AndAlso Not mCols(i).Visible
                    i += d
                End While
                If i >= mCols.Fixed AndAlso i < mCols.Count Then c = i
            End If
            If r < mRows.Fixed OrElse c < mCols.Fixed OrElse c >= mCols.Count Then Return
            If r <> mRow OrElse c <> mCol Then UserMove(r, c, Keys.None)
        End Sub

    End Class

End Namespace
