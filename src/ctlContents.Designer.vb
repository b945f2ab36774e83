Partial Class ctlContents
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form デザイナで生成されたコード "

    'Control はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdContents As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPrintList As System.Windows.Forms.Button
    Friend WithEvents grdVols As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnUserMemo As System.Windows.Forms.Button
    Friend WithEvents lstSelectVol As System.Windows.Forms.ListBox
    Friend WithEvents btnShowImage As System.Windows.Forms.Button
    'メモ:以下のプロシージャは Windows Form デザイナで必要です。
    'Windows Form デザイナを使用して修正できます。  
    'コード エディタを使って修正しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grdVols = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grdContents = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnSetting = New System.Windows.Forms.Button
        Me.btnUserMemo = New System.Windows.Forms.Button
        Me.btnShowImage = New System.Windows.Forms.Button
        Me.lstSelectVol = New System.Windows.Forms.ListBox
        Me.btnPrintList = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        CType(Me.grdVols, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdVols
        '
        Me.grdVols.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVols.ColumnInfo = "13,0,0,0,0,80,Columns:"
        Me.grdVols.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.grdVols.Location = New System.Drawing.Point(16, 16)
        Me.grdVols.Name = "grdVols"
        Me.grdVols.Rows.Count = 1
        Me.grdVols.Rows.Fixed = 0
        Me.grdVols.Size = New System.Drawing.Size(760, 264)
        Me.grdVols.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackCo" & _
                "lor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackC" & _
                "olor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:Highl" & _
                "ightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspac" & _
                "e;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{" & _
                "BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subt" & _
                "otal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDar" & _
                "k;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor" & _
                ":ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.grdVols.TabIndex = 0
        '
        'grdContents
        '
        Me.grdContents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdContents.ColumnInfo = "10,0,0,0,0,80,Columns:"
        Me.grdContents.Location = New System.Drawing.Point(16, 288)
        Me.grdContents.Name = "grdContents"
        Me.grdContents.Size = New System.Drawing.Size(760, 216)
        Me.grdContents.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;Trimming:None;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fi" & _
                "xed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{" & _
                "BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:Hig" & _
                "hlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspa" & _
                "ce;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal" & _
                "0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeCo" & _
                "lor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:Con" & _
                "trolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{" & _
                "BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.grdContents.TabIndex = 1
        '
        'btnSetting
        '
        Me.btnSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetting.Location = New System.Drawing.Point(16, 520)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(104, 24)
        Me.btnSetting.TabIndex = 2
        Me.btnSetting.Text = "設定"
        '
        'btnUserMemo
        '
        Me.btnUserMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUserMemo.Location = New System.Drawing.Point(128, 520)
        Me.btnUserMemo.Name = "btnUserMemo"
        Me.btnUserMemo.Size = New System.Drawing.Size(104, 24)
        Me.btnUserMemo.TabIndex = 3
        Me.btnUserMemo.Text = "しおり"
        '
        'btnShowImage
        '
        Me.btnShowImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowImage.Location = New System.Drawing.Point(672, 520)
        Me.btnShowImage.Name = "btnShowImage"
        Me.btnShowImage.Size = New System.Drawing.Size(104, 24)
        Me.btnShowImage.TabIndex = 6
        Me.btnShowImage.Text = "本文表示"
        '
        'lstSelectVol
        '
        Me.lstSelectVol.ItemHeight = 12
        Me.lstSelectVol.Location = New System.Drawing.Point(552, 504)
        Me.lstSelectVol.Name = "lstSelectVol"
        Me.lstSelectVol.Size = New System.Drawing.Size(80, 40)
        Me.lstSelectVol.TabIndex = 7
        '
        'btnPrintList
        '
        Me.btnPrintList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintList.Location = New System.Drawing.Point(384, 520)
        Me.btnPrintList.Name = "btnPrintList"
        Me.btnPrintList.Size = New System.Drawing.Size(104, 24)
        Me.btnPrintList.TabIndex = 5
        Me.btnPrintList.Text = "印刷"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(272, 520)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(104, 24)
        Me.btnExport.TabIndex = 4
        Me.btnExport.Text = "ファイル出力"
        '
        'ctlContents
        '
        Me.Controls.Add(Me.btnPrintList)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lstSelectVol)
        Me.Controls.Add(Me.btnShowImage)
        Me.Controls.Add(Me.btnUserMemo)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.grdContents)
        Me.Controls.Add(Me.grdVols)
        Me.Name = "ctlContents"
        Me.Size = New System.Drawing.Size(792, 560)
        CType(Me.grdVols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
