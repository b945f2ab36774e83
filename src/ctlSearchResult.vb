' Shows one page of search results in a grid, together with the criteria that produced them, and
' raises events so the host can go back to searching, open settings or memos, or show an item's
' image. SetSearchResult stores the full array of hit numbers and starts at page 1.
' ShowContsOnGrid then fetches only the current page's contents into mcolResults and fills the
' grid through the clsGrid helper. The page buttons and the page combo all call ShowContsOnGrid
' and then SetPageNavButton. Initialize must supply the grid helper, and SetView must supply the
' page size, before a result is set, because paging divides by that size.
Option Strict Off
Option Explicit On 

Public Class ctlSearchResult

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows Form デザイナで必要です。
        InitializeComponent()

    End Sub

    Public Event BackToSearchButtonClicked()
    Public Event ShowImageRequest(ByVal objCont As clsContents)

    Public Event UserMemoButtonClicked()
    Public Event SettingButtonClicked()

    ''' <summary>
    ''' Lays out every child control in code from fixed sizes. Rows and columns are placed relative
    ''' to earlier controls, so the order of these assignments matters.
    ''' </summary>
    Public Sub AdjustControls()
        PageNavPanel.Location = New Point(16, 56)
        PageNavPanel.Size = New Size(408, 40)

        cmbPage.Location = New Point(208, 8)
        cmbPage.Size = New Size(96, 20)

        btnPageNext.Location = New Point(312, 8)
        btnPageNext.Size = New Size(88, 24)

        btnPagePrev.Location = New Point(112, 8)
        btnPagePrev.Size = New Size(88, 24)

        lblRecCount.Location = New Point(8, 12)
        lblRecCount.Size = New Size(88, 16)

        'criteria
        lblKeyword.Size = New Size(104, 16)
        lblTitle.Size = lblKeyword.Size
        lblAuthor.Size = lblKeyword.Size
        lblCategory.Size = lblKeyword.Size
        lblRange.Size = lblKeyword.Size

        lblKeyword.Location = New Point(0, 0)
        lblTitle.Location = New Point(0, lblKeyword.Top + lblKeyword.Height)
        lblAuthor.Location = New Point(0, lblTitle.Top + lblTitle.Height)
        lblCategory.Location = New Point(0, lblAuthor.Top + lblAuthor.Height)
        lblRange.Location = New Point(0, lblCategory.Top + lblCategory.Height)

        lblCriteriaKeyword.Size = New Size(336, 16)
        lblCriteriaAuthor.Size = lblCriteriaKeyword.Size
        lblCriteriaTitle.Size = lblCriteriaKeyword.Size
        lblCriteriaCategory.Size = lblCriteriaKeyword.Size
        lblCriteriaRange.Size = lblCriteriaKeyword.Size

        lblCriteriaKeyword.Location = New Point(lblKeyword.Left + lblKeyword.Width, lblKeyword.Top)
        lblCriteriaTitle.Location = New Point(lblCriteriaKeyword.Left, lblTitle.Top)
        lblCriteriaAuthor.Location = New Point(lblCriteriaKeyword.Left, lblAuthor.Top)
        lblCriteriaCategory.Location = New Point(lblCriteriaKeyword.Left, lblCategory.Top)
        lblCriteriaRange.Location = New Point(lblCriteriaKeyword.Left, lblRange.Top)

        ' The criteria panel is sized to fit the label grid: 104 + 336 = 440 wide and 5 × 16 = 80
        ' tall. It is then pinned 16 pixels from the control's right edge.
        CriteriaPanel.Size = New Size(lblCriteriaRange.Left + lblCriteriaRange.Width, lblCriteriaRange.Top + lblCriteriaRange.Height)
        CriteriaPanel.Location = New Point(Me.Width - CriteriaPanel.Width - 16, 8)

        btnSetting.Size = New Size(104, 24)
        btnUserMemo.Size = New Size(104, 24)

        btnExport.Size = New Size(104, 24)
        btnPrintResult.Size = New Size(104, 24)

        btnBackToSearch.Size = New Size(104, 24)
        btnShowImage.Size = New Size(104, 24)

        ' All bottom buttons share one top, 16 pixels above the bottom edge. Settings, memo,
        ' export and print run left to right, and show-image and back-to-search are anchored from
        ' the right.
        Dim intButtonTop As Integer = Me.Height - btnSetting.Height - 16
        btnSetting.Location = New Point(16, intButtonTop)
        btnUserMemo.Location = New Point(btnSetting.Left + btnSetting.Width + 8, intButtonTop)
        btnExport.Location = New Point(btnUserMemo.Left + btnUserMemo.Width + 40, intButtonTop)
        btnPrintResult.Location = New Point(btnExport.Left + btnExport.Width + 8, intButtonTop)
        btnShowImage.Location = New Point(Me.Width - btnShowImage.Width - 16, intButtonTop)
        btnBackToSearch.Location = New Point(btnShowImage.Left - btnBackToSearch.Width - 8, intButtonTop)

        grdSearchResult.Location = New Point(16, PageNavPanel.Top + PageNavPanel.Height + 8)
        ' The grid fills the space between the page bar and the button row, with 16 pixels of
        ' margin on each side.
        grdSearchResult.Size = New Size(Me.Width - 32, intButtonTop - grdSearchResult.Top - 16)

    End Sub

    ''' <summary>
    ''' Starts as an empty array so that SetView can test Length before any search has run.
    ''' </summary>
    Private mintContTopicNoArray() As Integer = New Integer() {}
    ''' <summary>
    ''' Holds only the current page's content objects, keyed by the content ID that each grid row
    ''' keeps in UserData.
    ''' </summary>
    Private mcolResults As New Collection
    Private Const RESULT_COL_WIDTH_DEFAULT As String = "74|106|100|62|62|40|240|200|34"
    ''' <summary>
    ''' One sort direction per result column, indices 0 to 8. Each entry gives the direction that
    ''' the next header click will use.
    ''' </summary>
    Private mintResultSortOrder(8) As Integer

    Private mbMouseButtonLeft As Boolean = False
    Private mobjGrid As clsGrid

    ''' <summary>
    ''' The helper stored here is used by every later page fill, so this must run before
    ''' SetSearchResult.
    ''' </summary>
    Public Sub Initialize(ByVal objGrid As clsGrid)
        ClearCriteria()

        mobjGrid = objGrid
        mobjGrid.InitializeGridOnMainSearchResult(grdSearchResult)

        lblRecCount.Text = ""
    End Sub

    ''' <summary>
    ''' Each of the nine column flags sets the visibility of the grid column with the same index.
    ''' </summary>
    Public Sub SetView(ByVal objViewSetting As clsViewSetting)
        grdSearchResult.Cols(0).Visible = objViewSetting.ResultViewItems(0)
        grdSearchResult.Cols(1).Visible = objViewSetting.ResultViewItems(1)
        grdSearchResult.Cols(2).Visible = objViewSetting.ResultViewItems(2)
        grdSearchResult.Cols(3).Visible = objViewSetting.ResultViewItems(3)
        grdSearchResult.Cols(4).Visible = objViewSetting.ResultViewItems(4)
        grdSearchResult.Cols(5).Visible = objViewSetting.ResultViewItems(5)
        grdSearchResult.Cols(6).Visible = objViewSetting.ResultViewItems(6)
        grdSearchResult.Cols(7).Visible = objViewSetting.ResultViewItems(7)
        grdSearchResult.Cols(8).Visible = objViewSetting.ResultViewItems(8)

        ' The captions show the page size, so a size of 20 gives "次の20件" and "前の20件".
        btnPageNext.Text = "次の" & CStr(objViewSetting.ResultRecCountInPage) & "件"
        btnPagePrev.Text = "前の" & CStr(objViewSetting.ResultRecCountInPage) & "件"

        mintRecCountInPage = objViewSetting.ResultRecCountInPage

        'article read setting may be changed.
        'so must call this. of course only when user has already search executed at least.
        If mintContTopicNoArray.Length > 0 Then
            ' The page size may have changed, so the page list is rebuilt and the view returns to
            ' page 1.
            Call SetResultPage(mintContTopicNoArray.Length)
            mintCurResultPage = 1
            Call ShowContsOnGrid(mintContTopicNoArray, grdSearchResult, mintCurResultPage)
            Call SetPageNavButton()
        End If
    End Sub

    ''' <summary>
    ''' An empty string falls back to the default widths. Column 8 is then forced to 30 pixels,
    ''' whatever the string held for it.
    ''' </summary>
    Public Sub SetContentsGridColsWidth(ByVal ColsWidth As String)
        Dim sglRateToStandard As Single = 1.0
        If ColsWidth.Length = 0 Then
            ColsWidth = RESULT_COL_WIDTH_DEFAULT
        End If

        SetGridColsWidth(grdSearchResult, ColsWidth, sglRateToStandard)
        grdSearchResult.Cols(8).Width = 30
    End Sub
    Public Function GetContentsGridColsWidth() As String
        Dim sglRateToStandard As Single = 1.0
        Return GetGridColsWidth(grdSearchResult, sglRateToStandard)
    End Function

    ''' <summary>
    ''' Replaces the whole result set, redraws the criteria labels, rebuilds the page list and shows
    ''' the first page.
    ''' </summary>
    Public Sub SetSearchResult(ByVal ContTopicNoArray() As Integer, ByVal objCriteria As clsCriteria)
        mintContTopicNoArray = ContTopicNoArray

        ShowCriteria(objCriteria)

        SetResultPage(ContTopicNoArray.Length)

        mintCurResultPage = 1
        Call ShowContsOnGrid(ContTopicNoArray, grdSearchResult, mintCurResultPage)

        Call SetPageNavButton()
    End Sub

    Private Sub ctlSearchResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        RaiseEvent SettingButtonClicked()
    End Sub
    Private Sub btnUserMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserMemo.Click
        RaiseEvent UserMemoButtonClicked()
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Export and print only show a warning message box and do nothing else.
        Const APP_TITLE = "ファイル出力"
        MsgBox("体験版につき使用できません。", vbExclamation Or vbOKOnly, APP_TITLE)
    End Sub
    Private Sub btnPrintResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintResult.Click
        Const APP_TITLE = "印刷"
        MsgBox("体験版につき使用できません。", vbExclamation Or vbOKOnly, APP_TITLE)
    End Sub
    Private Sub btnBackToSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackToSearch.Click
        RaiseEvent BackToSearchButtonClicked()
    End Sub
    ''' <summary>
    ''' Needs a loaded page and a data row, since row 0 is the header. The row's content is then
    ''' found by its UserData ID, and the event is raised only when that content has an image.
    ''' </summary>
    Private Sub btnShowImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowImage.Click
        If mcolResults.Count = 0 Then
            Exit Sub
        End If
        If grdSearchResult.Row < 1 Then Exit Sub

        Dim strContID As String = grdSearchResult.Rows(grdSearchResult.Row).UserData
        Dim objCont As clsContents = CType(mcolResults.Item(strContID), clsContents)
        If objCont.ImageAvailable = False Then
            Exit Sub
        End If

        RaiseEvent ShowImageRequest(objCont)
    End Sub
    Private Sub btnPagePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPagePrev.Click
        ' Page 1 has no previous page. The page number is set inside ShowContsOnGrid, not here.
        If mintCurResultPage = 1 Then
            Exit Sub
        End If

        Call ShowContsOnGrid(mintContTopicNoArray, grdSearchResult, mintCurResultPage - 1)
        Call SetPageNavButton()
    End Sub
    Private Sub btnPageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageNext.Click
        ' On the last page, there is no next page.
        If mintCurResultPage = mintResultPageCount Then
            Exit Sub
        End If
        Call ShowContsOnGrid(mintContTopicNoArray, grdSearchResult, mintCurResultPage + 1)
        Call SetPageNavButton()
    End Sub
    Private mintResultPageCount As Integer
    Private mintCurResultPage As Integer

    ''' <summary>
    ''' SetPageNavButton sets SelectedIndex after every page change, which re-enters this handler.
    ''' The equality check stops it from reloading the page that is already shown.
    ''' </summary>
    Private Sub cmbPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPage.SelectedIndexChanged
        If mintCurResultPage = cmbPage.SelectedIndex + 1 Then
            Exit Sub
        End If

        Call ShowContsOnGrid(mintContTopicNoArray, grdSearchResult, cmbPage.SelectedIndex + 1)
        Call SetPageNavButton()
    End Sub
    Private Sub grdSearchResult_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdSearchResult.BeforeSort
        If e.Col = 5 Then 'category sort is not allowed because of special sort need.
            e.Cancel = True
            Exit Sub
        End If

        ' The selected row's content ID is saved before sorting, so that the same record can be
        ' selected again after the rows move.
        Dim strContID As String = grdSearchResult.Rows(grdSearchResult.Row).UserData
        ' The sort runs on the column nine places to the right of the clicked one, not on the
        ' clicked column itself. The stored direction is then flipped, so repeated clicks
        ' alternate between ascending and descending.
        If mintResultSortOrder(e.Col) = FlexGridSortOrder.Asc Then
            grdSearchResult.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, e.Col + 9)
            mintResultSortOrder(e.Col) = FlexGridSortOrder.Desc
        Else
            grdSearchResult.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, e.Col + 9)
            mintResultSortOrder(e.Col) = FlexGridSortOrder.Asc
        End If

        Dim intRow As Integer
        For intRow = 1 To grdSearchResult.Rows.Count - 1
            If grdSearchResult.Rows(intRow).UserData = strContID Then
                grdSearchResult.Select(intRow, 0, True)
                Exit For
            End If
        Next

        ' Cancelling stops the grid's own sort on the clicked column, because the sort has already
        ' been done above.
        e.Cancel = True
    End Sub

    Private Sub grdSearchResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearchResult.DoubleClick

        ' Only a double-click that began with the left button counts. The flag is set in
        ' MouseDown.
        If mbMouseButtonLeft = False Then Exit Sub

        'header row or fixed column
        If grdSearchResult.MouseRow < 1 Then Exit Sub

        If grdSearchResult.MouseCol < 0 Then Exit Sub

        ' Reuses the show-image button's click path, so the same row and image checks apply.
        btnShowImage.PerformClick()
    End Sub
    Private Sub grdSearchResult_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSearchResult.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mbMouseButtonLeft = True
        Else
            mbMouseButtonLeft = False
        End If
    End Sub
    Private Sub grdSearchResult_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearchResult.RowColChange
        Call ShowCurRecNo()
    End Sub
    Private Sub grdSearchResult_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearchResult.SelChange
        ' Errors are ignored here, so a failed lookup never escapes this handler and only leaves
        ' the button state as it was.
        On Error Resume Next
        If mcolResults.Count = 0 Then
            btnShowImage.Enabled = False
            Exit Sub
        End If
        If grdSearchResult.Row < 1 Then
            btnShowImage.Enabled = False
            Exit Sub
        End If

        Dim strContID As String = grdSearchResult.Rows(grdSearchResult.Row).UserData
        Dim objCont As clsContents = CType(mcolResults.Item(strContID), clsContents)

        If objCont.ImageAvailable Then
            btnShowImage.Enabled = True
        Else
            btnShowImage.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Criteria labels are reset to grey and empty first. Only non-empty captions turn a label
    ''' white, so unused criteria stay grey.
    ''' </summary>
    Private Sub ShowCriteria(ByVal objCriteria As clsCriteria)
        ClearCriteria()
        ShowCriteriaCaption(lblCriteriaKeyword, objCriteria.GetKeywordDisplay())
        ShowCriteriaCaption(lblCriteriaTitle, objCriteria.GetTitleDisplay())
        ShowCriteriaCaption(lblCriteriaAuthor, objCriteria.GetAuthorDisplay())
        If objCriteria.CategoryIndex > 0 Then
            ShowCriteriaCaption(lblCriteriaCategory, objCriteria.CategoryCaption)
        End If
        ' RangeType switches the range heading between a topic-number range and a year-month
        ' range. Any other value leaves the heading unchanged.
        Select Case objCriteria.RangeType
            Case 0 'topicno
                lblRange.Text = "通号（巻号）"
            Case 1 'year and month
                lblRange.Text = "発行年月"
        End Select
        Dim strRange As String
        strRange = ""
        ' Both ends give "A ～ B", only a start gives "A ～", and only an end gives "～ B". If
        ' neither end is set, the string stays empty and the label stays grey.
        If objCriteria.RangeCaption(0).Length > 0 And objCriteria.RangeCaption(1).Length > 0 Then
            strRange = objCriteria.RangeCaption(0) & " ～ " & objCriteria.RangeCaption(1)
        ElseIf objCriteria.RangeCaption(0).Length > 0 And objCriteria.RangeCaption(1).Length = 0 Then
            strRange = objCriteria.RangeCaption(0) & " ～"
        ElseIf objCriteria.RangeCaption(0).Length = 0 And objCriteria.RangeCaption(1).Length > 0 Then
            strRange = "～ " & objCriteria.RangeCaption(1)
        End If
        ShowCriteriaCaption(lblCriteriaRange, strRange)

    End Sub
    Private Sub ClearCriteria()
        lblCriteriaKeyword.BackColor = Color.LightGray
        lblCriteriaTitle.BackColor = Color.LightGray
        lblCriteriaAuthor.BackColor = Color.LightGray
        lblCriteriaCategory.BackColor = Color.LightGray
        lblCriteriaRange.BackColor = Color.LightGray

        lblCriteriaKeyword.Text = ""
        lblCriteriaTitle.Text = ""
        lblCriteriaAuthor.Text = ""
        lblCriteriaCategory.Text = ""
        lblCriteriaRange.Text = ""
    End Sub
    Private Sub ShowCriteriaCaption(ByVal lblLabel As Label, ByVal Caption As String)
        If Caption.Length > 0 Then
            lblLabel.BackColor = Color.White
            lblLabel.Text = Caption
        End If
    End Sub

    ''' <summary>
    ''' Builds the page count and one combo entry per page. For example, 45 hits at 20 per page
    ''' gives 45 \ 20 = 2, and the remainder 5 adds a third page. The entries are "1～20", "21～40"
    ''' and "41～45".
    ''' </summary>
    Private Sub SetResultPage(ByVal ContCount As Integer)
        Dim intPage As Long

        mintResultPageCount = ContCount \ mintRecCountInPage
        If (ContCount Mod mintRecCountInPage) > 0 Then
            mintResultPageCount = mintResultPageCount + 1
        End If

        cmbPage.Items.Clear()
        ' With a single page (or none), the one entry runs from 1 to the hit count.
        If mintResultPageCount <= 1 Then
            cmbPage.Items.Add("1～" & CStr(ContCount))
            Exit Sub
        End If

        ' Every page except the last covers a full block of mintRecCountInPage hits.
        For intPage = 1 To mintResultPageCount - 1
            cmbPage.Items.Add(CStr(mintRecCountInPage * (intPage - 1) + 1) & _
                                "～" & CStr(mintRecCountInPage * intPage))
        Next

        ' The last page ends at the actual hit count, not at a full block.
        cmbPage.Items.Add(CStr(mintRecCountInPage * (mintResultPageCount - 1) + 1) & _
                    "～" & CStr(ContCount))
    End Sub


    ''' <summary>
    ''' Enables each button only where a page exists in that direction, then syncs the combo to the
    ''' current page. Both of these depend on mintCurResultPage and mintResultPageCount being set
    ''' first.
    ''' </summary>
    Private Sub SetPageNavButton()
        If mintCurResultPage > 1 Then
            btnPagePrev.Enabled = True
        Else
            btnPagePrev.Enabled = False
        End If

        If mintCurResultPage < mintResultPageCount Then
            btnPageNext.Enabled = True
        Else
            btnPageNext.Enabled = False
        End If

        cmbPage.SelectedIndex = mintCurResultPage - 1
    End Sub

    ''' <summary>
    ''' Set only in SetView. Every page calculation divides or multiplies by it.
    ''' </summary>
    Private mintRecCountInPage As Integer
    Private Sub ShowContsOnGrid(ByVal ContTopicNoArray() As Integer, ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Page As Integer)
        Dim intCol As Integer
        Dim intIndexRange(1) As Integer

        ' Page 0 selects the whole array. Any other page selects one block of indices, clipped to
        ' the array end; for example, page 3 at 20 per page gives 40 to 59, which is cut to 44
        ' when there are 45 hits.
        If Page = 0 Then
            intIndexRange(0) = 0
            intIndexRange(1) = ContTopicNoArray.Length - 1
        Else
            intIndexRange(0) = mintRecCountInPage * (Page - 1)
            intIndexRange(1) = intIndexRange(0) + mintRecCountInPage - 1
            If intIndexRange(1) > ContTopicNoArray.Length - 1 Then
                intIndexRange(1) = ContTopicNoArray.Length - 1
            End If
        End If

        ' Only the selected index range is fetched, and mcolResults is replaced by that page's
        ' contents.
        mcolResults = Everest.GetContsByContTopicNoArray(ContTopicNoArray, intIndexRange)
        mintCurResultPage = Page
        mobjGrid.ShowContsOnMainSearchResult(grdSearchResult, mcolResults)

        ' A new page starts with every column's next sort set to ascending.
        For intCol = 0 To 8
            mintResultSortOrder(intCol) = FlexGridSortOrder.Asc
        Next
    End Sub

    Private Sub ShowCurRecNo()
        Dim intRecNo As Integer

        ' Converts the grid row into an overall hit number. For example, page 3 at 20 per page
        ' with row 2 selected gives 20 × 2 + 2 = 42, shown as "42 / 45".
        intRecNo = mintRecCountInPage * (mintCurResultPage - 1) + grdSearchResult.Row

        lblRecCount.Text = CStr(intRecNo) & " / " & CStr(mintContTopicNoArray.Length)
    End Sub
End Class
