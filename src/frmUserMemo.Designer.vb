Partial Class frmUserMemo

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Friend WithEvents grdUserMemo As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblVolume As System.Windows.Forms.Label
	Friend WithEvents txtTitle As System.Windows.Forms.TextBox
	Friend WithEvents lblMemo As System.Windows.Forms.Label
	Friend WithEvents txtUserMemo As System.Windows.Forms.TextBox
	Friend WithEvents btnViewSetting As System.Windows.Forms.Button
	Friend WithEvents btnTitleSelect As System.Windows.Forms.Button
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUserMemo))
        Me.grdUserMemo = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblVolume = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblMemo = New System.Windows.Forms.Label
        Me.txtUserMemo = New System.Windows.Forms.TextBox
        Me.btnViewSetting = New System.Windows.Forms.Button
        Me.btnTitleSelect = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.grdUserMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdUserMemo
        '
        Me.grdUserMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUserMemo.ColumnInfo = "10,0,0,0,0,80,Columns:"
        Me.grdUserMemo.Location = New System.Drawing.Point(8, 8)
        Me.grdUserMemo.Name = "grdUserMemo"
        Me.grdUserMemo.Size = New System.Drawing.Size(752, 304)
        Me.grdUserMemo.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.grdUserMemo.TabIndex = 0
        '
        'lblVolume
        '
        Me.lblVolume.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVolume.Location = New System.Drawing.Point(16, 320)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(424, 24)
        Me.lblVolume.TabIndex = 1
        Me.lblVolume.Text = "巻号"
        '
        'txtTitle
        '
        Me.txtTitle.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(456, 320)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(304, 23)
        Me.txtTitle.TabIndex = 2
        Me.txtTitle.Text = "タイトル"
        '
        'lblMemo
        '
        Me.lblMemo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo.Location = New System.Drawing.Point(16, 352)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(32, 16)
        Me.lblMemo.TabIndex = 3
        Me.lblMemo.Text = "メモ"
        '
        'txtUserMemo
        '
        Me.txtUserMemo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUserMemo.Location = New System.Drawing.Point(56, 352)
        Me.txtUserMemo.Multiline = True
        Me.txtUserMemo.Name = "txtUserMemo"
        Me.txtUserMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUserMemo.Size = New System.Drawing.Size(704, 112)
        Me.txtUserMemo.TabIndex = 4
        Me.txtUserMemo.Text = "UserMemo"
        '
        'btnViewSetting
        '
        Me.btnViewSetting.Location = New System.Drawing.Point(24, 480)
        Me.btnViewSetting.Name = "btnViewSetting"
        Me.btnViewSetting.Size = New System.Drawing.Size(112, 24)
        Me.btnViewSetting.TabIndex = 5
        Me.btnViewSetting.Text = "設定"
        '
        'btnTitleSelect
        '
        Me.btnTitleSelect.Location = New System.Drawing.Point(232, 480)
        Me.btnTitleSelect.Name = "btnTitleSelect"
        Me.btnTitleSelect.Size = New System.Drawing.Size(144, 24)
        Me.btnTitleSelect.TabIndex = 6
        Me.btnTitleSelect.Text = "タイトル表示"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(392, 480)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 24)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "登録"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(520, 480)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(112, 24)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "削除"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(656, 480)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "閉じる"
        '
        'frmUserMemo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(770, 520)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnTitleSelect)
        Me.Controls.Add(Me.btnViewSetting)
        Me.Controls.Add(Me.txtUserMemo)
        Me.Controls.Add(Me.lblMemo)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.grdUserMemo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserMemo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "しおり"
        CType(Me.grdUserMemo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
