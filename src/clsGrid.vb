''' <summary>
''' Prepares and fills the read-only list grids that show contents records. InitializeDataFields
''' must run first, since it builds the eleven caption and type definitions that each Initialize
''' method copies, in a per-screen order, into InitializeGrid; that sizes the grid, types the
''' columns, appends hidden string sort columns and sets selection and display options. The
''' ShowConts methods then write one row per clsContents into the first nine columns, plus nine sort
''' keys when asked, and keep each content's ContID in the row's UserData.
''' </summary>
Public Class clsGrid

	Private Structure DataField
		Dim Caption As String
		Dim DataType As Integer
		'0:文字列,1:数値,2:日付
	End Structure

	Private mDataFields() As DataField
	Public Sub InitializeDataFields()

		' Eleven slots, 0 to 10, matching both arrays below; the copy methods pick entries by
		' these positions.
		ReDim mDataFields(10)
		Dim i As Integer
		Dim strCap() As String = New String() {"通号（巻号）", "発行年月日", "特集号名", "種別", "目次区分", "頁", "タイトル", "執筆者・広告主", "Disc", "最終登録日", "メモ"}
		Dim intType() As Integer = New Integer() {0, 0, 0, 0, 0, 1, 0, 0, 1, 2, 0}
		For i = 0 To 10
			mDataFields(i).Caption = strCap(i)
			mDataFields(i).DataType = intType(i)
		Next

	End Sub

	Public Sub InitializeGridOnMainContents(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
		Dim defs() As DataField
		' Nine fields plus nine hidden sort columns gives 18 columns, 9 to 17 filled by
		' ShowContentsNormal with HasSortFields True.
		defs = GetDataFieldsDefNormal()
		InitializeGrid(grd, defs, 9, True)
	End Sub
	Public Sub InitializeGridOnMainSearchResult(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
		Dim defs() As DataField
		defs = GetDataFieldsDefNormal()
		InitializeGrid(grd, defs, 9, True)
	End Sub
	Public Sub InitializeGridOnContents(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
		Dim defs() As DataField
		defs = GetDataFieldsDefNormal()
		' No sort columns, so only nine columns exist; ShowContsOnContents fills this grid with
		' HasSortFields False to match.
		InitializeGrid(grd, defs, 0, False)
	End Sub
	Public Sub InitializeGridOnSearchHistory(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
		Dim defs() As DataField
		defs = GetDataFieldsDefNormal()
		InitializeGrid(grd, defs, 9, False)
	End Sub
	Public Sub InitializeGridOnUserMemo(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
		Dim defs() As DataField
		defs = GetDataFieldsDefUserMemo()
		' Eleven fields plus one hidden sort column gives 12 columns.
		InitializeGrid(grd, defs, 1, True)
	End Sub

	Private Function GetDataFieldsDefNormal() As DataField()

		' Copies entries 0 to 8, leaving out 最終登録日 and メモ.
		Dim fields(8) As DataField
		Dim i As Integer
		For i = 0 To 8
			fields(i) = mDataFields(i)
		Next
		Return fields

	End Function
	Private Function GetDataFieldsDefUserMemo() As DataField()

		' Order becomes 最終登録日, the nine normal fields, then メモ; for example fields(1) is
		' mDataFields(0), 通号（巻号）.
		Dim fields(10) As DataField
		fields(0) = mDataFields(9)
		Dim i As Integer
		For i = 1 To 9
			fields(i) = mDataFields(i - 1)
		Next
		fields(10) = mDataFields(10)
		Return fields

	End Function

	Private Sub InitializeGrid(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal DataFields() As DataField, ByVal SortFieldCount As Integer, Optional ByVal MultiSelect As Boolean = False)

		' Rows shrink to the caption row and columns are resized before Clear wipes old content
		' and styles; then captions and types are written.
		grd.Rows.Count = 1
		grd.Rows.Fixed = 1
		grd.Cols.Count = DataFields.Length + SortFieldCount
		grd.Cols.Fixed = 0
		grd.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
		Dim i As Integer
		For i = 0 To DataFields.Length - 1
			grd(0, i) = DataFields(i).Caption
			' A DataType other than 0, 1 or 2 leaves the column type unchanged.
			Select Case DataFields(i).DataType
				Case 0 : grd.Cols(i).DataType = GetType(String)
				Case 1 : grd.Cols(i).DataType = GetType(Integer)
				Case 2
					grd.Cols(i).DataType = GetType(Date)
					grd.Cols(i).Format = "yyyy/MM/dd"
			End Select
		Next

		If SortFieldCount > 0 Then
			For i = DataFields.Length To DataFields.Length + SortFieldCount - 1
				grd.Cols(i).DataType = GetType(String)
				grd.Cols(i).Visible = False
			Next
		End If

		' ListBox mode lets several rows be selected, which PrintList reads from Rows.Selected.
		If MultiSelect = True Then
			grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
		Else
			grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row '単一選択モード
		End If
		grd.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
		grd.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		grd.AllowEditing = False
		grd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		grd.AutoResize = False
		grd.Styles.Normal.Trimming = StringTrimming.EllipsisCharacter
		grd.Cols.MinSize = 20
		grd.ExtendLastCol = True

	End Sub

	Public Sub ShowContsOnMainContents(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal colConts As Collection)
		ShowContentsNormal(grd, colConts, True)
	End Sub
	Public Sub ShowContsOnMainSearchResult(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal colConts As Collection)
		ShowContentsNormal(grd, colConts, True)
	End Sub

	Public Sub ShowContsOnContents(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal colConts As Collection)
		ShowContentsNormal(grd, colConts, False)
	End Sub

	Public Sub ShowContsOnSearchHistory(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal SearchHistory As clsSearchHistory)
		Dim colConts As Collection = New Collection
		Dim i As Integer
		Dim Item As clsSearchHistoryItem
		Dim cont As clsContents
		For i = 1 To SearchHistory.Items.Count
			Item = SearchHistory.Items.Item(i)
			cont = Item.Cont
			' ContID is overwritten with the history ID, which is also the collection key, so each
			' row's UserData holds the history ID; a repeated ID makes Collection.Add throw.
			cont.ContID = Item.SearchHistoryID
			colConts.Add(cont, Item.SearchHistoryID)
		Next

		ShowContentsNormal(grd, colConts, True)

	End Sub

	Private Sub ShowContentsNormal(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal colConts As Collection, ByVal HasSortFields As Boolean)

		' Shrinking to the caption row and clearing the selection drops old rows before the new
		' count is set; drawing stays off while filling.
		grd.Rows.Count = 1
		grd.Select(-1, -1)
		grd.Rows.Count = colConts.Count + 1
		grd.Refresh()
		grd.Redraw = False
		Dim i As Integer
		Dim cont As clsContents
		For i = 1 To colConts.Count
			cont = colConts.Item(i)
			' UserData keeps the ID that PrintList later reads back as TopicNo.
			grd.Rows(i).UserData = cont.ContID
			grd.SetData(i, 0, cont.Field_Vol)
			grd.SetData(i, 1, cont.Field_PubDate)
			grd.SetData(i, 2, cont.Field_SpecialVol)
			grd.SetData(i, 3, cont.Field_Category)
			grd.SetData(i, 4, cont.Field_Genre)
			grd.SetData(i, 5, cont.Field_Page)
			grd.SetData(i, 6, cont.Field_Title)
			grd.SetData(i, 7, cont.Field_Author)
			grd.SetData(i, 8, cont.Field_Disc)
			If HasSortFields Then
				grd.SetData(i, 9, cont.SortKey_Vol)
				grd.SetData(i, 10, cont.SortKey_PubDate)
				grd.SetData(i, 11, cont.SortKey_SpecialVol)
				grd.SetData(i, 12, cont.SortKey_Category)
				grd.SetData(i, 13, cont.SortKey_Genre)
				' Column 14 takes Field_Page itself rather than a SortKey_ value.
				grd.SetData(i, 14, cont.Field_Page)
				grd.SetData(i, 15, cont.SortKey_Title)
				grd.SetData(i, 16, cont.SortKey_Author)
				grd.SetData(i, 17, cont.SortKey_Disc)
			End If
			' Rows whose content reports ImageAvailable get a pale yellow back colour.
			If cont.ImageAvailable = True Then
				DemoSetNonImageContStyle(grd, i)
			End If
		Next
		grd.Redraw = True
		' Selects the first data row, where there is one.
		If colConts.Count > 0 Then grd.Select(1, 0)

	End Sub

	Private Sub DemoSetNonImageContStyle(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer)

		Dim cs As C1.Win.C1FlexGrid.CellStyle
		cs = grd.Styles.Add("HasImage")
		cs.BackColor = Color.FromArgb(255, 255, 192)
		grd.Rows(row).Style = cs

	End Sub

End Class
