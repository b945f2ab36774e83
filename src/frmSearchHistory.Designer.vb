Partial Class frmSearchHistory
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

    'フォームは、コンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents btnShowImage As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents grdSearchHistory As C1.Win.C1FlexGrid.C1FlexGrid
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearchHistory))
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.grdSearchHistory = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnShowImage = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.MainPanel.SuspendLayout()
        CType(Me.grdSearchHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainPanel.Controls.Add(Me.grdSearchHistory)
        Me.MainPanel.Controls.Add(Me.lblMessage)
        Me.MainPanel.Location = New System.Drawing.Point(8, 8)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(752, 392)
        Me.MainPanel.TabIndex = 0
        '
        'grdSearchHistory
        '
        Me.grdSearchHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSearchHistory.ColumnInfo = "10,0,0,0,0,80,Columns:"
        Me.grdSearchHistory.Location = New System.Drawing.Point(64, 104)
        Me.grdSearchHistory.Name = "grdSearchHistory"
        Me.grdSearchHistory.Size = New System.Drawing.Size(452, 204)
        Me.grdSearchHistory.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & vbTab & _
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
        Me.grdSearchHistory.TabIndex = 0
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(24, 24)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(232, 56)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.Text = "検索履歴はありません。"
        '
        'btnShowImage
        '
        Me.btnShowImage.Location = New System.Drawing.Point(184, 416)
        Me.btnShowImage.Name = "btnShowImage"
        Me.btnShowImage.Size = New System.Drawing.Size(128, 24)
        Me.btnShowImage.TabIndex = 1
        Me.btnShowImage.Text = "開く"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(456, 416)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "閉じる"
        '
        'frmSearchHistory
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(770, 448)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnShowImage)
        Me.Controls.Add(Me.MainPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchHistory"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "検索履歴"
        Me.MainPanel.ResumeLayout(False)
        CType(Me.grdSearchHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
