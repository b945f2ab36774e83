<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPrintList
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPrintOption1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintOption2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPrinterSetting As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrintList))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbPrintOption2 = New System.Windows.Forms.RadioButton
        Me.rbPrintOption1 = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPrinterSetting = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbPrintOption2)
        Me.GroupBox1.Controls.Add(Me.rbPrintOption1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷項目指定"
        '
        'rbPrintOption2
        '
        Me.rbPrintOption2.Location = New System.Drawing.Point(16, 56)
        Me.rbPrintOption2.Name = "rbPrintOption2"
        Me.rbPrintOption2.Size = New System.Drawing.Size(152, 16)
        Me.rbPrintOption2.TabIndex = 1
        Me.rbPrintOption2.Text = "全件"
        '
        'rbPrintOption1
        '
        Me.rbPrintOption1.Location = New System.Drawing.Point(16, 24)
        Me.rbPrintOption1.Name = "rbPrintOption1"
        Me.rbPrintOption1.Size = New System.Drawing.Size(144, 16)
        Me.rbPrintOption1.TabIndex = 0
        Me.rbPrintOption1.Text = "選択箇所"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(200, 48)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(112, 24)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "印刷"
        '
        'btnPrinterSetting
        '
        Me.btnPrinterSetting.Location = New System.Drawing.Point(200, 16)
        Me.btnPrinterSetting.Name = "btnPrinterSetting"
        Me.btnPrinterSetting.Size = New System.Drawing.Size(112, 24)
        Me.btnPrinterSetting.TabIndex = 1
        Me.btnPrinterSetting.Text = "プリンタの設定"
        '
        'frmPrintList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(322, 120)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPrinterSetting)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "検索結果印刷"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
