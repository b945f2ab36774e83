Partial Class frmViewSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkResultItem0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResultItem8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMemoItem10 As System.Windows.Forms.CheckBox
    Friend WithEvents rbRecCount50 As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecCount100 As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecCount200 As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecCount500 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents chkContItem8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents chkContItem7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents chkContItem6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkContItem0 As System.Windows.Forms.CheckBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmViewSetting))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.chkResultItem8 = New System.Windows.Forms.CheckBox
        Me.chkResultItem7 = New System.Windows.Forms.CheckBox
        Me.chkResultItem6 = New System.Windows.Forms.CheckBox
        Me.chkResultItem5 = New System.Windows.Forms.CheckBox
        Me.chkResultItem4 = New System.Windows.Forms.CheckBox
        Me.chkResultItem3 = New System.Windows.Forms.CheckBox
        Me.chkResultItem2 = New System.Windows.Forms.CheckBox
        Me.chkResultItem1 = New System.Windows.Forms.CheckBox
        Me.chkResultItem0 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rbRecCount500 = New System.Windows.Forms.RadioButton
        Me.rbRecCount200 = New System.Windows.Forms.RadioButton
        Me.rbRecCount100 = New System.Windows.Forms.RadioButton
        Me.rbRecCount50 = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkUserMemoItem10 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem9 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem8 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem7 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem6 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem5 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem4 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem3 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem2 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem1 = New System.Windows.Forms.CheckBox
        Me.chkUserMemoItem0 = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.chkResultItem8)
        Me.GroupBox1.Controls.Add(Me.chkResultItem7)
        Me.GroupBox1.Controls.Add(Me.chkResultItem6)
        Me.GroupBox1.Controls.Add(Me.chkResultItem5)
        Me.GroupBox1.Controls.Add(Me.chkResultItem4)
        Me.GroupBox1.Controls.Add(Me.chkResultItem3)
        Me.GroupBox1.Controls.Add(Me.chkResultItem2)
        Me.GroupBox1.Controls.Add(Me.chkResultItem1)
        Me.GroupBox1.Controls.Add(Me.chkResultItem0)
        Me.GroupBox1.Location = New System.Drawing.Point(48, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 248)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索結果一覧"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(32, 216)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Disc"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(32, 192)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "執筆者・広告主"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(32, 168)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "タイトル"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(32, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 16)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "頁"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(32, 120)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 16)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "目次区分"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(32, 96)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "種別"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(32, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "特集号名"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(32, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 16)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "発行年月日"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(32, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 16)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "通号（巻号）"
        '
        'chkResultItem8
        '
        Me.chkResultItem8.Location = New System.Drawing.Point(16, 216)
        Me.chkResultItem8.Name = "chkResultItem8"
        Me.chkResultItem8.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem8.TabIndex = 16
        '
        'chkResultItem7
        '
        Me.chkResultItem7.Location = New System.Drawing.Point(16, 192)
        Me.chkResultItem7.Name = "chkResultItem7"
        Me.chkResultItem7.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem7.TabIndex = 14
        '
        'chkResultItem6
        '
        Me.chkResultItem6.Location = New System.Drawing.Point(16, 168)
        Me.chkResultItem6.Name = "chkResultItem6"
        Me.chkResultItem6.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem6.TabIndex = 12
        '
        'chkResultItem5
        '
        Me.chkResultItem5.Location = New System.Drawing.Point(16, 144)
        Me.chkResultItem5.Name = "chkResultItem5"
        Me.chkResultItem5.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem5.TabIndex = 10
        '
        'chkResultItem4
        '
        Me.chkResultItem4.Location = New System.Drawing.Point(16, 120)
        Me.chkResultItem4.Name = "chkResultItem4"
        Me.chkResultItem4.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem4.TabIndex = 8
        '
        'chkResultItem3
        '
        Me.chkResultItem3.Location = New System.Drawing.Point(16, 96)
        Me.chkResultItem3.Name = "chkResultItem3"
        Me.chkResultItem3.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem3.TabIndex = 6
        '
        'chkResultItem2
        '
        Me.chkResultItem2.Location = New System.Drawing.Point(16, 72)
        Me.chkResultItem2.Name = "chkResultItem2"
        Me.chkResultItem2.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem2.TabIndex = 4
        '
        'chkResultItem1
        '
        Me.chkResultItem1.Location = New System.Drawing.Point(16, 48)
        Me.chkResultItem1.Name = "chkResultItem1"
        Me.chkResultItem1.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem1.TabIndex = 2
        '
        'chkResultItem0
        '
        Me.chkResultItem0.Location = New System.Drawing.Point(16, 24)
        Me.chkResultItem0.Name = "chkResultItem0"
        Me.chkResultItem0.Size = New System.Drawing.Size(16, 16)
        Me.chkResultItem0.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbRecCount500)
        Me.GroupBox4.Controls.Add(Me.rbRecCount200)
        Me.GroupBox4.Controls.Add(Me.rbRecCount100)
        Me.GroupBox4.Controls.Add(Me.rbRecCount50)
        Me.GroupBox4.Location = New System.Drawing.Point(48, 280)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(152, 128)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "検索結果表示件数"
        '
        'rbRecCount500
        '
        Me.rbRecCount500.Location = New System.Drawing.Point(16, 96)
        Me.rbRecCount500.Name = "rbRecCount500"
        Me.rbRecCount500.Size = New System.Drawing.Size(56, 16)
        Me.rbRecCount500.TabIndex = 3
        Me.rbRecCount500.Text = "500件"
        '
        'rbRecCount200
        '
        Me.rbRecCount200.Location = New System.Drawing.Point(16, 72)
        Me.rbRecCount200.Name = "rbRecCount200"
        Me.rbRecCount200.Size = New System.Drawing.Size(56, 16)
        Me.rbRecCount200.TabIndex = 2
        Me.rbRecCount200.Text = "200件"
        '
        'rbRecCount100
        '
        Me.rbRecCount100.Location = New System.Drawing.Point(16, 48)
        Me.rbRecCount100.Name = "rbRecCount100"
        Me.rbRecCount100.Size = New System.Drawing.Size(56, 16)
        Me.rbRecCount100.TabIndex = 1
        Me.rbRecCount100.Text = "100件"
        '
        'rbRecCount50
        '
        Me.rbRecCount50.Location = New System.Drawing.Point(16, 24)
        Me.rbRecCount50.Name = "rbRecCount50"
        Me.rbRecCount50.Size = New System.Drawing.Size(56, 16)
        Me.rbRecCount50.TabIndex = 0
        Me.rbRecCount50.Text = "50件"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(464, 368)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(552, 368)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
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
        Me.GroupBox2.Location = New System.Drawing.Point(248, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 248)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "通号・目次一覧"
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem10)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem9)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem8)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem7)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem6)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem5)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem4)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem3)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem2)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem1)
        Me.GroupBox3.Controls.Add(Me.chkUserMemoItem0)
        Me.GroupBox3.Location = New System.Drawing.Point(456, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(152, 296)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "しおり"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(40, 264)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(96, 16)
        Me.Label40.TabIndex = 21
        Me.Label40.Text = "メモ"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(40, 24)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(96, 16)
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "最終登録日"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(40, 240)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 16)
        Me.Label30.TabIndex = 19
        Me.Label30.Text = "Disc"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(40, 216)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 16)
        Me.Label31.TabIndex = 17
        Me.Label31.Text = "執筆者・広告主"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(40, 192)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 16)
        Me.Label32.TabIndex = 15
        Me.Label32.Text = "タイトル"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(40, 168)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(96, 16)
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "頁"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(40, 144)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 16)
        Me.Label34.TabIndex = 11
        Me.Label34.Text = "目次区分"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(40, 120)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(96, 16)
        Me.Label35.TabIndex = 9
        Me.Label35.Text = "種別"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(40, 96)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(96, 16)
        Me.Label36.TabIndex = 7
        Me.Label36.Text = "特集号名"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(40, 72)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(96, 16)
        Me.Label37.TabIndex = 5
        Me.Label37.Text = "発行年月日"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(40, 48)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(96, 16)
        Me.Label38.TabIndex = 3
        Me.Label38.Text = "通号（巻号）"
        '
        'chkUserMemoItem10
        '
        Me.chkUserMemoItem10.Location = New System.Drawing.Point(16, 264)
        Me.chkUserMemoItem10.Name = "chkUserMemoItem10"
        Me.chkUserMemoItem10.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem10.TabIndex = 20
        '
        'chkUserMemoItem9
        '
        Me.chkUserMemoItem9.Location = New System.Drawing.Point(16, 24)
        Me.chkUserMemoItem9.Name = "chkUserMemoItem9"
        Me.chkUserMemoItem9.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem9.TabIndex = 0
        '
        'chkUserMemoItem8
        '
        Me.chkUserMemoItem8.Location = New System.Drawing.Point(16, 240)
        Me.chkUserMemoItem8.Name = "chkUserMemoItem8"
        Me.chkUserMemoItem8.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem8.TabIndex = 18
        '
        'chkUserMemoItem7
        '
        Me.chkUserMemoItem7.Location = New System.Drawing.Point(16, 216)
        Me.chkUserMemoItem7.Name = "chkUserMemoItem7"
        Me.chkUserMemoItem7.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem7.TabIndex = 16
        '
        'chkUserMemoItem6
        '
        Me.chkUserMemoItem6.Location = New System.Drawing.Point(16, 192)
        Me.chkUserMemoItem6.Name = "chkUserMemoItem6"
        Me.chkUserMemoItem6.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem6.TabIndex = 14
        '
        'chkUserMemoItem5
        '
        Me.chkUserMemoItem5.Location = New System.Drawing.Point(16, 168)
        Me.chkUserMemoItem5.Name = "chkUserMemoItem5"
        Me.chkUserMemoItem5.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem5.TabIndex = 12
        '
        'chkUserMemoItem4
        '
        Me.chkUserMemoItem4.Location = New System.Drawing.Point(16, 144)
        Me.chkUserMemoItem4.Name = "chkUserMemoItem4"
        Me.chkUserMemoItem4.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem4.TabIndex = 10
        '
        'chkUserMemoItem3
        '
        Me.chkUserMemoItem3.Location = New System.Drawing.Point(16, 120)
        Me.chkUserMemoItem3.Name = "chkUserMemoItem3"
        Me.chkUserMemoItem3.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem3.TabIndex = 8
        '
        'chkUserMemoItem2
        '
        Me.chkUserMemoItem2.Location = New System.Drawing.Point(16, 96)
        Me.chkUserMemoItem2.Name = "chkUserMemoItem2"
        Me.chkUserMemoItem2.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem2.TabIndex = 6
        '
        'chkUserMemoItem1
        '
        Me.chkUserMemoItem1.Location = New System.Drawing.Point(16, 72)
        Me.chkUserMemoItem1.Name = "chkUserMemoItem1"
        Me.chkUserMemoItem1.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem1.TabIndex = 4
        '
        'chkUserMemoItem0
        '
        Me.chkUserMemoItem0.Location = New System.Drawing.Point(16, 48)
        Me.chkUserMemoItem0.Name = "chkUserMemoItem0"
        Me.chkUserMemoItem0.Size = New System.Drawing.Size(16, 16)
        Me.chkUserMemoItem0.TabIndex = 2
        '
        'frmViewSetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(666, 424)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DVD-ROM版 婦人公論 設定画面"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
