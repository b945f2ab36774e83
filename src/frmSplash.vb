' Splash window sized to its picture, centered in the screen's working area, with a wait cursor
' while it is shown.
Option Strict Off
Option Explicit On

Public Class frmSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lngScreenHeight As Integer
        Dim lngScreenWidth As Integer

        picSplash.Location = New System.Drawing.Point(0, 0)
        Me.Size = picSplash.Size

        '画面の大きさ
        lngScreenHeight = System.Windows.Forms.Screen.GetWorkingArea(Me).Height
        ' The form is centered from the working-area size: with a width of 1920 and a form 400
        ' wide, the left edge is (1920 - 400) / 2 = 760.
        lngScreenWidth = System.Windows.Forms.Screen.GetWorkingArea(Me).Width

        'フォームの位置を調整
        Me.Location = New System.Drawing.Point((lngScreenWidth - Me.Width) / 2, (lngScreenHeight - Me.Height) / 2)

        'フォームのプロパティ設定、カーソル、位置
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

    End Sub
End Class
