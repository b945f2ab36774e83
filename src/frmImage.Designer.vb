Partial Class frmImage
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ' フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CommandPanel1 As System.Windows.Forms.Panel
    Friend WithEvents CommandPanel2 As System.Windows.Forms.Panel
    Friend WithEvents ledImage As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents ImagePanel As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrintImage As System.Windows.Forms.Button
    Friend WithEvents btnShowUserMemo As System.Windows.Forms.Button
    Friend WithEvents btnPagePrev As System.Windows.Forms.Button
    Friend WithEvents btnPageNext As System.Windows.Forms.Button
    Friend WithEvents cmbPage As System.Windows.Forms.ComboBox
    Friend WithEvents btnVolNext As System.Windows.Forms.Button
    Friend WithEvents btnPageLast As System.Windows.Forms.Button
    Friend WithEvents btnPageFirst As System.Windows.Forms.Button
    Friend WithEvents btnShowContents As System.Windows.Forms.Button
    Friend WithEvents btnVolPrev As System.Windows.Forms.Button
    Friend WithEvents btnShowSearchResult As System.Windows.Forms.Button
    Friend WithEvents cmbVol As System.Windows.Forms.ComboBox
    Friend WithEvents btnShowMain As System.Windows.Forms.Button
    Friend WithEvents btnRotR As System.Windows.Forms.Button
    Friend WithEvents btnRotL As System.Windows.Forms.Button
    Friend WithEvents lblCurPage As System.Windows.Forms.Label
    Friend WithEvents lblVol As System.Windows.Forms.Label
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents btnSlideShow As System.Windows.Forms.Button
    Friend WithEvents btnStopSlideShow As System.Windows.Forms.Button
    Friend WithEvents TimerSlideShow As System.Windows.Forms.Timer
    Friend WithEvents CommandImage62x30 As System.Windows.Forms.ImageList
    Friend WithEvents CommandImage77x30 As System.Windows.Forms.ImageList
    Friend WithEvents CommandImage70x30 As System.Windows.Forms.ImageList
    Friend WithEvents rbMouseZoomIn As System.Windows.Forms.RadioButton
    Friend WithEvents rbMouseZoomOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbMousePan As System.Windows.Forms.RadioButton
    Friend WithEvents rbMouseZoomToArea As System.Windows.Forms.RadioButton
    Friend WithEvents cmbZoom As System.Windows.Forms.ComboBox
    Friend WithEvents CursorImage As System.Windows.Forms.ImageList
    Friend WithEvents btnFitWindow As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '変更するには、Windows フォーム デザイナを使用してください。  
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImage))
        Me.CommandPanel1 = New System.Windows.Forms.Panel
        Me.rbMouseZoomToArea = New System.Windows.Forms.RadioButton
        Me.CommandImage62x30 = New System.Windows.Forms.ImageList(Me.components)
        Me.rbMousePan = New System.Windows.Forms.RadioButton
        Me.rbMouseZoomOut = New System.Windows.Forms.RadioButton
        Me.rbMouseZoomIn = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrintImage = New System.Windows.Forms.Button
        Me.btnShowUserMemo = New System.Windows.Forms.Button
        Me.btnShowContents = New System.Windows.Forms.Button
        Me.btnShowSearchResult = New System.Windows.Forms.Button
        Me.btnShowMain = New System.Windows.Forms.Button
        Me.CommandImage77x30 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRotR = New System.Windows.Forms.Button
        Me.btnRotL = New System.Windows.Forms.Button
        Me.cmbZoom = New System.Windows.Forms.ComboBox
        Me.btnFitWindow = New System.Windows.Forms.Button
        Me.CommandPanel2 = New System.Windows.Forms.Panel
        Me.lblPage = New System.Windows.Forms.Label
        Me.lblVol = New System.Windows.Forms.Label
        Me.lblCurPage = New System.Windows.Forms.Label
        Me.cmbPage = New System.Windows.Forms.ComboBox
        Me.cmbVol = New System.Windows.Forms.ComboBox
        Me.btnVolPrev = New System.Windows.Forms.Button
        Me.CommandImage70x30 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnPageFirst = New System.Windows.Forms.Button
        Me.btnPagePrev = New System.Windows.Forms.Button
        Me.btnPageNext = New System.Windows.Forms.Button
        Me.btnPageLast = New System.Windows.Forms.Button
        Me.btnVolNext = New System.Windows.Forms.Button
        Me.btnSlideShow = New System.Windows.Forms.Button
        Me.btnStopSlideShow = New System.Windows.Forms.Button
        Me.ledImage = New Leadtools.WinForms.RasterImageViewer
        Me.ImagePanel = New System.Windows.Forms.Panel
        Me.TimerSlideShow = New System.Windows.Forms.Timer(Me.components)
        Me.CursorImage = New System.Windows.Forms.ImageList(Me.components)
        Me.CommandPanel1.SuspendLayout()
        Me.CommandPanel2.SuspendLayout()
        Me.ImagePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CommandPanel1
        '
        Me.CommandPanel1.Controls.Add(Me.rbMouseZoomToArea)
        Me.CommandPanel1.Controls.Add(Me.rbMousePan)
        Me.CommandPanel1.Controls.Add(Me.rbMouseZoomOut)
        Me.CommandPanel1.Controls.Add(Me.rbMouseZoomIn)
        Me.CommandPanel1.Controls.Add(Me.btnClose)
        Me.CommandPanel1.Controls.Add(Me.btnPrintImage)
        Me.CommandPanel1.Controls.Add(Me.btnShowUserMemo)
        Me.CommandPanel1.Controls.Add(Me.btnShowContents)
        Me.CommandPanel1.Controls.Add(Me.btnShowSearchResult)
        Me.CommandPanel1.Controls.Add(Me.btnShowMain)
        Me.CommandPanel1.Controls.Add(Me.btnRotR)
        Me.CommandPanel1.Controls.Add(Me.btnRotL)
        Me.CommandPanel1.Controls.Add(Me.cmbZoom)
        Me.CommandPanel1.Controls.Add(Me.btnFitWindow)
        Me.CommandPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CommandPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CommandPanel1.Name = "CommandPanel1"
        Me.CommandPanel1.Size = New System.Drawing.Size(1016, 48)
        Me.CommandPanel1.TabIndex = 0
        '
        'rbMouseZoomToArea
        '
        Me.rbMouseZoomToArea.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbMouseZoomToArea.ImageIndex = 4
        Me.rbMouseZoomToArea.ImageList = Me.CommandImage62x30
        Me.rbMouseZoomToArea.Location = New System.Drawing.Point(280, 8)
        Me.rbMouseZoomToArea.Name = "rbMouseZoomToArea"
        Me.rbMouseZoomToArea.Size = New System.Drawing.Size(64, 32)
        Me.rbMouseZoomToArea.TabIndex = 4
        '
        'CommandImage62x30
        '
        Me.CommandImage62x30.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.CommandImage62x30.ImageSize = New System.Drawing.Size(62, 30)
        Me.CommandImage62x30.ImageStream = CType(resources.GetObject("CommandImage62x30.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.CommandImage62x30.TransparentColor = System.Drawing.Color.Silver
        '
        'rbMousePan
        '
        Me.rbMousePan.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbMousePan.ImageIndex = 3
        Me.rbMousePan.ImageList = Me.CommandImage62x30
        Me.rbMousePan.Location = New System.Drawing.Point(216, 8)
        Me.rbMousePan.Name = "rbMousePan"
        Me.rbMousePan.Size = New System.Drawing.Size(64, 32)
        Me.rbMousePan.TabIndex = 3
        '
        'rbMouseZoomOut
        '
        Me.rbMouseZoomOut.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbMouseZoomOut.ImageIndex = 2
        Me.rbMouseZoomOut.ImageList = Me.CommandImage62x30
        Me.rbMouseZoomOut.Location = New System.Drawing.Point(144, 8)
        Me.rbMouseZoomOut.Name = "rbMouseZoomOut"
        Me.rbMouseZoomOut.Size = New System.Drawing.Size(64, 32)
        Me.rbMouseZoomOut.TabIndex = 2
        '
        'rbMouseZoomIn
        '
        Me.rbMouseZoomIn.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbMouseZoomIn.ImageIndex = 1
        Me.rbMouseZoomIn.ImageList = Me.CommandImage62x30
        Me.rbMouseZoomIn.Location = New System.Drawing.Point(80, 8)
        Me.rbMouseZoomIn.Name = "rbMouseZoomIn"
        Me.rbMouseZoomIn.Size = New System.Drawing.Size(64, 32)
        Me.rbMouseZoomIn.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.ImageIndex = 11
        Me.btnClose.ImageList = Me.CommandImage62x30
        Me.btnClose.Location = New System.Drawing.Point(944, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 32)
        Me.btnClose.TabIndex = 13
        '
        'btnPrintImage
        '
        Me.btnPrintImage.ImageIndex = 10
        Me.btnPrintImage.ImageList = Me.CommandImage62x30
        Me.btnPrintImage.Location = New System.Drawing.Point(872, 8)
        Me.btnPrintImage.Name = "btnPrintImage"
        Me.btnPrintImage.Size = New System.Drawing.Size(64, 32)
        Me.btnPrintImage.TabIndex = 12
        '
        'btnShowUserMemo
        '
        Me.btnShowUserMemo.ImageIndex = 9
        Me.btnShowUserMemo.ImageList = Me.CommandImage62x30
        Me.btnShowUserMemo.Location = New System.Drawing.Point(800, 8)
        Me.btnShowUserMemo.Name = "btnShowUserMemo"
        Me.btnShowUserMemo.Size = New System.Drawing.Size(64, 32)
        Me.btnShowUserMemo.TabIndex = 11
        '
        'btnShowContents
        '
        Me.btnShowContents.ImageIndex = 8
        Me.btnShowContents.ImageList = Me.CommandImage62x30
        Me.btnShowContents.Location = New System.Drawing.Point(736, 8)
        Me.btnShowContents.Name = "btnShowContents"
        Me.btnShowContents.Size = New System.Drawing.Size(64, 32)
        Me.btnShowContents.TabIndex = 10
        '
        'btnShowSearchResult
        '
        Me.btnShowSearchResult.ImageIndex = 7
        Me.btnShowSearchResult.ImageList = Me.CommandImage62x30
        Me.btnShowSearchResult.Location = New System.Drawing.Point(656, 8)
        Me.btnShowSearchResult.Name = "btnShowSearchResult"
        Me.btnShowSearchResult.Size = New System.Drawing.Size(64, 32)
        Me.btnShowSearchResult.TabIndex = 9
        '
        'btnShowMain
        '
        Me.btnShowMain.ImageIndex = 0
        Me.btnShowMain.ImageList = Me.CommandImage77x30
        Me.btnShowMain.Location = New System.Drawing.Point(576, 8)
        Me.btnShowMain.Name = "btnShowMain"
        Me.btnShowMain.Size = New System.Drawing.Size(80, 32)
        Me.btnShowMain.TabIndex = 8
        '
        'CommandImage77x30
        '
        Me.CommandImage77x30.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.CommandImage77x30.ImageSize = New System.Drawing.Size(77, 30)
        Me.CommandImage77x30.ImageStream = CType(resources.GetObject("CommandImage77x30.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.CommandImage77x30.TransparentColor = System.Drawing.Color.Silver
        '
        'btnRotR
        '
        Me.btnRotR.ImageIndex = 6
        Me.btnRotR.ImageList = Me.CommandImage62x30
        Me.btnRotR.Location = New System.Drawing.Point(504, 8)
        Me.btnRotR.Name = "btnRotR"
        Me.btnRotR.Size = New System.Drawing.Size(64, 32)
        Me.btnRotR.TabIndex = 7
        '
        'btnRotL
        '
        Me.btnRotL.ImageIndex = 5
        Me.btnRotL.ImageList = Me.CommandImage62x30
        Me.btnRotL.Location = New System.Drawing.Point(440, 8)
        Me.btnRotL.Name = "btnRotL"
        Me.btnRotL.Size = New System.Drawing.Size(64, 32)
        Me.btnRotL.TabIndex = 6
        '
        'cmbZoom
        '
        Me.cmbZoom.Location = New System.Drawing.Point(352, 16)
        Me.cmbZoom.Name = "cmbZoom"
        Me.cmbZoom.Size = New System.Drawing.Size(80, 20)
        Me.cmbZoom.TabIndex = 5
        Me.cmbZoom.Text = "ComboBox1"
        '
        'btnFitWindow
        '
        Me.btnFitWindow.ImageIndex = 0
        Me.btnFitWindow.ImageList = Me.CommandImage62x30
        Me.btnFitWindow.Location = New System.Drawing.Point(8, 8)
        Me.btnFitWindow.Name = "btnFitWindow"
        Me.btnFitWindow.Size = New System.Drawing.Size(64, 32)
        Me.btnFitWindow.TabIndex = 0
        '
        'CommandPanel2
        '
        Me.CommandPanel2.Controls.Add(Me.lblPage)
        Me.CommandPanel2.Controls.Add(Me.lblVol)
        Me.CommandPanel2.Controls.Add(Me.lblCurPage)
        Me.CommandPanel2.Controls.Add(Me.cmbPage)
        Me.CommandPanel2.Controls.Add(Me.cmbVol)
        Me.CommandPanel2.Controls.Add(Me.btnVolPrev)
        Me.CommandPanel2.Controls.Add(Me.btnPageFirst)
        Me.CommandPanel2.Controls.Add(Me.btnPagePrev)
        Me.CommandPanel2.Controls.Add(Me.btnPageNext)
        Me.CommandPanel2.Controls.Add(Me.btnPageLast)
        Me.CommandPanel2.Controls.Add(Me.btnVolNext)
        Me.CommandPanel2.Controls.Add(Me.btnSlideShow)
        Me.CommandPanel2.Controls.Add(Me.btnStopSlideShow)
        Me.CommandPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CommandPanel2.Location = New System.Drawing.Point(0, 642)
        Me.CommandPanel2.Name = "CommandPanel2"
        Me.CommandPanel2.Size = New System.Drawing.Size(1016, 64)
        Me.CommandPanel2.TabIndex = 2
        '
        'lblPage
        '
        Me.lblPage.Location = New System.Drawing.Point(816, 8)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(88, 16)
        Me.lblPage.TabIndex = 10
        Me.lblPage.Text = "コマジャンプ"
        '
        'lblVol
        '
        Me.lblVol.Location = New System.Drawing.Point(672, 8)
        Me.lblVol.Name = "lblVol"
        Me.lblVol.Size = New System.Drawing.Size(136, 16)
        Me.lblVol.TabIndex = 8
        Me.lblVol.Text = "通号（巻号）ジャンプ"
        '
        'lblCurPage
        '
        Me.lblCurPage.BackColor = System.Drawing.Color.White
        Me.lblCurPage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurPage.Location = New System.Drawing.Point(912, 24)
        Me.lblCurPage.Name = "lblCurPage"
        Me.lblCurPage.Size = New System.Drawing.Size(88, 16)
        Me.lblCurPage.TabIndex = 12
        Me.lblCurPage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbPage
        '
        Me.cmbPage.Location = New System.Drawing.Point(816, 24)
        Me.cmbPage.Name = "cmbPage"
        Me.cmbPage.Size = New System.Drawing.Size(88, 20)
        Me.cmbPage.TabIndex = 11
        '
        'cmbVol
        '
        Me.cmbVol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVol.Location = New System.Drawing.Point(672, 24)
        Me.cmbVol.Name = "cmbVol"
        Me.cmbVol.Size = New System.Drawing.Size(136, 20)
        Me.cmbVol.TabIndex = 9
        '
        'btnVolPrev
        '
        Me.btnVolPrev.ImageIndex = 6
        Me.btnVolPrev.ImageList = Me.CommandImage70x30
        Me.btnVolPrev.Location = New System.Drawing.Point(576, 16)
        Me.btnVolPrev.Name = "btnVolPrev"
        Me.btnVolPrev.Size = New System.Drawing.Size(72, 32)
        Me.btnVolPrev.TabIndex = 7
        '
        'CommandImage70x30
        '
        Me.CommandImage70x30.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.CommandImage70x30.ImageSize = New System.Drawing.Size(70, 30)
        Me.CommandImage70x30.ImageStream = CType(resources.GetObject("CommandImage70x30.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.CommandImage70x30.TransparentColor = System.Drawing.Color.Silver
        '
        'btnPageFirst
        '
        Me.btnPageFirst.ImageIndex = 5
        Me.btnPageFirst.ImageList = Me.CommandImage70x30
        Me.btnPageFirst.Location = New System.Drawing.Point(504, 16)
        Me.btnPageFirst.Name = "btnPageFirst"
        Me.btnPageFirst.Size = New System.Drawing.Size(72, 32)
        Me.btnPageFirst.TabIndex = 6
        '
        'btnPagePrev
        '
        Me.btnPagePrev.ImageIndex = 4
        Me.btnPagePrev.ImageList = Me.CommandImage70x30
        Me.btnPagePrev.Location = New System.Drawing.Point(432, 16)
        Me.btnPagePrev.Name = "btnPagePrev"
        Me.btnPagePrev.Size = New System.Drawing.Size(72, 32)
        Me.btnPagePrev.TabIndex = 5
        '
        'btnPageNext
        '
        Me.btnPageNext.ImageIndex = 3
        Me.btnPageNext.ImageList = Me.CommandImage70x30
        Me.btnPageNext.Location = New System.Drawing.Point(360, 16)
        Me.btnPageNext.Name = "btnPageNext"
        Me.btnPageNext.Size = New System.Drawing.Size(72, 32)
        Me.btnPageNext.TabIndex = 4
        '
        'btnPageLast
        '
        Me.btnPageLast.ImageIndex = 2
        Me.btnPageLast.ImageList = Me.CommandImage70x30
        Me.btnPageLast.Location = New System.Drawing.Point(288, 16)
        Me.btnPageLast.Name = "btnPageLast"
        Me.btnPageLast.Size = New System.Drawing.Size(72, 32)
        Me.btnPageLast.TabIndex = 3
        '
        'btnVolNext
        '
        Me.btnVolNext.ImageIndex = 1
        Me.btnVolNext.ImageList = Me.CommandImage70x30
        Me.btnVolNext.Location = New System.Drawing.Point(216, 16)
        Me.btnVolNext.Name = "btnVolNext"
        Me.btnVolNext.Size = New System.Drawing.Size(72, 32)
        Me.btnVolNext.TabIndex = 2
        '
        'btnSlideShow
        '
        Me.btnSlideShow.ImageIndex = 0
        Me.btnSlideShow.ImageList = Me.CommandImage70x30
        Me.btnSlideShow.Location = New System.Drawing.Point(128, 16)
        Me.btnSlideShow.Name = "btnSlideShow"
        Me.btnSlideShow.Size = New System.Drawing.Size(72, 32)
        Me.btnSlideShow.TabIndex = 0
        '
        'btnStopSlideShow
        '
        Me.btnStopSlideShow.ImageIndex = 7
        Me.btnStopSlideShow.ImageList = Me.CommandImage70x30
        Me.btnStopSlideShow.Location = New System.Drawing.Point(40, 16)
        Me.btnStopSlideShow.Name = "btnStopSlideShow"
        Me.btnStopSlideShow.Size = New System.Drawing.Size(72, 32)
        Me.btnStopSlideShow.TabIndex = 1
        '
        'ledImage
        '
        Me.ledImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ledImage.AnimateFloater = True
        Me.ledImage.AnimateRegion = True
        Me.ledImage.AutoDisposeImages = True
        Me.ledImage.AutoResetOffset = True
        Me.ledImage.AutoResetScaleFactor = True
        Me.ledImage.AutoResetScrollPosition = True
        Me.ledImage.AutoScroll = True
        Me.ledImage.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ledImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ledImage.CenterMode = Leadtools.WinForms.RasterViewerCenterMode.None
        Me.ledImage.DoubleBuffer = True
        Me.ledImage.EnableKeyboard = False
        Me.ledImage.FloaterImage = Nothing
        Me.ledImage.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.ledImage.FloaterVisible = True
        Me.ledImage.FrameColor = System.Drawing.Color.Black
        Me.ledImage.FrameIsPartOfView = True
        Me.ledImage.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ledImage.FrameShadowIsPartOfView = True
        Me.ledImage.FrameShadowSize = CType(resources.GetObject("ledImage.FrameShadowSize"), System.Drawing.SizeF)
        Me.ledImage.FrameSize = CType(resources.GetObject("ledImage.FrameSize"), System.Drawing.SizeF)
        Me.ledImage.Image = Nothing
        Me.ledImage.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.ledImage.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.ledImage.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.ledImage.Location = New System.Drawing.Point(8, 8)
        Me.ledImage.Name = "ledImage"
        Me.ledImage.Offset = CType(resources.GetObject("ledImage.Offset"), System.Drawing.SizeF)
        Me.ledImage.RightAlignImage = False
        Me.ledImage.ScaleFactor = 1.0!
        Me.ledImage.Size = New System.Drawing.Size(184, 112)
        Me.ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
        Me.ledImage.TabIndex = 0
        Me.ledImage.Text = "RasterImageViewer1"
        '
        'ImagePanel
        '
        Me.ImagePanel.Controls.Add(Me.ledImage)
        Me.ImagePanel.Location = New System.Drawing.Point(96, 144)
        Me.ImagePanel.Name = "ImagePanel"
        Me.ImagePanel.Size = New System.Drawing.Size(200, 128)
        Me.ImagePanel.TabIndex = 1
        '
        'CursorImage
        '
        Me.CursorImage.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.CursorImage.ImageSize = New System.Drawing.Size(32, 32)
        Me.CursorImage.ImageStream = CType(resources.GetObject("CursorImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.CursorImage.TransparentColor = System.Drawing.Color.Silver
        '
        'frmImage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1016, 706)
        Me.Controls.Add(Me.ImagePanel)
        Me.Controls.Add(Me.CommandPanel2)
        Me.Controls.Add(Me.CommandPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 740)
        Me.Name = "frmImage"
        Me.Text = "DVD-ROM版 月刊サンプル"
        Me.CommandPanel1.ResumeLayout(False)
        Me.CommandPanel2.ResumeLayout(False)
        Me.ImagePanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
