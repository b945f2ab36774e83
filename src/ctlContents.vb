' Shows a grid of volume captions read from a tab-separated publish data file and, when a volume
' cell is chosen, fills a second grid with that volume's contents. Initialize must be called
' first: it loads and styles the volume grid and stores the clsGrid helper that ShowContents later
' uses to fill grdContents. Choosing a volume turns its caption into a six-digit volume ID, finds
' it in gcolAllVols and keeps the ID and its contents collection in mstrVolID and mcolConts. A
' caption listing several volumes separated by "/" opens a pop-up list first. Requests to show
' images, settings or user memos leave the control as events for the host to handle.
Option Strict Off
Option Explicit On

Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing
Imports System.IO

Public Class ctlContents

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows Form デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Public Event SettingButtonClicked()
    Public Event UserMemoButtonClicked()
    ''' <summary>
    ''' Carries a volume ID and a page number; double-clicks on a volume send page 1, while the
    ''' image button sends the page's numeric image number.
    ''' </summary>
    Public Event ShowImageRequest(ByVal VolID As String, ByVal PageNo As Integer)

    ''' <summary>
    ''' Nine pipe-separated widths, one for each contents column 0 to 8, used when the caller passes
    ''' an empty width string.
    ''' </summary>
    Const CONT_COL_WIDTH_DEFAULT As String = "74|106|100|62|62|40|240|200|34"

    ''' <summary>
    ''' Six-digit ID from GetVolIDFromCaption of the volume whose contents are shown; it stays empty
    ''' until the first successful ShowContents, and while empty the image button stays disabled.
    ''' </summary>
    Private mstrVolID As String = ""
    ''' <summary>
    ''' Contents of the current volume, keyed by the content ID stored in each grdContents row's
    ''' UserData.
    ''' </summary>
    Private mcolConts As Collection

    ''' <summary>
    ''' Next sort direction for each of the nine contents columns, indices 0 to 8; reset to
    ''' ascending whenever a different volume is loaded.
    ''' </summary>
    Private mintContSortOrder(8) As Integer

    ''' <summary>
    ''' Set by the MouseDown handlers of both grids so the double-click handlers can ignore
    ''' double-clicks made with other buttons.
    ''' </summary>
    Private mbMouseButtonLeft As Boolean = False
    ''' <summary>
    ''' True while a key is held in grdVols, which makes BeforeRowColChange cancel the move; KeyUp
    ''' and LostFocus clear it.
    ''' </summary>
    Private mbKeyDown As Boolean = False


    Private mobjGrid As clsGrid

    ''' <summary>
    ''' Uses fixed pixel sizes: the volume grid on top, 264 high; the buttons along the bottom edge,
    ''' with the image button at the right; the contents grid fills the gap. With a control 600
    ''' high, the buttons sit at 600-24-16=560, grdContents starts at 16+264+8=288 and gets
    ''' 560-288-16=256 pixels.
    ''' </summary>
    Public Sub AdjustControls()

        grdVols.Location = New Point(16, 16)
        grdVols.Width = Me.Width - 32
        grdVols.Height = 264

        btnSetting.Size = New Size(104, 24)
        btnSetting.Location = New Point(16, Me.Height - btnSetting.Height - 16)
        btnUserMemo.Size = New Size(104, 24)
        btnUserMemo.Left = btnSetting.Left + btnSetting.Width + 8
        btnUserMemo.Top = btnSetting.Top

        btnExport.Size = New Size(104, 24)
        btnPrintList.Size = New Size(104, 24)

        ' Leaves a 40-pixel gap between the memo button and the export and print pair.
        btnExport.Location = New Point(btnUserMemo.Left + btnUserMemo.Width + 40, btnSetting.Top)
        btnPrintList.Location = New Point(btnExport.Left + btnExport.Width + 8, btnSetting.Top)

        btnShowImage.Size = New Size(104, 24)
        btnShowImage.Left = (Me.Width - btnShowImage.Width - 16)
        btnShowImage.Top = btnSetting.Top


        grdContents.Location = New Point(16, grdVols.Top + grdVols.Height + 8)
        grdContents.Width = grdVols.Width
        ' Depends on btnSetting.Top, so the buttons must be placed before this line.
        grdContents.Height = btnSetting.Top - grdContents.Top - 16

    End Sub

    Public Sub SetContentsGridColsWidth(ByVal ColsWidth As String)

        If ColsWidth.Length = 0 Then
            ColsWidth = CONT_COL_WIDTH_DEFAULT
        End If

        SetGridColsWidth(grdContents, ColsWidth, 1.0F)

        ' Column 8 is forced to 30 after the given widths are applied, so any stored width for it
        ' has no effect.
        grdContents.Cols(8).Width = 30

    End Sub

    Public Function GetContentsGridColsWidth() As String

        GetContentsGridColsWidth = GetGridColsWidth(grdContents, 1.0F)

    End Function


    ''' <summary>
    ''' Order matters: the volume grid must be loaded before DisableNonExistVolumes styles its
    ''' cells, and mobjGrid must be set before any volume click, because ShowContents uses it to
    ''' fill grdContents.
    ''' </summary>
    Public Sub Initialize(ByVal objGrid As clsGrid)

        lstSelectVol.Visible = False
        ' With grdVols as its parent, the list's Location is in grid coordinates, so grdVols_Click
        ' can place it straight from the GetCellRect rectangle.
        lstSelectVol.Parent = grdVols
        
        ShowVolumes()

        DisableNonExistVolumes()

        mobjGrid = objGrid

        mobjGrid.InitializeGridOnMainContents(grdContents)

    End Sub

    Private Sub ctlContents_Load( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                        Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Column visibility follows ContViewItems index for index, so the setting object must supply
    ''' at least nine entries.
    ''' </summary>
    Public Sub SetView(ByVal objViewSetting As clsViewSetting)

        grdContents.Cols(0).Visible = objViewSetting.ContViewItems(0)
        grdContents.Cols(1).Visible = objViewSetting.ContViewItems(1)
        grdContents.Cols(2).Visible = objViewSetting.ContViewItems(2)
        grdContents.Cols(3).Visible = objViewSetting.ContViewItems(3)
        grdContents.Cols(4).Visible = objViewSetting.ContViewItems(4)
        grdContents.Cols(5).Visible = objViewSetting.ContViewItems(5)
        grdContents.Cols(6).Visible = objViewSetting.ContViewItems(6)
        grdContents.Cols(7).Visible = objViewSetting.ContViewItems(7)
        grdContents.Cols(8).Visible = objViewSetting.ContViewItems(8)

    End Sub

    Private Sub btnSetting_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                        Handles btnSetting.Click

        RaiseEvent SettingButtonClicked()

    End Sub

    Private Sub btnUserMemo_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnUserMemo.Click

        RaiseEvent UserMemoButtonClicked()

    End Sub

    ''' <summary>
    ''' Shows a warning message and returns without writing anything; the print button below behaves
    ''' the same way.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        MsgBox("体験版につき使用できません。", MsgBoxStyle.Exclamation, "ファイル出力")
        Return

    End Sub

    Private Sub btnPrintList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintList.Click

        MsgBox("体験版につき使用できません。", MsgBoxStyle.Exclamation, "印刷")
        Return

    End Sub

    ''' <summary>
    ''' A selected row's UserData holds the content ID that keys mcolConts. That content's page
    ''' topic number goes through Everest.GetPage to get the numeric image number, which is sent
    ''' with the current volume ID. Nothing happens when no data row is selected, no volume is
    ''' loaded, the row has no ID or the content has no image.
    ''' </summary>
    Private Sub btnShowImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowImage.Click

        Dim objCont As clsContents
        Dim objPage As clsPage

        Dim strContID As String

        If grdContents.Row < 1 Then
            Return
        End If

        If mstrVolID.Length > 0 Then
            strContID = grdContents.Rows(grdContents.Row).UserData
            If strContID.Length > 0 Then
                objCont = mcolConts(strContID)
                If Not objCont.ImageAvailable Then
                    Return
                End If
                objPage = Everest.GetPage(objCont.PageTopicNo)
                RaiseEvent ShowImageRequest(mstrVolID, objPage.ImageNoNumeric)
            End If
        End If

    End Sub

#Region "FlexGridVolsEvents"

    ''' <summary>
    ''' Cancels any move while a key is held. It also cancels moves into data cells whose caption is
    ''' empty, does not start with a digit, or whose first volume is not in gcolAllVols. Moves into
    ''' row 0 or column 0 are left to BeforeSelChange.
    ''' </summary>
    Private Sub grdVols_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdVols.BeforeRowColChange

        Dim strCaption As String

        If mbKeyDown Then

            ' Cancelling here does not end the handler; the checks below still run and can only
            ' set Cancel again.
            e.Cancel = True

        End If

        If e.NewRange.r1 > 0 Then

            If e.NewRange.c1 > 0 Then

                strCaption = grdVols(e.NewRange.r1, e.NewRange.c1)

                If String.IsNullOrEmpty(strCaption) Then

                    e.Cancel = True

                ElseIf Not IsNumeric(strCaption.Substring(0, 1)) Then

                    e.Cancel = True

                ElseIf Not IsVolExists(strCaption) Then

                    e.Cancel = True

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads the selected cell, not the mouse cell. A caption with one volume loads at once.
    ''' Several volumes, as in "3/4", fill lstSelectVol so the user can pick one. A caption such as
    ''' "*", which yields no volumes, does nothing.
    ''' </summary>
    Private Sub grdVols_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVols.Click

        Dim Vols() As String
        Dim strCaption As String
        Dim rectCell As Rectangle

       
        strCaption = grdVols(grdVols.RowSel, grdVols.ColSel)

        Vols = GetVolsFromCaption(strCaption)

        If Vols.Length = 0 Then

            Exit Sub

        ElseIf Vols.Length = 1 Then

            Me.Cursor = Cursors.WaitCursor
            ShowContents(Vols(0))
            Me.Cursor = Cursors.Default

        ElseIf Vols.Length > 1 Then

            lstSelectVol.Items.Clear()

            For i As Integer = 0 To Vols.Length - 1

                lstSelectVol.Items.Add(Vols(i))

            Next i


            lstSelectVol.Width = grdVols.Cols(grdVols.ColSel).Width

            rectCell = grdVols.GetCellRect(grdVols.RowSel, grdVols.ColSel)

            ' If the list would run past the grid's bottom edge, it is aligned to the bottom of
            ' the cell instead of the top, so it opens upward.
            If rectCell.Y + lstSelectVol.Height > grdVols.Height Then

                lstSelectVol.Location = New Point(rectCell.X, rectCell.Y + rectCell.Height - lstSelectVol.Height)

            Else

                lstSelectVol.Location = New Point(rectCell.X, rectCell.Y)

            End If

            lstSelectVol.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Splits a cell caption into volume captions: "5" gives {"5"}, "3/4" gives {"3","4"}, and a
    ''' caption not starting with a digit gives an empty array. An empty or Nothing caption makes
    ''' Substring throw, and the catch returns two "ERROR" entries, so callers then see a length of
    ''' 2.
    ''' </summary>
    Private Function GetVolsFromCaption(ByVal caption As String) As String()

        Dim Vols(-1) As String
        Dim pos As Integer

        Try

            If Not IsNumeric(caption.Substring(0, 1)) Then

                Return Vols

            End If

            pos = InStr(caption, "/", CompareMethod.Text)

            If pos > 0 Then

                Return Split(caption, "/", -1, CompareMethod.Text)

            Else

                ReDim Vols(0)
                Vols(0) = caption

            End If

            Return Vols

        Catch ex As Exception

            ReDim Vols(1)
            Vols(0) = "ERROR"
            Vols(1) = "ERROR"
            Return Vols

        End Try

    End Function

    ''' <summary>
    ''' Raises the request only for a left-button double-click on a data cell holding a single
    ''' existing volume. It sends mstrVolID rather than the clicked caption, so it relies on the
    ''' click before it having loaded this volume through ShowContents.
    ''' </summary>
    Private Sub grdVols_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdVols.DoubleClick

        Dim strCaption As String
        Dim mouse_row, mouse_col As Integer

        mouse_row = grdVols.MouseRow
        mouse_col = grdVols.MouseCol
        If mouse_row < 1 Or mouse_col < 1 Then Exit Sub
        If Not mbMouseButtonLeft Then Exit Sub

        strCaption = grdVols(mouse_row, mouse_col)

        Dim Vols() As String = GetVolsFromCaption(strCaption)

        If Vols.Length = 1 Then

            If IsVolExists(strCaption) Then
                RaiseEvent ShowImageRequest(mstrVolID, 1)

            End If

        End If


    End Sub

    ''' <summary>
    ''' Hides the pop-up list, because its position is tied to a cell rectangle that scrolling would
    ''' move.
    ''' </summary>
    Private Sub grdVols_BeforeScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdVols.BeforeScroll

        lstSelectVol.Visible = False

    End Sub

    Private Sub grdVols_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdVols.BeforeSelChange

        ' Rejects selections that start in the header row or header column.
        If e.NewRange.TopRow = 0 Or e.NewRange.LeftCol = 0 Then

            e.Cancel = True

        Else

            ' Restores the visible gray highlight that ShowVolumes turned off for the initial
            ' (0,0) selection.
            grdVols.Styles.Highlight.ForeColor = Color.White
            grdVols.Styles.Highlight.BackColor = Color.Gray

            lstSelectVol.Visible = False

        End If

    End Sub

    Private Sub grdVols_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdVols.MouseDown

        If e.Button = MouseButtons.Left Then
            mbMouseButtonLeft = True
        Else
            mbMouseButtonLeft = False
        End If

    End Sub

    Private Sub grdVols_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVols.Resize

        ' Any error from SetVolColsWidth during a resize is ignored.
        On Error Resume Next
        SetVolColsWidth()

    End Sub


#End Region

#Region "LstVols"

    ''' <summary>
    ''' SelectedItem is caption text added in grdVols_Click, and ShowContents turns it into a volume
    ''' ID.
    ''' </summary>
    Private Sub lstSelectVol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectVol.SelectedIndexChanged

        Me.Cursor = Cursors.WaitCursor
        ShowContents(lstSelectVol.SelectedItem)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub lstSelectVol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectVol.Click
    End Sub

    ''' <summary>
    ''' Sends page 1 of mstrVolID, the volume loaded when the item was selected.
    ''' </summary>
    Private Sub lstSelectVol_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectVol.DoubleClick

        RaiseEvent ShowImageRequest(mstrVolID, 1)

    End Sub


#End Region

#Region "FlexGridContentsEvents"

    ''' <summary>
    ''' Acts only when the left button was used and the double-clicked row is the current data row,
    ''' and then reuses the image button's handler.
    ''' </summary>
    Private Sub grdContents_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdContents.DoubleClick

        If Not mbMouseButtonLeft Then Exit Sub

        If grdContents.MouseRow < 1 Then Exit Sub
        If grdContents.MouseCol < 0 Then Exit Sub

        If grdContents.MouseRow <> grdContents.Row Then Exit Sub

        btnShowImage.PerformClick()

    End Sub

    ''' <summary>
    ''' Sorts the grid itself and always cancels the grid's own sort. Column 5 never sorts. Each
    ''' click on a column switches its direction, starting with ascending, and sorts on the column
    ''' nine places to the right, so clicking column 2 sorts by column 11. Afterwards the previously
    ''' selected row is found again by its content ID.
    ''' </summary>
    Private Sub grdContents_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdContents.BeforeSort

        Dim strSelContID As String

        Dim i As Integer

        If e.Col = 5 Then

            e.Cancel = True
            Exit Sub

        End If

        If grdContents.Row > 0 Then strSelContID = grdContents.Rows(grdContents.Row).UserData

        If mintContSortOrder(e.Col) = FlexGridSortOrder.Asc Then

            grdContents.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, e.Col + 9)
            mintContSortOrder(e.Col) = FlexGridSortOrder.Desc

        Else

            grdContents.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, e.Col + 9)
            mintContSortOrder(e.Col) = FlexGridSortOrder.Asc

        End If

        ' Row 0 is the header, so the search starts at row 1 and stops at the first match.
        For i = 1 To grdContents.Rows.Count - 1

            If grdContents.Rows(i).UserData = strSelContID Then

                grdContents.Select(i, 0, True)
                Exit For

            End If

        Next i

        e.Cancel = True

    End Sub

    Private Sub grdContents_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdContents.MouseDown

        If e.Button = MouseButtons.Left Then
            mbMouseButtonLeft = True
        Else
            mbMouseButtonLeft = False
        End If

    End Sub

    Private Sub grdContents_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdContents.BeforeSelChange

    End Sub

    ''' <summary>
    ''' Enables the image button only when a volume is loaded, a data row is selected and that row's
    ''' content reports ImageAvailable.
    ''' </summary>
    Private Sub grdContents_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContents.SelChange

        Dim objCont As clsContents
        Dim strContID As String

        ' Errors in this handler are skipped rather than raised.
        On Error Resume Next

        If mstrVolID.Length = 0 Then
            btnShowImage.Enabled = False
            Return
        End If

        If grdContents.Row < 1 Then
            btnShowImage.Enabled = False
            Return
        End If

        strContID = grdContents.Rows(grdContents.Row).UserData

        If strContID.Length > 0 Then

            objCont = mcolConts(strContID)

            If objCont.ImageAvailable Then
                btnShowImage.Enabled = True
            Else
                btnShowImage.Enabled = False
            End If

        End If

    End Sub

    Private Sub grdContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContents.Click
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds grdVols from scratch with 13 columns and no fixed rows or columns. Each line of
    ''' Everest.PublishDataFile, read in the system default encoding, becomes one row, with one cell
    ''' per tab-separated field. The first row and first column are then frozen to act as headers,
    ''' and the grid is set to single-cell selection with no editing.
    ''' </summary>
    Private Sub ShowVolumes()

        Dim i As Integer

        Dim rowCount As Integer = 0
        Dim colCount As Integer

        Dim strLine As String
        Dim strData() As String

        Dim reader As StreamReader

        grdVols.Rows.Fixed = 0
        grdVols.Rows.Count = 0
        grdVols.Cols.Fixed = 0
        grdVols.Cols.Count = 13
        grdVols.Clear(C1.Win.C1FlexGrid.ClearFlags.All)

        For i = 0 To grdVols.Cols.Count - 1

            grdVols.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdVols.Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next i

        grdVols.ExtendLastCol = True

        reader = New StreamReader(Everest.PublishDataFile, System.Text.Encoding.Default)
        Do Until reader.Peek < 0

            strLine = reader.ReadLine()
            strData = Split(strLine, vbTab)

            grdVols.Rows.Add()

            For i = 0 To strData.Length - 1

                grdVols.SetData(rowCount, i, strData(i))

            Next i

            rowCount = rowCount + 1

        Loop
        reader.Close()

        grdVols.Rows.Frozen = 1
        grdVols.Cols.Frozen = 1

        SetVolColsWidth()

        grdVols.BackColor = Color.White
        grdVols.Styles.Frozen.BackColor = Color.White

        For i = 1 To grdVols.Cols.Count - 1

            grdVols.Cols(i).Style.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal

        Next i

        grdVols.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

        grdVols.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell

        grdVols.AllowEditing = False

        ' The black-on-white highlight matches normal cells, so this initial selection shows
        ' nothing; BeforeSelChange switches to gray when a data cell is picked.
        grdVols.Select(0, 0)

        grdVols.Styles.Highlight.ForeColor = Color.Black
        grdVols.Styles.Highlight.BackColor = Color.White

    End Sub
    ''' <summary>
    ''' Column 0 is fixed at 100. Columns 1 to 11 each get one twelfth of the remaining width, and
    ''' the last column gets half a share, which ExtendLastCol then stretches. The scroll bar width
    ''' is subtracted only when the last row reaches past the grid's inner height. Example: a
    ''' 1000-pixel grid with 2-pixel borders and no scroll bar leaves 996; (996-100)/12 = 74.67,
    ''' stored as 75, and the last column's 37.5 is stored as 38.
    ''' </summary>
    Private Sub SetVolColsWidth()

        Dim i As Integer
        Dim colWidth As Integer
        Dim totalWidth As Integer

        ' Needs a header row and at least one data row; otherwise the widths are left unchanged.
        If grdVols.Rows.Count < 2 Then Return

        grdVols.Cols(0).Width = 100

        If grdVols.Rows(grdVols.Rows.Count - 1).Top + grdVols.Rows(grdVols.Rows.Count - 1).HeightDisplay > grdVols.Height - System.Windows.Forms.SystemInformation.Border3DSize.Height * 2 Then

            totalWidth = grdVols.Width - System.Windows.Forms.SystemInformation.Border3DSize.Width * 2 - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth

        Else

            totalWidth = grdVols.Width - System.Windows.Forms.SystemInformation.Border3DSize.Width * 2

        End If

        colWidth = (totalWidth - grdVols.Cols(0).Width) / (grdVols.Cols.Count - 1)

        For i = 1 To grdVols.Cols.Count - 2

            grdVols.Cols(i).Width = colWidth

        Next i

        grdVols.Cols(grdVols.Cols.Count - 1).Width = colWidth / 2


    End Sub

    ''' <summary>
    ''' Returns 0 when the volume is loaded or is already the current one, and 1 when the caption is
    ''' not numeric or no volume in gcolAllVols matches. On a miss the contents grid is cut back to
    ''' its header row, while mstrVolID and mcolConts keep their earlier values.
    ''' </summary>
    Private Function ShowContents(ByVal VolCaption As String) As Integer

        Dim i As Integer
        Dim j As Integer
        Dim objVol As clsVolume
        Dim strVolID As String

        strVolID = GetVolIDFromCaption(VolCaption)

        If strVolID.Length = 0 Then

            MsgBox("ごめん、これはだめ " + strVolID)
            Return 1

        ElseIf (strVolID = mstrVolID) Then

            ' Skips reloading, so the grid and its sort orders stay as they are when the same
            ' volume is chosen again.
            Return 0

        End If

        ' gcolAllVols is a 1-based Collection, so the loop runs from 1 to Count.
        For i = 1 To gcolAllVols.Count

            objVol = gcolAllVols(i)
            If (objVol.VolID = strVolID) Then

                mstrVolID = strVolID
                mcolConts = Everest.GetContsByVol(objVol)
                mobjGrid.ShowContsOnMainContents(grdContents, mcolConts)

                For j = 0 To 8

                    mintContSortOrder(j) = FlexGridSortOrder.Asc

                Next j

                Return 0

            End If

        Next i

        grdContents.Rows.Count = 1
        grdContents.Refresh()

        Return 1

    End Function

    ''' <summary>
    ''' Pads a numeric caption to six digits, so "12" becomes "000012"; a non-numeric caption,
    ''' including a slash list, gives an empty string.
    ''' </summary>
    Private Function GetVolIDFromCaption(ByVal VolCaption As String) As String

        If IsNumeric(VolCaption) Then

            Return Format(CInt(VolCaption), "000000")

        End If

        Return ""

    End Function

    ''' <summary>
    ''' Colors each data cell by GetVolType: pale yellow for a known single volume, silver with
    ''' white text for "*", and no added style for anything else, including captions that list
    ''' several volumes.
    ''' </summary>
    Private Sub DisableNonExistVolumes()

        Dim i, j As Integer
        Dim enabledStyle As C1.Win.C1FlexGrid.CellStyle
        Dim disabledStyle As C1.Win.C1FlexGrid.CellStyle

        enabledStyle = grdVols.Styles.Add("EnabledVol")
        enabledStyle.BackColor = Color.FromArgb(255, 255, 192)

        disabledStyle = grdVols.Styles.Add("NotAvailableVol")
        disabledStyle.BackColor = Color.Silver
        disabledStyle.ForeColor = Color.White

        For i = 1 To grdVols.Rows.Count - 1

            For j = 1 To grdVols.Cols.Count - 1

                Select Case GetVolType(grdVols(i, j))

                    Case 0

                        grdVols.SetCellStyle(i, j, enabledStyle)

                    Case 1

                        grdVols.SetCellStyle(i, j, disabledStyle)

                    Case Else

                End Select


            Next j

        Next i


    End Sub

    ''' <summary>
    ''' Returns 0 for a single volume found in gcolAllVols, 1 for the "*" marker and 2 for
    ''' everything else.
    ''' </summary>
    Private Function GetVolType(ByVal caption As String) As Integer

        Dim Vols() As String

        Dim i As Integer
        Dim objVol As clsVolume
        Dim strVolID As String

        If caption = "*" Then Return 1

        Vols = GetVolsFromCaption(caption)

        If Vols.Length = 1 Then

            strVolID = GetVolIDFromCaption(Vols(0))

            For i = 1 To gcolAllVols.Count

                objVol = gcolAllVols(i)
                If (objVol.VolID = strVolID) Then

                    Return 0

                End If

            Next i

        End If

        Return 2


    End Function

    ''' <summary>
    ''' Unlike GetVolType, this accepts slash lists but checks only their first volume, so "3/4"
    ''' counts as existing when volume 3 is known.
    ''' </summary>
    Private Function IsVolExists(ByVal caption As String) As Boolean

        Dim Vols() As String

        Dim i As Integer
        Dim objVol As clsVolume
        Dim strVolID As String

        If caption = "*" Then Return False

        Vols = GetVolsFromCaption(caption)

        If Vols.Length > 0 Then

            strVolID = GetVolIDFromCaption(Vols(0))

            For i = 1 To gcolAllVols.Count

                objVol = gcolAllVols(i)
                If (objVol.VolID = strVolID) Then

                    Return True

                End If

            Next i

        End If

        Return False


    End Function

    Private Sub grdVols_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdVols.KeyDown

        mbKeyDown = True

    End Sub

    Private Sub grdVols_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdVols.KeyUp

        mbKeyDown = False

    End Sub

    ''' <summary>
    ''' Clears the flag when focus leaves, because KeyUp may then go to another control and the flag
    ''' would stay set and block every move.
    ''' </summary>
    Private Sub grdVols_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVols.LostFocus

        mbKeyDown = False

    End Sub
End Class
