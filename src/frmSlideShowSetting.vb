' Dialog that asks for the slide-show interval in seconds and hands it back through
' SlideShowInterval. The caller sets the property to show the current value, then after the dialog
' closes reads a value from 1 to 10, or -1 after Cancel.
Option Strict Off
Option Explicit On

Public Class frmSlideShowSetting
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' -1 means no accepted value.
    ''' </summary>
    Private mintSlideShowInterval As Integer = -1

    Public Property SlideShowInterval() As Integer
        Get
            Return mintSlideShowInterval
        End Get
        Set(ByVal Value As Integer)
            mintSlideShowInterval = Value
            '現在設定されているスライドショー表示時間(秒)をテキストボックスに表示
            txtInterval.Text = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        'スライドショー設定時間
        mintSlideShowInterval = StrToInt(Trim(txtInterval.Text))
        If mintSlideShowInterval > 0 Then
            Me.Close()
        Else
            txtInterval.Focus()
            txtInterval.SelectAll()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        mintSlideShowInterval = -1
        Me.Close()
    End Sub

    Private Sub txtInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInterval.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Select Case KeyAscii
            ' Enter in the text box acts as OK.
            Case System.Windows.Forms.Keys.Enter
                btnOK.PerformClick()
                eventArgs.Handled = True
        End Select
    End Sub

    Private Function StrToInt(ByVal str As String) As Integer
        Dim lngIntVal As Integer
        Dim blnOk As Boolean

        ' Empty input returns -1 with no message, so OK on a blank box only refocuses it.
        If str.Length = 0 Then
            Return -1
        End If

        Dim MsgTitle As String = "スライドショー設定時間"
        Dim MsgText As String = "1から10までの数値を入力してください。"
        If Not IsNumeric(str) Then
            MsgBox(MsgText, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, MsgTitle)
            Return -1
        End If

        ' Held inside the Integer range first, so a huge number gets the message, not an overflow.
        lngIntVal = CInt(Math.Max(Math.Min(CDbl(str), Integer.MaxValue), Integer.MinValue))

        ' CInt rounds halves to even, so 10.5 becomes 10 and is accepted, while 0.4 becomes 0 and
        ' is rejected.
        blnOk = (lngIntVal >= 1) And (lngIntVal <= 10)
        If Not blnOk Then
            MsgBox(MsgText, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, MsgTitle)
            Return -1
        End If

        Return lngIntVal
    End Function
End Class
