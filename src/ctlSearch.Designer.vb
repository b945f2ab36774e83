<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSearch
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents btnUserMemo As System.Windows.Forms.Button
    Friend WithEvents btnSearchHistory As System.Windows.Forms.Button
    Friend WithEvents btnClearCriteria As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblKeyword As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents txtKeyword As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthor As System.Windows.Forms.TextBox
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents rbKeywordAnd As System.Windows.Forms.RadioButton
    Friend WithEvents rbKeywordOr As System.Windows.Forms.RadioButton
    Friend WithEvents rbRangeVol As System.Windows.Forms.RadioButton
    Friend WithEvents rbRangePubDate As System.Windows.Forms.RadioButton
    Friend WithEvents cmbVol1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVol2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblVolFrom As System.Windows.Forms.Label
    Friend WithEvents lblVolTo As System.Windows.Forms.Label
    Friend WithEvents lblRangePubDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblRangePubDateTo As System.Windows.Forms.Label
    Friend WithEvents RangeVolPanel As System.Windows.Forms.Panel
    Friend WithEvents RangePubDatePanel As System.Windows.Forms.Panel
    Friend WithEvents cmbCalender1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPubYear1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPubMonth1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPubYear1 As System.Windows.Forms.Label
    Friend WithEvents lblPubYear2 As System.Windows.Forms.Label
    Friend WithEvents cmbPubMonth2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPubYear2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCalender2 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents txtDblQuotation As System.Windows.Forms.TextBox
    Friend WithEvents CriteriaPanel As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CriteriaPanel = New System.Windows.Forms.Panel
        Me.rbKeywordOr = New System.Windows.Forms.RadioButton
        Me.rbKeywordAnd = New System.Windows.Forms.RadioButton
        Me.cmbCategory = New System.Windows.Forms.ComboBox
        Me.txtAuthor = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtKeyword = New System.Windows.Forms.TextBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblKeyword = New System.Windows.Forms.Label
        Me.RangeGroup = New System.Windows.Forms.GroupBox
        Me.RangePubDatePanel = New System.Windows.Forms.Panel
        Me.lblPubYear2 = New System.Windows.Forms.Label
        Me.cmbPubMonth2 = New System.Windows.Forms.ComboBox
        Me.cmbPubYear2 = New System.Windows.Forms.ComboBox
        Me.cmbCalender2 = New System.Windows.Forms.ComboBox
        Me.lblPubYear1 = New System.Windows.Forms.Label
        Me.cmbPubMonth1 = New System.Windows.Forms.ComboBox
        Me.cmbPubYear1 = New System.Windows.Forms.ComboBox
        Me.cmbCalender1 = New System.Windows.Forms.ComboBox
        Me.lblRangePubDateFrom = New System.Windows.Forms.Label
        Me.lblRangePubDateTo = New System.Windows.Forms.Label
        Me.RangeVolPanel = New System.Windows.Forms.Panel
        Me.cmbVol2 = New System.Windows.Forms.ComboBox
        Me.lblVolTo = New System.Windows.Forms.Label
        Me.lblVolFrom = New System.Windows.Forms.Label
        Me.cmbVol1 = New System.Windows.Forms.ComboBox
        Me.rbRangePubDate = New System.Windows.Forms.RadioButton
        Me.rbRangeVol = New System.Windows.Forms.RadioButton
        Me.btnSetting = New System.Windows.Forms.Button
        Me.btnUserMemo = New System.Windows.Forms.Button
        Me.btnSearchHistory = New System.Windows.Forms.Button
        Me.btnClearCriteria = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtDblQuotation = New System.Windows.Forms.TextBox
        Me.CriteriaPanel.SuspendLayout()
        Me.RangeGroup.SuspendLayout()
        Me.RangePubDatePanel.SuspendLayout()
        Me.RangeVolPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CriteriaPanel
        '
        Me.CriteriaPanel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CriteriaPanel.Controls.Add(Me.rbKeywordOr)
        Me.CriteriaPanel.Controls.Add(Me.rbKeywordAnd)
        Me.CriteriaPanel.Controls.Add(Me.cmbCategory)
        Me.CriteriaPanel.Controls.Add(Me.txtAuthor)
        Me.CriteriaPanel.Controls.Add(Me.txtTitle)
        Me.CriteriaPanel.Controls.Add(Me.txtKeyword)
        Me.CriteriaPanel.Controls.Add(Me.lblCategory)
        Me.CriteriaPanel.Controls.Add(Me.lblAuthor)
        Me.CriteriaPanel.Controls.Add(Me.lblTitle)
        Me.CriteriaPanel.Controls.Add(Me.lblKeyword)
        Me.CriteriaPanel.Location = New System.Drawing.Point(168, 96)
        Me.CriteriaPanel.Name = "CriteriaPanel"
        Me.CriteriaPanel.Size = New System.Drawing.Size(656, 176)
        Me.CriteriaPanel.TabIndex = 0
        '
        'rbKeywordOr
        '
        Me.rbKeywordOr.Location = New System.Drawing.Point(560, 16)
        Me.rbKeywordOr.Name = "rbKeywordOr"
        Me.rbKeywordOr.Size = New System.Drawing.Size(56, 16)
        Me.rbKeywordOr.TabIndex = 3
        Me.rbKeywordOr.Text = "or"
        '
        'rbKeywordAnd
        '
        Me.rbKeywordAnd.Location = New System.Drawing.Point(504, 16)
        Me.rbKeywordAnd.Name = "rbKeywordAnd"
        Me.rbKeywordAnd.Size = New System.Drawing.Size(56, 16)
        Me.rbKeywordAnd.TabIndex = 2
        Me.rbKeywordAnd.Text = "and"
        '
        'cmbCategory
        '
        Me.cmbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategory.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbCategory.Location = New System.Drawing.Point(176, 128)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(312, 24)
        Me.cmbCategory.TabIndex = 9
        '
        'txtAuthor
        '
        Me.txtAuthor.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAuthor.Location = New System.Drawing.Point(176, 88)
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.Size = New System.Drawing.Size(312, 23)
        Me.txtAuthor.TabIndex = 7
        Me.txtAuthor.Text = ""
        '
        'txtTitle
        '
        Me.txtTitle.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(176, 48)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(312, 23)
        Me.txtTitle.TabIndex = 5
        Me.txtTitle.Text = ""
        '
        'txtKeyword
        '
        Me.txtKeyword.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKeyword.Location = New System.Drawing.Point(176, 8)
        Me.txtKeyword.Name = "txtKeyword"
        Me.txtKeyword.Size = New System.Drawing.Size(312, 23)
        Me.txtKeyword.TabIndex = 1
        Me.txtKeyword.Text = ""
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCategory.Location = New System.Drawing.Point(16, 136)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(152, 16)
        Me.lblCategory.TabIndex = 8
        Me.lblCategory.Text = "種別"
        Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAuthor
        '
        Me.lblAuthor.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAuthor.Location = New System.Drawing.Point(16, 96)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(152, 16)
        Me.lblAuthor.TabIndex = 6
        Me.lblAuthor.Text = "執筆者・広告主"
        Me.lblAuthor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 56)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(152, 16)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "タイトル"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblKeyword
        '
        Me.lblKeyword.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKeyword.Location = New System.Drawing.Point(16, 16)
        Me.lblKeyword.Name = "lblKeyword"
        Me.lblKeyword.Size = New System.Drawing.Size(144, 24)
        Me.lblKeyword.TabIndex = 0
        Me.lblKeyword.Text = "キーワード"
        Me.lblKeyword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RangeGroup
        '
        Me.RangeGroup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RangeGroup.Controls.Add(Me.RangePubDatePanel)
        Me.RangeGroup.Controls.Add(Me.RangeVolPanel)
        Me.RangeGroup.Controls.Add(Me.rbRangePubDate)
        Me.RangeGroup.Controls.Add(Me.rbRangeVol)
        Me.RangeGroup.Location = New System.Drawing.Point(168, 304)
        Me.RangeGroup.Name = "RangeGroup"
        Me.RangeGroup.Size = New System.Drawing.Size(656, 224)
        Me.RangeGroup.TabIndex = 1
        Me.RangeGroup.TabStop = False
        '
        'RangePubDatePanel
        '
        Me.RangePubDatePanel.Controls.Add(Me.lblPubYear2)
        Me.RangePubDatePanel.Controls.Add(Me.cmbPubMonth2)
        Me.RangePubDatePanel.Controls.Add(Me.cmbPubYear2)
        Me.RangePubDatePanel.Controls.Add(Me.cmbCalender2)
        Me.RangePubDatePanel.Controls.Add(Me.lblPubYear1)
        Me.RangePubDatePanel.Controls.Add(Me.cmbPubMonth1)
        Me.RangePubDatePanel.Controls.Add(Me.cmbPubYear1)
        Me.RangePubDatePanel.Controls.Add(Me.cmbCalender1)
        Me.RangePubDatePanel.Controls.Add(Me.lblRangePubDateFrom)
        Me.RangePubDatePanel.Controls.Add(Me.lblRangePubDateTo)
        Me.RangePubDatePanel.Location = New System.Drawing.Point(168, 96)
        Me.RangePubDatePanel.Name = "RangePubDatePanel"
        Me.RangePubDatePanel.Size = New System.Drawing.Size(416, 104)
        Me.RangePubDatePanel.TabIndex = 3
        '
        'lblPubYear2
        '
        Me.lblPubYear2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPubYear2.Location = New System.Drawing.Point(192, 64)
        Me.lblPubYear2.Name = "lblPubYear2"
        Me.lblPubYear2.Size = New System.Drawing.Size(32, 16)
        Me.lblPubYear2.TabIndex = 7
        Me.lblPubYear2.Text = "年"
        '
        'cmbPubMonth2
        '
        Me.cmbPubMonth2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPubMonth2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPubMonth2.Location = New System.Drawing.Point(224, 56)
        Me.cmbPubMonth2.Name = "cmbPubMonth2"
        Me.cmbPubMonth2.Size = New System.Drawing.Size(72, 24)
        Me.cmbPubMonth2.TabIndex = 8
        '
        'cmbPubYear2
        '
        Me.cmbPubYear2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPubYear2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPubYear2.Location = New System.Drawing.Point(104, 56)
        Me.cmbPubYear2.Name = "cmbPubYear2"
        Me.cmbPubYear2.Size = New System.Drawing.Size(80, 24)
        Me.cmbPubYear2.TabIndex = 6
        '
        'cmbCalender2
        '
        Me.cmbCalender2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalender2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbCalender2.Location = New System.Drawing.Point(8, 56)
        Me.cmbCalender2.Name = "cmbCalender2"
        Me.cmbCalender2.Size = New System.Drawing.Size(88, 24)
        Me.cmbCalender2.TabIndex = 5
        '
        'lblPubYear1
        '
        Me.lblPubYear1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPubYear1.Location = New System.Drawing.Point(192, 16)
        Me.lblPubYear1.Name = "lblPubYear1"
        Me.lblPubYear1.Size = New System.Drawing.Size(32, 16)
        Me.lblPubYear1.TabIndex = 2
        Me.lblPubYear1.Text = "年"
        '
        'cmbPubMonth1
        '
        Me.cmbPubMonth1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPubMonth1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPubMonth1.Location = New System.Drawing.Point(224, 8)
        Me.cmbPubMonth1.Name = "cmbPubMonth1"
        Me.cmbPubMonth1.Size = New System.Drawing.Size(72, 24)
        Me.cmbPubMonth1.TabIndex = 3
        '
        'cmbPubYear1
        '
        Me.cmbPubYear1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPubYear1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPubYear1.Location = New System.Drawing.Point(104, 8)
        Me.cmbPubYear1.Name = "cmbPubYear1"
        Me.cmbPubYear1.Size = New System.Drawing.Size(80, 24)
        Me.cmbPubYear1.TabIndex = 1
        '
        'cmbCalender1
        '
        Me.cmbCalender1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalender1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbCalender1.Location = New System.Drawing.Point(8, 8)
        Me.cmbCalender1.Name = "cmbCalender1"
        Me.cmbCalender1.Size = New System.Drawing.Size(88, 24)
        Me.cmbCalender1.TabIndex = 0
        '
        'lblRangePubDateFrom
        '
        Me.lblRangePubDateFrom.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRangePubDateFrom.Location = New System.Drawing.Point(304, 16)
        Me.lblRangePubDateFrom.Name = "lblRangePubDateFrom"
        Me.lblRangePubDateFrom.Size = New System.Drawing.Size(96, 16)
        Me.lblRangePubDateFrom.TabIndex = 4
        Me.lblRangePubDateFrom.Text = "月 から"
        '
        'lblRangePubDateTo
        '
        Me.lblRangePubDateTo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRangePubDateTo.Location = New System.Drawing.Point(304, 64)
        Me.lblRangePubDateTo.Name = "lblRangePubDateTo"
        Me.lblRangePubDateTo.Size = New System.Drawing.Size(96, 24)
        Me.lblRangePubDateTo.TabIndex = 9
        Me.lblRangePubDateTo.Text = "月 まで"
        '
        'RangeVolPanel
        '
        Me.RangeVolPanel.Controls.Add(Me.cmbVol2)
        Me.RangeVolPanel.Controls.Add(Me.lblVolTo)
        Me.RangeVolPanel.Controls.Add(Me.lblVolFrom)
        Me.RangeVolPanel.Controls.Add(Me.cmbVol1)
        Me.RangeVolPanel.Location = New System.Drawing.Point(168, 32)
        Me.RangeVolPanel.Name = "RangeVolPanel"
        Me.RangeVolPanel.Size = New System.Drawing.Size(464, 48)
        Me.RangeVolPanel.TabIndex = 1
        '
        'cmbVol2
        '
        Me.cmbVol2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVol2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbVol2.Location = New System.Drawing.Point(224, 8)
        Me.cmbVol2.Name = "cmbVol2"
        Me.cmbVol2.Size = New System.Drawing.Size(176, 24)
        Me.cmbVol2.TabIndex = 2
        '
        'lblVolTo
        '
        Me.lblVolTo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVolTo.Location = New System.Drawing.Point(408, 8)
        Me.lblVolTo.Name = "lblVolTo"
        Me.lblVolTo.Size = New System.Drawing.Size(32, 24)
        Me.lblVolTo.TabIndex = 3
        Me.lblVolTo.Text = "まで"
        '
        'lblVolFrom
        '
        Me.lblVolFrom.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVolFrom.Location = New System.Drawing.Point(192, 8)
        Me.lblVolFrom.Name = "lblVolFrom"
        Me.lblVolFrom.Size = New System.Drawing.Size(32, 24)
        Me.lblVolFrom.TabIndex = 1
        Me.lblVolFrom.Text = "から"
        '
        'cmbVol1
        '
        Me.cmbVol1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVol1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbVol1.Location = New System.Drawing.Point(8, 8)
        Me.cmbVol1.Name = "cmbVol1"
        Me.cmbVol1.Size = New System.Drawing.Size(176, 24)
        Me.cmbVol1.TabIndex = 0
        '
        'rbRangePubDate
        '
        Me.rbRangePubDate.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbRangePubDate.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbRangePubDate.Location = New System.Drawing.Point(40, 104)
        Me.rbRangePubDate.Name = "rbRangePubDate"
        Me.rbRangePubDate.Size = New System.Drawing.Size(120, 48)
        Me.rbRangePubDate.TabIndex = 2
        Me.rbRangePubDate.Text = "発行年月"
        Me.rbRangePubDate.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'rbRangeVol
        '
        Me.rbRangeVol.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbRangeVol.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbRangeVol.Location = New System.Drawing.Point(40, 40)
        Me.rbRangeVol.Name = "rbRangeVol"
        Me.rbRangeVol.Size = New System.Drawing.Size(120, 48)
        Me.rbRangeVol.TabIndex = 0
        Me.rbRangeVol.Text = "通号（巻号）"
        Me.rbRangeVol.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'btnSetting
        '
        Me.btnSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetting.Location = New System.Drawing.Point(72, 576)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(104, 24)
        Me.btnSetting.TabIndex = 2
        Me.btnSetting.Text = "設定"
        '
        'btnUserMemo
        '
        Me.btnUserMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUserMemo.Location = New System.Drawing.Point(184, 576)
        Me.btnUserMemo.Name = "btnUserMemo"
        Me.btnUserMemo.Size = New System.Drawing.Size(104, 24)
        Me.btnUserMemo.TabIndex = 3
        Me.btnUserMemo.Text = "しおり"
        '
        'btnSearchHistory
        '
        Me.btnSearchHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearchHistory.Location = New System.Drawing.Point(296, 576)
        Me.btnSearchHistory.Name = "btnSearchHistory"
        Me.btnSearchHistory.Size = New System.Drawing.Size(104, 24)
        Me.btnSearchHistory.TabIndex = 4
        Me.btnSearchHistory.Text = "検索履歴"
        '
        'btnClearCriteria
        '
        Me.btnClearCriteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearCriteria.Location = New System.Drawing.Point(672, 576)
        Me.btnClearCriteria.Name = "btnClearCriteria"
        Me.btnClearCriteria.Size = New System.Drawing.Size(96, 24)
        Me.btnClearCriteria.TabIndex = 5
        Me.btnClearCriteria.Text = "クリア"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.Location = New System.Drawing.Point(784, 576)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(96, 24)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "検索"
        '
        'txtDblQuotation
        '
        Me.txtDblQuotation.Location = New System.Drawing.Point(528, 576)
        Me.txtDblQuotation.Name = "txtDblQuotation"
        Me.txtDblQuotation.Size = New System.Drawing.Size(24, 19)
        Me.txtDblQuotation.TabIndex = 7
        Me.txtDblQuotation.Text = """"
        Me.txtDblQuotation.Visible = False
        '
        'ctlSearch
        '
        Me.Controls.Add(Me.txtDblQuotation)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnClearCriteria)
        Me.Controls.Add(Me.btnSearchHistory)
        Me.Controls.Add(Me.btnUserMemo)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.RangeGroup)
        Me.Controls.Add(Me.CriteriaPanel)
        Me.Name = "ctlSearch"
        Me.Size = New System.Drawing.Size(960, 624)
        Me.CriteriaPanel.ResumeLayout(False)
        Me.RangeGroup.ResumeLayout(False)
        Me.RangePubDatePanel.ResumeLayout(False)
        Me.RangeVolPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
