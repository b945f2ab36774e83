' Shows the saved search history in a grid and lets the user pick one entry whose image should be
' opened. The owner calls Initialize to fill the grid, shows the form, and after it closes reads
' ShowImageRequested and SelectedCont, which are set only by the Show Image path before closing.
' Column widths are restored from the HisColsWidth registry value on load and written back on
' close. Header clicks go to a custom sort that alternates direction per column and keeps the same
' history entry selected.
Option Strict Off
Option Explicit On

Public Class frmSearchHistory
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Nine pipe-separated widths, passed as the fallback when the HisColsWidth value is read at
    ''' load.
    ''' </summary>
    Private Const COLS_WIDTH_DEFAULT As String = "74|106|62|36|62|40|190|140|34"

    ''' <summary>
    ''' One sort direction per clickable column, indexes 0 to 8; an entry flips after each sort on
    ''' its column, so the next click reverses the order.
    ''' </summary>
    Private mintContSortOrder(8) As Integer
    ''' <summary>
    ''' Set by MouseDown so that DoubleClick can ignore double-clicks made with any other button.
    ''' </summary>
    Private mbMouseButtonLeft As Boolean = False
    ''' <summary>
    ''' Stays False unless Show Image finds an image file; the Close button clears it again.
    ''' </summary>
    Private mbShowImageRequested As Boolean = False
    Private mobjSelectedCont As clsContents

    Public ReadOnly Property ShowImageRequested() As Boolean
        Get
            Return mbShowImageRequested
        End Get
    End Property
    Public ReadOnly Property SelectedCont() As clsContents
        Get
            Return mobjSelectedCont
        End Get
    End Property

    Public Sub Initialize()
        grdSearchHistory.Dock = System.Windows.Forms.DockStyle.Fill '表示位置が直ぐ変わると見苦しいので
        lblMessage.Text = ""

        '並び順配列初期化
        Dim I As Integer
        ' Every column starts ascending, so the first header click on any column sorts ascending.
        For I = 0 To mintContSortOrder.Length - 1
            mintContSortOrder(I) = FlexGridSortOrder.Asc
        Next

        ''■グリッドの初期化
        gobjGrid.InitializeGridOnSearchHistory(grdSearchHistory)

        '■検索履歴をコンテンツグリッドに表示
        If SearchHistory.Items.Count > 0 Then
            ' With history present the grid is shown and the empty-list message hidden; with none,
            ' the reverse.
            grdSearchHistory.Visible = True
            lblMessage.Visible = False

            '■各コンテンツをグリッドに表示
            gobjGrid.ShowContsOnSearchHistory(grdSearchHistory, SearchHistory)
            For I = 0 To 8
                mintContSortOrder(I) = FlexGridSortOrder.Asc
            Next
        Else
            grdSearchHistory.Visible = False
            lblMessage.Visible = True
        End If
    End Sub

    Private Sub frmSearchHistory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strColsWidth As String

        strColsWidth = GetRegValueString("HisColsWidth", COLS_WIDTH_DEFAULT)
        SetGridColsWidth(grdSearchHistory, strColsWidth, 1)

        ' Column 8 is forced to 30 after the saved widths are applied, so a stored width for it
        ' never takes effect.
        grdSearchHistory.Cols(8).Width = 30
    End Sub

    Private Sub frmSearchHistory_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Widths are saved whichever button closed the form, so the next Load restores them.
        SaveRegValueString("HisColsWidth", GetGridColsWidth(grdSearchHistory, 1))
    End Sub

    Private Sub btnShowImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnShowImage.Click
        Dim strImageFile As String

        ' While a slide show is running in the image window, the request is refused and this form
        ' stays open.
        If Not ImageForm Is Nothing Then
            If ImageForm.SlideShowRunning = True Then
                MsgBox("スライドショーが実行中です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "開く")
                Exit Sub
            End If
        End If

        Dim objCont As clsContents
        Dim objHisItem As clsSearchHistoryItem
        Dim objVol As clsVolume = Nothing
        Dim strUserData As String

        ' Row 0 holds no history entry, so nothing happens without a selected data row.
        If grdSearchHistory.Row < 1 Then
            Exit Sub
        End If

        ' Each row's UserData is the key of its item in SearchHistory.Items, which leads to the
        ' contents and, through VolID, to its volume.
        strUserData = CStr(grdSearchHistory.Rows(grdSearchHistory.Row).UserData)
        objHisItem = SearchHistory.Items(strUserData)
        objCont = objHisItem.Cont

        objVol = gcolAllVols(objCont.VolID)
        '表示する画像ファイルを取得
        strImageFile = gobjImageLoc.GetImageFile(objVol)
        ' With no image file found the form stays open and the request flag stays unset.
        If strImageFile.Length = 0 Then
            Exit Sub
        End If

        ' Both values are set before closing so the owner can read them once the form has closed.
        mbShowImageRequested = True
        mobjSelectedCont = objCont
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' Only the flag is cleared, so the owner sees the close as no request.
        mbShowImageRequested = False
        Me.Close()
    End Sub

    Private Sub grdSearchHistory_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdSearchHistory.DoubleClick
        ' Acts only when the last press was the left button and it lands on a data row and a real
        ' column; it then runs the full Show Image path with its slide-show and image checks.
        If Not mbMouseButtonLeft Then
            Exit Sub
        End If

        If grdSearchHistory.MouseRow < 1 Then
            Exit Sub
        End If

        If grdSearchHistory.MouseCol < 0 Then
            Exit Sub
        End If

        btnShowImage.PerformClick()
    End Sub

    'グリッドのソートイベント
    Private Sub grdSearchHistory_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdSearchHistory.BeforeSort
        Dim strRowKey As String
        Dim I As Integer

        ' A click on the ImageFileOK column does no sorting at all, because e.Cancel is still set
        ' below.
        If e.Col <> C1FlexGrid_COL_SEARCH_HIS.ImageFileOK Then
            'イメージファイルOKフラグ列以外をソート(イメージファイル有時と無時を分ける)
            If grdSearchHistory.Row > 0 Then strRowKey = CStr(grdSearchHistory.Rows(grdSearchHistory.Row).UserData)
            ' The sort uses the column nine places right of the clicked one: a first click on
            ' column 2 sorts ascending on column 11 and stores Desc, so the next click on column 2
            ' sorts descending.
            If mintContSortOrder(e.Col) = FlexGridSortOrder.Asc Then
                grdSearchHistory.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, e.Col + 9)
                mintContSortOrder(e.Col) = FlexGridSortOrder.Desc
            Else
                grdSearchHistory.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, e.Col + 9)
                mintContSortOrder(e.Col) = FlexGridSortOrder.Asc
            End If

            'グリッド上の選択行を設定
            For I = 1 To grdSearchHistory.Rows.Count - 1
                If grdSearchHistory.Rows(I).UserData = strRowKey Then
                    grdSearchHistory.Select(I, C1FlexGrid_COL_SEARCH_HIS.Intent, True)
                    Exit For
                End If
            Next
        End If

        ' Cancelling stops the grid's own sort for every column, ImageFileOK included.
        e.Cancel = True 'デフォルトのソートメソッドは使わない

    End Sub

    Private Sub grdSearchHistory_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles grdSearchHistory.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
            mbMouseButtonLeft = True
        Else
            mbMouseButtonLeft = False
        End If
    End Sub
End Class
