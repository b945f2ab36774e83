Option Strict Off
Option Explicit On 

Partial Class ctlSearchResult
    Inherits System.Windows.Forms.UserControl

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
    '変更するには Windows フォーム デザイナを使って下さい。  
    Friend WithEvents PageNavPanel As System.Windows.Forms.Panel
    Friend WithEvents CriteriaPanel As System.Windows.Forms.Panel
    Friend WithEvents lblRecCount As System.Windows.Forms.Label
    Friend WithEvents btnPagePrev As System.Windows.Forms.Button
    Friend WithEvents btnPageNext As System.Windows.Forms.Button
    Friend WithEvents cmbPage As System.Windows.Forms.ComboBox
    Friend WithEvents btnUserMemo As System.Windows.Forms.Button
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents btnPrintResult As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnShowImage As System.Windows.Forms.Button
    Friend WithEvents btnBackToSearch As System.Windows.Forms.Button
    Friend WithEvents lblCriteriaRange As System.Windows.Forms.Label
    Friend WithEvents lblCriteriaCategory As System.Windows.Forms.Label
    Friend WithEvents lblCriteriaAuthor As System.Windows.Forms.Label
    Friend WithEvents lblCriteriaTitle As System.Windows.Forms.Label
    Friend WithEvents lblCriteriaKeyword As System.Windows.Forms.Label
    Friend WithEvents grdSearchResult As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblKeyword As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PageNavPanel = New System.Windows.Forms.Panel
        Me.cmbPage = New System.Windows.Forms.ComboBox
        Me.btnPageNext = New System.Windows.Forms.Button
        Me.btnPagePrev = New System.Windows.Forms.Button
        Me.lblRecCount = New System.Windows.Forms.Label
        Me.CriteriaPanel = New System.Windows.Forms.Panel
        Me.lblCriteriaRange = New System.Windows.Forms.Label
        Me.lblRange = New System.Windows.Forms.Label
        Me.lblCriteriaCategory = New System.Windows.Forms.Label
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblCriteriaAuthor = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.lblCriteriaTitle = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblCriteriaKeyword = New System.Windows.Forms.Label
        Me.lblKeyword = New System.Windows.Forms.Label
        Me.btnUserMemo = New System.Windows.Forms.Button
        Me.btnSetting = New System.Windows.Forms.Button
        Me.btnPrintResult = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnShowImage = New System.Windows.Forms.Button
        Me.btnBackToSearch = New System.Windows.Forms.Button
        Me.grdSearchResult = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PageNavPanel.SuspendLayout()
        Me.CriteriaPanel.SuspendLayout()
        CType(Me.grdSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PageNavPanel
        '
        Me.PageNavPanel.Controls.Add(Me.cmbPage)
        Me.PageNavPanel.Controls.Add(Me.btnPageNext)
        Me.PageNavPanel.Controls.Add(Me.btnPagePrev)
        Me.PageNavPanel.Controls.Add(Me.lblRecCount)
        Me.PageNavPanel.Location = New System.Drawing.Point(16, 56)
        Me.PageNavPanel.Name = "PageNavPanel"
        Me.PageNavPanel.Size = New System.Drawing.Size(408, 40)
        Me.PageNavPanel.TabIndex = 0
        '
        'cmbPage
        '
        Me.cmbPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPage.Location = New System.Drawing.Point(208, 8)
        Me.cmbPage.Name = "cmbPage"
        Me.cmbPage.Size = New System.Drawing.Size(96, 20)
        Me.cmbPage.TabIndex = 2
        '
        'btnPageNext
        '
        Me.btnPageNext.Location = New System.Drawing.Point(312, 8)
        Me.btnPageNext.Name = "btnPageNext"
        Me.btnPageNext.Size = New System.Drawing.Size(88, 24)
        Me.btnPageNext.TabIndex = 3
        Me.btnPageNext.Text = "次の100件"
        '
        'btnPagePrev
        '
        Me.btnPagePrev.Location = New System.Drawing.Point(112, 8)
        Me.btnPagePrev.Name = "btnPagePrev"
        Me.btnPagePrev.Size = New System.Drawing.Size(88, 24)
        Me.btnPagePrev.TabIndex = 1
        Me.btnPagePrev.Text = "前の100件"
        '
        'lblRecCount
        '
        Me.lblRecCount.BackColor = System.Drawing.Color.White
        Me.lblRecCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRecCount.Location = New System.Drawing.Point(8, 12)
        Me.lblRecCount.Name = "lblRecCount"
        Me.lblRecCount.Size = New System.Drawing.Size(88, 16)
        Me.lblRecCount.TabIndex = 0
        Me.lblRecCount.Text = "lblRecCount"
        Me.lblRecCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CriteriaPanel
        '
        Me.CriteriaPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CriteriaPanel.Controls.Add(Me.lblCriteriaRange)
        Me.CriteriaPanel.Controls.Add(Me.lblRange)
        Me.CriteriaPanel.Controls.Add(Me.lblCriteriaCategory)
        Me.CriteriaPanel.Controls.Add(Me.lblCategory)
        Me.CriteriaPanel.Controls.Add(Me.lblCriteriaAuthor)
        Me.CriteriaPanel.Controls.Add(Me.lblAuthor)
        Me.CriteriaPanel.Controls.Add(Me.lblCriteriaTitle)
        Me.CriteriaPanel.Controls.Add(Me.lblTitle)
        Me.CriteriaPanel.Controls.Add(Me.lblCriteriaKeyword)
        Me.CriteriaPanel.Controls.Add(Me.lblKeyword)
        Me.CriteriaPanel.Location = New System.Drawing.Point(448, 8)
        Me.CriteriaPanel.Name = "CriteriaPanel"
        Me.CriteriaPanel.Size = New System.Drawing.Size(448, 88)
        Me.CriteriaPanel.TabIndex = 1
        '
        'lblCriteriaRange
        '
        Me.lblCriteriaRange.BackColor = System.Drawing.Color.White
        Me.lblCriteriaRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCriteriaRange.Location = New System.Drawing.Point(104, 64)
        Me.lblCriteriaRange.Name = "lblCriteriaRange"
        Me.lblCriteriaRange.Size = New System.Drawing.Size(336, 16)
        Me.lblCriteriaRange.TabIndex = 9
        Me.lblCriteriaRange.Text = "ああああ"
        '
        'lblRange
        '
        Me.lblRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRange.Location = New System.Drawing.Point(0, 64)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(104, 16)
        Me.lblRange.TabIndex = 8
        Me.lblRange.Text = "通号（巻号）"
        '
        'lblCriteriaCategory
        '
        Me.lblCriteriaCategory.BackColor = System.Drawing.Color.White
        Me.lblCriteriaCategory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCriteriaCategory.Location = New System.Drawing.Point(104, 48)
        Me.lblCriteriaCategory.Name = "lblCriteriaCategory"
        Me.lblCriteriaCategory.Size = New System.Drawing.Size(336, 16)
        Me.lblCriteriaCategory.TabIndex = 7
        Me.lblCriteriaCategory.Text = "ああああ"
        '
        'lblCategory
        '
        Me.lblCategory.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCategory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCategory.Location = New System.Drawing.Point(0, 48)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(104, 16)
        Me.lblCategory.TabIndex = 6
        Me.lblCategory.Text = "種別"
        '
        'lblCriteriaAuthor
        '
        Me.lblCriteriaAuthor.BackColor = System.Drawing.Color.White
        Me.lblCriteriaAuthor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCriteriaAuthor.Location = New System.Drawing.Point(104, 32)
        Me.lblCriteriaAuthor.Name = "lblCriteriaAuthor"
        Me.lblCriteriaAuthor.Size = New System.Drawing.Size(336, 16)
        Me.lblCriteriaAuthor.TabIndex = 5
        Me.lblCriteriaAuthor.Text = "ああああ"
        '
        'lblAuthor
        '
        Me.lblAuthor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAuthor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAuthor.Location = New System.Drawing.Point(0, 32)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(104, 16)
        Me.lblAuthor.TabIndex = 4
        Me.lblAuthor.Text = "執筆者・広告主"
        '
        'lblCriteriaTitle
        '
        Me.lblCriteriaTitle.BackColor = System.Drawing.Color.White
        Me.lblCriteriaTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCriteriaTitle.Location = New System.Drawing.Point(104, 16)
        Me.lblCriteriaTitle.Name = "lblCriteriaTitle"
        Me.lblCriteriaTitle.Size = New System.Drawing.Size(336, 16)
        Me.lblCriteriaTitle.TabIndex = 3
        Me.lblCriteriaTitle.Text = "ああああ"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Location = New System.Drawing.Point(0, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(104, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "タイトル"
        '
        'lblCriteriaKeyword
        '
        Me.lblCriteriaKeyword.BackColor = System.Drawing.Color.White
        Me.lblCriteriaKeyword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCriteriaKeyword.Location = New System.Drawing.Point(104, 0)
        Me.lblCriteriaKeyword.Name = "lblCriteriaKeyword"
        Me.lblCriteriaKeyword.Size = New System.Drawing.Size(336, 16)
        Me.lblCriteriaKeyword.TabIndex = 1
        Me.lblCriteriaKeyword.Text = "ああああ"
        '
        'lblKeyword
        '
        Me.lblKeyword.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblKeyword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKeyword.Location = New System.Drawing.Point(0, 0)
        Me.lblKeyword.Name = "lblKeyword"
        Me.lblKeyword.Size = New System.Drawing.Size(104, 16)
        Me.lblKeyword.TabIndex = 0
        Me.lblKeyword.Text = "キーワード"
        '
        'btnUserMemo
        '
        Me.btnUserMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUserMemo.Location = New System.Drawing.Point(128, 544)
        Me.btnUserMemo.Name = "btnUserMemo"
        Me.btnUserMemo.Size = New System.Drawing.Size(104, 24)
        Me.btnUserMemo.TabIndex = 4
        Me.btnUserMemo.Text = "しおり"
        '
        'btnSetting
        '
        Me.btnSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetting.Location = New System.Drawing.Point(16, 544)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(104, 24)
        Me.btnSetting.TabIndex = 3
        Me.btnSetting.Text = "設定"
        '
        'btnPrintResult
        '
        Me.btnPrintResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintResult.Location = New System.Drawing.Point(384, 544)
        Me.btnPrintResult.Name = "btnPrintResult"
        Me.btnPrintResult.Size = New System.Drawing.Size(104, 24)
        Me.btnPrintResult.TabIndex = 6
        Me.btnPrintResult.Text = "印刷"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(272, 544)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(104, 24)
        Me.btnExport.TabIndex = 5
        Me.btnExport.Text = "ファイル出力"
        '
        'btnShowImage
        '
        Me.btnShowImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowImage.Location = New System.Drawing.Point(784, 544)
        Me.btnShowImage.Name = "btnShowImage"
        Me.btnShowImage.Size = New System.Drawing.Size(104, 24)
        Me.btnShowImage.TabIndex = 8
        Me.btnShowImage.Text = "本文表示"
        '
        'btnBackToSearch
        '
        Me.btnBackToSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackToSearch.Location = New System.Drawing.Point(672, 544)
        Me.btnBackToSearch.Name = "btnBackToSearch"
        Me.btnBackToSearch.Size = New System.Drawing.Size(104, 24)
        Me.btnBackToSearch.TabIndex = 7
        Me.btnBackToSearch.Text = "検索画面へ"
        '
        'grdSearchResult
        '
        Me.grdSearchResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSearchResult.ColumnInfo = "10,0,0,0,0,80,Columns:"
        Me.grdSearchResult.Location = New System.Drawing.Point(16, 104)
        Me.grdSearchResult.Name = "grdSearchResult"
        Me.grdSearchResult.Size = New System.Drawing.Size(872, 424)
        Me.grdSearchResult.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border" & _
                ":Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:High" & _
                "light;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Fl" & _
                "at,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:Contro" & _
                "lDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColo" & _
                "r:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{Ba" & _
                "ckColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.grdSearchResult.TabIndex = 2
        '
        'ctlSearchResult
        '
        Me.Controls.Add(Me.grdSearchResult)
        Me.Controls.Add(Me.btnShowImage)
        Me.Controls.Add(Me.btnBackToSearch)
        Me.Controls.Add(Me.btnPrintResult)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnUserMemo)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.CriteriaPanel)
        Me.Controls.Add(Me.PageNavPanel)
        Me.Name = "ctlSearchResult"
        Me.Size = New System.Drawing.Size(904, 584)
        Me.PageNavPanel.ResumeLayout(False)
        Me.CriteriaPanel.ResumeLayout(False)
        CType(Me.grdSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
