''' <summary>
''' Hosts three docked panels (a search form, a result list and a contents list) and routes their
''' events into searches, image display and the view-settings dialog. Load runs application
''' initialization, sets up the panels with the shared grid and view settings, and restores their
''' column widths from saved values before closing the splash. Closing saves those widths and calls
''' ExitApp. A search swaps the search panel for the result panel and the back button swaps them
''' again, so one of the two is visible at a time. Image requests from either list end in ShowImage,
''' which reuses a single image form.
''' </summary>
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#Region " Member Variables "
    ''' <summary>
    ''' Number of seconds that Load keeps pumping messages, counted from SplashStartTime, before it
    ''' closes the splash.
    ''' </summary>
    Private Const SPLASH_DISPLAY_TIME As Integer = 3

#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Returns the window to the state Load leaves: the first tab, with the search panel shown and
    ''' focused.
    ''' </summary>
    Public Sub SetInitialState()
        Me.MainTabControl.SelectedIndex = 0
        Me.ctlSearch.Visible = True
        Me.ctlSearchResult.Visible = False
        Me.ctlSearch.Focus()
    End Sub
#End Region

#Region " Event Handlers "

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intInitErr As Integer
        Dim ts As System.TimeSpan

        ' A non-zero result skips all panel setup and the splash wait. The splash is still closed,
        ' and then the form closes itself.
        intInitErr = InitializeApp()

        Me.Size = New System.Drawing.Size(1024, 740)
        If intInitErr = 0 Then
            Me.ctlSearch.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ctlSearch.AdjustControls()
            ctlSearch.Initialize()

            Me.ctlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ctlSearchResult.AdjustControls()
            ctlSearchResult.Initialize(gobjGrid)
            Me.ctlSearchResult.SetContentsGridColsWidth(GetRegValueString("MainResultColsWidth", ""))
            Me.ctlSearchResult.SetView(gobjViewSetting)

            Me.ctlContents.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ctlContents.AdjustControls()
            ctlContents.Initialize(gobjGrid)
            Me.ctlContents.SetContentsGridColsWidth(GetRegValueString("MainContsColsWidth", ""))
            Me.ctlContents.SetView(gobjViewSetting)

            Me.ctlSearch.Visible = True
            Me.ctlSearchResult.Visible = False

            ' Loops, calling DoEvents so the UI stays responsive, until the Seconds component of
            ' the time since SplashStartTime reaches SPLASH_DISPLAY_TIME.
            Do While True
                ts = Now.Subtract(SplashStartTime)
                If ts.Seconds >= SPLASH_DISPLAY_TIME Then Exit Do
                Application.DoEvents()
            Loop
        End If

        SplashForm.Close()
        SplashForm.Dispose()

        If intInitErr <> 0 Then
            Me.Close()
        End If
    End Sub
    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Saves the widths under the same keys Load reads them from, so the next start restores
        ' them, and does this before ExitApp runs.
        SaveRegValueString("MainResultColsWidth", Me.ctlSearchResult.GetContentsGridColsWidth())
        SaveRegValueString("MainContsColsWidth", Me.ctlContents.GetContentsGridColsWidth())
        ExitApp()
    End Sub

    Private Sub ctlContents_ShowImageRequest(ByVal VolID As String, ByVal PageNo As Integer) Handles ctlContents.ShowImageRequest
        ' Ignores requests with an empty volume ID or a page number of zero or less.
        If VolID.Length > 0 And PageNo > 0 Then
            ShowImage(VolID, PageNo)
        End If
    End Sub
    Private Sub ctlContents_SettingButtonClicked() Handles ctlContents.SettingButtonClicked
        ShowSetting()
    End Sub
    Private Sub ctlContents_UserMemoButtonClicked() Handles ctlContents.UserMemoButtonClicked
        ShowUserMemo()
    End Sub

    Private Sub ctlSearch_SearchExec(ByVal objCriteria As clsCriteria) Handles ctlSearch.SearchExec
        ' Criteria with characters the search cannot use are rejected before the cursor changes,
        ' so there is nothing to restore.
        If objCriteria.IncludeUnicodeChar() Then
            MsgBox("検索に使用できない文字が入力されています。", MsgBoxStyle.Exclamation, "フリーワード検索")
            Return
        End If

        ' The wait cursor is reset after both the no-result and the result path.
        Me.Cursor = Cursors.WaitCursor
        Dim intTopicNos() As Integer

        intTopicNos = Everest.GetContTopicNoArrayByFreeWordsDemo(objCriteria)

        If intTopicNos.Length = 0 Then
            MsgBox("条件を満たす検索結果はありません。", MsgBoxStyle.Exclamation, "フリーワード検索")
        Else
            Me.ctlSearchResult.SetSearchResult(intTopicNos, objCriteria)
            Me.ctlSearch.Visible = False
            Me.ctlSearchResult.Visible = True
            Me.ctlSearchResult.Focus()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ctlSearch_SettingButtonClicked() Handles ctlSearch.SettingButtonClicked
        ShowSetting()
    End Sub
    Private Sub ctlSearch_UserMemoButtonClicked() Handles ctlSearch.UserMemoButtonClicked
        ShowUserMemo()
    End Sub
    Private Sub ctlSearch_SearchHistoryButtonClicked() Handles ctlSearch.SearchHistoryButtonClicked
        ShowSearchHistory()
    End Sub

    Private Sub ctlSearchResult_ShowImageRequest(ByVal objCont As clsContents) Handles ctlSearchResult.ShowImageRequest
        Dim objPage As clsPage
        ' Result rows carry their page's topic number, and that page's numeric image number
        ' becomes the page passed to ShowImage.
        objPage = Everest.GetPage(objCont.PageTopicNo)
        ShowImage(objCont.VolID, objPage.ImageNoNumeric)
    End Sub
    Private Sub ctlSearchResult_SettingButtonClicked() Handles ctlSearchResult.SettingButtonClicked
        ShowSetting()
    End Sub
    Private Sub ctlSearchResult_UserMemoButtonClicked() Handles ctlSearchResult.UserMemoButtonClicked
        ShowUserMemo()
    End Sub
    Private Sub ctlSearchResult_BackToSearchButtonClicked() Handles ctlSearchResult.BackToSearchButtonClicked
        Me.ctlSearch.Visible = True
        Me.ctlSearchResult.Visible = False
        Me.ctlSearch.Focus()
    End Sub

    Private Sub btnExitApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitApp.Click
        Me.Close()
    End Sub
#End Region

#Region " Private Methods "
    Private Sub ShowSetting()
        Dim frmSetting As New frmViewSetting

        ' Both lists are refreshed from gobjViewSetting only on OK. The dialog is disposed either
        ' way.
        If frmSetting.ShowDialog(Me) = DialogResult.OK Then
            Me.ctlSearchResult.SetView(gobjViewSetting)
            Me.ctlContents.SetView(gobjViewSetting)
        End If

        frmSetting.Dispose()
    End Sub
    Private Sub ShowUserMemo()
        MsgBox("体験版につき使用できません。", MsgBoxStyle.Exclamation, "しおり")
    End Sub
    Private Sub ShowSearchHistory()
        MsgBox("体験版につき使用できません。", MsgBoxStyle.Exclamation, "検索履歴")
    End Sub

    ''' <summary>
    ''' Returns 0 when the image form shows the page. Returns 1 when there is no image file for the
    ''' volume, a slide show is running, no page passes the first-page check, or the form's
    ''' ShowImage fails.
    ''' </summary>
    Private Function ShowImage(ByVal VolID As String, ByVal PageNo As Integer) As Integer
        Dim objVol As clsVolume
        Dim intRtn As Integer

        objVol = CType(gcolAllVols.Item(VolID), clsVolume)

        Dim strImageFile As String = gobjImageLoc.GetImageFile(objVol)
        If strImageFile.Length = 0 Then Return 1
        Me.Cursor = Cursors.WaitCursor

        ' 画像フォーム
        If ImageForm Is Nothing OrElse ImageForm.IsDisposed Then
            ' Creates and initializes a new image form only when none exists or the old one was
            ' closed; otherwise the open form is reused.
            ImageForm = New frmImage
            ImageForm.Initialize()
        End If
        If ImageForm.SlideShowRunning Then
            MsgBox("スライドショーが実行中です。", MsgBoxStyle.Exclamation, "本文表示")
            Me.Cursor = Cursors.Default
            Return 1
        End If
        ' 初期表示ページの設定
        If PageNo = 1 Then
            ' Only page 1 is adjusted. For example, if pages 1 and 2 fail the length test and page
            ' 3 passes, PageNo becomes 3, and -1 means no page passed. Any other page number is
            ' used as given.
            PageNo = GetFirstPageInDemo(strImageFile, PageNo)
            If PageNo < 1 Then
                MsgBox("この号には体験版で閲覧できる画像はありません。", MsgBoxStyle.Exclamation, "本文表示")
                Me.Cursor = Cursors.Default
                Return 1
            End If
        End If
        intRtn = ImageForm.ShowImage(objVol, PageNo)
        Me.Cursor = Cursors.Default
        If intRtn = 0 Then
            ImageForm.Show()
            ImageForm.Focus()
            Return 0
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Loads the image file with the product key, scans indexes from InitPage to ImageCount, and
    ''' returns the first one whose length exceeds 1024. It returns -1 if none does, including when
    ''' InitPage is above ImageCount.
    ''' </summary>
    Private Function GetFirstPageInDemo(ByVal ImageFile As String, ByVal InitPage As Integer) As Integer

        Dim sdc As New clsScrambledImage
        sdc.SetProductKey(PRODUCT_KEY)
        sdc.SetScrambledImage(ImageFile)
        Dim i As Integer
        For i = InitPage To sdc.ImageCount
            If sdc.GetImageFileLen(i) > 1024 Then
                Return i
            End If
        Next
        Return -1
    End Function
#End Region

End Class
