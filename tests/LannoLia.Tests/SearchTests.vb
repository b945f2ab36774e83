' Free-word search: the criteria of ctlSearch, frmMain's search through Everest, the
' results in ctlSearchResult, and a result's page opened in the image window.
Public Class SearchTests

    ' Presses 検索 with the fields as set (answering any message box) and returns the criteria
    ' that ctlSearch handed to frmMain.
    Private Shared Function RunSearch(ByVal frm As frmMain, ByVal messages As List(Of String)) As clsCriteria
        ' Stays Nothing when ctlSearch never raises SearchExec, such as when the input is rejected
        ' with a message box, so callers then get Nothing back.
        Dim crit As clsCriteria = Nothing
        ' The lambda captures the local crit, so the handler writes its criteria straight into it.
        Dim h As ctlSearch.SearchExecEventHandler = Sub(c) crit = c
        ' The handler is attached only for this one click and removed right after. Otherwise
        ' repeated calls on the same form would stack handlers that still write to finished calls.
        AddHandler frm.ctlSearch.SearchExec, h
        ' The click runs inside CollectMessages, so any message box is closed by its timer. The
        ' box texts are appended to the caller's list rather than replacing it.
        messages.AddRange(TestApp.CollectMessages(Sub() frm.ctlSearch.btnSearch.PerformClick()))
        RemoveHandler frm.ctlSearch.SearchExec, h
        Return crit
    End Function

    ' "36-56" stands for every number from 36 to 56.
    Private Shared Function Expand(ByVal spec As String) As String
        ' A spec without a hyphen, such as "26,32,39", is already a list and comes back as it is.
        If Not spec.Contains("-") Then Return spec
        Dim ends() As String = spec.Split("-"c)
        ' Range takes a start and a count, so the count is end minus start plus one. For "36-56"
        ' that is 56 - 36 + 1 = 21 numbers, 36 through 56.
        Return String.Join(",", Enumerable.Range(CInt(ends(0)), CInt(ends(1)) - CInt(ends(0)) + 1))
    End Function

    ' A click on a header cell, as the mouse gives it to the grid.
    Private Shared Sub ClickHeader(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal col As Integer)
        ' Row 0 is the header row, so this is the header cell's rectangle in the grid's own
        ' coordinates.
        Dim rc As Rectangle = grd.GetCellRect(0, col)
        ' OnMouseDown is protected on Control, so it is fetched by reflection. Invoke still
        ' dispatches to the grid's own override.
        Dim m As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The point is 5 pixels inside the cell's top-left corner, so the hit test falls within
        ' the cell and not on its edge.
        m.Invoke(grd, New Object() {New MouseEventArgs(MouseButtons.Left, 1, rc.X + 5, rc.Y + 5, 0)})
    End Sub

    <Fact>
    Public Sub KeywordSearchListsTheArticlesAndOpensTheirPage()
        Dim frm As frmMain = TestApp.OpenMainForm()
        Dim res As ctlSearchResult = frm.ctlSearchResult
        frm.ctlSearch.txtKeyword.Text = "らじお"
        TestApp.CollectMessages(Sub() frm.ctlSearch.btnSearch.PerformClick())

        Assert.True(res.Visible)
        Assert.False(frm.ctlSearch.Visible)
        Assert.Equal("らじお", res.lblCriteriaKeyword.Text)
        ' The count includes header row 0, so 6 rows means 5 articles. That matches the five
        ' issues read from column 0 below and the "/ 5" in the label.
        Assert.Equal(6, res.grdSearchResult.Rows.Count)
        Assert.Equal("第190号|第191号|第193号|第196号|第197号", String.Join("|", Enumerable.Range(1, 5).Select(Function(r) CStr(res.grdSearchResult(r, 0)))))
        ' Article 2 (first row) has no image; article 10 is on page 2 of issue 191.
        Assert.Equal("1 / 5", res.lblRecCount.Text)
        ' The first result row is selected right after the search.
        Assert.False(res.btnShowImage.Enabled)
        ' Selecting row 2 moves to the second article, and the label follows with its position.
        res.grdSearchResult.Select(2, 0)
        Assert.Equal("2 / 5", res.lblRecCount.Text)
        Assert.True(res.btnShowImage.Enabled)
        res.btnShowImage.PerformClick()
        ' ImageForm is a shared window, not a child of frm, so it is closed explicitly before the
        ' test goes on.
        Assert.True(ImageForm.Visible)
        Assert.StartsWith("第191号", ImageForm.cmbVol.Text)
        Assert.Equal("2", ImageForm.cmbPage.Text)
        ImageForm.Close()

        res.btnBackToSearch.PerformClick()
        Assert.True(frm.ctlSearch.Visible)
        Assert.False(res.Visible)
        frm.Close()
    End Sub

    ' Keywords (AND, OR, small kana made full-size), title, author and category over the whole
    ' range; an expected text that is not a list is the message shown instead, with the search
    ' panel kept.
    <Theory>
    <InlineData("ラジオ zzz", False, "", "", 0, "条件を満たす検索結果はありません。")>
    <InlineData("ラジオ zzz", True, "", "", 0, "2,10,27,46,52")>
    <InlineData("らじぉ", False, "", "", 0, "2,10,27,46,52")>
    <InlineData("", False, "随想", "", 0, "6,20,34,49,55")>
    <InlineData("", False, "", "みどり", 0, "5,19,32,48")>
    <InlineData("", False, "", "", 2, "5,11,19,26,32,39,48,54")>
    <InlineData("家庭", False, "", "", 4, "4,10,16,25,30,38,45,46,47")>
    <InlineData("", False, "한국", "", 0, "検索に使用できない文字が入力されています。")>
    Public Sub CriteriaSelectTheirArticles(ByVal keywords As String, ByVal useOr As Boolean, ByVal title As String, ByVal author As String, ByVal category As Integer, ByVal expected As String)
        Dim frm As frmMain = TestApp.OpenMainForm()
        Dim s As ctlSearch = frm.ctlSearch
        s.txtKeyword.Text = keywords
        s.rbKeywordOr.Checked = useOr
        s.txtTitle.Text = title
        s.txtAuthor.Text = author
        ' Index 0 is the category that the clear button restores.
        s.cmbCategory.SelectedIndex = category
        Dim messages As New List(Of String)
        Dim crit As clsCriteria = RunSearch(frm, messages)

        ' The first character of expected picks the case. A digit means a list of article numbers;
        ' anything else is the single message text. Every data row has a non-empty expected value.
        If Char.IsDigit(expected(0)) Then
            Assert.Empty(messages)
            ' The captured criteria are run through Everest again to get the article numbers,
            ' since the grid's column 0 shows issues.
            Assert.Equal(expected, String.Join(",", Everest.GetContTopicNoArrayByFreeWordsDemo(crit)))
            ' The label's total is the length of the list, e.g. "2,10,27,46,52" gives "1 / 5".
            Assert.Equal("1 / " & expected.Split(","c).Length, frm.ctlSearchResult.lblRecCount.Text)
        Else
            ' Exactly one box must appear, and its text must equal expected.
            Assert.Equal(New String() {expected}, messages.ToArray())
            Assert.True(s.Visible)
            Assert.False(frm.ctlSearchResult.Visible)
        End If
        frm.Close()
    End Sub

    ' Ranges by issue (combo positions) and by publication date (calendar, year and month
    ' positions), both ends inclusive; ends given backwards are swapped with their captions.
    <Theory>
    <InlineData(0, False, 0, 0, 0, 7, 0, 0, "1-56", "第190号 大正15年8月 ～ 第197号 昭和2年2月")>
    <InlineData(2, False, 5, 0, 0, 3, 0, 0, "26,32,39", "第193号 大正15年11月 ～ 第195号 昭和2年1月 新年号")>
    <InlineData(0, True, 2, 1, 0, 2, 1, 1, "36-56", "昭和2年1月 ～ 昭和2年2月")>
    <InlineData(0, True, 2, 0, 0, 2, 0, 0, "29-35", "昭和1年12月 ～ 昭和1年12月")>
    <InlineData(0, True, 0, 0, 3, 0, 0, 2, "15-28", "西暦1926年10月 ～ 西暦1926年11月")>
    Public Sub RangesLimitTheArticles(ByVal category As Integer, ByVal byDate As Boolean, ByVal f1 As Integer, ByVal f2 As Integer, ByVal f3 As Integer, ByVal t1 As Integer, ByVal t2 As Integer, ByVal t3 As Integer, ByVal expected As String, ByVal caption As String)
        Dim frm As frmMain = TestApp.OpenMainForm()
        Dim s As ctlSearch = frm.ctlSearch
        s.cmbCategory.SelectedIndex = category
        ' In the issue branch the year and month arguments go unused; only cmbVol1 and cmbVol2 are
        ' set.
        If byDate Then
            s.rbRangePubDate.Checked = True
            s.cmbCalender1.SelectedIndex = f1 : s.cmbPubYear1.SelectedIndex = f2 : s.cmbPubMonth1.SelectedIndex = f3
            s.cmbCalender2.SelectedIndex = t1 : s.cmbPubYear2.SelectedIndex = t2 : s.cmbPubMonth2.SelectedIndex = t3
        Else
            ' In the second data row, 5 and 3 are given backwards, and the caption comes out with
            ' 第193号 first.
            s.cmbVol1.SelectedIndex = f1
            s.cmbVol2.SelectedIndex = t1
        End If
        ' Messages are gathered and then ignored, because every row expects a result.
        Dim crit As clsCriteria = RunSearch(frm, New List(Of String))

        ' Expand turns "1-56" into 1,2,…,56 so that it can be compared with the joined list.
        Assert.Equal(Expand(expected), String.Join(",", Everest.GetContTopicNoArrayByFreeWordsDemo(crit)))
        Assert.Equal(caption, frm.ctlSearchResult.lblCriteriaRange.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ClearRestoresTheDefaults()
        Dim frm As frmMain = TestApp.OpenMainForm()
        Dim s As ctlSearch = frm.ctlSearch
        s.txtKeyword.Text = "家庭" : s.rbKeywordOr.Checked = True
        s.txtTitle.Text = "随想" : s.txtAuthor.Text = "みどり"
        s.cmbCategory.SelectedIndex = 2
        s.cmbVol1.SelectedIndex = 3 : s.cmbVol2.SelectedIndex = 4
        s.rbRangePubDate.Checked = True
        ' Only the months change: their years stay as クリア sets them.
        s.cmbPubMonth1.SelectedIndex = 3 : s.cmbPubMonth2.SelectedIndex = 0

        ' Every field set above differs from its default, so each assert below detects a field
        ' that the clear button missed.
        s.btnClearCriteria.PerformClick()
        Assert.Equal("", s.txtKeyword.Text & s.txtTitle.Text & s.txtAuthor.Text)
        Assert.True(s.rbKeywordAnd.Checked)
        Assert.Equal(0, s.cmbCategory.SelectedIndex)
        Assert.True(s.rbRangeVol.Checked)
        ' Both indexes are joined into one string so that a single assert checks the pair.
        Assert.Equal("0 7", s.cmbVol1.SelectedIndex & " " & s.cmbVol2.SelectedIndex)
        ' The captions of both ends are rebuilt as "calendar year年month月" so one comparison covers
        ' all six combos.
        Assert.Equal("西暦1926年8月 西暦1927年2月", s.cmbCalender1.Text & s.cmbPubYear1.Text & "年" & s.cmbPubMonth1.Text & "月 " & s.cmbCalender2.Text & s.cmbPubYear2.Text & "年" & s.cmbPubMonth2.Text & "月")
        frm.Close()
    End Sub

    <Fact>
    Public Sub ResultPagesFollowThePageSize()
        Dim frm As frmMain = TestApp.OpenMainForm()
        Dim res As ctlSearchResult = frm.ctlSearchResult
        ' gobjViewSetting is global; the control reads the new page size only when SetView is
        ' called.
        gobjViewSetting.ResultRecCountInPage = 50
        res.SetView(gobjViewSetting)
        ' The default criteria match every article, and the returned criteria are reused for
        ' SetSearchResult below.
        Dim crit As clsCriteria = RunSearch(frm, New List(Of String))
        Dim items As Func(Of String) = Function() String.Join("|", res.cmbPage.Items.Cast(Of String)())

        ' 56 hits: a full page and a page of 6.
        Assert.Equal("1～50|51～56", items())
        ' 50 article rows plus the header.
        Assert.Equal(51, res.grdSearchResult.Rows.Count)
        Assert.False(res.btnPagePrev.Enabled)
        res.btnPageNext.PerformClick()
        ' The second page holds the remaining 6 plus the header.
        Assert.Equal(7, res.grdSearchResult.Rows.Count)
        ' The label gives the position of the page's first article out of the total.
        Assert.Equal("51 / 56", res.lblRecCount.Text)
        Assert.Equal(1, res.cmbPage.SelectedIndex)
        Assert.False(res.btnPageNext.Enabled)
        Assert.True(res.btnPagePrev.Enabled)
        ' Choosing a page in the combo jumps to that page just as the buttons do.
        res.cmbPage.SelectedIndex = 0
        Assert.Equal("1 / 56", res.lblRecCount.Text)
        Assert.Equal(51, res.grdSearchResult.Rows.Count)

        ' A new page size pages the shown result again.
        gobjViewSetting.ResultRecCountInPage = 100
        res.SetView(gobjViewSetting)
        Assert.Equal("1～56", items())
        ' The caption of the next button carries the page size.
        Assert.Equal("次の100件", res.btnPageNext.Text)
        Assert.Equal(57, res.grdSearchResult.Rows.Count)

        ' Exactly 50 hits at 50 a page is a single page.
        gobjViewSetting.ResultRecCountInPage = 50
        res.SetView(gobjViewSetting)
        ' The result is set directly with articles 1 to 50 and no search, to test the boundary
        ' where the count equals the page size.
        res.SetSearchResult(Enumerable.Range(1, 50).ToArray(), crit)
        Assert.Equal("1～50", items())
        ' 50 hits at 50 a page must give one page, not an empty second one.
        Assert.False(res.btnPageNext.Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub HeaderClickFlipsTheSortAndKeepsTheSelectedArticle()
        Dim frm As frmMain = TestApp.OpenMainForm()
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = frm.ctlSearchResult.grdSearchResult
        ' The default criteria fill the grid; the returned criteria are not needed here.
        RunSearch(frm, New List(Of String))
        ' Rows start at 1 to skip the header; column 6 holds the titles.
        Dim titles As Func(Of String()) = Function() Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) CStr(grd(r, 6))).ToArray()
        Dim keys As Func(Of String()) = Function() Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) CStr(grd(r, 15))).ToArray()
        ' The title on row 3 is kept to check that the selection follows the article, not the row
        ' index.
        grd.Select(3, 0)
        Dim selected As String = CStr(grd(3, 6))

        ' タイトル sorts on its key column 15: ascending, then descending.
        ClickHeader(grd, 6)
        ' Ordinal comparison makes the expected order independent of culture rules for kana and
        ' kanji.
        Assert.Equal(keys().OrderBy(Function(k) k, StringComparer.Ordinal), keys())
        ' grd.Row is the current row after the sort, which should still be the remembered article.
        Assert.Equal(selected, CStr(grd(grd.Row, 6)))
        ClickHeader(grd, 6)
        Assert.Equal(keys().OrderByDescending(Function(k) k, StringComparer.Ordinal), keys())
        Assert.Equal(selected, CStr(grd(grd.Row, 6)))

        ' Column 5 refuses to sort.
        Dim before() As String = titles()
        ClickHeader(grd, 5)
        ' The title order is unchanged after clicking column 5.
        Assert.Equal(before, titles())
        frm.Close()
    End Sub

End Class
