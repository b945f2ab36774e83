' Shows the saved bookmarks and memos in a grid, lets the user create one for the current page,
' edit its title and text, delete selected ones, and ask for a memo's page image. The caller runs
' Initialize and then SetPage. SetPage puts a new, unsaved item in mobjUserMemoItem, and selecting
' a grid row swaps the stored item for that row into the same field. Unsaved edits are found by
' comparing that item with the two text boxes, in Closing, BeforeRowColChange and ShowImage. Each
' save or delete writes UserMemo to file. ShowImage sets three read-only properties and closes the
' form, so the caller reads them after the form closes.
Option Strict Off
Option Explicit On
Partial Public Class frmUserMemo
#Region "コンストラクタ"
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub
#End Region
#Region "定数宣言"
	''' <summary>
	''' Eleven column widths separated by "|", passed as the default when the widths stored under
	''' "UMColsWidth" are read in Load.
	''' </summary>
	Private Const COLS_WIDTH_DEFAULT As String = _
		"74|74|106|62|36|62|34|120|120|34|120"
#End Region
#Region "変数宣言"
	Private mobjPage As clsPage = New clsPage
	Private mobjUserMemoItem As clsUserMemoItem = New clsUserMemoItem
	'親フォームがメイン画面か記事表示画面かを表す
	Private mintParentForm As Integer
	''' <summary>
	''' Direction of the next sort on the volume column: 0 sorts ascending and then sets 1, and 1
	''' sorts descending and then sets 0. Initialize sets 1, so the first click sorts descending.
	''' </summary>
	Private mintVolSortOrder As Integer = 0
	''' <summary>
	''' False while code fills the text boxes, so their TextChanged handlers don't enable Save or
	''' switch the grid to Row selection.
	''' </summary>
	Private mbTextChangeByUser As Boolean
	''' <summary>
	''' Set on MouseDown so that DoubleClick reacts only to the left button.
	''' </summary>
	Private mbMouseButtonLeft As Boolean = False
	''' <summary>
	''' Set only in ShowImage just before the form closes, together with the volume ID and page
	''' number below.
	''' </summary>
	Private mbShowImageRequested As Boolean = False
	Private mstrSelectedVolID As String = ""
	Private mintSelectedPageNo As Integer = 0
#End Region
#Region "プロパティの定義"
	Public ReadOnly Property ShowImageRequested() As Boolean
		Get
			Return mbShowImageRequested
		End Get
	End Property
	Public ReadOnly Property SelectedVolID() As String
		Get
			Return mstrSelectedVolID
		End Get
	End Property
	Public ReadOnly Property SelectedPageNo() As Integer
		Get
			Return mintSelectedPageNo
		End Get
	End Property
#End Region
#Region "公開メソッドの定義"
	''' <summary>
	''' Resets the editor, sets the text length limits, fills the grid from UserMemo.Items and
	''' applies the column visibility. With all buttons disabled, nothing can be saved until SetPage
	''' or a row selection loads an item.
	''' </summary>
	Public Sub Initialize(ByVal ParentFormType As Integer)
		mintParentForm = ParentFormType
		lblVolume.Text = ""
		' Clearing with the flag off keeps Save disabled.
		mbTextChangeByUser = False
		txtTitle.Text = ""
		txtUserMemo.Text = ""
		mbTextChangeByUser = True
		txtUserMemo.MaxLength = UserMemo.UserMemoMaxLength
		txtTitle.MaxLength = UserMemo.UserTitleMaxLength
		btnTitleSelect.Enabled = False
		btnSave.Enabled = False
		btnDelete.Enabled = False
		txtTitle.Enabled = False
		txtUserMemo.Enabled = False
		gobjGrid.InitializeGridOnUserMemo(grdUserMemo)
		SetView(gobjViewSetting)
		If UserMemo.Items.Count > 0 Then
			ShowExistingUserMemoOnGrid(grdUserMemo)
		End If
		' Row -1 leaves no memo row current, so RowColChange loads nothing yet.
		grdUserMemo.Select(-1, 0)
		mintVolSortOrder = 1
	End Sub
	''' <summary>
	''' Prepares a new memo for objPage and returns 1 only when the content picker is cancelled (a
	''' negative index), otherwise 0. A page whose ContCountNumeric is 0 returns 0 at once, with
	''' mobjPage replaced but the editor untouched. The picker appears only while capacity remains
	''' and the page has more than one content. For example, three contents and free slots open the
	''' dialog, while one content keeps ContIndex 1.
	''' </summary>
	Public Function SetPage(ByVal objPage As clsPage) As Integer
		mobjPage = objPage
		If mobjPage.ContCountNumeric = 0 Then
			Return 0
		End If
		mobjUserMemoItem = New clsUserMemoItem
		mobjUserMemoItem.IsNewMemo = True
		mobjUserMemoItem.PageTopicNo = objPage.PageTopicNo
		mobjUserMemoItem.ContIndex = 1
		mobjUserMemoItem.UserTitle = ""
		mobjUserMemoItem.UserMemo = ""
		If UserMemo.Items.Count < UserMemo.MaxCount AndAlso _
			objPage.ContCountNumeric > 1 Then
			mobjUserMemoItem.ContIndex = SelectContIndex( _
				objPage, -1, ImageForm)
			If mobjUserMemoItem.ContIndex < 0 Then
				Return 1
			End If
		End If
		' ContIndex is used directly as the index into UserMemoConts, starting at 1, and the
		' chosen content's title becomes the default memo title.
		mobjUserMemoItem.UserTitle = objPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Title
		lblVolume.Text = objPage.VolCaption & "号 " & objPage.PubDate & "発行"
		mbTextChangeByUser = False
		txtTitle.Text = mobjUserMemoItem.UserTitle
		txtUserMemo.Text = ""
		mbTextChangeByUser = True
		' When UserMemo is full, the page and title are still shown but every edit control is
		' disabled after the warning.
		If UserMemo.Items.Count < UserMemo.MaxCount Then
			txtTitle.Enabled = True
			txtUserMemo.Enabled = True
			btnSave.Enabled = True
			' Choosing another content only makes sense when the page has more than one.
			If CDbl(objPage.ContCount) > 1 Then
				btnTitleSelect.Enabled = True
			End If
		Else
			MsgBox("これ以上しおりの登録はできません。" & vbCrLf & "新規に登録する場合は、既存のしおりを削除してください。", _
				MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "しおり・メモ")
			txtTitle.Enabled = False
			txtUserMemo.Enabled = False
			btnSave.Enabled = False
			btnTitleSelect.Enabled = False
		End If
		' A new memo has no grid row yet, so there is nothing to delete.
		btnDelete.Enabled = False
		Return 0
	End Function
#End Region
#Region "イベントハンドラ"
	Private Sub frmUserMemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strColsWidth As String
		'グリッドの列の幅を設定
		strColsWidth = GetRegValueString("UMColsWidth", COLS_WIDTH_DEFAULT)
		SetGridColsWidth(grdUserMemo, strColsWidth, 1.0!)
		grdUserMemo.Cols(10).Width = 30
	End Sub
	''' <summary>
	''' If the item differs from the text boxes, the user is asked. Yes adds or re-saves the memo
	''' and writes the file, Cancel keeps the form open, and No closes it without saving the edits.
	''' </summary>
	Private Sub frmUserMemo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim strMessage As String
		If mobjUserMemoItem.UserMemo <> txtUserMemo.Text OrElse _
			mobjUserMemoItem.UserTitle <> txtTitle.Text Then
			strMessage = "メモが保存されていません。保存しますか？"
			Select Case MsgBox(strMessage, MsgBoxStyle.YesNoCancel + _
				MsgBoxStyle.Exclamation, "しおり・メモ")
				Case Microsoft.VisualBasic.MsgBoxResult.Yes
					If mobjUserMemoItem.IsNewMemo Then
						AddNewMemo()
					Else
						ReSaveMemo()
					End If
					UserMemo.SaveToFile()
				Case Microsoft.VisualBasic.MsgBoxResult.Cancel
					e.Cancel = True
				Case Else
			End Select
		End If
	End Sub
	Private Sub frmUserMemo_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		'グリッドの列の幅を記録
		SaveRegValueString("UMColsWidth", GetGridColsWidth(grdUserMemo, 1.0!))
	End Sub
	''' <summary>
	''' Applies the chosen view setting to this grid and to the main form's search result and
	''' contents controls, then disposes the dialog.
	''' </summary>
	Private Sub btnViewSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewSetting.Click
		Dim frm As New frmViewSetting
		If frm.ShowDialog(Me) = DialogResult.OK Then
			'見た目を設定
			SetView(gobjViewSetting)
			MainForm.ctlSearchResult.SetView(gobjViewSetting)
			MainForm.ctlContents.SetView(gobjViewSetting)
		End If
		frm.Dispose()
	End Sub
	''' <summary>
	''' Opens the picker on the current content. A different choice replaces the title box with that
	''' content's title, which overwrites any typed title and, through TextChanged, enables Save. It
	''' also updates category, genre, title and author in the grid's current row.
	''' </summary>
	Private Sub btnTitleSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTitleSelect.Click
		Dim intContIndex As Integer
		intContIndex = SelectContIndex(mobjPage, mobjUserMemoItem.ContIndex, Me)
		If intContIndex <> mobjUserMemoItem.ContIndex Then
			mobjUserMemoItem.ContIndex = intContIndex
			mobjUserMemoItem.UserTitle = mobjPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Title
			txtTitle.Text = mobjUserMemoItem.UserTitle
			Dim intRow As Integer = grdUserMemo.Row
			If intRow > 0 Then
				grdUserMemo.SetData(intRow, 4, mobjPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Category)
				grdUserMemo.SetData(intRow, 5, mobjPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Genre)
				grdUserMemo.SetData(intRow, 7, mobjUserMemoItem.UserTitle)
				grdUserMemo.SetData(intRow, 8, mobjPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Author)
			End If
		End If
	End Sub
	''' <summary>
	''' Both save paths then lock content selection, enable Delete, restore the ListBox selection
	''' that text edits switched off, and persist UserMemo.
	''' </summary>
	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		If mobjUserMemoItem.IsNewMemo Then
			AddNewMemo()
		Else
			ReSaveMemo()
		End If
		btnTitleSelect.Enabled = False
		btnSave.Enabled = False
		btnDelete.Enabled = True
		grdUserMemo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        UserMemo.SaveToFile()
    End Sub
	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		Dim i As Integer
		Dim strMessage, strTitle As String
		Dim strMemoIDs() As String
		Dim intRows() As Integer
		strMessage = "選択されたメモを削除します。よろしいですか？"
		strTitle = "メモ削除の確認"
		If MsgBox(strMessage, MsgBoxStyle.OKCancel + MsgBoxStyle.Exclamation, _
			strTitle) = MsgBoxResult.Cancel Then
			Exit Sub
		End If
		' Memo IDs and row indices are collected before anything is removed, because removing rows
		' changes the Selected collection.
		ReDim strMemoIDs(grdUserMemo.Rows.Selected.Count - 1)
		ReDim intRows(grdUserMemo.Rows.Selected.Count - 1)
		For i = 0 To grdUserMemo.Rows.Selected.Count - 1
			strMemoIDs(i) = grdUserMemo.Rows.Selected(i).UserData
			intRows(i) = grdUserMemo.Rows.Selected(i).Index
		Next
		' Rows are removed from the end of the collected list, so when earlier entries hold lower
		' indices, their positions stay valid.
		For i = intRows.Length - 1 To 0 Step -1
			grdUserMemo.Rows.Remove(intRows(i))
		Next
		For i = 0 To strMemoIDs.Length - 1
			' Memos are removed from UserMemo by the ID kept in each row's UserData.
			UserMemo.Items.Remove(strMemoIDs(i))
		Next
		mobjUserMemoItem = New clsUserMemoItem
		mbTextChangeByUser = False
		lblVolume.Text = ""
		txtTitle.Text = ""
		txtTitle.Enabled = False
		txtUserMemo.Text = ""
		txtUserMemo.Enabled = False
		btnSave.Enabled = False
		btnDelete.Enabled = False
		mbTextChangeByUser = True
		' Row 0 is the header, so a count above 1 means memo rows remain, and the first of them is
		' selected and scrolled into view.
		If grdUserMemo.Rows.Count > 1 Then
			grdUserMemo.Select(1, 0, True)
		Else
			txtTitle.Enabled = False
			txtUserMemo.Enabled = False
		End If
		grdUserMemo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
		UserMemo.SaveToFile()
	End Sub
	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Runs before the current cell moves. A move within the same row is cancelled, so RowColChange
	''' never reloads the same memo. On unsaved edits, Yes stores them: a new memo is added at row 1
	''' and the move is cancelled, while an existing memo's old row, taken from OldRange, gets its
	''' date, title and memo cells rewritten. Cancel stays put, and No lets the move load the other
	''' memo and discard the edits.
	''' </summary>
	Private Sub grdUserMemo_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdUserMemo.BeforeRowColChange
		Dim strMessage As String
		If e.OldRange.r1 = e.NewRange.r1 Then
			e.Cancel = True
		ElseIf mobjUserMemoItem.UserMemo <> txtUserMemo.Text OrElse _
				mobjUserMemoItem.UserTitle <> txtTitle.Text Then
			strMessage = "メモが保存されていません。保存しますか？"
			Select Case MsgBox(strMessage, MsgBoxStyle.YesNoCancel + _
				MsgBoxStyle.Exclamation, "しおり・メモ")
				Case MsgBoxResult.Yes
					mobjUserMemoItem.UserTitle = txtTitle.Text
					mobjUserMemoItem.UserMemo = txtUserMemo.Text
					mobjUserMemoItem.SaveDate = Now
					If mobjUserMemoItem.IsNewMemo Then
						AddNewMemo()
						e.Cancel = True
						btnDelete.Enabled = True
					Else
						grdUserMemo.SetData(e.OldRange.r1, 0, mobjUserMemoItem.SaveDate)
						grdUserMemo.SetData(e.OldRange.r1, 7, mobjUserMemoItem.UserTitle)
						grdUserMemo.SetData(e.OldRange.r1, 10, Replace(mobjUserMemoItem.UserMemo, vbCrLf, " "))
					End If
					UserMemo.SaveToFile()
				Case MsgBoxResult.Cancel
					e.Cancel = True
				Case Else
					Exit Sub
			End Select
		End If
	End Sub
	''' <summary>
	''' Loads the memo of the new current row into the editor, with its page fetched by PageTopicNo.
	''' Save stays disabled until the user edits, and the grid returns to ListBox mode.
	''' </summary>
	Private Sub grdUserMemo_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUserMemo.RowColChange
		Dim strUserMemoID As String
		If grdUserMemo.Row < 1 Then
			Exit Sub
		End If
		strUserMemoID = GetCurrentUserMemoID()
		If Len(strUserMemoID) > 0 Then
			mobjUserMemoItem = UserMemo.Items(strUserMemoID)
			mobjPage = Everest.GetPage(mobjUserMemoItem.PageTopicNo)
			lblVolume.Text = mobjPage.VolCaption & "号 " & mobjPage.PubDate & "発行"
			mbTextChangeByUser = False
			txtTitle.Text = mobjUserMemoItem.UserTitle
			txtUserMemo.Text = mobjUserMemoItem.UserMemo
			btnSave.Enabled = False
			btnDelete.Enabled = True
			btnTitleSelect.Enabled = False
			txtTitle.Enabled = True
			txtUserMemo.Enabled = True
			mbTextChangeByUser = True
		End If
		If grdUserMemo.SelectionMode <> C1.Win.C1FlexGrid.SelectionModeEnum.ListBox Then
			grdUserMemo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
		End If
	End Sub
	Private Sub grdUserMemo_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUserMemo.SelChange
		Dim strUserMemoID As String
		If grdUserMemo.Row < 1 Then
			Exit Sub
		End If
		' With several rows selected, editing is disabled because the editor holds only one memo.
		' A single row without a memo ID also disables Save.
		If grdUserMemo.Rows.Selected.Count > 1 Then
			txtTitle.Enabled = False
			txtUserMemo.Enabled = False
		Else
			strUserMemoID = GetCurrentUserMemoID()
			If strUserMemoID.Length = 0 Then
				txtTitle.Enabled = False
				txtUserMemo.Enabled = False
				btnSave.Enabled = False
			Else
				txtTitle.Enabled = True
				txtUserMemo.Enabled = True
			End If
		End If
	End Sub
	''' <summary>
	''' A click on column 1 sorts by the hidden column 11 (VolID) instead, in the direction held by
	''' mintVolSortOrder. The previously selected memo is found again by its ID, and the grid's own
	''' sort is cancelled. Other columns use the grid's sort and AfterSort.
	''' </summary>
	Private Sub grdUserMemo_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdUserMemo.BeforeSort
		If e.Col = 1 Then	'巻号の列
			' The selected memo's ID is read before the sort moves its row.
			Dim strUserMemoID As String = ""
			If grdUserMemo.Row > 0 Then strUserMemoID = grdUserMemo.Rows(grdUserMemo.Row).UserData
			If mintVolSortOrder = 0 Then
				grdUserMemo.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 11)
				mintVolSortOrder = 1
			Else
				grdUserMemo.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 11)
				mintVolSortOrder = 0
			End If
			'選択していた行が表示されるようにする
			If strUserMemoID <> "" Then
				ShowRowWithUserMemoID(strUserMemoID)
			End If
			'グリッド自身でソートしない
			e.Cancel = True
		End If
	End Sub
	''' <summary>
	''' After the grid's own sort, the row that is current is re-selected by its memo ID so that it
	''' is scrolled into view.
	''' </summary>
	Private Sub grdUserMemo_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdUserMemo.AfterSort
		If grdUserMemo.Row > 0 Then
			ShowRowWithUserMemoID(grdUserMemo.Rows(grdUserMemo.Row).UserData)
		End If
	End Sub
	''' <summary>
	''' Linear search from row 1 that selects and shows the first row whose UserData equals the ID.
	''' Nothing changes if no row matches.
	''' </summary>
	Private Sub ShowRowWithUserMemoID(ByVal UserMemoID As String)
		Dim i As Integer
		For i = 1 To grdUserMemo.Rows.Count - 1
			If grdUserMemo.Rows(i).UserData = UserMemoID Then
				grdUserMemo.Select(i, 0, True)
				Exit For
			End If
		Next
	End Sub
	''' <summary>
	''' Acts only on a left double-click over a data cell (MouseRow of 1 or more), and uses the
	''' current row's memo rather than the row under the mouse.
	''' </summary>
	Private Sub grdUserMemo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUserMemo.DoubleClick
		Dim strUserMemoID As String
		If Not mbMouseButtonLeft Then
			Exit Sub
		End If
		If grdUserMemo.MouseRow < 1 Then
			Exit Sub
		End If
		If grdUserMemo.MouseCol < 0 Then
			Exit Sub
		End If
		strUserMemoID = GetCurrentUserMemoID()
		If strUserMemoID.Length > 0 Then
			ShowImage(strUserMemoID)
		End If
	End Sub
	''' <summary>
	''' Returns "" for the header or when no row is current, and also for a row whose UserData
	''' converts to Nothing. Callers test for length 0.
	''' </summary>
	Private Function GetCurrentUserMemoID() As String
		Dim strUserMemoID As String
		If grdUserMemo.Row < 1 Then
			Return ""
		End If
		strUserMemoID = CStr(grdUserMemo.Rows(grdUserMemo.Row).UserData)
		If strUserMemoID Is Nothing Then
			Return ""
		Else
			Return strUserMemoID
		End If
	End Function
	Private Sub grdUserMemo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdUserMemo.MouseDown
		If e.Button = MouseButtons.Left Then
			mbMouseButtonLeft = True
		Else
			mbMouseButtonLeft = False
		End If
	End Sub
	''' <summary>
	''' User edits enable Save and switch the grid to Row selection. Text longer than
	''' UserTitleMaxLength is cut back. That assignment raises this handler once more, and the
	''' second pass is within the limit.
	''' </summary>
	Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
		If mbTextChangeByUser Then
			btnSave.Enabled = True
			grdUserMemo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		End If
		If txtTitle.Text.Length > UserMemo.UserTitleMaxLength Then
			txtTitle.Text = txtTitle.Text.Substring(0, UserMemo.UserTitleMaxLength)
		End If
	End Sub
	''' <summary>
	''' Same rule as the title, with UserMemoMaxLength.
	''' </summary>
	Private Sub txtUserMemo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserMemo.TextChanged
		If mbTextChangeByUser Then
			btnSave.Enabled = True
			grdUserMemo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		End If
		If txtUserMemo.Text.Length > UserMemo.UserMemoMaxLength Then
			txtUserMemo.Text = txtUserMemo.Text.Substring(0, UserMemo.UserMemoMaxLength)
		End If
	End Sub
#End Region
#Region "プライベートメソッドの定義"
	''' <summary>
	''' UserMemoViewItems is not in column order: item 9 drives column 0, items 0 to 8 drive columns
	''' 1 to 9, and item 10 drives column 10. Column 11 is left as it is.
	''' </summary>
	Private Sub SetView(ByVal objViewSetting As clsViewSetting)
		Dim i As Integer
		With grdUserMemo
			.Cols(0).Visible = objViewSetting.UserMemoViewItems(9)
			For i = 1 To 9
				.Cols(i).Visible = objViewSetting.UserMemoViewItems(i - 1)
			Next
			.Cols(10).Visible = objViewSetting.UserMemoViewItems(10)
		End With
	End Sub
	''' <summary>
	''' Rebuilds the grid with one row per item, UserMemo.Items(1) to Items(Count), with each row's
	''' memo ID stored in UserData. Redraw stays off while filling.
	''' </summary>
	Private Sub ShowExistingUserMemoOnGrid(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
		Dim i As Integer
		Dim objUserMemoItem As clsUserMemoItem
		Dim objPage As clsPage
		' Shrinking to the header first discards the old rows before the grid is resized.
		grd.Rows.Count = 1
		grd.Rows.Count = UserMemo.Items.Count + 1
		grd.Refresh()
		grd.Redraw = False
		For i = 1 To UserMemo.Items.Count
			objUserMemoItem = UserMemo.Items(i)
			objPage = Everest.GetPage(objUserMemoItem.PageTopicNo)
			grd.Rows(i).UserData = objUserMemoItem.UserMemoID
			grd.SetData(i, 0, objUserMemoItem.SaveDate)
			grd.SetData(i, 1, objPage.VolCaption)
			grd.SetData(i, 2, objPage.PubDate)
			grd.SetData(i, 3, objPage.SpecialVol)
			grd.SetData(i, 6, objPage.PageNo)
			grd.SetData(i, 7, objUserMemoItem.UserTitle)
			' When the page has fewer contents than the stored ContIndex, category, genre and
			' author are left blank instead of indexing past the end.
			If objPage.UserMemoConts.Count >= objUserMemoItem.ContIndex Then
				grd.SetData(i, 4, objPage.UserMemoConts(objUserMemoItem.ContIndex).Field_Category)
				grd.SetData(i, 5, objPage.UserMemoConts(objUserMemoItem.ContIndex).Field_Genre)
				grd.SetData(i, 8, objPage.UserMemoConts(objUserMemoItem.ContIndex).Field_Author)
			End If
			grd.SetData(i, 9, objPage.Disc)
			grd.SetData(i, 10, Replace(objUserMemoItem.UserMemo, vbCrLf, " "))
			' Column 11 holds VolID and serves as the sort key for the volume column.
			grd.SetData(i, 11, objPage.VolID)
		Next
		grd.Redraw = True
	End Sub
	''' <summary>
	''' Shows the content picker modally over ParentForm and returns its SelectedContIndex. SetPage
	''' treats a negative result as a cancel.
	''' </summary>
	Private Function SelectContIndex(ByVal objPage As clsPage, _
		ByVal InitialContIndex As Integer, ByVal ParentForm As Form) As Integer
		Dim frm As frmUserMemoContSelect
		Dim intContIndex As Integer = 0
		frm = New frmUserMemoContSelect
		frm.Initialize()
		frm.SetPage(objPage, InitialContIndex)
		frm.ShowDialog(ParentForm)
		intContIndex = frm.SelectedContIndex
		frm.Dispose()
		Return intContIndex
	End Function
	''' <summary>
	''' Gives the memo an ID of "UM" followed by the save time from year to second, marks it as no
	''' longer new, and adds it to UserMemo. Its row is inserted at the top, row 1, and selected.
	''' </summary>
	Private Sub AddNewMemo()
		Dim strMemoID As String
		Dim dtSaveDateTime As Date
		dtSaveDateTime = Now()
		strMemoID = "UM" & Format(dtSaveDateTime, "yyyyMMddHHmmss")
		mobjUserMemoItem.UserMemoID = strMemoID
		mobjUserMemoItem.IsNewMemo = False
		mobjUserMemoItem.PageTopicNo = mobjPage.PageTopicNo
		mobjUserMemoItem.UserMemo = txtUserMemo.Text
		mobjUserMemoItem.UserTitle = txtTitle.Text
		mobjUserMemoItem.SaveDate = dtSaveDateTime
		UserMemo.AddUserMemo(mobjUserMemoItem)
		grdUserMemo.Rows.Insert(1)
		grdUserMemo.Rows(1).UserData = strMemoID
		grdUserMemo.SetData(1, 0, mobjUserMemoItem.SaveDate)
		grdUserMemo.SetData(1, 1, mobjPage.VolCaption)
		grdUserMemo.SetData(1, 2, mobjPage.PubDate)
		grdUserMemo.SetData(1, 3, mobjPage.SpecialVol)
		grdUserMemo.SetData(1, 4, mobjPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Category)
		grdUserMemo.SetData(1, 5, mobjPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Genre)
		grdUserMemo.SetData(1, 6, mobjPage.PageNo)
		grdUserMemo.SetData(1, 7, mobjUserMemoItem.UserTitle)
		grdUserMemo.SetData(1, 8, mobjPage.UserMemoConts(mobjUserMemoItem.ContIndex).Field_Author)
		grdUserMemo.SetData(1, 9, mobjPage.Disc)
		grdUserMemo.SetData(1, 10, Replace(mobjUserMemoItem.UserMemo, vbCrLf, " "))
		grdUserMemo.SetData(1, 11, mobjPage.VolID)
		grdUserMemo.Select(1, 0)
	End Sub
	''' <summary>
	''' Writes the text boxes into the item and refreshes date, title and memo in the grid's current
	''' row, which must be this memo's row.
	''' </summary>
	Private Sub ReSaveMemo()
		Dim intRow As Integer
		mobjUserMemoItem.UserMemo = txtUserMemo.Text
		mobjUserMemoItem.UserTitle = txtTitle.Text
		mobjUserMemoItem.SaveDate = Now()
		intRow = grdUserMemo.Row
		grdUserMemo.SetData(intRow, 0, mobjUserMemoItem.SaveDate)
		grdUserMemo.SetData(intRow, 7, mobjUserMemoItem.UserTitle)
		grdUserMemo.SetData(intRow, 10, Replace(mobjUserMemoItem.UserMemo, vbCrLf, " "))
	End Sub
	''' <summary>
	''' Asks about unsaved edits first: Yes updates the current row's memo and writes the file,
	''' Cancel aborts, and No continues. It stops while a slideshow runs or when no image file is
	''' found for the memo's volume. Otherwise it records the volume and image number and closes the
	''' form.
	''' </summary>
	Private Sub ShowImage(ByVal UserMemoID As String)
		Dim strMessage, strImageFile As String
		Dim objPage As clsPage
		Dim objUserMemoItem As clsUserMemoItem
		Dim objVolume As clsVolume
		If mobjUserMemoItem.UserMemo = txtUserMemo.Text AndAlso _
			mobjUserMemoItem.UserTitle = txtTitle.Text Then
			'変化なし
		Else
			strMessage = "メモが保存されていません。保存しますか？"
			Select Case MsgBox(strMessage, MsgBoxStyle.YesNoCancel + _
				MsgBoxStyle.Exclamation, "しおり・メモ")
				Case MsgBoxResult.Yes
					mobjUserMemoItem.UserTitle = txtTitle.Text
					mobjUserMemoItem.UserMemo = txtUserMemo.Text
					mobjUserMemoItem.SaveDate = Now()
					Dim intRow As Integer = grdUserMemo.Row
					grdUserMemo.SetData(intRow, 0, mobjUserMemoItem.SaveDate)
					grdUserMemo.SetData(intRow, 7, mobjUserMemoItem.UserTitle)
					grdUserMemo.SetData(intRow, 10, Replace(mobjUserMemoItem.UserMemo, vbCrLf, " "))
					UserMemo.SaveToFile()
				Case MsgBoxResult.Cancel
					Exit Sub
			End Select
		End If
		If Not ImageForm Is Nothing AndAlso ImageForm.SlideShowRunning Then
			MsgBox("スライドショーが実行中です。", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "開く")
			Exit Sub
		End If
		objUserMemoItem = UserMemo.Items(UserMemoID)
		objPage = Everest.GetPage(objUserMemoItem.PageTopicNo)
		objVolume = gcolAllVols(objPage.VolID)
		strImageFile = gobjImageLoc.GetImageFile(objVolume)
		If strImageFile.Length = 0 Then
			Exit Sub
		Else
			mbShowImageRequested = True
			mstrSelectedVolID = objPage.VolID
			' The page number handed back is the page's ImageNoNumeric, not its PageNo.
			mintSelectedPageNo = objPage.ImageNoNumeric
			Me.Close()
		End If
	End Sub
#End Region
End Class
