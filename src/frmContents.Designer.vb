Option Explicit On

Partial Public Class frmContents
    Inherits System.Windows.Forms.Form

    'フォームで dispose をオーバーライドしてコンポーネントの後始末を行ってください。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナで必要です。

    Friend WithEvents grdContents As C1.Win.C1FlexGrid.C1FlexGrid
    Private components As System.ComponentModel.IContainer
    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    Friend WithEvents CommandPanel As System.Windows.Forms.Panel
    Friend WithEvents btnViewSetting As System.Windows.Forms.Button
    Friend WithEvents btnShowImage As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmContents))
        Me.grdContents = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.CommandPanel = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnShowImage = New System.Windows.Forms.Button
        Me.btnViewSetting = New System.Windows.Forms.Button
        CType(Me.grdContents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdContents
        '
        Me.grdContents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdContents.ColumnInfo = "10,0,0,0,0,80,Columns:"
        Me.grdContents.Location = New System.Drawing.Point(8, 8)
        Me.grdContents.Name = "grdContents"
        Me.grdContents.Size = New System.Drawing.Size(754, 376)
        Me.grdContents.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & vbTab & _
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
        Me.grdContents.TabIndex = 0
        '
        'CommandPanel
        '
        Me.CommandPanel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CommandPanel.Controls.Add(Me.btnClose)
        Me.CommandPanel.Controls.Add(Me.btnShowImage)
        Me.CommandPanel.Controls.Add(Me.btnViewSetting)
        Me.CommandPanel.Location = New System.Drawing.Point(224, 400)
        Me.CommandPanel.Name = "CommandPanel"
        Me.CommandPanel.Size = New System.Drawing.Size(320, 24)
        Me.CommandPanel.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(224, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "閉じる"
        '
        'btnShowImage
        '
        Me.btnShowImage.Location = New System.Drawing.Point(120, 0)
        Me.btnShowImage.Name = "btnShowImage"
        Me.btnShowImage.Size = New System.Drawing.Size(96, 24)
        Me.btnShowImage.TabIndex = 1
        Me.btnShowImage.Text = "表示する"
        '
        'btnViewSetting
        '
        Me.btnViewSetting.Location = New System.Drawing.Point(0, 0)
        Me.btnViewSetting.Name = "btnViewSetting"
        Me.btnViewSetting.Size = New System.Drawing.Size(96, 24)
        Me.btnViewSetting.TabIndex = 0
        Me.btnViewSetting.Text = "設定"
        '
        'frmContents
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(770, 432)
        Me.Controls.Add(Me.CommandPanel)
        Me.Controls.Add(Me.grdContents)
        Me.Icon = CType(Resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(360, 240)
        Me.Name = "frmContents"
        Me.ShowInTaskbar = False
        Me.Text = "本文目次"
        CType(Me.grdContents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
