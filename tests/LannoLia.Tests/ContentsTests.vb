' The issues tab (ctlContents as frmMain joins it), the view settings dialog, and the settings kept
' in the registry at exit. Each test starts and ends with no saved settings.
Public Class ContentsTests
    Inherits ProgramTest

    ''' <summary>
    ''' The main form is stored in the shared frm field, which later assertions read. DoEvents lets
    ''' the handlers of the tab switch run before the control is used.
    ''' </summary>
    Private Function OpenContentsTab() As ctlContents
        frm = TestApp.OpenMainForm()
        frm.MainTabControl.SelectedIndex = 1
        Application.DoEvents()
        Return frm.ctlContents
    End Function

    ' A left click on a cell as the mouse gives it (the pointer is moved there for MouseRow/MouseCol).
    Private Shared Sub ClickCell(ByVal grd As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, Optional ByVal twice As Boolean = False)
        Dim rc As Rectangle = grd.GetCellRect(r, c)
        ' The click point is the centre of the cell, in grid client coordinates. PointToScreen
        ' then converts it to the screen position that the cursor needs.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
        Cursor.Position = grd.PointToScreen(e.Location)
        Application.DoEvents()
        ' The order is down, up, click and then, when twice is set, double-click. A double-click
        ' test therefore also passes through the single-click handling first.
        Raise(grd, "OnMouseDown", e)
        Raise(grd, "OnMouseUp", e)
        Raise(grd, "OnClick", EventArgs.Empty)
        If twice Then Raise(grd, "OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Shared Sub Raise(ByVal ctl As Control, ByVal name As String, ByVal e As EventArgs)
        ' The method is looked up on Control by name only, which works because each of these On*
        ' names has one overload there. Invoke dispatches virtually, so the grid's own override
        ' runs.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {e})
    End Sub

    Private Shared Function Titles(ByVal grd As C1FlexGrid) As String()
        ' Row 0 is the header, so rows 1 to Count-1 are read from column 6. A grid of eight rows
        ' gives seven titles, and a header-only grid gives an empty array.
        Return Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(i) CStr(grd(i, 6))).ToArray()
    End Function

    <Fact>
    Public Sub ClickingAnIssueListsItsArticles()
        Dim ctl As ctlContents = OpenContentsTab()

        ClickCell(ctl.grdVols, 1, 8)
        ' Eight rows are the header plus the seven articles of issue 190.
        Assert.Equal(8, ctl.grdContents.Rows.Count)
        Assert.Equal("第190号", CStr(ctl.grdContents(1, 0)))
        Assert.Equal("口絵「夏の海辺」", CStr(ctl.grdContents(1, 6)))

        ' Article 2 has no image; article 5 opens the image window at its page 4.
        ClickCell(ctl.grdContents, 2, 6)
        Assert.False(ctl.btnShowImage.Enabled)
        ClickCell(ctl.grdContents, 5, 6)
        Assert.True(ctl.btnShowImage.Enabled)
        ctl.btnShowImage.PerformClick()
        Assert.EndsWith("第190号 大正15年8月 4頁", ImageForm.Text)
    End Sub

    ''' <summary>
    ''' A single issue gives type 0, and a slash-separated pair gives both issues with type 2. "*"
    ''' gives no issues and type 1, and an empty caption gives two "ERROR" entries with type 2.
    ''' </summary>
    <Theory>
    <InlineData("190", "190", 0)>
    <InlineData("195/196", "195,196", 2)>
    <InlineData("*", "", 1)>
    <InlineData("", "ERROR,ERROR", 2)>
    Public Sub CaptionsGiveTheirIssuesAndStyle(ByVal caption As String, ByVal vols As String, ByVal volType As Integer)
        ' The control is built directly, without a main form, so the application state it reads is
        ' set up first.
        InitializeApp()
        Dim ctl As New ctlContents
        Dim f As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

        ' These private methods are called through reflection. The returned Object is taken as the
        ' String array of issue numbers.
        Dim got As String() = GetType(ctlContents).GetMethod("GetVolsFromCaption", f).Invoke(ctl, New Object() {caption})
        Assert.Equal(vols, String.Join(",", got))
        Assert.Equal(volType, CInt(GetType(ctlContents).GetMethod("GetVolType", f).Invoke(ctl, New Object() {caption})))
    End Sub

    ' Header row, year column, an empty cell and a "*" cell cannot be selected: 190 stays listed.
    <Theory>
    <InlineData(0, 8)>
    <InlineData(1, 0)>
    <InlineData(1, 1)>
    <InlineData(1, 6)>
    Public Sub OnlyIssueCellsCanBeSelected(ByVal r As Integer, ByVal c As Integer)
        Dim ctl As ctlContents = OpenContentsTab()
        ClickCell(ctl.grdVols, 1, 8)

        ' Each rejected click must show no message as well as change nothing.
        Assert.Empty(CollectMessages(Sub() ClickCell(ctl.grdVols, r, c)))
        ' Row and column are compared as one array, so a failure shows both values.
        Assert.Equal(New Integer() {1, 8}, New Integer() {ctl.grdVols.RowSel, ctl.grdVols.ColSel})
        Assert.Equal("第190号", CStr(ctl.grdContents(1, 0)))
    End Sub

    <Fact>
    Public Sub TwoIssueCellOffersAPickList()
        Dim ctl As ctlContents = OpenContentsTab()

        ' Cell (2,1) holds two issues, so a pick list appears in place of a listing.
        ClickCell(ctl.grdVols, 2, 1)
        Assert.True(ctl.lstSelectVol.Visible)
        Assert.Equal(New String() {"195", "196"}, ctl.lstSelectVol.Items.Cast(Of String)().ToArray())
        Assert.Equal(ctl.grdVols.GetCellRect(2, 1).Location, ctl.lstSelectVol.Location)

        ' Choosing the second entry lists issue 196 at once, with no further click.
        ctl.lstSelectVol.SelectedIndex = 1
        Assert.Equal("第196号", CStr(ctl.grdContents(1, 0)))

        ' Another selection hides the list.
        ClickCell(ctl.grdVols, 2, 2)
        Assert.False(ctl.lstSelectVol.Visible)
        Assert.Equal("第197号", CStr(ctl.grdContents(1, 0)))
    End Sub

    <Fact>
    Public Sub HeaderClickSortsBothWaysAndKeepsTheArticle()
        Dim ctl As ctlContents = OpenContentsTab()
        ' A header click while no issue is listed yet (no row is current) sorts nothing.
        ClickCell(ctl.grdContents, 0, 6)
        ClickCell(ctl.grdVols, 1, 8)
        Dim unsorted As String() = Titles(ctl.grdContents)
        ' Row 3 becomes the current article, and the sorts below must keep it current.
        ClickCell(ctl.grdContents, 3, 6)

        ClickCell(ctl.grdContents, 0, 6)
        Dim ascending As String() = Titles(ctl.grdContents)
        ' The first header click must really reorder the titles, or the reverse check below would
        ' prove nothing.
        Assert.NotEqual(unsorted, ascending)
        ClickCell(ctl.grdContents, 0, 6)
        Assert.Equal(ascending.Reverse(), Titles(ctl.grdContents))
        ' The title is read at the current row after the two sorts. This shows that the same
        ' article stayed current even though its row moved.
        Assert.Equal("家庭経済の立て直し", CStr(ctl.grdContents(ctl.grdContents.Row, 6)))

        ' The page column refuses to sort.
        ClickCell(ctl.grdContents, 0, 5)
        ' The titles are still in the descending order left by the second sort.
        Assert.Equal(ascending.Reverse(), Titles(ctl.grdContents))
    End Sub

    <Fact>
    Public Sub DoubleClickOnAnIssueOpensItsFirstViewablePage()
        Dim ctl As ctlContents = OpenContentsTab()

        ' With twice set, the double-click follows the single click. Issue 191 opens at page 2,
        ' its first viewable page, and no message is shown.
        Assert.Empty(CollectMessages(Sub() ClickCell(ctl.grdVols, 1, 9, True)))
        Assert.EndsWith("第191号 大正15年9月 2頁", ImageForm.Text)

        ' Double-clicking the issue at (1,12), which has no viewable image, gives exactly this one
        ' message.
        Assert.Equal(New String() {"この号には体験版で閲覧できる画像はありません。"},
                     CollectMessages(Sub() ClickCell(ctl.grdVols, 1, 12, True)))
    End Sub

    ' The dialog is answered by a timer while ShowDialog runs: a column of each list and the page
    ' size are changed, then OK or キャンセル.
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SettingsDialogAppliesOnlyOnOK(ByVal ok As Boolean)
        Dim ctl As ctlContents = OpenContentsTab()
        ' This is a WinForms timer (it has Tick), so it fires on the UI thread inside the message
        ' loop that the modal dialog runs.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim d As frmViewSetting = Application.OpenForms.OfType(Of frmViewSetting)().FirstOrDefault()
                               If d Is Nothing Then Return
                               ' The timer is stopped before the dialog is touched, so no later
                               ' tick acts on it again.
                               t.Stop()
                               d.chkContItem3.Checked = False
                               d.chkResultItem1.Checked = False
                               d.rbRecCount100.Checked = True
                               If ok Then d.btnOK.PerformClick() Else d.btnCancel.PerformClick()
                           End Sub
        t.Start()
        ' PerformClick returns only after the dialog has closed, so the assertions below see the
        ' final state.
        ctl.btnSetting.PerformClick()

        Assert.Equal(Not ok, ctl.grdContents.Cols(3).Visible)
        Assert.Equal(Not ok, frm.ctlSearchResult.grdSearchResult.Cols(1).Visible)
        ' Cancel leaves the page size at 50, which is what a run with no saved settings starts
        ' with.
        Assert.Equal(If(ok, "次の100件", "次の50件"), frm.ctlSearchResult.btnPageNext.Text)
    End Sub

    <Fact>
    Public Sub SettingsAndWidthsComeBackAfterExit()
        Dim tempDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "LannoLia")
        frm = TestApp.OpenMainForm()
        gobjViewSetting.ContViewItems(3) = False
        gobjViewSetting.ResultViewItems(1) = False
        gobjViewSetting.ResultRecCountInPage = 200
        frm.ctlContents.grdContents.Cols(6).Width = 300
        frm.ctlSearchResult.grdSearchResult.Cols(7).Width = 150
        IO.Directory.CreateDirectory(tempDir)
        ' The temporary folder is given a file, so exit must remove a folder that is not empty.
        IO.File.WriteAllText(IO.Path.Combine(tempDir, "final.tmp"), "x")

        frm.Close()
        Assert.False(IO.Directory.Exists(tempDir))

        frm = TestApp.OpenMainForm()
        Assert.False(frm.ctlContents.grdContents.Cols(3).Visible)
        Assert.False(frm.ctlSearchResult.grdSearchResult.Cols(1).Visible)
        Assert.Equal("次の200件", frm.ctlSearchResult.btnPageNext.Text)
        Assert.Equal(300, frm.ctlContents.grdContents.Cols(6).Width)
        Assert.Equal(150, frm.ctlSearchResult.grdSearchResult.Cols(7).Width)
    End Sub

    <Fact>
    Public Sub ViewSettingStringsRoundTripAndBadGroupsAreSkipped()
        Dim vs As New clsViewSetting
        ' The three groups are result, contents and user memo items, each indexed from 0. The '0'
        ' at index 1, 3 and 10 of the respective group turns those three items off.
        vs.SetAllViewItems("101111111|111011111|11111111110")
        Assert.Equal("101111111|111011111|11111111110", vs.GetAllViewItems())
        ' Or joins the three Booleans, so the assertion holds only when all three are False.
        Assert.False(vs.ResultViewItems(1) Or vs.ContViewItems(3) Or vs.UserMemoViewItems(10))

        ' Not three groups: nothing changes. A group of the wrong length is skipped, the others apply.
        vs.SetAllViewItems("000000000|000000000")
        ' The first group has four characters instead of nine, so the result items keep 101111111.
        ' The other two groups apply.
        vs.SetAllViewItems("0000|000000000|11111111111")
        Assert.Equal("101111111|000000000|11111111111", vs.GetAllViewItems())

        vs.SetContDialogViewItems("011111111")
        ' A one-character string is the wrong length and is ignored, which keeps 011111111.
        vs.SetContDialogViewItems("0")
        Assert.Equal("011111111", vs.GetContDialogViewItems())
    End Sub

    <Fact>
    Public Sub ColumnWidthsRoundTripAndBadStringsLeaveTheGrid()
        Dim grd As New C1FlexGrid With {.ColumnInfo = "3,0"}
        ' Each width is multiplied by 1.5 on set, so 100, 200 and 50 become 150, 300 and 75. Get
        ' divides by 1.5 to give back the saved string.
        SetGridColsWidth(grd, "100|200|50", 1.5F)
        Assert.Equal(New Integer() {150, 300, 75}, New Integer() {grd.Cols(0).Width, grd.Cols(1).Width, grd.Cols(2).Width})
        Assert.Equal("100|200|50", GetGridColsWidth(grd, 1.5F))

        ' More widths than columns, or none, leave the grid as it is.
        SetGridColsWidth(grd, "1|2|3|4")
        SetGridColsWidth(grd, "")
        Assert.Equal("100|200|50", GetGridColsWidth(grd, 1.5F))

        ' The article list: nothing saved gives the defaults, and the Disc column is always 30.
        Dim ctl As New ctlContents
        ctl.SetContentsGridColsWidth("")
        ' Only the first nine widths are compared. With nothing saved they come back as these
        ' defaults.
        Assert.Equal("74|106|100|62|62|40|240|200|30", String.Join("|", GetGridColsWidth(ctl.grdContents).Split("|"c).Take(9)))
    End Sub

End Class
