<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContViewSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chkContItem8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem0 As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmContViewSetting))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.chkContItem8 = New System.Windows.Forms.CheckBox
        Me.chkContItem7 = New System.Windows.Forms.CheckBox
        Me.chkContItem6 = New System.Windows.Forms.CheckBox
        Me.chkContItem5 = New System.Windows.Forms.CheckBox
        Me.chkContItem4 = New System.Windows.Forms.CheckBox
        Me.chkContItem3 = New System.Windows.Forms.CheckBox
        Me.chkContItem2 = New System.Windows.Forms.CheckBox
        Me.chkContItem1 = New System.Windows.Forms.CheckBox
        Me.chkContItem0 = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.chkContItem8)
        Me.GroupBox2.Controls.Add(Me.chkContItem7)
        Me.GroupBox2.Controls.Add(Me.chkContItem6)
        Me.GroupBox2.Controls.Add(Me.chkContItem5)
        Me.GroupBox2.Controls.Add(Me.chkContItem4)
        Me.GroupBox2.Controls.Add(Me.chkContItem3)
        Me.GroupBox2.Controls.Add(Me.chkContItem2)
        Me.GroupBox2.Controls.Add(Me.chkContItem1)
        Me.GroupBox2.Controls.Add(Me.chkContItem0)
        Me.GroupBox2.Location = New System.Drawing.Point(56, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 240)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "目次"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(32, 216)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 16)
        Me.Label21.TabIndex = 17
        Me.Label21.Text = "Disc"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(32, 192)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "執筆者・広告主"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(32, 168)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 16)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "タイトル"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(32, 144)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 16)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "頁"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(32, 120)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 16)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "目次区分"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(32, 96)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 16)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "種別"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(32, 72)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 16)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "特集号名"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(32, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 16)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "発行年月日"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(32, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 16)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "通号（巻号）"
        '
        'chkContItem8
        '
        Me.chkContItem8.Location = New System.Drawing.Point(16, 216)
        Me.chkContItem8.Name = "chkContItem8"
        Me.chkContItem8.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem8.TabIndex = 16
        '
        'chkContItem7
        '
        Me.chkContItem7.Location = New System.Drawing.Point(16, 192)
        Me.chkContItem7.Name = "chkContItem7"
        Me.chkContItem7.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem7.TabIndex = 14
        '
        'chkContItem6
        '
        Me.chkContItem6.Location = New System.Drawing.Point(16, 168)
        Me.chkContItem6.Name = "chkContItem6"
        Me.chkContItem6.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem6.TabIndex = 12
        '
        'chkContItem5
        '
        Me.chkContItem5.Location = New System.Drawing.Point(16, 144)
        Me.chkContItem5.Name = "chkContItem5"
        Me.chkContItem5.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem5.TabIndex = 10
        '
        'chkContItem4
        '
        Me.chkContItem4.Location = New System.Drawing.Point(16, 120)
        Me.chkContItem4.Name = "chkContItem4"
        Me.chkContItem4.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem4.TabIndex = 8
        '
        'chkContItem3
        '
        Me.chkContItem3.Location = New System.Drawing.Point(16, 96)
        Me.chkContItem3.Name = "chkContItem3"
        Me.chkContItem3.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem3.TabIndex = 6
        '
        'chkContItem2
        '
        Me.chkContItem2.Location = New System.Drawing.Point(16, 72)
        Me.chkContItem2.Name = "chkContItem2"
        Me.chkContItem2.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem2.TabIndex = 4
        '
        'chkContItem1
        '
        Me.chkContItem1.Location = New System.Drawing.Point(16, 48)
        Me.chkContItem1.Name = "chkContItem1"
        Me.chkContItem1.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem1.TabIndex = 2
        '
        'chkContItem0
        '
        Me.chkContItem0.Location = New System.Drawing.Point(16, 24)
        Me.chkContItem0.Name = "chkContItem0"
        Me.chkContItem0.Size = New System.Drawing.Size(16, 16)
        Me.chkContItem0.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(176, 256)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(56, 256)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        '
        'frmContViewSetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(306, 296)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContViewSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DVD-ROM版 婦人公論 設定画面"
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
