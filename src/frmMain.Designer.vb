Partial Class frmMain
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents MainTab1 As System.Windows.Forms.TabPage
    Friend WithEvents MainTab2 As System.Windows.Forms.TabPage
    Friend WithEvents btnExitApp As System.Windows.Forms.Button
    Friend WithEvents ctlContents As LannoLia.ctlContents
    Friend WithEvents ctlSearch As LannoLia.ctlSearch
    Friend WithEvents ctlSearchResult As LannoLia.ctlSearchResult
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainTabControl = New System.Windows.Forms.TabControl
        Me.MainTab1 = New System.Windows.Forms.TabPage
        Me.ctlSearchResult = New LannoLia.ctlSearchResult
        Me.ctlSearch = New LannoLia.ctlSearch
        Me.MainTab2 = New System.Windows.Forms.TabPage
        Me.ctlContents = New LannoLia.ctlContents
        Me.btnExitApp = New System.Windows.Forms.Button
        Me.MainTabControl.SuspendLayout()
        Me.MainTab1.SuspendLayout()
        Me.MainTab2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTabControl
        '
        Me.MainTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabControl.Controls.Add(Me.MainTab1)
        Me.MainTabControl.Controls.Add(Me.MainTab2)
        Me.MainTabControl.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainTabControl.Location = New System.Drawing.Point(16, 16)
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(987, 674)
        Me.MainTabControl.TabIndex = 0
        '
        'MainTab1
        '
        Me.MainTab1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MainTab1.Controls.Add(Me.ctlSearchResult)
        Me.MainTab1.Controls.Add(Me.ctlSearch)
        Me.MainTab1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainTab1.Location = New System.Drawing.Point(4, 30)
        Me.MainTab1.Name = "MainTab1"
        Me.MainTab1.Size = New System.Drawing.Size(979, 640)
        Me.MainTab1.TabIndex = 0
        Me.MainTab1.Text = "　フリーワード検索　"
        '
        'ctlSearchResult
        '
        Me.ctlSearchResult.Location = New System.Drawing.Point(152, 272)
        Me.ctlSearchResult.Name = "ctlSearchResult"
        Me.ctlSearchResult.Size = New System.Drawing.Size(304, 216)
        Me.ctlSearchResult.TabIndex = 1
        '
        'ctlSearch
        '
        Me.ctlSearch.Location = New System.Drawing.Point(104, 40)
        Me.ctlSearch.Name = "ctlSearch"
        Me.ctlSearch.Size = New System.Drawing.Size(416, 200)
        Me.ctlSearch.TabIndex = 0
        '
        'MainTab2
        '
        Me.MainTab2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MainTab2.Controls.Add(Me.ctlContents)
        Me.MainTab2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainTab2.Location = New System.Drawing.Point(4, 30)
        Me.MainTab2.Name = "MainTab2"
        Me.MainTab2.Size = New System.Drawing.Size(979, 640)
        Me.MainTab2.TabIndex = 1
        Me.MainTab2.Text = "　　通号・目次一覧　　"
        '
        'ctlContents
        '
        Me.ctlContents.Location = New System.Drawing.Point(128, 104)
        Me.ctlContents.Name = "ctlContents"
        Me.ctlContents.Size = New System.Drawing.Size(584, 384)
        Me.ctlContents.TabIndex = 0
        '
        'btnExitApp
        '
        Me.btnExitApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExitApp.Location = New System.Drawing.Point(898, 8)
        Me.btnExitApp.Name = "btnExitApp"
        Me.btnExitApp.Size = New System.Drawing.Size(104, 24)
        Me.btnExitApp.TabIndex = 1
        Me.btnExitApp.Text = "終了"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1016, 706)
        Me.Controls.Add(Me.btnExitApp)
        Me.Controls.Add(Me.MainTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1024, 740)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DVD-ROM版 婦人公論"
        Me.MainTabControl.ResumeLayout(False)
        Me.MainTab1.ResumeLayout(False)
        Me.MainTab2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
