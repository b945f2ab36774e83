' Lists table-of-contents entries in a grid, sorts them by header click, and moves the image form
' to an entry's page. SetContents keeps the collection, which the code looks up by each row's
' UserData key, and resets every column's sort direction to ascending. Selecting a row enables the
' show-image button only for entries with an image, and a double-click or that button calls
' ShowImage. Window bounds and column widths are read from saved settings on load and written back
' on close.
Option Explicit On

Public Class frmContents

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#Region "定数"
    ''' <summary>
    ''' Pipe-separated widths for the nine grid columns, used only when no saved value exists.
    ''' </summary>
    Private Const CONT_COLS_WIDTH_DEFAULT As String = "74|106|62|36|62|40|190|140|34"
#End Region

#Region "ローカル変数"
    Private mcolConts As Collection
    ''' <summary>
    ''' One sort direction per column 0 to 8; each header click sorts by the stored direction and
    ''' then flips it.
    ''' </summary>
    Private mintContSortOrder(8) As Integer
    ''' <summary>
    ''' Set by MouseDown so that DoubleClick reacts only to left-button double clicks.
    ''' </summary>
    Private mbMouseButtonLeft As Boolean = False
#End Region

    Public Sub Initialize()
        gobjGrid.InitializeGridOnContents(grdContents)
    End Sub


    ''' <summary>
    ''' Row UserData must equal the keys of colContents, because ShowImage and SelChange look
    ''' entries up by that key.
    ''' </summary>
    Public Sub SetContents(ByVal colContents As Collection)
        mcolConts = colContents
        'グリッドに本文目次の内容を表示
        gobjGrid.ShowContsOnContents(grdContents, mcolConts)
        Dim intCnt As Integer
        '本文目次の内容を昇順表示するように設定
        For intCnt = 0 To 8
            mintContSortOrder(intCnt) = FlexGridSortOrder.Asc
        Next

    End Sub

    Private Sub frmContents_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intLeft As Integer
        Dim intTop As Integer
        Dim intWidth As Integer
        Dim intHeight As Integer

        intLeft = GetRegValueInt("ContDialogLeft", 0)
        intTop = GetRegValueInt("ContDialogTop", 0)
        ' A saved value of 0, or no saved value, centres the dialog over ImageForm. For example,
        ' ImageForm Left 100 and Width 1000 with a dialog width of 778 gives 100 + 111 = 211.
        If intLeft = 0 Then
            intLeft = (CInt(ImageForm.Left + (ImageForm.Width - Me.Width) / 2))
        End If
        If intTop = 0 Then
            intTop = (CInt(ImageForm.Top + (ImageForm.Height - Me.Height) / 2))
        End If
        intWidth = GetRegValueInt("ContDialogWidth", 778)
        intHeight = GetRegValueInt("ContDialogHeight", 458)
        Me.Location = New System.Drawing.Point(intLeft, intTop)
        Me.Size = New System.Drawing.Size(intWidth, intHeight)

        Dim strColsWidth As String

        'グリッドの列の幅を取得
        strColsWidth = GetRegValueString("ContColsWidth", CONT_COLS_WIDTH_DEFAULT)
        SetGridColsWidth(grdContents, strColsWidth, 1.0F)
        ' Column 8 is forced to 30 whatever width was saved.
        grdContents.Cols(8).Width = 30
        SetView(gobjViewSetting)
    End Sub

    Private Sub frmContents_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        CommandPanel.Left = (CInt((Me.Width - CommandPanel.Width) / 2))
    End Sub


    Private Sub frmContents_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Bounds are not saved while minimized because they are then not the usable window
        ' geometry. Column widths are saved in every case.
        If Not Me.WindowState = FormWindowState.Minimized Then
            SaveRegValueInt("ContDialogLeft", Me.Left)
            SaveRegValueInt("ContDialogTop", Me.Top)
            SaveRegValueInt("ContDialogWidth", Me.Width)
            SaveRegValueInt("ContDialogHeight", Me.Height)
        End If
        '本文目次のグリッドの列の幅を保存
        SaveRegValueString("ContColsWidth", GetGridColsWidth(grdContents, 1.0F))
    End Sub

    Private Sub btnViewSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewSetting.Click
        Dim frmTmp As New frmContViewSetting

        ' Visibility is reapplied from the shared gobjViewSetting only when the dialog returns OK.
        If frmTmp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            SetView(gobjViewSetting)
        End If
        frmTmp.Dispose()
    End Sub

    Private Sub btnShowImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowImage.Click
        Call ShowImage()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub grdContents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContents.DoubleClick
        If Not mbMouseButtonLeft Then
            Exit Sub
        End If

        ' MouseRow 0 is the header row and negative values lie outside the cells, so only data
        ' rows open an image.
        If grdContents.MouseRow < 1 Then
            Exit Sub
        End If

        If grdContents.MouseCol < 0 Then
            Exit Sub
        End If

        Call ShowImage()
    End Sub

    Private Sub grdContents_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdContents.BeforeSort
        Dim intCnt As Integer
        Dim strTmp As String

        ' Columns 0, 1, 2 and 8 never sort. Setting e.Cancel at the end always suppresses the
        ' grid's built-in sort, so only this code reorders rows.
        If IsSortableCol(e.Col) Then
            ' Remembers the selected row's key so that the same entry can be reselected after the
            ' rows move.
            If grdContents.Row > 0 Then strTmp = CStr(grdContents.Rows(grdContents.Row).UserData)
            If (mintContSortOrder(e.Col) = FlexGridSortOrder.Asc) Then
                '本文目次のグリッドを昇順にソート
                grdContents.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, e.Col)
                mintContSortOrder(e.Col) = FlexGridSortOrder.Desc
            Else
                '本文目次のグリッドを降順にソート
                grdContents.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, e.Col)
                mintContSortOrder(e.Col) = FlexGridSortOrder.Asc
            End If

            ' Scans the data rows from 1 for the remembered key and selects the first match.
            For intCnt = 1 To grdContents.Rows.Count - 1
                If grdContents.Rows(intCnt).UserData = strTmp Then
                    grdContents.Select(intCnt, 0, True)
                    Exit For
                End If
            Next
        End If
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Returns True for any column not in the excluded list.
    ''' </summary>
    Private Function IsSortableCol(ByVal col As Integer) As Boolean
        Dim arrCol() As Integer = {0, 1, 2, 8}
        Dim intCnt As Integer

        For intCnt = 0 To arrCol.Length - 1
            If col = arrCol(intCnt) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub grdContents_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdContents.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mbMouseButtonLeft = True
        Else
            mbMouseButtonLeft = False
        End If
    End Sub

    Private Sub SetView(ByVal objViewSetting As clsViewSetting)

        With grdContents
            .Cols(0).Visible = objViewSetting.ContDialogViewItems(0)
            .Cols(1).Visible = objViewSetting.ContDialogViewItems(1)
            .Cols(2).Visible = objViewSetting.ContDialogViewItems(2)
            .Cols(3).Visible = objViewSetting.ContDialogViewItems(3)
            .Cols(4).Visible = objViewSetting.ContDialogViewItems(4)
            .Cols(5).Visible = objViewSetting.ContDialogViewItems(5)
            .Cols(6).Visible = objViewSetting.ContDialogViewItems(6)
            .Cols(7).Visible = objViewSetting.ContDialogViewItems(7)
            .Cols(8).Visible = objViewSetting.ContDialogViewItems(8)
        End With
    End Sub

    ''' <summary>
    ''' Returns 1 without doing anything when no data row is selected, a slide show is running or
    ''' the entry has no image. It returns 0 after the image form is moved to the page.
    ''' </summary>
    Private Function ShowImage() As Integer
        Dim objConts As clsContents
        Dim objPage As clsPage

        If grdContents.Row < 1 Then
            Return 1
        End If

        If ImageForm.SlideShowRunning Then
            Return 1
        End If

        ' The entry is found through the selected row's UserData key in the stored collection.
        objConts = CType(mcolConts.Item(grdContents.Rows(grdContents.Row).UserData), clsContents)
        If Not objConts.ImageAvailable Then
            Return 1
        End If

        ' The wait cursor covers the page fetch and the image change.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        objPage = Everest.GetPage(objConts.PageTopicNo)
        ImageForm.SetPage(objPage.ImageNoNumeric)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Return 0
    End Function

    Private Sub grdContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContents.Click

    End Sub

    Private Sub grdContents_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContents.SelChange
        Dim objConts As clsContents
        Dim strTmp As String

        ' If the key is missing from the collection, the lookup raises an error. Execution then
        ' resumes with objConts still Nothing, so the button is disabled.
        On Error Resume Next
        If grdContents.Row < 1 Then
            btnShowImage.Enabled = False
            Exit Sub
        End If

        strTmp = CStr(grdContents.Rows(grdContents.Row).UserData)
        ' An empty key leaves the button in its previous state.
        If strTmp.Length > 0 Then
            objConts = CType(mcolConts.Item(strTmp), clsContents)
            If objConts IsNot Nothing AndAlso objConts.ImageAvailable Then
                btnShowImage.Enabled = True
            Else
                btnShowImage.Enabled = False
            End If
        End If
    End Sub
End Class
