Partial Class frmPrintImage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents rbPrintOption1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ledImage As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnPrinterSetting As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rbPrintOption2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintOption3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintOption4 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPageRange1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPageRange2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPages As System.Windows.Forms.TextBox
    Friend WithEvents lstCategories As System.Windows.Forms.CheckedListBox
    Friend WithEvents rbPrintOption0 As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrintImage))
        Me.rbPrintOption1 = New System.Windows.Forms.RadioButton()
        Me.rbPrintOption2 = New System.Windows.Forms.RadioButton()
        Me.rbPrintOption3 = New System.Windows.Forms.RadioButton()
        Me.rbPrintOption4 = New System.Windows.Forms.RadioButton()
        Me.cmbPageRange1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbPageRange2 = New System.Windows.Forms.ComboBox()
        Me.txtPages = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstCategories = New System.Windows.Forms.CheckedListBox()
        Me.ledImage = New Leadtools.WinForms.RasterImageViewer()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnPrinterSetting = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rbPrintOption0 = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'rbPrintOption1
        '
        Me.rbPrintOption1.Location = New System.Drawing.Point(16, 48)
        Me.rbPrintOption1.Name = "rbPrintOption1"
        Me.rbPrintOption1.Size = New System.Drawing.Size(240, 16)
        Me.rbPrintOption1.TabIndex = 1
        Me.rbPrintOption1.Text = "現在表示されている領域を印刷"
        '
        'rbPrintOption2
        '
        Me.rbPrintOption2.Location = New System.Drawing.Point(16, 80)
        Me.rbPrintOption2.Name = "rbPrintOption2"
        Me.rbPrintOption2.Size = New System.Drawing.Size(96, 16)
        Me.rbPrintOption2.TabIndex = 2
        Me.rbPrintOption2.Text = "コマ範囲指定"
        '
        'rbPrintOption3
        '
        Me.rbPrintOption3.Location = New System.Drawing.Point(16, 112)
        Me.rbPrintOption3.Name = "rbPrintOption3"
        Me.rbPrintOption3.Size = New System.Drawing.Size(96, 16)
        Me.rbPrintOption3.TabIndex = 6
        Me.rbPrintOption3.Text = "コマ個別指定"
        '
        'rbPrintOption4
        '
        Me.rbPrintOption4.Location = New System.Drawing.Point(16, 160)
        Me.rbPrintOption4.Name = "rbPrintOption4"
        Me.rbPrintOption4.Size = New System.Drawing.Size(96, 16)
        Me.rbPrintOption4.TabIndex = 9
        Me.rbPrintOption4.Text = "種別別印刷"
        '
        'cmbPageRange1
        '
        Me.cmbPageRange1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPageRange1.Location = New System.Drawing.Point(128, 80)
        Me.cmbPageRange1.Name = "cmbPageRange1"
        Me.cmbPageRange1.Size = New System.Drawing.Size(80, 20)
        Me.cmbPageRange1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "～"
        '
        'cmbPageRange2
        '
        Me.cmbPageRange2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPageRange2.Location = New System.Drawing.Point(240, 80)
        Me.cmbPageRange2.Name = "cmbPageRange2"
        Me.cmbPageRange2.Size = New System.Drawing.Size(80, 20)
        Me.cmbPageRange2.TabIndex = 5
        '
        'txtPages
        '
        Me.txtPages.Location = New System.Drawing.Point(128, 112)
        Me.txtPages.Name = "txtPages"
        Me.txtPages.Size = New System.Drawing.Size(216, 19)
        Me.txtPages.TabIndex = 7
        Me.txtPages.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(312, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "1,3,6 のようにコマ番号をカンマで区切って指定してください。"
        '
        'lstCategories
        '
        Me.lstCategories.CheckOnClick = True
        Me.lstCategories.Location = New System.Drawing.Point(32, 184)
        Me.lstCategories.Name = "lstCategories"
        Me.lstCategories.Size = New System.Drawing.Size(160, 228)
        Me.lstCategories.TabIndex = 10
        '
        'ledImage
        '
        Me.ledImage.AnimateFloater = true
        Me.ledImage.AnimateRegion = true
        Me.ledImage.AutoDisposeImages = true
        Me.ledImage.AutoResetOffset = true
        Me.ledImage.AutoResetScaleFactor = true
        Me.ledImage.AutoResetScrollPosition = true
        Me.ledImage.AutoScroll = true
        Me.ledImage.BackColor = System.Drawing.Color.Black
        Me.ledImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ledImage.CenterMode = Leadtools.WinForms.RasterViewerCenterMode.None
        Me.ledImage.DoubleBuffer = true
        Me.ledImage.FloaterImage = Nothing
        Me.ledImage.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.ledImage.FloaterVisible = true
        Me.ledImage.FrameColor = System.Drawing.Color.Black
        Me.ledImage.FrameIsPartOfView = true
        Me.ledImage.FrameShadowColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.ledImage.FrameShadowIsPartOfView = true
        Me.ledImage.Image = Nothing
        Me.ledImage.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.ledImage.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.ledImage.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.ledImage.Location = New System.Drawing.Point(216, 168)
        Me.ledImage.Name = "ledImage"
        Me.ledImage.ScaleFactor = 1.0!
        Me.ledImage.Size = New System.Drawing.Size(160, 112)
        Me.ledImage.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
        Me.ledImage.TabIndex = 11
        Me.ledImage.Text = "RasterImageViewer1"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(216, 288)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(160, 16)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.Text = "1/10"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPrinterSetting
        '
        Me.btnPrinterSetting.Location = New System.Drawing.Point(256, 320)
        Me.btnPrinterSetting.Name = "btnPrinterSetting"
        Me.btnPrinterSetting.Size = New System.Drawing.Size(112, 24)
        Me.btnPrinterSetting.TabIndex = 13
        Me.btnPrinterSetting.Text = "プリンタの設定"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(256, 352)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(112, 24)
        Me.btnPrint.TabIndex = 14
        Me.btnPrint.Text = "印刷"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(256, 392)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 24)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "キャンセル"
        '
        'rbPrintOption0
        '
        Me.rbPrintOption0.Location = New System.Drawing.Point(16, 16)
        Me.rbPrintOption0.Name = "rbPrintOption0"
        Me.rbPrintOption0.Size = New System.Drawing.Size(240, 16)
        Me.rbPrintOption0.TabIndex = 0
        Me.rbPrintOption0.Text = "現在のコマを印刷"
        '
        'frmPrintImage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(386, 432)
        Me.Controls.Add(Me.rbPrintOption0)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPrinterSetting)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ledImage)
        Me.Controls.Add(Me.lstCategories)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPages)
        Me.Controls.Add(Me.cmbPageRange2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbPageRange1)
        Me.Controls.Add(Me.rbPrintOption4)
        Me.Controls.Add(Me.rbPrintOption3)
        Me.Controls.Add(Me.rbPrintOption2)
        Me.Controls.Add(Me.rbPrintOption1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmPrintImage"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "画像印刷"
        Me.ResumeLayout(false)

    End Sub

End Class
