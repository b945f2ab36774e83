' Builds a search form whose criteria are turned into a clsCriteria and passed out through the
' SearchExec event: a keyword with AND/OR, a title, an author, a category, and a range given
' either by volume or by publication year and month. The host must let Load run first, because it
' groups the paired controls into arrays, and only then call Initialize, which fills the lists
' from Everest and resets the form. The date lists are chained: choosing a calendar refills the
' year list through SetPubYear, and the year's SelectedIndexChanged refills the month list through
' SetPubMonth. SetPubMonth also records the chosen year object, which GetCriteria reads later.
' Each mCalenderInfo entry maps one display calendar to a slice of mcolPubYears and to an offset
' for the displayed year, while the settings, memo and history buttons only raise events for the
' host.
Partial Public Class ctlSearch
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Applied in Initialize as the MaxLength of the keyword, title and author boxes.
    ''' </summary>
    Private Const TEXT_INPUT_MAX_LENGTH As Integer = 60

    ''' <summary>
    ''' Paired controls grouped in ctlSearch_Load; index 0 is the volume option or the start of the
    ''' range, and index 1 is the date option or the end of the range. They are Nothing until Load
    ''' has run.
    ''' </summary>
    Private rbRange() As RadioButton
    Private cmbVol() As ComboBox
    Private cmbCalender() As ComboBox
    Private cmbPubYear() As ComboBox
    Private cmbPubMonth() As ComboBox

    ''' <summary>
    ''' 1-based Collections from Everest; the volume combos list mcolVols in collection order, so
    ''' combo position p maps to mcolVols(p + 1).
    ''' </summary>
    Private mcolVols As Collection
    Private mcolPubYears As Collection
    ''' <summary>
    ''' One entry per item of a calendar combo, at the same position; there are two or three entries
    ''' depending on the last year in mcolPubYears.
    ''' </summary>
    Private mCalenderInfo() As CalenderInfo
    ''' <summary>
    ''' The clsPubYear whose months are listed in the start and end month combos; SetPubMonth sets
    ''' it and GetCriteria uses it to turn a month position into a clsPubMonth.
    ''' </summary>
    Private mobjCurPubYearFrom As clsPubYear
    Private mobjCurPubYearTo As clsPubYear

    ''' <summary>
    ''' The slice of mcolPubYears shown for one calendar. YearIndexFrom to YearIndexTo are 1-based
    ''' collection positions, MonthIndexFrom limits the months of the first year and MonthIndexTo
    ''' those of the last year, and YearOffset is subtracted from PubYear for display.
    ''' </summary>
    Private Structure CalenderInfo
        Dim YearIndexFrom As Integer
        Dim YearIndexTo As Integer
        Dim MonthIndexFrom As Integer
        Dim MonthIndexTo As Integer
        Dim YearOffset As Integer
        Dim Caption As String
    End Structure

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Overwrites the location and size of each listed control with fixed pixel values; nothing is
    ''' scaled, so moving one control means checking its neighbours by hand.
    ''' </summary>
    Public Sub AdjustControls()

        CriteriaPanel.Location = New Point(168, 96)
        CriteriaPanel.Size = New Size(656, 176)

        rbKeywordOr.Location = New Point(560, 16)
        rbKeywordOr.Size = New Size(56, 16)
        rbKeywordAnd.Location = New Point(504, 16)
        rbKeywordAnd.Size = New Size(56, 16)

        cmbCategory.Location = New Point(176, 128)
        cmbCategory.Size = New Size(312, 24)

        txtAuthor.Location = New Point(176, 88)
        txtAuthor.Size = New Size(312, 23)

        txtTitle.Location = New Point(176, 48)
        txtTitle.Size = New Size(312, 23)

        txtKeyword.Location = New Point(176, 8)
        txtKeyword.Size = New Size(312, 23)

        lblCategory.Location = New Point(16, 136)
        lblCategory.Size = New Size(152, 16)

        lblAuthor.Location = New Point(16, 96)
        lblAuthor.Size = New Size(152, 16)

        lblTitle.Location = New Point(16, 56)
        lblTitle.Size = New Size(152, 16)

        lblKeyword.Location = New Point(16, 16)
        lblKeyword.Size = New Size(144, 24)


        RangeGroup.Location = New Point(168, 304)
        RangeGroup.Size = New Size(656, 224)

        RangePubDatePanel.Location = New Point(168, 96)
        RangePubDatePanel.Size = New Size(416, 104)

        lblPubYear2.Location = New Point(192, 64)
        lblPubYear2.Size = New Size(32, 16)

        cmbPubMonth2.Location = New Point(224, 56)
        cmbPubMonth2.Size = New Size(72, 24)

        cmbPubYear2.Location = New Point(104, 56)
        cmbPubYear2.Size = New Size(80, 24)

        cmbCalender2.Location = New Point(8, 56)
        cmbCalender2.Size = New Size(88, 24)

        lblPubYear1.Location = New Point(192, 16)
        lblPubYear1.Size = New Size(32, 16)

        cmbPubMonth1.Location = New Point(224, 8)
        cmbPubMonth1.Size = New Size(72, 24)

        cmbPubYear1.Location = New Point(104, 8)
        cmbPubYear1.Size = New Size(80, 24)

        cmbCalender1.Location = New Point(8, 8)
        cmbCalender1.Size = New Size(88, 24)

        lblRangePubDateFrom.Location = New Point(304, 16)
        lblRangePubDateFrom.Size = New Size(96, 16)

        lblRangePubDateTo.Location = New Point(304, 64)
        lblRangePubDateTo.Size = New Size(96, 24)


        RangeVolPanel.Location = New Point(168, 32)
        RangeVolPanel.Size = New Size(464, 48)

        cmbVol1.Location = New Point(8, 8)
        cmbVol1.Size = New Size(176, 24)

        lblVolFrom.Location = New Point(192, 12)
        lblVolFrom.Size = New Size(32, 24)

        cmbVol2.Location = New Point(224, 8)
        cmbVol2.Size = New Size(176, 24)

        lblVolTo.Location = New Point(408, 12)
        lblVolTo.Size = New Size(32, 24)

        rbRangePubDate.Location = New Point(40, 104)
        rbRangePubDate.Size = New Size(120, 48)

        rbRangeVol.Location = New Point(40, 40)
        rbRangeVol.Size = New Size(120, 48)

        ' Bottom row: the three buttons that only raise host events are on the left, and clear and
        ' search are on the right, all at y 576.
        btnSetting.Size = New Size(104, 24)
        btnUserMemo.Size = New Size(104, 24)
        btnSearchHistory.Size = New Size(104, 24)
        btnClearCriteria.Size = New Size(96, 24)
        btnSearch.Size = New Size(96, 24)

        btnSetting.Location = New Point(72, 576)
        btnUserMemo.Location = New Point(184, 576)
        btnSearchHistory.Location = New Point(296, 576)
        btnClearCriteria.Location = New Point(672, 576)
        btnSearch.Location = New Point(784, 576)

    End Sub

    ''' <summary>
    ''' Loops over cmbVol and cmbCalender, so it needs the arrays built in ctlSearch_Load.
    ''' SetCalenderInfo needs mcolPubYears already loaded, and the calendar combos need
    ''' mCalenderInfo already built. The final ClearCriteria selects the defaults, which drives the
    ''' calendar, year and month chain.
    ''' </summary>
    Public Sub Initialize()
        txtKeyword.MaxLength = TEXT_INPUT_MAX_LENGTH
        txtTitle.MaxLength = TEXT_INPUT_MAX_LENGTH
        txtAuthor.MaxLength = TEXT_INPUT_MAX_LENGTH

        Dim i As Integer
        Dim j As Integer

        Dim objVolume As clsVolume

        Dim strCategories() As String = Everest.GetCategories

        ' Item 0 means no selection, so real categories sit at combo positions 1 and up;
        ' GetCriteria sends that position as it is.
        cmbCategory.Items.Add("【指定なし】")
        For i = 0 To strCategories.Length - 1
            cmbCategory.Items.Add(strCategories(i))
        Next i

        mcolVols = Everest.GetVolsForRangeSearch()
        mcolPubYears = Everest.GetPubYearsForRangeSearch()

        SetCalenderInfo()

        For i = 1 To mcolVols.Count
            objVolume = CType(mcolVols(i), clsVolume)
            For j = 0 To cmbVol.Length - 1
                cmbVol(j).Items.Add(objVolume.VolCaption)
            Next j
        Next i

        ' Each calendar combo gets every caption, so its selected position is also the
        ' mCalenderInfo index used by SetPubYear, SetPubMonth and GetCriteria.
        For i = 0 To cmbCalender.Length - 1
            For j = 0 To mCalenderInfo.Length - 1
                cmbCalender(i).Items.Add(mCalenderInfo(j).Caption)
            Next j
        Next i

        ClearCriteria()

    End Sub


    ''' <summary>
    ''' The PubYear of the last entry in mcolPubYears decides how many calendars are offered: above
    ''' 1925 gives three entries, otherwise two. Entry 0 spans the whole collection, from month
    ''' position 1 of the first year to the last month of the last year. With two entries, entry 1
    ''' copies that span; with three, SetTaisho and SetShowa narrow entries 1 and 2.
    ''' </summary>
    Private Sub SetCalenderInfo()

        Dim i As Integer

        ' Offsets and captions pair by position, and only the first mCalenderInfo.Length pairs are
        ' used. Example: PubYear 1930 with offset 1925 is listed as 5.
        Dim intOffset() As Integer = New Integer() {0, 1911, 1925}
        Dim strCaption() As String = New String() {"西暦", "大正", "昭和"}
        Dim objPubYear As clsPubYear

        objPubYear = CType(mcolPubYears(mcolPubYears.Count), clsPubYear)
        If objPubYear.PubYear > 1925 Then
            ReDim mCalenderInfo(2)
        Else
            ReDim mCalenderInfo(1)
        End If

        For i = 0 To mCalenderInfo.Length - 1
            mCalenderInfo(i).YearOffset = intOffset(i)
            mCalenderInfo(i).Caption = strCaption(i)
        Next i

        mCalenderInfo(0).YearIndexFrom = 1
        mCalenderInfo(0).YearIndexTo = mcolPubYears.Count
        mCalenderInfo(0).MonthIndexFrom = 1
        ' The month count of the last year, which is its last month position.
        mCalenderInfo(0).MonthIndexTo = CInt(mcolPubYears(mcolPubYears.Count).PubMonths.Count)
        If mCalenderInfo.Length = 2 Then
            mCalenderInfo(1).YearIndexFrom = mCalenderInfo(0).YearIndexFrom
            mCalenderInfo(1).MonthIndexFrom = mCalenderInfo(0).MonthIndexFrom
            mCalenderInfo(1).YearIndexTo = mCalenderInfo(0).YearIndexTo
            mCalenderInfo(1).MonthIndexTo = mCalenderInfo(0).MonthIndexTo
        Else
            SetTaisho()
            SetShowa()
        End If

    End Sub

    ''' <summary>
    ''' Entry 1 starts at the first year and month. The scan runs backwards from the last month of
    ''' the last year, and the first year-month at or before 192701 becomes the end; with months
    ''' 192612, 192701 and 192702 it stops at 192701. Zero-padding to six digits makes string order
    ''' match numeric order, and the scan relies on the collection being in ascending order. If no
    ''' month qualifies, the To fields keep the 0 that ReDim gave them.
    ''' </summary>
    Private Sub SetTaisho()

        Dim i As Integer
        Dim j As Integer

        Dim objPubYear As clsPubYear
        Dim objPubMonth As clsPubMonth
        Dim strYearMonth As String

        mCalenderInfo(1).YearIndexFrom = 1
        mCalenderInfo(1).MonthIndexFrom = 1

        For i = mcolPubYears.Count To 1 Step -1
            objPubYear = DirectCast(mcolPubYears(i), clsPubYear)
            For j = objPubYear.PubMonths.Count To 1 Step -1
                objPubMonth = DirectCast(objPubYear.PubMonths(j), clsPubMonth)
                strYearMonth = Format(objPubYear.PubYear, "0000") & Format(objPubMonth.PubMonth, "00")
                If strYearMonth <= "192701" Then
                    mCalenderInfo(1).YearIndexTo = i
                    mCalenderInfo(1).MonthIndexTo = j
                    Exit Sub
                End If
            Next j
        Next i

    End Sub

    ''' <summary>
    ''' Entry 2 ends where entry 0 ends. The forward scan takes the first year-month at or after
    ''' 192612 as the start, so when both entries exist the ranges of entries 1 and 2 share 192612
    ''' through 192701.
    ''' </summary>
    Private Sub SetShowa()

        Dim i As Integer
        Dim j As Integer

        Dim objPubYear As clsPubYear
        Dim objPubMonth As clsPubMonth
        Dim strYearMonth As String

        mCalenderInfo(2).YearIndexTo = mCalenderInfo(0).YearIndexTo
        mCalenderInfo(2).MonthIndexTo = mCalenderInfo(0).MonthIndexTo

        For i = 1 To mcolPubYears.Count
            objPubYear = DirectCast(mcolPubYears(i), clsPubYear)
            For j = 1 To objPubYear.PubMonths.Count
                objPubMonth = DirectCast(objPubYear.PubMonths(j), clsPubMonth)
                strYearMonth = Format(objPubYear.PubYear, "0000") & Format(objPubMonth.PubMonth, "00")
                If strYearMonth >= "192612" Then
                    mCalenderInfo(2).YearIndexFrom = i
                    mCalenderInfo(2).MonthIndexFrom = j
                    Exit Sub
                End If
            Next j
        Next i

    End Sub

    ''' <summary>
    ''' Builds the control arrays that every other method indexes. Both range option buttons are
    ''' wired to one handler, because that handler reads both states.
    ''' </summary>
    Private Sub ctlSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        rbRange = New RadioButton() {rbRangeVol, rbRangePubDate}
        cmbVol = New ComboBox() {cmbVol1, cmbVol2}
        cmbCalender = New ComboBox() {cmbCalender1, cmbCalender2}
        cmbPubYear = New ComboBox() {cmbPubYear1, cmbPubYear2}
        cmbPubMonth = New ComboBox() {cmbPubMonth1, cmbPubMonth2}

        Dim i As Integer

        For i = 0 To rbRange.Length - 1
            AddHandler rbRange(i).CheckedChanged, AddressOf rbRange_CheckedChanged
        Next i


    End Sub

#Region " btnSetting_Click "

    ''' <summary>
    ''' Raised with no data; the host decides what the button does.
    ''' </summary>
    Public Event SettingButtonClicked()

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click

        RaiseEvent SettingButtonClicked()

    End Sub

#End Region

#Region " btnUserMemo_Click "

    Public Event UserMemoButtonClicked()

    Private Sub btnUserMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserMemo.Click

        RaiseEvent UserMemoButtonClicked()

    End Sub


#End Region

#Region " btnSearchHistory_Click "

    Public Event SearchHistoryButtonClicked()

    Private Sub btnSearchHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchHistory.Click

        RaiseEvent SearchHistoryButtonClicked()

    End Sub


#End Region

#Region " btnClearCriteria_Click "

    Private Sub btnClearCriteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearCriteria.Click

        ClearCriteria()

    End Sub

#End Region

#Region " btnSearch_Click "

    ''' <summary>
    ''' Carries the criteria that GetCriteria builds at the moment of the click.
    ''' </summary>
    Public Event SearchExec(ByVal objCriteria As clsCriteria)

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Dim objCriteria As clsCriteria = GetCriteria()

        RaiseEvent SearchExec(objCriteria)

    End Sub

#End Region

#Region " discontinuous method "

    ''' <summary>
    ''' A switch fires for the button being unchecked and for the one being checked; each panel is
    ''' enabled from its own button's state.
    ''' </summary>
    Private Sub rbRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        RangeVolPanel.Enabled = rbRange(0).Checked
        RangePubDatePanel.Enabled = rbRange(1).Checked

    End Sub

    ''' <summary>
    ''' Refills the start year list; the selection that SetPubYear makes then cascades into the
    ''' month list.
    ''' </summary>
    Private Sub cmbCalender1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCalender1.SelectedIndexChanged

        SetPubYear(0, cmbCalender(0).SelectedIndex)


    End Sub

    Private Sub cmbCalender2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCalender2.SelectedIndexChanged

        SetPubYear(1, cmbCalender(1).SelectedIndex)

    End Sub

    ''' <summary>
    ''' Lists the years of the calendar's slice as display numbers, PubYear minus YearOffset. Clear
    ''' leaves the selection at -1, so the selection set afterwards on a non-empty list raises
    ''' SelectedIndexChanged and refills the months. The start list selects its earliest year and
    ''' the end list its latest, so a new calendar choice covers the whole slice.
    ''' </summary>
    Private Sub SetPubYear(ByVal Index As Integer, ByVal CalenderIndex As Integer)

        Dim i As Integer

        Dim objPubYear As clsPubYear

        cmbPubYear(Index).Items.Clear()

        For i = mCalenderInfo(CalenderIndex).YearIndexFrom To mCalenderInfo(CalenderIndex).YearIndexTo Step 1
            objPubYear = DirectCast(mcolPubYears(i), clsPubYear)
            cmbPubYear(Index).Items.Add(CStr(objPubYear.PubYear - mCalenderInfo(CalenderIndex).YearOffset))
        Next

        Select Case Index
            Case 0 : cmbPubYear(Index).SelectedIndex = 0
            Case 1 : cmbPubYear(Index).SelectedIndex = cmbPubYear(Index).Items.Count - 1
        End Select

    End Sub

    Private Sub cmbPubYear1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPubYear1.SelectedIndexChanged

        SetPubMonth(0, cmbCalender(0).SelectedIndex, cmbPubYear(0).SelectedIndex)

    End Sub

    Private Sub cmbPubYear2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPubYear2.SelectedIndexChanged

        SetPubMonth(1, cmbCalender(1).SelectedIndex, cmbPubYear(1).SelectedIndex)

    End Sub

    ''' <summary>
    ''' YearIndex is a position in the year combo, so the year read is mcolPubYears(YearIndexFrom +
    ''' YearIndex); a slice starting at position 3 with its second year chosen reads
    ''' mcolPubYears(4). The first year of the slice starts at MonthIndexFrom, the last year stops
    ''' at MonthIndexTo, and other years list every month; Case 0 is tested first. The start list
    ''' then selects its first month, the end list selects its last, and the year object is stored
    ''' for GetCriteria.
    ''' </summary>
    Private Sub SetPubMonth(ByVal Index As Integer, ByVal CalenderIndex As Integer, ByVal YearIndex As Integer)

        Dim i As Integer
        Dim intMonthIndexRange(1) As Integer

        Dim objPubMonth As clsPubMonth
        Dim objPubYear As clsPubYear

        cmbPubMonth(Index).Items.Clear()

        objPubYear = DirectCast(mcolPubYears(mCalenderInfo(CalenderIndex).YearIndexFrom + YearIndex), clsPubYear)

        Select Case YearIndex
            Case 0
                intMonthIndexRange(0) = mCalenderInfo(CalenderIndex).MonthIndexFrom
                intMonthIndexRange(1) = objPubYear.PubMonths.Count
            Case cmbPubYear(Index).Items.Count - 1
                intMonthIndexRange(0) = 1
                intMonthIndexRange(1) = mCalenderInfo(CalenderIndex).MonthIndexTo
            Case Else
                intMonthIndexRange(0) = 1
                intMonthIndexRange(1) = objPubYear.PubMonths.Count
        End Select

        For i = intMonthIndexRange(0) To intMonthIndexRange(1)
            objPubMonth = DirectCast(objPubYear.PubMonths(i), clsPubMonth)
            cmbPubMonth(Index).Items.Add(CStr(objPubMonth.PubMonth))
        Next

        Select Case Index
            Case 0
                cmbPubMonth(Index).SelectedIndex = 0
                mobjCurPubYearFrom = objPubYear
            Case 1
                cmbPubMonth(Index).SelectedIndex = cmbPubMonth(Index).Items.Count - 1
                mobjCurPubYearTo = objPubYear
        End Select

    End Sub

    ''' <summary>
    ''' Resets the defaults: empty texts, AND, no category, the full volume list, and both date ends
    ''' on calendar 0 from its first year to its last. Checking rbRange(0) fires
    ''' rbRange_CheckedChanged, which enables only the volume panel. If a calendar index is already
    ''' 0, no event fires and its year list keeps its items, so the year indexes are set directly
    ''' next.
    ''' </summary>
    Private Sub ClearCriteria()

        txtKeyword.Text = ""
        rbKeywordAnd.Checked = True
        txtTitle.Text = ""
        txtAuthor.Text = ""
        cmbCategory.SelectedIndex = 0

        rbRange(0).Checked = True

        cmbVol(0).SelectedIndex = 0
        cmbVol(1).SelectedIndex = cmbVol(1).Items.Count - 1

        cmbCalender(0).SelectedIndex = 0
        cmbPubYear(0).SelectedIndex = 0
        cmbCalender(1).SelectedIndex = 0
        cmbPubYear(1).SelectedIndex = cmbPubYear(1).Items.Count - 1
        ' A year left unchanged raises no event, so its months are set back here.
        cmbPubMonth(0).SelectedIndex = 0
        cmbPubMonth(1).SelectedIndex = cmbPubMonth(1).Items.Count - 1

    End Sub

    ''' <summary>
    ''' Reads the form into a new clsCriteria. Keyword, title and author are trimmed, and the
    ''' category is sent as its combo position in text form plus its caption. SetRange gets type 0
    ''' for a volume range and 1 for a date range, with the ends swapped when entered backwards so
    ''' the lower end comes first.
    ''' </summary>
    Private Function GetCriteria() As clsCriteria

        Dim objCriteria As New clsCriteria
        objCriteria.DblQuotationWide = Trim(txtDblQuotation.Text)
        objCriteria.SetKeywords(Trim(txtKeyword.Text), rbKeywordOr.Checked)
        objCriteria.SetTitle(Trim(txtTitle.Text))
        objCriteria.SetAuthor(Trim(txtAuthor.Text))
        objCriteria.SetCategory(CStr(cmbCategory.SelectedIndex), cmbCategory.Text)

        Dim intRange(1) As Integer
        Dim strRangeCaption(1) As String

        If rbRange(0).Checked Then

            ' Combo positions are 0-based and mcolVols is 1-based; selecting the first item reads
            ' mcolVols(1).
            Dim objVolumeFrom As clsVolume = DirectCast(mcolVols(cmbVol(0).SelectedIndex + 1), clsVolume)
            Dim objVolumeTo As clsVolume = DirectCast(mcolVols(cmbVol(1).SelectedIndex + 1), clsVolume)

            ' Volumes are ordered by VolIndex, not by combo position, and a reversed pair is
            ' swapped.
            If objVolumeTo.VolIndex < objVolumeFrom.VolIndex Then
                Dim objVolume As clsVolume = objVolumeFrom
                objVolumeFrom = objVolumeTo
                objVolumeTo = objVolume
            End If

            ' The range runs from element 0 of the lower volume to element 1 of the higher one.
            intRange(0) = objVolumeFrom(0)
            intRange(1) = objVolumeTo(1)

            strRangeCaption(0) = objVolumeFrom.VolCaption
            strRangeCaption(1) = objVolumeTo.VolCaption

            objCriteria.SetRange(intRange, 0, strRangeCaption)

        Else

            ' The month is looked up by combo position in the year last loaded by SetPubMonth,
            ' from the month its list starts at: MonthIndexFrom in the calendar's first year, else 1.
            Dim objPubMonthFrom As clsPubMonth = DirectCast(mobjCurPubYearFrom.PubMonths(cmbPubMonth(0).SelectedIndex + IIf(cmbPubYear(0).SelectedIndex = 0, mCalenderInfo(cmbCalender(0).SelectedIndex).MonthIndexFrom, 1)), clsPubMonth)
            Dim objPubMonthTo As clsPubMonth = DirectCast(mobjCurPubYearTo.PubMonths(cmbPubMonth(1).SelectedIndex + IIf(cmbPubYear(1).SelectedIndex = 0, mCalenderInfo(cmbCalender(1).SelectedIndex).MonthIndexFrom, 1)), clsPubMonth)

            ' Each caption joins the calendar caption, the displayed year and the month text;
            ' calendar 西暦, year 1930 and month 3 give 西暦1930年3月.
            strRangeCaption(0) = cmbCalender(0).Text & cmbPubYear(0).Text & "年" & cmbPubMonth(0).Text & "月"
            strRangeCaption(1) = cmbCalender(1).Text & cmbPubYear(1).Text & "年" & cmbPubMonth(1).Text & "月"

            ' The month objects come from mcolPubYears whatever calendar is shown, so their
            ' TotalIndex values compare across calendars. The captions are swapped with the months
            ' so that each caption stays with its end.
            If objPubMonthTo.TotalIndex < objPubMonthFrom.TotalIndex Then
                Dim objPubMonth As clsPubMonth = objPubMonthFrom
                objPubMonthFrom = objPubMonthTo
                objPubMonthTo = objPubMonth
                Dim strRangeEnd As String = strRangeCaption(0)
                strRangeCaption(0) = strRangeCaption(1)
                strRangeCaption(1) = strRangeEnd
            End If

            ' As with volumes, element 0 of the earlier month and element 1 of the later month
            ' bound the range.
            intRange(0) = objPubMonthFrom(0)
            intRange(1) = objPubMonthTo(1)

            objCriteria.SetRange(intRange, 1, strRangeCaption)

        End If

        Return objCriteria

    End Function

#End Region
#Region " KeyDown "

    ''' <summary>
    ''' Asc of the character typed for Enter is 13, the same value as Keys.Enter.
    ''' </summary>
    Private Sub txtKeyword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKeyword.KeyPress

        ' Enter in any criteria field runs the search. Handled keeps the key from the control's own
        ' processing.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same Enter handling as txtKeyword_KeyPress; each criteria input, including the range options
    ''' and range combos below, has its own copy.
    ''' </summary>
    Private Sub rbKeywordAnd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbKeywordAnd.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If

    End Sub

    Private Sub rbKeywordOr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbKeywordOr.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If

    End Sub

    Private Sub txtTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub txtAuthor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAuthor.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub cmbCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbCategory.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub rbRangeVol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbRangeVol.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub cmbVol1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVol1.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub cmbVol2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVol2.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub rbRangePubDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbRangePubDate.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub cmbPubYear1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPubYear1.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub
    Private Sub cmbPubMonth1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPubMonth1.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub
    Private Sub cmbPubYear2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPubYear2.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    Private Sub cmbPubMonth2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPubMonth2.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            btnSearch.PerformClick()
            e.Handled = True
        End If


    End Sub

    ''' <summary>
    ''' Clicking the background of the control, or of any of its panels or group, moves focus from
    ''' the input fields to the search button.
    ''' </summary>
    Private Sub ctlSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click

        btnSearch.Focus()
    End Sub

    Private Sub CriteriaPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CriteriaPanel.Click

        btnSearch.Focus()

    End Sub

    Private Sub RangeGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RangeGroup.Click
        btnSearch.Focus()
    End Sub

    Private Sub RangeVolPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RangeVolPanel.Click

        btnSearch.Focus()

    End Sub

    Private Sub RangePubDatePanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RangePubDatePanel.Click
        btnSearch.Focus()
    End Sub

#End Region

End Class
