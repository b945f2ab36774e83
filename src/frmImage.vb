' Shows the pages of one volume's scrambled image file one page at a time, with zoom, pan,
' rotation, a timed slide show, and page and volume navigation limited to the pages and volumes
' the demo allows. Initialize must run before ShowImage, because it fills the volume combo and
' mintDemoVolArray from gcolAllVols and creates mobjScrambledImage. ShowImage calls SetVolume,
' which opens the volume's file, builds mintDemoKomaArray from pages whose stored length exceeds
' 1024 bytes, and then calls ShowPage. ShowPage decodes the page bytes into ledImage and keeps the
' user's scale, centre point and rotation. Navigation converts between page numbers and positions
' in mintDemoKomaArray, while SetCommandEnabled and ShowCurZoom keep the controls in step with the
' viewer.
Imports Leadtools.WinForms
Imports Leadtools.ImageProcessing
Imports Leadtools.Codecs
Imports Leadtools

Public Class frmImage

    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region "モジュール変数"
    ''' <summary>
    ''' Volume whose image file is open. SetVolume assigns it, and ShowPage reads it to find the
    ''' file again and to work out each page's topic number. It stays Nothing until the first
    ''' SetVolume call gets past its file checks.
    ''' </summary>
    Private mobjCurVol As clsVolume '現在の巻を表す内部変数
    ''' <summary>
    ''' Created once in Initialize and reused for every volume. It holds the open volume's image
    ''' file and supplies the page count, each page's stored length and each page's bytes, so
    ''' ShowPage, IsAvailablePage and GetDemoKoma all depend on Initialize having run first.
    ''' </summary>
    Private mobjScrambledImage As clsScrambledImage
    ''' <summary>
    ''' 1-based page number last passed to ShowPage. SetVolume resets it to 0 before the first page
    ''' of a new volume is shown, so no real page matches it until ShowPage runs.
    ''' </summary>
    Private mintPage As Integer = 0 '現在の表示コマ順番

    ''' <summary>
    ''' The mode chosen through the mouse radio buttons. The slide show copies it into
    ''' meMouseModeBackup when it starts, and the stop handler puts it back afterwards.
    ''' </summary>
    Private meMouseMode As enumMouseMode = enumMouseMode.PAN
    Private meMouseModeBackup As enumMouseMode = enumMouseMode.PAN
    ''' <summary>
    ''' Set on MouseDown in the zoom modes to the click's offset inside the drawn image at the old
    ''' scale. MouseUp rescales it and converts it back to control coordinates for CenterAtPoint.
    ''' </summary>
    Private mMousePoint As Point  'マウスクリック位置

    ''' <summary>
    ''' True from the slide show start until the stop handler or the last tick. While it is set,
    ''' ShowPage leaves the controls disabled instead of toggling them around each page load.
    ''' </summary>
    Private mbSlideShowRunning As Boolean = False
#End Region '"モジュール変数"

#Region "定数"
    ''' <summary>
    ''' SetMouseMode maps ZOOM_IN, ZOOM_OUT, PAN and ZOOM_TO_AREA to viewer modes and cursors. For
    ''' any other value it only stores the mode.
    ''' </summary>
    Private Enum enumMouseMode
        ZOOM_IN = 0
        ZOOM_OUT = 1
        PAN = 2
        ZOOM_TO_AREA = 3
        SLIDE_SHOW = 4 ' スライドショー中
    End Enum '"定数"

    'マウス操作による画像拡大率（縮小率）
    Private Const ZOOM_FACTOR As Single = 0.1F
    'マウス操作による画像拡大率の制限値
    Private Const ZOOM_MAX As Single = 4.0F
    'マウス操作による画像縮小率の制限値
    Private Const ZOOM_MIN As Single = 0.01F

#End Region

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :現在表示中の画像を回転する場合、画像の現在の回転度を保存します。
'          :画像の向きを元に戻す（FitWindow）場合、この変数を０に戻し、
'          :画像を現在の回転度と逆方向に回転して、向きを戻します。
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' The rotate buttons keep this value at 0, 90, 180 or 270. ShowPage applies it again to every
    ''' newly loaded page, and FitWindow undoes it and resets it to 0.
    ''' </summary>
    Private mintRotDegree As Integer = 0

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :LEADTOOLS のコーデックフォルダ
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Set by Initialize to an ImageFilter folder under the application's startup folder. ShowPage
    ''' assigns it to RasterCodecs.CodecsPath before every page load, so Initialize must run before
    ''' the first load.
    ''' </summary>
    Private mstrLeadToolsImageFilter As String = ""

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :内容も読み物用ダイアログへの参照
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Created on demand by btnShowContents_Click. It is closed and disposed when SetVolume opens
    ''' another volume and when this form closes. The button handler also checks IsDisposed, because
    ''' the user can close the dialog on their own.
    ''' </summary>
    Private mdlgCont As frmContents

    '閲覧可能なコマ配列
#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :体験版における閲覧可能なコマ順番番号
'          :1以上の値が格納されている場合閲覧可能
'          :値が格納されていない場合（要素数=0）はにはデモコマなし
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Ascending 1-based page numbers that may be viewed, rebuilt by SetVolume through GetDemoKoma.
    ''' A position in this array matches the same position in cmbPage.Items. For example, if the
    ''' stored lengths exceed 1024 only for pages 1, 2 and 4, the array is {1, 2, 4} and cmbPage
    ''' lists "1", "2", "4".
    ''' </summary>
    Private mintDemoKomaArray() As Integer = New Integer() {}

    '閲覧可能な巻（VOL）
#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :体験版における閲覧可能な巻のインデックス
'          :１以上の値が格納されている場合閲覧可能
'          :値が格納されていない場合（要素数=0）はデモ巻なし

'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' 1-based gcolAllVols indexes of the volumes listed in cmbVol, in the same order.
    ''' cmbVol.SelectedIndex i therefore means gcolAllVols.Item(mintDemoVolArray(i)).
    ''' </summary>
    Private mintDemoVolArray() As Integer = New Integer() {}

#Region "プロパティ（スライドショー状態の参照）"
#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :スライドショーが動作中ならTrue、それ以外はFalseを返します
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    Public ReadOnly Property SlideShowRunning() As Boolean
        Get
            Return mbSlideShowRunning
        End Get
    End Property


#End Region
#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :画像の表示
'補足説明  :新たな巻（ボリュームオブジェクト）を表示します
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Returns 1 when SetVolume cannot find or open the volume's file, and in that case leaves the
    ''' window state alone. Otherwise it restores the form from minimized, moves focus to the viewer
    ''' so keyboard input goes to the image, and returns 0.
    ''' </summary>
    Public Function ShowImage(ByVal objVol As clsVolume, ByVal InitialPage As Integer) As Integer

        If Me.SetVolume(objVol, InitialPage) <> 0 Then
            'エラー
            Return 1
        End If
        If Me.Visible = True AndAlso Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        '画像をフォーカスさせる。
        ledImage.Focus()
        Return 0
    End Function

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :指定されたコマへのジャンプ。
'補足説明  :2.4 内容も読み物スタイルパネルにおけるコマリンクはこの関数を使う為
'         :追加エラーチェックを行わず、ジャンプ可能なコマに直接ジャンプする。
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' ShowPage rejects only page numbers outside 1 to ImageCount and does not check
    ''' mintDemoKomaArray. A page that is not in that array can therefore be shown, and cmbPage then
    ''' gets SelectedIndex -1. ShowPage's return value is not used here.
    ''' </summary>
    Public Sub SetPage(ByVal Page As Integer)

        Me.ShowPage(Page)

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :コントロールの初期化
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Must be called once before ShowImage. It sets up the zoom presets, the volume list and its
    ''' index map, the viewer's initial fit-to-window state and the scrambled image reader that
    ''' every later page load uses.
    ''' </summary>
    Public Sub Initialize()

        'ImagePanel のドッキング
        ImagePanel.Dock = DockStyle.Fill

        '倍率のコンボボックスに値を追加する。
        cmbZoom.Items.Add("25%")
        cmbZoom.Items.Add("50%")
        cmbZoom.Items.Add("75%")
        cmbZoom.Items.Add("100%")
        cmbZoom.Items.Add("125%")
        cmbZoom.Items.Add("150%")
        cmbZoom.Items.Add("200%")
        ' Left empty until ShowCurZoom writes the real scale after a page is shown.
        cmbZoom.Text = ""

        'スライドショーのコントロールの初期化
        Me.btnStopSlideShow.Location = Me.btnSlideShow.Location
        Me.btnStopSlideShow.Visible = False

        ' 巻ジャンプ用コンボボックスの初期化
        Dim intIndex As Integer
        Dim objVol As clsVolume
        Dim iDemoVolCount As Integer = 0

        ' ReDim with -1 gives an empty array (UBound -1), so a repeated Initialize starts afresh
        ' and the loop below can grow the array one element at a time with ReDim Preserve.
        ReDim mintDemoVolArray(-1)

        ' gcolAllVols is walked from index 1, and each listed volume's index is stored so handlers
        ' can fetch it again with gcolAllVols.Item. The volume with VolID "000194" is added to
        ' neither the combo nor the array, so both stay aligned. For example, if four volumes
        ' exist and the second is skipped, cmbVol has three entries and the array is {1, 3, 4}.
        For intIndex = 1 To gcolAllVols.Count
            '巻オブジェクトを取得
            objVol = gcolAllVols.Item(intIndex)

            If objVol.VolID <> "000194" Then
                Me.cmbVol.Items.Add(objVol.VolCaption)
                iDemoVolCount += 1
                ReDim Preserve mintDemoVolArray(iDemoVolCount - 1)
                mintDemoVolArray(iDemoVolCount - 1) = intIndex
            End If
        Next

        ' コマージャンプのコンボボックスの初期化
        '  フォームロード直後は画像が表示されていない
        Me.lblCurPage.Text = ""

        'フォーム表示
        'フォーム表示時に画像が表示されていればアサート発生を防ぐため
        '先に ledImage のサイズモードとマウスモードを画像表示コントロール
        'ledimage に反映してから。
        '画像サイズをcontrolにフィットしてから表示する。
        ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Stretch
        ledImage.ScaleFactor = 1
        'マウスモード
        rbMousePan.Checked = True
        ' Setting Checked fires rbMousePan_CheckedChanged only if the check state actually
        ' changes. The direct call also sets PAN when the button was already checked.
        SetMouseMode(enumMouseMode.PAN)

        'サムネイルパネルのコントロールの初期化
        mobjScrambledImage = New clsScrambledImage
        ' The key must be set before any SetScrambledImage call, and that first happens in
        ' SetVolume.
        mobjScrambledImage.SetProductKey(PRODUCT_KEY)

        'JPEG縮小表示機能に必要 2001.04.03
        mstrLeadToolsImageFilter = IO.Path.Combine(Application.StartupPath, "ImageFilter")
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :フォームの大きさと位置の復元
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Restores the size saved by the Closed handler, read through GetRegValueInt with defaults of
    ''' 1024 x 740. It limits the size to the screen's working area and centres the form, then lays
    ''' out the controls.
    ''' </summary>
    Private Sub frmImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intSavedWidth As Integer
        Dim intSavedHeight As Integer
        Dim intWidth As Integer
        Dim intHeight As Integer
        Const DEFW As Integer = 1024
        Const DEFH As Integer = 740

        intSavedWidth = GetRegValueInt("ImageFormWidth", DEFW)
        intSavedHeight = GetRegValueInt("ImageFormHeight", DEFH)

        intWidth = Screen.GetWorkingArea(Me).Width
        intHeight = Screen.GetWorkingArea(Me).Height

        ' For example, with a working area 1280 wide and a saved width of 1024, the width is 1024
        ' and Left is (1280 - 1024) / 2 = 128. If the saved width is equal to or greater than the
        ' working width, the form takes the full width at Left 0. The height below follows the
        ' same rule.
        If intWidth > intSavedWidth Then
            Me.Width = intSavedWidth
            Me.Left = CInt((intWidth - intSavedWidth) / 2)
        Else
            Me.Width = intWidth
            Me.Left = 0
        End If

        If intHeight > intSavedHeight Then
            Me.Height = intSavedHeight
            Me.Top = CInt((intHeight - intSavedHeight) / 2)
        Else
            Me.Height = intHeight
            Me.Top = 0
        End If

        '{{コントロールの再配置
        AdjustControls()

        '正常に画像表示が終了してから前ボタン、後ボタンをEnabled有効にするようにもできます。
        btnVolPrev.Enabled = False
        btnVolNext.Enabled = False


    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :終了処理
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' On Error Resume Next lets each cleanup step run even if an earlier one throws. The slide
    ''' show is stopped through the stop button so its timer and control state are reset. The size
    ''' is saved only when the form is not minimized, and the main form is restored and activated so
    ''' the user is returned to it.
    ''' </summary>
    Private Sub frmImage_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        On Error Resume Next

        'スライドショー中なら停止する
        If mbSlideShowRunning = True Then
            btnStopSlideShow.PerformClick()
        End If

        '内容も読み物付随ダイアログを閉じる
        If Not (mdlgCont Is Nothing) Then
            mdlgCont.Close()
            mdlgCont.Dispose()
        End If

        If Me.WindowState <> FormWindowState.Minimized Then
            SaveRegValueInt("ImageFormWidth", Me.Width)
            SaveRegValueInt("ImageFormHeight", Me.Height)
        End If

        If MainForm.WindowState = FormWindowState.Minimized Then
            'フォームが最小化されたままだと表示されないので。
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.Activate()

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :画面の大きさにあわせて表示
'補足説明  :rotate されている場合は、逆回転してからFitWindow してください。
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Undoes the rotation recorded in mintRotDegree by rotating the other way: 90 by -90, 270 by
    ''' +90, and 180 by another 180. It then returns the viewer to Stretch at ScaleFactor 1.
    ''' </summary>
    Private Sub btnFitWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFitWindow.Click
        Me.Cursor = Cursors.WaitCursor

        '画像の向きを戻す
        Select Case mintRotDegree
            Case 90
                ImageRotate(-90)
            Case 180
                ImageRotate(180)
            Case 270
                ImageRotate(90)
        End Select
        ' Cleared after undoing the rotation so that ShowPage does not reapply it to later pages.
        mintRotDegree = 0

        '画像サイズをcontrolにフィットする。
        ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Stretch
        '100%にする.
        ledImage.ScaleFactor = 1
        '表示倍率を実際の倍率に合わせる
        ShowCurZoom()

        'マウスカーソルをもとに戻す。
        Me.Cursor = Cursors.Default
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :マウスポインタを拡大率変更に移す
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    'マウスオブジェクト　ZoomIn
    Private Sub rbMouseZoomIn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMouseZoomIn.CheckedChanged
        ' CheckedChanged fires both on the radio button being unchecked and on the one being
        ' checked. Only the newly checked button switches the mode.
        If rbMouseZoomIn.Checked = True Then
            'マウスカーソルクリックによる拡大
            SetMouseMode(enumMouseMode.ZOOM_IN)
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :マウスポインタを拡大率変更に移す
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    'マウスオブジェクト　ZoomOut
    Private Sub rbMouseZoomOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMouseZoomOut.CheckedChanged
        If rbMouseZoomOut.Checked = True Then
            'マウスカーソルクリックによる縮小
            SetMouseMode(enumMouseMode.ZOOM_OUT)
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :マウスポインタをパンモードに移す
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    Private Sub rbMousePan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMousePan.CheckedChanged
        If Me.rbMousePan.Checked = True Then
            'マウスカーソルパニング
            SetMouseMode(enumMouseMode.PAN)
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :選択した範囲を拡大で表示
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    Private Sub rbMouseZoomToArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMouseZoomToArea.CheckedChanged
        If rbMouseZoomToArea.Checked = True Then
            'マウスカーソルドラッグによる拡大
            SetMouseMode(enumMouseMode.ZOOM_TO_AREA)
        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :マウスモードの設定（画像拡大、縮小、パン）
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' ZOOM_IN and ZOOM_OUT set the viewer's interactive mode to None so the viewer does nothing
    ''' with the click itself, and the MouseDown and MouseUp handlers do the zooming. PAN and
    ''' ZOOM_TO_AREA use the viewer's own modes. The cursors load from resources named relative to
    ''' this form's type.
    ''' </summary>
    Private Sub SetMouseMode(ByVal MouseMode As enumMouseMode)
        meMouseMode = MouseMode
        Select Case MouseMode
            Case enumMouseMode.ZOOM_IN
                ledImage.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
                ledImage.Cursor = New Cursor(Me.GetType(), "curZoomIn.cur")
            Case enumMouseMode.ZOOM_OUT
                ledImage.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
                ledImage.Cursor = New Cursor(Me.GetType(), "curZoomOut.cur")
            Case enumMouseMode.PAN
                ledImage.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.Pan
                ledImage.Cursor = New Cursor(Me.GetType(), "curPan0.cur")
            Case enumMouseMode.ZOOM_TO_AREA
                ledImage.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.ZoomTo
                ledImage.Cursor = Cursors.Cross
        End Select

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :マウスクリック時の処理（mouse down）
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    Private Sub ledImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ledImage.MouseDown
        ' Only the left button zooms or pans. Other buttons are ignored here and in MouseUp.
        If e.Button <> MouseButtons.Left Then Exit Sub

        '画像拡大縮小の場合のみ処理を行う
        Select Case meMouseMode
            Case enumMouseMode.ZOOM_IN, enumMouseMode.ZOOM_OUT
                ' Subtracting the origin of PhysicalViewRectangle turns a control coordinate into
                ' a position inside the drawn image. For example, with the image scrolled so that
                ' it starts at X -300, a click at X 100 is 400 pixels into the image.
                mMousePoint = New Point(e.X - ledImage.PhysicalViewRectangle.X, e.Y - ledImage.PhysicalViewRectangle.Y)
            Case enumMouseMode.PAN
                ' Shows the grabbing cursor while the drag goes on. MouseUp restores curPan0.
                ledImage.Cursor = New Cursor(Me.GetType(), "curPan1.cur")
        End Select
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :マウスボタンを離した時の処理（mouse up）
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Zoom in and zoom out change the scale by a fixed ZOOM_FACTOR step, limited to ZOOM_MIN and
    ''' ZOOM_MAX, and then centre the view on the clicked image point. PAN only restores the
    ''' open-hand cursor.
    ''' </summary>
    Private Sub ledImage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ledImage.MouseUp

        Dim fltOldXTf As Single
        Dim fltOldYTf As Single

        If e.Button <> MouseButtons.Left Then Exit Sub
        '
        '画像拡大縮小の場合のみ処理を行う
        Select Case meMouseMode

            Case enumMouseMode.ZOOM_IN
                ' BeginUpdate and EndUpdate group the scale change and the recentring into one
                ' repaint.
                ledImage.BeginUpdate()

                ' The current scale is read before switching to Normal. The step therefore starts
                ' from the scale actually on screen, even when the image was stretched to fit.
                fltOldXTf = ledImage.CurrentXScaleFactor
                fltOldYTf = ledImage.CurrentYScaleFactor
                ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
                ' The X scale alone decides the new single ScaleFactor. For example, at 3.95, 3.95
                ' + 0.1 is not below 4.0, so the scale becomes exactly 4.0.
                If fltOldXTf + ZOOM_FACTOR < ZOOM_MAX Then
                    ledImage.ScaleFactor = fltOldXTf + ZOOM_FACTOR
                Else
                    ledImage.ScaleFactor = ZOOM_MAX
                End If

                ' Scales the clicked X and Y by the new / old scale of each, then converts them back to
                ' control coordinates. For example, 200 pixels into the image at 1.0 becomes 220
                ' at 1.1.
                mMousePoint.X = CInt(CSng(mMousePoint.X * (ledImage.CurrentXScaleFactor / fltOldXTf) + ledImage.PhysicalViewRectangle.X))
                mMousePoint.Y = CInt(CSng(mMousePoint.Y * (ledImage.CurrentYScaleFactor / fltOldYTf) + ledImage.PhysicalViewRectangle.Y))
                ' mMousePoint now holds the control coordinates of the same image point at the new
                ' scale, so centring on it keeps the clicked spot under the view's centre.
                ledImage.CenterAtPoint(mMousePoint)
                ledImage.EndUpdate()

            Case enumMouseMode.ZOOM_OUT
                ledImage.BeginUpdate()
                fltOldXTf = ledImage.CurrentXScaleFactor
                fltOldYTf = ledImage.CurrentYScaleFactor
                ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
                ' For example, at 0.05, 0.05 - 0.1 is not above 0.01, so the scale is held at
                ' ZOOM_MIN.
                If fltOldXTf - ZOOM_FACTOR > ZOOM_MIN Then
                    ledImage.ScaleFactor = fltOldXTf - ZOOM_FACTOR
                Else
                    ledImage.ScaleFactor = ZOOM_MIN
                End If

                mMousePoint.X = CInt(CSng(mMousePoint.X * (ledImage.CurrentXScaleFactor / fltOldXTf) + ledImage.PhysicalViewRectangle.X))
                mMousePoint.Y = CInt(CSng(mMousePoint.Y * (ledImage.CurrentYScaleFactor / fltOldYTf) + ledImage.PhysicalViewRectangle.Y))
                ledImage.CenterAtPoint(mMousePoint)
                ledImage.EndUpdate()

            Case enumMouseMode.PAN
                ledImage.Cursor = New Cursor(Me.GetType(), "curPan0.cur")
        End Select
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :ScaleFactorがかわった
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Every scale change, whether from clicks, the combo or the zoom-to-area tool, refreshes the
    ''' zoom text and the zoom button states.
    ''' </summary>
    Private Sub ledImage_ScaleFactorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ledImage.ScaleFactorChanged
        '表示倍率を実際の倍率に合わせる
        ShowCurZoom()
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :表示される倍率の変更
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' In Stretch mode the scale follows the control's size, so a resize changes the zoom shown. In
    ''' Normal mode a resize does not change the scale, so nothing is refreshed.
    ''' </summary>
    Private Sub ledImage_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ledImage.SizeChanged
        '表示倍率を実際の倍率に合わせる
        If ledImage.SizeMode <> Leadtools.WinForms.RasterViewerSizeMode.Normal Then
            ShowCurZoom()
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :表示される倍率の変更
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Refreshes the zoom only on entering Normal mode. Entering Stretch is already followed by a
    ''' ShowCurZoom call from the code that sets it.
    ''' </summary>
    Private Sub ledImage_SizeModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ledImage.SizeModeChanged
        '表示倍率を実際の倍率に合わせる
        If ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal Then
            ShowCurZoom()
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'NAME - 選択拡大
'機能      - 選択範囲の拡大後の倍率が上限を超える場合は拡大を取り消す。
'補足説明  - bug #XX (LEAD Technologies Bug #9893)
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' When a zoom-to-area drag ends, this works out the scale the viewer would reach by fitting
    ''' the selected rectangle into the visible area, and cancels the zoom if that scale would
    ''' exceed ZOOM_MAX.
    ''' </summary>
    Private Sub ledImage_InteractiveZoomTo(ByVal sender As Object, ByVal e As Leadtools.WinForms.RasterViewerRectangleEventArgs) Handles ledImage.InteractiveZoomTo
        Dim szDisp As System.Drawing.Size     ''ビューのサイズから、スクロールバーの幅を引いた値
        Dim sglX As Single         '表示拡大率(obrirectの幅に対する表示の幅の比)
        Dim sglY As Single         '表示拡大率(obrirectの高さに対する表示の高さの比)
        Dim sngZ As Single         '拡大後の表示倍率
        If e.Status = Leadtools.WinForms.RasterViewerInteractiveStatus.End Then
            '初期化
            szDisp = New System.Drawing.Size
            ' The visible area is the control size less the 3D border on both sides.
            szDisp.Width = ledImage.Width - SystemInformation.Border3DSize.Width * 2
            szDisp.Height = ledImage.Height - SystemInformation.Border3DSize.Height * 2
            '非表示部分があるか？
            If ledImage.PhysicalViewRectangle.Height > szDisp.Height Then
                '縦スクロールバーの幅を差し引く必要あり
                szDisp.Width = szDisp.Width - SystemInformation.VerticalScrollBarWidth
            End If
            ' If the drawn image is wider than the visible area, a horizontal scroll bar takes
            ' height from it.
            If ledImage.PhysicalViewRectangle.Width > szDisp.Width Then
                '横スクロールバーの幅を差し引く必要あり
                szDisp.Height = szDisp.Height - SystemInformation.HorizontalScrollBarHeight
            End If
            '拡大後のスケール値の取得
            sglX = CSng(szDisp.Width / e.Rectangle.Width * ledImage.CurrentXScaleFactor)
            sglY = CSng(szDisp.Height / e.Rectangle.Height * ledImage.CurrentYScaleFactor)
            ' The larger of the two ratios is tested. For example, with an 800 x 600 visible area,
            ' a 200 x 100 selection at scale 1 gives 4.0 across and 6.0 down, so 6.0 is compared
            ' with 4.0 and the zoom is cancelled.
            If sglX < sglY Then
                sngZ = sglY
            Else
                sngZ = sglX
            End If
            If sngZ > ZOOM_MAX Then
                ' Setting Cancel stops the viewer from applying the zoom, so the scale does not
                ' change.
                e.Cancel = True
                '警告を発する
                MsgBox("拡大できる最大倍率を超えています。", MsgBoxStyle.Exclamation, "選択拡大")
            End If
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :表示倍率の変更
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Applies a preset: the "%" is removed and the number is divided by 100, so "150%" becomes
    ''' 1.5. The viewer switches to Normal so the chosen ScaleFactor is used as it is.
    ''' </summary>
    Private Sub cmbZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZoom.SelectedIndexChanged
        Dim strValue As String

        strValue = cmbZoom.Text
        strValue = Replace(strValue, "%", "")

        ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
        ledImage.ScaleFactor = CSng(strValue) / 100
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :表示倍率の変更
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' When Enter is pressed, it handles text typed into the zoom combo. The value may be entered
    ''' with or without "%", and after dividing by 100 it must lie between ZOOM_MIN and ZOOM_MAX,
    ''' that is 1 to 400 percent. For example, "250" gives 2.5 and is applied, while "500%" gives
    ''' 5.0 and shows the range message.
    ''' </summary>
    Private Sub cmbZoom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbZoom.KeyPress
        Dim strMsg As String
        Dim strTitle As String
        Dim strValue As String
        Dim sngScale As Single

        If e.KeyChar = Chr(Keys.Enter) Then

            strMsg = ""
            strTitle = "倍率指定"

            ' A selected preset has already been applied by SelectedIndexChanged, so only free
            ' text is checked here.
            If cmbZoom.SelectedIndex <> -1 Then
                Exit Sub
            End If

            strValue = Me.cmbZoom.Text
            strValue = Replace(strValue, "%", "")

            ' Text such as "abc", or an empty string, fails IsNumeric and gets the not-a-number
            ' message.
            If IsNumeric(strValue) Then
                sngScale = CSng(strValue) / 100
                If sngScale >= ZOOM_MIN And sngScale <= ZOOM_MAX Then
                    ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
                    ledImage.ScaleFactor = sngScale
                Else
                    strMsg = "倍率は" & CStr(ZOOM_MIN * 100) & "から" & CStr(ZOOM_MAX * 100) & "の間で入力してください。"
                    Call MsgBox(strMsg, MsgBoxStyle.Exclamation, strTitle)
                End If
            Else
                strMsg = "倍率の指定が不正です。数値を入力してください。"
                Call MsgBox(strMsg, MsgBoxStyle.Exclamation, strTitle)
            End If

        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :コンボボックスからフォーカスが外れたとき表示倍率を実際の倍率に合わせる
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Leaving the combo replaces any typed value that was not applied with the real current scale.
    ''' </summary>
    Private Sub cmbZoom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZoom.LostFocus
        '表示倍率を実際の倍率に合わせる
        ShowCurZoom()
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :左回転ボタンのクリック
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Rotates the image and records the new angle, wrapping below zero. For example, 0 becomes -90
    ''' and then 270.
    ''' </summary>
    Private Sub btnRotL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotL.Click
        ImageRotate(-90)
        mintRotDegree -= 90
        If mintRotDegree < 0 Then
            mintRotDegree = 360 + mintRotDegree
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :右回転ボタンのクリック
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' For example, 270 becomes 360 and wraps to 0.
    ''' </summary>
    Private Sub btnRotR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotR.Click
        ImageRotate(90)
        mintRotDegree += 90
        If mintRotDegree >= 360 Then
            mintRotDegree -= 360
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :画像の回転
'補足説明  :RotAngle は回転角度（+90, -90, or 180 すなわち
'          :正負方向の回転）
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Does nothing when no image is loaded. It rotates the image held by the viewer in place and
    ''' does not touch mintRotDegree, which its callers keep up to date.
    ''' </summary>
    Private Sub ImageRotate(ByVal RotAngle As Integer)
        Dim objRotateCmd As Leadtools.ImageProcessing.RotateCommand

        '画像がなければ何もしない
        If Not ledImage.IsImageAvailable Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' RotateCommand takes the angle in hundredths of a degree, so 90 becomes 9000. The Resize
        ' flag enlarges the image so the rotated result fits, and Bicubic sets the resampling.
        objRotateCmd = New Leadtools.ImageProcessing.RotateCommand()
        '角度設定
        objRotateCmd.Angle = RotAngle * 100
        'フラグ設定
        objRotateCmd.Flags = _
            Leadtools.ImageProcessing.RotateCommandFlags.Resize _
            Or Leadtools.ImageProcessing.RotateCommandFlags.Bicubic

        '実行
        objRotateCmd.Run(Me.ledImage.Image)

        'イメージの再描画
        Me.ledImage.Refresh()

        '表示倍率を実際の倍率に合わせる
        Me.Cursor = Cursors.Default
        ' Rotation can change the image's width and height, and so the fitted scale in Stretch
        ' mode.
        ShowCurZoom()


    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :対応するモードに戻る処理
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Asks the main form to return to its initial state, then brings it forward. This form stays
    ''' open.
    ''' </summary>
    Private Sub btnShowMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowMain.Click
        MainForm.SetInitialState()
        If MainForm.WindowState = FormWindowState.Minimized Then
            'フォームが最小化されたままだと表示されないので。
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.Activate()
    End Sub

    ''' <summary>
    ''' Only brings the main form forward and leaves its state unchanged.
    ''' </summary>
    Private Sub btnShowSearchResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowSearchResult.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            'フォームが最小化されたままだと表示されないので。
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.Activate()
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :読み物表示ボタンクリック
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' The dialog is built only when none exists or the last one was disposed, using the contents
    ''' that Everest.GetContsByVol returns for the current volume. Otherwise the existing dialog is
    ''' focused. Because SetVolume disposes the dialog, the next click after a volume change builds
    ''' a new one.
    ''' </summary>
    Private Sub btnShowContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowContents.Click
        Dim colContList As Collection

        If mdlgCont Is Nothing OrElse mdlgCont.IsDisposed() Then
            colContList = Everest.GetContsByVol(mobjCurVol)
            mdlgCont = New frmContents
            mdlgCont.Initialize()
            mdlgCont.SetContents(colContList)
            mdlgCont.Show()
        End If
        mdlgCont.Focus()
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :しおりを押す
'補足説明  :体験版につき使用不可
'---------------------------------------------------------------------------
#End Region
    Private Sub btnShowUserMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowUserMemo.Click
        MsgBox("体験版につき使用できません。", MsgBoxStyle.Exclamation, "しおり")
    End Sub

#Region "コメント『作成者、作成日』 "
'---------------------------------------------------------------------------
'機能      :印刷ボタンが押されたときの処理
'処理内容  :体験版につき使用不可
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    Private Sub btnPrintImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintImage.Click
        MsgBox("体験版につき使用できません。", MsgBoxStyle.Exclamation, "印刷")
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :終了ボタンのクリック
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :スライドショー開始
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Asks for the interval in seconds and treats a value below 1 as a cancel. It then swaps the
    ''' start and stop buttons, saves the mouse mode, disables viewer input and the other commands,
    ''' and starts the timer at interval × 1000 ms, so 3 seconds becomes 3000 ms.
    ''' </summary>
    Private Sub btnSlideShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlideShow.Click
        Dim frmSetting As New frmSlideShowSetting
        Dim intInterval As Integer

        'スライドショーの速度設定を読み込む
        frmSetting.SlideShowInterval = gintSlideShowInterval

        'ダイアログ表示
        frmSetting.ShowDialog(Me)

        'ダイアログをいったん閉じた場合は何もせずに帰る
        intInterval = frmSetting.SlideShowInterval
        frmSetting.Dispose()
        If intInterval < 1 Then
            Exit Sub
        End If

        '開始
        gintSlideShowInterval = intInterval  'スライドショーの速度設定を保存
        btnSlideShow.Visible = False    'スライドショー開始ボタンを隠す
        btnStopSlideShow.Visible = True 'スライドショー停止ボタンを表示

        ' Makes Esc click the stop button for as long as the show runs.
        Me.CancelButton = btnStopSlideShow

        btnStopSlideShow.Focus()
        'マウスボタンを再生へ

        meMouseModeBackup = meMouseMode
        ledImage.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        ledImage.Cursor = Cursors.WaitCursor
        Me.Cursor = Cursors.WaitCursor
        btnStopSlideShow.Cursor = Cursors.Default   'コマンドボタンのマウスカーソルはデフォルトへ

        '各種コントロールの状態セット
        SetCommandEnabled(False)
        ledImage.Enabled = False

        'タイマーをスタートする
        mbSlideShowRunning = True
        TimerSlideShow.Interval = intInterval * 1000
        TimerSlideShow.Start()
    End Sub

    ''' <summary>
    ''' Each tick advances to the next viewable page. At the end the timer is stopped before the
    ''' message box, so no further tick fires while it is open, and the stop button's handler then
    ''' restores the controls.
    ''' </summary>
    Private Sub TimerSlideShow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSlideShow.Tick

        Dim intNextPage As Integer

        intNextPage = SearchNextPage(mintPage)
        If intNextPage > 0 Then
            'まだ次の表示コマあり
            Call Me.ShowPage(intNextPage)
        Else
            TimerSlideShow.Stop()
            mbSlideShowRunning = False

            Call MsgBox("終了しました。", MsgBoxStyle.Information, "スライドショー")

            '停止ボタンクリック
            btnStopSlideShow.PerformClick()
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :スライドショーを停止
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Restores the state the start handler changed. SetCommandEnabled(True) also recomputes the
    ''' page buttons through SetPageNavCommands, and SetMouseMode reapplies the saved viewer mode
    ''' and cursor.
    ''' </summary>
    Private Sub btnStopSlideShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopSlideShow.Click
        TimerSlideShow.Stop()
        mbSlideShowRunning = False

        btnStopSlideShow.Visible = False    'スライドショー停止ボタンを隠す
        btnSlideShow.Visible = True 'スライドショー開始ボタンを表示


        SetCommandEnabled(True)
        ledImage.Enabled = True
        Me.Cursor = Cursors.Default
        SetMouseMode(meMouseModeBackup)
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :次巻ボタンクリック
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' UBound - LBound is the last combo index, so a next entry exists only below it. The next
    ''' entry is mapped through mintDemoVolArray to its gcolAllVols volume.
    ''' </summary>
    Private Sub btnVolNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolNext.Click

        If cmbVol.SelectedIndex < (UBound(mintDemoVolArray) - LBound(mintDemoVolArray)) Then
            SetVolume(gcolAllVols.Item(mintDemoVolArray(cmbVol.SelectedIndex + 1)))
        Else
            Exit Sub
        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :最後のコマへ
'補足説明  :閲覧不能な場合（インフォメーション専用最後コマの表示）
'          :そのコマは体験版では閲覧できません。
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' ImageCount is the number of the last page. The jump is allowed only if that page passes the
    ''' same stored length test as the other viewable pages.
    ''' </summary>
    Private Sub btnPageLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageLast.Click
        '最終コマへ移動可能かチェック

        If IsAvailablePage(mobjScrambledImage.ImageCount) Then
            Me.ShowPage(mobjScrambledImage.ImageCount)
        Else
            MsgBox("そのコマは体験版では閲覧できません。", MsgBoxStyle.Exclamation, "最後のコマへ")
        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :次のコマへ
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' SearchNextPage returns -1 when no viewable page follows the current one.
    ''' </summary>
    Private Sub btnPageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageNext.Click

        Dim intNextPage As Integer

        intNextPage = SearchNextPage(mintPage)
        If intNextPage > 0 Then
            'まだ次の表示コマあり
            Call Me.ShowPage(intNextPage)
        Else
            'これ以降閲覧可能コマなし
            Call MsgBox("体験版で閲覧できるコマがありません。", MsgBoxStyle.Exclamation, "次のコマへ")
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :previous page
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' SearchPrevPage returns -1 at the first viewable page, or when the current page is not in
    ''' mintDemoKomaArray.
    ''' </summary>
    Private Sub btnPagePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPagePrev.Click
        Dim intPrevPage As Integer

        intPrevPage = SearchPrevPage(mintPage)
        If intPrevPage > 0 Then
            Call Me.ShowPage(intPrevPage)
        Else
            'これ以降閲覧可能コマなし
            Call MsgBox("体験版で閲覧できるコマがありません。", MsgBoxStyle.Exclamation, "前のコマへ")
        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :最初のコマへ
'補足説明  :閲覧不能な場合
'          :そのコマは体験版では閲覧できません。
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Page 1 is shown only when its stored length marks it as viewable.
    ''' </summary>
    Private Sub btnPageFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageFirst.Click
        '最初コマへ移動可能かチェック

        If IsAvailablePage(1) Then
            Me.ShowPage(1)
        Else
            MsgBox("そのコマは体験版では閲覧できません。", MsgBoxStyle.Exclamation, "最初のコマへ")
        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :前巻へ
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    Private Sub btnVolPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolPrev.Click
        ' Index 0 is the first listed volume, so there is nothing before it.
        If cmbVol.SelectedIndex > 0 Then
            'まだ次に遡れる巻数があります。
            '前巻へ
            Call SetVolume(gcolAllVols.Item(mintDemoVolArray(cmbVol.SelectedIndex - 1)))
        Else
            Exit Sub
        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :巻の選択
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' The volume mapped from the selected entry is compared with the open volume. When
    ''' SetVolumeNavControls changes the selection during SetVolume, mobjCurVol is already the new
    ''' volume, so this handler does not load it a second time.
    ''' </summary>
    Private Sub cmbVol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVol.SelectedIndexChanged
        '現在と異なる場合のみ
        If mintDemoVolArray(cmbVol.SelectedIndex) <> mobjCurVol.VolIndex Then
            Call SetVolume(gcolAllVols.Item(mintDemoVolArray(cmbVol.SelectedIndex)))
        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :コマの選択
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' cmbPage.Items mirror mintDemoKomaArray, so the selected index gives the page number
    ''' directly. ShowPage sets SelectedIndex itself after setting mintPage, so the equality check
    ''' stops it from reloading the same page.
    ''' </summary>
    Private Sub cmbPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPage.SelectedIndexChanged
        Dim intPageNo As Integer

        If cmbPage.SelectedIndex < 0 Then
            Exit Sub
        End If

        intPageNo = mintDemoKomaArray(cmbPage.SelectedIndex)

        If intPageNo <> mintPage Then
            ShowPage(intPageNo)
        End If
    End Sub

    ''' <summary>
    ''' When Enter is pressed, it jumps to a typed page number only if that page is in
    ''' mintDemoKomaArray. A rejected number or a failed load sets the combo back to the current
    ''' page.
    ''' </summary>
    Private Sub cmbPage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPage.KeyPress
        Dim i As Integer
        Dim strMsg As String
        Dim strTitle As String
        Dim strPageNo As String

        If e.KeyChar = Chr(Keys.Enter) Then

            strMsg = "1から" & CStr(mobjScrambledImage.ImageCount) & "までの数値を入力してください。"
            strMsg = "数値を入力してください。"
            strTitle = "コマジャンプ"

            'コンボボックスより入力を受付
            strPageNo = Me.cmbPage.Text

            '入力内容が数値のみかチェックする
            If IsNumeric(strPageNo) = False Then
                MsgBox(strMsg, MsgBoxStyle.Exclamation, strTitle)
                Exit Sub
            End If

            ' CInt rounds a fraction to the nearest whole number, with halves going to the even
            ' number, so "2.5" becomes 2.
            ' A huge number is held inside the Integer range, so it gets the not-viewable message.
            i = CInt(Math.Max(Math.Min(CDbl(strPageNo), Integer.MaxValue), Integer.MinValue))

            'ここでは、入力されたコマが現在の閲覧可能なコマ配列の
            'いずれかに含まれている場合はジャンプを許す
            'さもないであれば、ジャンプを許さない
            If GetDemoKomaIndex(i) >= 0 Then
                '閲覧可能コマ
                If ShowPage(i) <> 0 Then
                    ' ShowPage fails only for a page outside 1 to ImageCount or when the image
                    ' file can no longer be found. mintPage then still holds the previous page.
                    cmbPage.SelectedIndex = GetDemoKomaIndex(mintPage)
                End If
            Else
                '閲覧不能コマ
                MsgBox("そのコマは体験版では閲覧できません。", MsgBoxStyle.Exclamation, "最初のコマへ")

                '現在のコマの表示に戻す
                cmbPage.SelectedIndex = GetDemoKomaIndex(mintPage)
            End If

        End If
    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :巻を開き画像を表示する
'補足説明  :returnvalueが０なら成功
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Opens a volume and shows InitialPage, or the first viewable page if InitialPage is not
    ''' viewable. It returns 1 before changing any form state if the file cannot be found or opened.
    ''' Otherwise it returns 0 without checking ShowPage's result.
    ''' </summary>
    Private Function SetVolume(ByVal objVol As clsVolume, Optional ByVal InitialPage As Integer = 1) As Integer
        Dim strImageFileName As String
        Dim IntIndex As Integer

        strImageFileName = gobjImageLoc.GetImageFile(objVol)
        If strImageFileName.Length = 0 Then
            'このイメージはCD-ROM上にない
            'エラーメッセージはgobjImageLoc.GetImageFileが出力している
            Return 1
        End If

        'スクランブル解除された画像オブジェクトのセット
        If mobjScrambledImage.SetScrambledImage(strImageFileName) <> 0 Then
            ' A non-zero result means the file could not be opened. Nothing on the form has
            ' changed yet, so the previous volume stays on screen.
            Call MsgBox("そのファイルは開けません。", MsgBoxStyle.Exclamation, "ファイルオープン")
            Return 1
        End If

        'Demoコマ配列の取得
        mintDemoKomaArray = GetDemoKoma()

        '指定コマが閲覧不能コマなら一番若いコマに切り替える
        If IsAvailablePage(InitialPage) = False Then
            ' For example, if page 1 is not viewable and the array is {2, 3, 5}, the volume opens
            ' at page 2.
            InitialPage = mintDemoKomaArray(LBound(mintDemoKomaArray))
        End If

        '読み物パネルがあれば閉じる
        If Not (mdlgCont Is Nothing) Then
            ' Closed so the dialog does not keep showing the previous volume's contents.
            mdlgCont.Close()
            mdlgCont.Dispose()
        End If

        '画像表示クリア
        Me.ledImage.Image = Nothing
        ' With the image cleared, IsImageAvailable is False, so ShowPage treats the new volume's
        ' first page as a first image: Stretch at scale 1, with no saved centre and no rotation.
        Me.ledImage.Refresh()

        '回転度をクリア
        mintRotDegree = 0

        'インスタンス変数
        mobjCurVol = objVol
        ' Reset so that no page of the new volume is taken as already shown.
        mintPage = 0

        '巻ボタン、コマボタンコントロール
        SetVolumeNavControls(objVol.VolIndex)
        ' The items are rebuilt in array order so combo indexes match array positions. For
        ' example, {2, 3, 5} produces "2", "3", "5".
        Me.cmbPage.Items.Clear()
        For IntIndex = 1 To UBound(mintDemoKomaArray) - LBound(mintDemoKomaArray) + 1 Step 1
            Me.cmbPage.Items.Add(CStr(mintDemoKomaArray(IntIndex - 1)))
        Next
        '最初の図を表示
        ShowPage(InitialPage)

        ' Returned once the file is open, whether or not ShowPage succeeded.
        Return 0
    End Function

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :cmbVol（巻の選択コンボボックス）をインデックス VolIndex を持った巻
'          :にあわせる
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Selects the combo entry whose mapped gcolAllVols index equals VolIndex. The search is
    ''' skipped when that entry is already selected, and nothing is selected if no entry matches.
    ''' Selecting fires cmbVol_SelectedIndexChanged, which finds mobjCurVol already set and does not
    ''' reload. Both volume buttons are then disabled.
    ''' </summary>
    Private Sub SetVolumeNavControls(ByVal VolIndex As Integer)
        Dim intCurVolIndex As Integer
        Dim intVolArrayIndex As Integer

        ' -1 means nothing is selected yet, as when the first volume is opened.
        If Me.cmbVol.SelectedIndex < 0 Then
            intCurVolIndex = -1
        Else
            intCurVolIndex = mintDemoVolArray(cmbVol.SelectedIndex)
        End If

        If intCurVolIndex <> VolIndex Then
            For intVolArrayIndex = 0 To UBound(mintDemoVolArray)
                If mintDemoVolArray(intVolArrayIndex) = VolIndex Then
                    cmbVol.SelectedIndex = intVolArrayIndex
                    cmbVol.Refresh()
                    Exit For
                End If
            Next

        End If

        btnVolPrev.Enabled = False
        btnVolNext.Enabled = False

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :カレントオブジェクト（mobjCurVol）のPageNoコマ目を表示する。
'          :1つのオブジェクト（mobjCurVol）に含まれる一連のイメージ配列は、
'          :スクランブル解除された配列に格納されている。この関数は、
'          :対応するコマ番号を mintPage に代入し、コマナビゲーションコントロールの
'          :状態を更新した上で、画像表示エリア（ledImage）に画像を表示する。
'補足説明  :戻り値；イメージロード成功：0
'          :イメージロード失敗：0以外
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Checks the range, disables the controls unless a slide show runs, saves the old scale and
    ''' centre point, and decodes the page into the viewer. It then reapplies rotation, scale and
    ''' centre, turns the controls back on and refreshes the zoom display.
    ''' </summary>
    Private Function ShowPage(ByVal PageNo As Integer) As Integer
        'ページ番号の有効性チェック
        If PageNo < 1 Then
            ' Page numbers are 1-based, so 0 and negative numbers are rejected, as are numbers
            ' above ImageCount.
            Return 1
        End If
        If PageNo > mobjScrambledImage.ImageCount Then
            Return 1
        End If

        Dim szDisp As System.Drawing.Size
        Dim f_IsCenter As Boolean
        Dim strImageFile As String

        '画像ファイルの切り替え
        strImageFile = gobjImageLoc.GetImageFile(mobjCurVol)
        ' The file is looked up again for every page. If it is gone, a running slide show is
        ' stopped before the call fails.
        If Len(strImageFile) = 0 Then
            'エラー
            If mbSlideShowRunning Then btnStopSlideShow.PerformClick()
            Return 1
        End If

        ' The file is reopened only when the path differs from the one loaded, so paging within
        ' the same file reuses the open data.
        If strImageFile <> mobjScrambledImage.ScrambledImageFile Then
            mobjScrambledImage.SetScrambledImage(strImageFile)
        End If

        'スライドショー時以外は部分非表示に
        If mbSlideShowRunning = False Then
            ' The controls are disabled while the page loads and enabled again near the end.
            ' During a slide show the start handler has already disabled them.
            ledImage.Enabled = False

            Me.Cursor = Cursors.WaitCursor
            SetCommandEnabled(False)
        End If

        ' True marks a first image, with no scale, centre or rotation carried over from the
        ' previous page.
        f_IsCenter = True

        'ずれの少ないcenter位置を設定する。
        Dim sngOldScale As Single = 0.0F 'サイズ変更前のスケールを格納
        Dim poCenter As New Point(0, 0)

        ' Records the old scale and the image point at the centre of the visible area, excluding
        ' borders and any scroll bar. For example, with an 800-pixel visible width, no vertical
        ' bar and PhysicalViewRectangle.X at -400, poCenter.X is 400 - (-400) = 800.
        If Me.ledImage.IsImageAvailable Then
            '表示中の画像がある場合は、倍率と中心位置を保存する
            f_IsCenter = False
            sngOldScale = ledImage.CurrentXScaleFactor
            szDisp.Width = ledImage.Width - SystemInformation.Border3DSize.Width * 2
            szDisp.Height = ledImage.Height - SystemInformation.Border3DSize.Height * 2
            If ledImage.PhysicalViewRectangle.Height > szDisp.Height Then
                poCenter.X = CInt((szDisp.Width - SystemInformation.VerticalScrollBarWidth) / 2 - ledImage.PhysicalViewRectangle.X)
            Else
                poCenter.X = CInt(szDisp.Width / 2 - ledImage.PhysicalViewRectangle.X)
            End If
            If ledImage.PhysicalViewRectangle.Width > szDisp.Width Then
                poCenter.Y = CInt((szDisp.Height - SystemInformation.HorizontalScrollBarHeight) / 2 - ledImage.PhysicalViewRectangle.Y)
            Else
                poCenter.Y = CInt(szDisp.Height / 2 - ledImage.PhysicalViewRectangle.Y)
            End If
            ' The old image is released before the new one is loaded.
            Me.ledImage.Image = Nothing
        Else
            '最初の画像（ImageAvailable = Falseのとき）の場合の処理
            f_IsCenter = True
            ' A first image fills the window, matching Initialize and FitWindow.
            Me.ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Stretch
            Me.ledImage.ScaleFactor = 1.0

        End If

        ' Set before SelectedIndex below, because that assignment fires
        ' cmbPage_SelectedIndexChanged, which must find the page already current and skip a
        ' reload.
        mintPage = PageNo

        ' GetDemoKomaIndex returns -1 for a page not in the array, which clears the combo's
        ' selection.
        cmbPage.SelectedIndex = GetDemoKomaIndex(PageNo)

        ' For example, page 3 of 12 is shown as "3/12".
        Me.lblCurPage.Text = CStr(PageNo) & "/" & CStr(mobjScrambledImage.ImageCount)
        cmbPage.Refresh()
        ' Cleared here and filled by ShowCurZoom at the end, once the new image's scale is known.
        cmbZoom.Text = ""
        cmbZoom.Refresh()

        Dim intPageTopicNo As Integer
        Dim objPage As clsPage
        ' Pages map to consecutive topic numbers from the volume's first one. For example, with
        ' PageTopicNoInitial 500, page 3 is topic 502, and its caption becomes the window title.
        intPageTopicNo = mobjCurVol.PageTopicNoInitial + PageNo - 1

        objPage = Everest.GetPage(intPageTopicNo)
        Me.Text = objPage.TitleBarCaption

        Dim ImgData() As Byte

        ' The page's bytes are copied into a memory stream and rewound to position 0 so that Load
        ' reads from the start.
        ImgData = mobjScrambledImage.GetImage(PageNo)

        Dim ms As New System.IO.MemoryStream

        ms.Write(ImgData, 0, ImgData.Length)
        ms.Seek(0, IO.SeekOrigin.Begin)


        ledImage.BeginUpdate()

        ' CodecsPath is shared by all RasterCodecs, so it is set before the codecs object is
        ' created. A new RasterCodecs is made for each page.
        RasterCodecs.CodecsPath = mstrLeadToolsImageFilter
        Dim rc As New RasterCodecs
        ledImage.Image = rc.Load(ms)
        ms.Close()

        'モノクロ2値をグレースケール画像に変換
        If ledImage.Image.BitsPerPixel = 1 Then
            ' A 1-bit image is converted in place to 8-bit grayscale.
            Dim cmd As New Leadtools.ImageProcessing.GrayScaleCommand
            cmd.BitsPerPixel = 8
            cmd.Run(ledImage.Image)
            ledImage.Refresh()
        End If

        '縮小表示をなめらかにする
        Dim props As Leadtools.RasterPaintProperties = Leadtools.RasterPaintProperties.Default
        ' ScaleToGray is added to the default paint flags so reduced images are drawn more
        ' smoothly.
        props.PaintDisplayMode = props.PaintDisplayMode Or Leadtools.RasterPaintDisplayModeFlags.ScaleToGray
        ledImage.PaintProperties = props

        ledImage.EndUpdate()

        ' Only when a page was shown before: the stored rotation is applied again, and in Normal
        ' mode the old scale and centre point are restored. In Stretch mode the image fits the
        ' window anyway.
        If f_IsCenter = False Then

            '向いた向きへの回転
            If Not mintRotDegree = 0 Then
                ' Each page loads unrotated, so the full stored angle is applied in one call. For
                ' example, 270 becomes RotateCommand angle 27000.
                ImageRotate(mintRotDegree)
            End If

            'ユーザーの選択する倍率で、画像をセンター表示へ
            If ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal Then
                ' sngOldScale stays 0 only if no image was available, and in that case this branch
                ' does not run.
                If sngOldScale > 0 Then
                    ledImage.ScaleFactor = sngOldScale
                End If
                ' The centre point comes from the previous page. For pages of the same size, the
                ' same part of the page stays in view.
                ledImage.CenterAtPoint(poCenter)
            End If

        End If

        'スライドショー時以外は部分非表示に
        If mbSlideShowRunning = False Then
            Me.ledImage.Enabled = True
            Me.Cursor = Cursors.Default
            SetCommandEnabled(True)
        End If

        '表示倍率を実際の倍率に合わせる
        ShowCurZoom()

        Return 0

    End Function

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :表示倍率を実際の倍率に合わせる
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Writes the X scale as a percentage with at most one decimal, so 1.25 gives "125%" and 0.333
    ''' gives "33.3%". While the slide show timer runs, only the text changes and the zoom radio
    ''' buttons stay disabled. Otherwise zoom in is disabled at ZOOM_MAX and zoom out at ZOOM_MIN.
    ''' </summary>
    Private Sub ShowCurZoom()

        Dim sngZoom As Single

        sngZoom = ledImage.CurrentXScaleFactor
        cmbZoom.Text = Format(sngZoom * 100, "0.#") & "%"
        If Me.TimerSlideShow.Enabled Then
            Exit Sub
        End If

        'マウスのモードのセット
        If sngZoom <= ZOOM_MIN Then
            rbMouseZoomIn.Enabled = True
            rbMouseZoomOut.Enabled = False
        ElseIf sngZoom >= ZOOM_MAX Then
            rbMouseZoomIn.Enabled = False
            rbMouseZoomOut.Enabled = True
        Else
            rbMouseZoomIn.Enabled = True
            rbMouseZoomOut.Enabled = True
        End If

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :前後のコマへ pagenext/pagelast, pageprev/pagefirstの
'          :コマ遷移可能用フラグをもとにEnabledをセットする
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' With False, all four page buttons are disabled. With True, each is set from the current
    ''' page's position in mintDemoKomaArray. First and Last also require page 1 and page ImageCount
    ''' to be viewable, and the slide show button follows Next.
    ''' </summary>
    Private Sub SetPageNavCommands(ByVal bEnabled As Boolean)
        Dim bFirst As Boolean
        Dim bPrev As Boolean
        Dim bNext As Boolean
        Dim bLast As Boolean
        Dim intCurIndex As Integer

        bFirst = True
        bPrev = True

        bNext = True
        bLast = True

        If bEnabled Then
            ' -1 if the current page is not in the array. Neither end test below then matches, so
            ' Prev and Next stay enabled.
            intCurIndex = GetDemoKomaIndex(mintPage)

            '最初のコマジャンプの有効性
            If mintDemoKomaArray(LBound(mintDemoKomaArray)) <> 1 Then
                bFirst = False
            End If

            '前のコマジャンプの有効性
            If intCurIndex = LBound(mintDemoKomaArray) Then
                bFirst = False
                bPrev = False
            End If

            ' 最後のコマジャンプの有効性
            If mintDemoKomaArray(UBound(mintDemoKomaArray)) <> mobjScrambledImage.ImageCount Then
                bLast = False
            End If

            '次のコマジャンプの有効性
            If intCurIndex = UBound(mintDemoKomaArray) Then
                bNext = False
                bLast = False
            End If

        Else
            bFirst = False
            bPrev = False
            bNext = False
            bLast = False
        End If

        Me.btnPageFirst.Enabled = bFirst
        Me.btnPagePrev.Enabled = bPrev
        Me.btnPageNext.Enabled = bNext
        Me.btnPageLast.Enabled = bLast

        'スライドショーは次コマがあれば開始可能とする
        Me.btnSlideShow.Enabled = bNext

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :前後の巻へ
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Both volume buttons end up disabled whatever bEnabled is.
    ''' </summary>
    Private Sub SetVolNavCommands(ByVal bEnabled As Boolean)
        Dim bNext As Boolean
        Dim bPrev As Boolean

        bPrev = True
        bNext = True

        bPrev = False
        bNext = False
        Me.btnVolPrev.Enabled = bPrev
        Me.btnVolNext.Enabled = bNext

    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :画像表示に関する最上位達でのコントロール用enabled操作のカプセル
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Enables or disables every command control at once. btnSlideShow is set here and then set
    ''' again from the page position by SetPageNavCommands, so that later call decides its final
    ''' state.
    ''' </summary>
    Private Sub SetCommandEnabled(ByVal bEnabled As Boolean)
        Me.btnFitWindow.Enabled = bEnabled
        Me.rbMouseZoomIn.Enabled = bEnabled
        Me.rbMouseZoomOut.Enabled = bEnabled
        Me.rbMousePan.Enabled = bEnabled
        Me.rbMouseZoomToArea.Enabled = bEnabled

        Me.cmbZoom.Enabled = bEnabled
        Me.btnRotL.Enabled = bEnabled
        Me.btnRotR.Enabled = bEnabled
        Me.btnShowMain.Enabled = bEnabled
        Me.btnShowSearchResult.Enabled = bEnabled
        Me.btnShowContents.Enabled = bEnabled
        Me.btnShowUserMemo.Enabled = bEnabled
        Me.btnPrintImage.Enabled = bEnabled
        Me.btnClose.Enabled = bEnabled
        Me.btnSlideShow.Enabled = bEnabled

        ' Called after the direct assignments so the position-based page and slide show states
        ' take effect.
        SetPageNavCommands(bEnabled)
        SetVolNavCommands(bEnabled)
        Me.cmbPage.Enabled = bEnabled
        Me.cmbVol.Enabled = bEnabled


    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :コントロールの再配置
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Lays out both command panels in fixed pixels. Each control starts at the previous control's
    ''' right edge, with an 8-pixel gap between groups. For example, btnFitWindow at 8 with width 64
    ''' puts rbMouseZoomIn at 80 and rbMouseZoomOut at 144. The volume and page labels and combos
    ''' sit at fixed X positions 672, 816 and 912.
    ''' </summary>
    Private Sub AdjustControls()
        '幅の定数
        Dim COMMAND_BUTTON_SIZE As New System.Drawing.Size(64, 32)
        '幅の定数
        Dim GOTOPAGE_BUTTON_SIZE As New System.Drawing.Size(80, 32)
        '幅の定数
        Dim NAV_BUTTON_SIZE As New System.Drawing.Size(72, 32)

        Dim YPOS As Integer

        'パネル高さ
        Me.CommandPanel1.Height = 48
        'ボタン幅、高さ
        'コマフレーム
        Me.btnFitWindow.Size = COMMAND_BUTTON_SIZE
        Me.rbMouseZoomIn.Size = COMMAND_BUTTON_SIZE
        Me.rbMouseZoomOut.Size = COMMAND_BUTTON_SIZE
        Me.rbMousePan.Size = COMMAND_BUTTON_SIZE
        Me.rbMouseZoomToArea.Size = COMMAND_BUTTON_SIZE
        Me.cmbZoom.Size = New System.Drawing.Size(80, 20)
        Me.btnRotL.Size = COMMAND_BUTTON_SIZE
        Me.btnRotR.Size = COMMAND_BUTTON_SIZE
        Me.btnShowMain.Size = GOTOPAGE_BUTTON_SIZE
        Me.btnShowSearchResult.Size = COMMAND_BUTTON_SIZE
        Me.btnShowContents.Size = COMMAND_BUTTON_SIZE
        Me.btnShowUserMemo.Size = COMMAND_BUTTON_SIZE
        Me.btnPrintImage.Size = COMMAND_BUTTON_SIZE
        Me.btnClose.Size = COMMAND_BUTTON_SIZE

        'ボタン配置
        'コマフレーム
        YPOS = 8
        Me.btnFitWindow.Location = New System.Drawing.Point(8, YPOS)
        Me.rbMouseZoomIn.Location = New System.Drawing.Point(Me.btnFitWindow.Left + Me.btnFitWindow.Width + 8, YPOS)
        Me.rbMouseZoomOut.Location = New System.Drawing.Point(Me.rbMouseZoomIn.Left + Me.rbMouseZoomIn.Width, YPOS)
        Me.rbMousePan.Location = New System.Drawing.Point(Me.rbMouseZoomOut.Left + Me.rbMouseZoomOut.Width + 8, YPOS)
        Me.rbMouseZoomToArea.Location = New System.Drawing.Point(Me.rbMousePan.Left + Me.rbMousePan.Width, YPOS)
        ' Placed at Y 16 rather than YPOS so the 20-pixel-high combo sits near the middle of the
        ' 32-pixel buttons.
        Me.cmbZoom.Location = New System.Drawing.Point(Me.rbMouseZoomToArea.Left + Me.rbMouseZoomToArea.Width + 8, 16)
        Me.btnRotL.Location = New System.Drawing.Point(Me.cmbZoom.Left + Me.cmbZoom.Width + 8, YPOS)
        Me.btnRotR.Location = New System.Drawing.Point(Me.btnRotL.Left + Me.btnRotL.Width, YPOS)
        Me.btnShowMain.Location = New System.Drawing.Point(Me.btnRotR.Left + Me.btnRotR.Width + 8, YPOS)
        Me.btnShowSearchResult.Location = New System.Drawing.Point(Me.btnShowMain.Left + Me.btnShowMain.Width, YPOS)
        Me.btnShowContents.Location = New System.Drawing.Point(Me.btnShowSearchResult.Left + Me.btnShowSearchResult.Width + 8, YPOS)
        Me.btnShowUserMemo.Location = New System.Drawing.Point(Me.btnShowContents.Left + Me.btnShowContents.Width, YPOS)
        Me.btnPrintImage.Location = New System.Drawing.Point(Me.btnShowUserMemo.Left + Me.btnShowUserMemo.Width + 8, YPOS)
        Me.btnClose.Location = New System.Drawing.Point(Me.btnPrintImage.Left + Me.btnPrintImage.Width + 8, YPOS)

        'パネル高さ
        Me.CommandPanel2.Height = 64
        'ボタン幅、高さ
        Me.btnSlideShow.Size = NAV_BUTTON_SIZE
        Me.btnStopSlideShow.Size = NAV_BUTTON_SIZE
        Me.btnVolNext.Size = NAV_BUTTON_SIZE
        Me.btnPageLast.Size = NAV_BUTTON_SIZE
        Me.btnPageNext.Size = NAV_BUTTON_SIZE
        Me.btnPagePrev.Size = NAV_BUTTON_SIZE
        Me.btnPageFirst.Size = NAV_BUTTON_SIZE
        Me.btnVolPrev.Size = NAV_BUTTON_SIZE
        'ボタン配置
        YPOS = 16

        Me.btnSlideShow.Location = New System.Drawing.Point(128, YPOS)
        ' Shares the start button's position, as Initialize also does.
        Me.btnStopSlideShow.Location = Me.btnSlideShow.Location


        ' From left to right the order is next volume, last, next and previous page, first page,
        ' then previous volume.
        Me.btnVolNext.Location = New System.Drawing.Point(Me.btnSlideShow.Left + Me.btnSlideShow.Width + 16, YPOS)
        Me.btnPageLast.Location = New System.Drawing.Point(Me.btnVolNext.Left + Me.btnVolNext.Width, YPOS)
        Me.btnPageNext.Location = New System.Drawing.Point(Me.btnPageLast.Left + Me.btnPageLast.Width, YPOS)
        Me.btnPagePrev.Location = New System.Drawing.Point(Me.btnPageNext.Left + Me.btnPageNext.Width, YPOS)
        Me.btnPageFirst.Location = New System.Drawing.Point(Me.btnPagePrev.Left + Me.btnPagePrev.Width, YPOS)
        Me.btnVolPrev.Location = New System.Drawing.Point(Me.btnPageFirst.Left + Me.btnPageFirst.Width, YPOS)

        '巻フレーム座標
        '幅変更
        Me.lblVol.Size = New System.Drawing.Size(136, 16)
        Me.lblVol.Location = New System.Drawing.Point(672, 8)
        'コンボボックス座標確定後、フレームの変更に合わせる
        Me.cmbVol.Size = New System.Drawing.Size(136, 20)
        Me.cmbVol.Location = New System.Drawing.Point(672, 24)

        'コマフレーム座標
        Me.lblPage.Size = New System.Drawing.Size(88, 16)
        Me.lblPage.Location = New System.Drawing.Point(816, 8)
        Me.cmbPage.Size = New System.Drawing.Size(88, 20)
        Me.cmbPage.Location = New System.Drawing.Point(816, 24)
        Me.lblCurPage.Size = New System.Drawing.Size(88, 16)
        Me.lblCurPage.Location = New System.Drawing.Point(912, 24)


    End Sub

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :次のコマへのジャンプ可能なコマ番号を算出する
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Finds the current page's position and returns the page at the next position, or -1 at the
    ''' last one. For example, with {2, 3, 5}, page 3 gives 5 and page 5 gives -1. A page not in the
    ''' array gives position -1, so the first viewable page is returned.
    ''' </summary>
    Private Function SearchNextPage(ByVal curPage As Integer) As Integer
        Dim intCurPageIndex As Integer

        intCurPageIndex = GetDemoKomaIndex(curPage)

        If (UBound(mintDemoKomaArray) - LBound(mintDemoKomaArray)) > intCurPageIndex Then
            Return mintDemoKomaArray(intCurPageIndex + 1)
        Else
            '次のコマへのジャンプは不可能
            Return -1
        End If

    End Function

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能     :前のコマへジャンプ
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Returns -1 at position 0, and also for a page that is not in the array.
    ''' </summary>
    Private Function SearchPrevPage(ByVal curPage As Integer) As Integer
        Dim intCurPageIndex As Integer

        intCurPageIndex = GetDemoKomaIndex(curPage)

        If intCurPageIndex > 0 Then
            Return mintDemoKomaArray(intCurPageIndex - 1)
        Else
            Return -1
        End If

    End Function

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :現在のコマは閲覧可能かを調べる
'          :閲覧可能なコマとは、インフォメーション専用コマをのぞく一般コマ
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Uses the same rule as GetDemoKoma: a page is viewable only if its stored length exceeds
    ''' 1024. A page of 1024 bytes is not viewable, while one of 1025 bytes is.
    ''' </summary>
    Private Function IsAvailablePage(ByVal Page As Integer) As Boolean
        If mobjScrambledImage.GetImageFileLen(Page) > 1024 Then
            Return True
        Else
            Return False
        End If
    End Function

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :閲覧可能なコマを返す
'          :画像ファイルの容量が１ＫＢ以下の場合はインフォメーション専用画像
'          :とみなして、閲覧不能判定をする。
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' Checks every page from 1 to ImageCount against the length rule and grows the array by one
    ''' for each page that passes. The result is ascending, and it is empty (UBound -1) when no page
    ''' passes.
    ''' </summary>
    Private Function GetDemoKoma() As Integer()
        Dim iDemoKomaCount As Integer
        Dim intArray() As Integer
        Dim intKomaIndex As Integer

        ReDim intArray(-1)


        iDemoKomaCount = 0

        For intKomaIndex = 1 To mobjScrambledImage.ImageCount

            If mobjScrambledImage.GetImageFileLen(intKomaIndex) > 1024 Then
                iDemoKomaCount += 1
                ReDim Preserve intArray(iDemoKomaCount - 1)
                intArray(iDemoKomaCount - 1) = intKomaIndex
            End If
        Next

        Return intArray

    End Function

#Region "コメント『作成者、作成日』"
'---------------------------------------------------------------------------
'機能      :指定コマ（引数）は閲覧可能コマかを調べ可能なら対応するインデックス
'          :を返す、不可能なら-1を返す
'補足説明  :
'---------------------------------------------------------------------------
#End Region
    ''' <summary>
    ''' A linear search of mintDemoKomaArray that returns the position of Page, or -1 if it is
    ''' absent. With an empty array the loop runs from 0 to -1, so no iteration happens and -1 is
    ''' returned.
    ''' </summary>
    Private Function GetDemoKomaIndex(ByVal Page As Integer) As Integer
        Dim intIndex As Integer

        For intIndex = LBound(mintDemoKomaArray) To UBound(mintDemoKomaArray)
            If Page = mintDemoKomaArray(intIndex) Then
                Return intIndex
            End If
        Next

        Return -1

    End Function


End Class
