''' <summary>
''' Collects the TopicNo held in each grid row's UserData, once for all data rows and once for the
''' selected rows, and hands both arrays with the contents to a modal frmPrintList, unless no
''' printer is installed.
''' </summary>
Public Class PrintList
	Public Shared Sub PrintGridData(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal colConts As Collection)

		If Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
			MsgBox("お使いのパソコンにはプリンタがありません。", MsgBoxStyle.Exclamation, "印刷")
			Exit Sub
		End If

		'全ページのTopicNo
		Dim strTopicNos(grd.Rows.Count - 2) As String
		Dim i As Integer
		' Index i holds data row i + 1.
		For i = 0 To grd.Rows.Count - 2
			strTopicNos(i) = grd.Rows(i + 1).UserData
		Next
		'選択行のTopicNo
		Dim TopicNos_Selected As String() = New String() {}
		If grd.Rows.Selected.Count > 0 Then
			ReDim TopicNos_Selected(grd.Rows.Selected.Count - 1)
			For i = 0 To grd.Rows.Selected.Count - 1
				TopicNos_Selected(i) = grd.Rows.Selected.Item(i).UserData
			Next
		End If

		Dim frm As New frmPrintList
		frm.Initialize()
		frm.SetContents(colConts, strTopicNos, TopicNos_Selected)
		frm.ShowDialog(MainForm)
		frm.Dispose()

	End Sub

End Class
