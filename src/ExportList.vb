' Saves a grid's data rows as tab-separated text to a file picked in a save dialog, showing a wait
' cursor on MainForm while writing.
Imports System.IO
Public Class ExportList
	Public Shared Sub ExportGridData(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)

		Dim dlg As New SaveFileDialog
		dlg.Title = "ファイル出力"
		dlg.OverwritePrompt = True
		dlg.Filter = "タブ区切りテキスト(*.TSV)|*.TSV|すべてのファイル(*.*)|*.*"
		If dlg.ShowDialog() <> DialogResult.OK Then
			Exit Sub
		End If
		MainForm.Cursor = Cursors.WaitCursor
		Export(grd, dlg.FileName)
		MainForm.Cursor = Cursors.Default

		MsgBox("データ保存が完了しました。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "ファイル出力")

	End Sub

	Private Shared Sub Export(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dest As String)
		' An existing file is truncated and rewritten in the system code page.
		Dim stm As New System.IO.FileStream(dest, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.ReadWrite)
		Dim wr As New System.IO.StreamWriter(stm, System.Text.Encoding.Default)
		Dim ln As String
		Dim row As Integer, col As Integer
		' Row 0, the caption row, is skipped.
		For row = 1 To grd.Rows.Count - 1
			' Column 0 is always written; later columns only when visible, which drops hidden sort
			' columns.
			ln = grd.Item(row, 0)
			For col = 1 To grd.Cols.Count - 1
				If grd.Cols(col).Visible = True Then
					ln = ln & ControlChars.Tab & grd.Item(row, col)
				End If
			Next
			wr.WriteLine(ln)
		Next

		wr.Close()
	End Sub

End Class
