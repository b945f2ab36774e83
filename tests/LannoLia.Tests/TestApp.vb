' Test helpers: start the main window as Sub Main does (without the splash wait), and answer the
' message boxes the program shows, keeping their texts.
Public Module TestApp

    Public Messages As New List(Of String)
    Private WithEvents mBoxTimer As Timer

    Public Function OpenMainForm() As frmMain
        SplashForm = New frmSplash
        SplashStartTime = Now.AddSeconds(-10)
        MainForm = New frmMain
        MainForm.Show()
        Application.DoEvents()
        Return MainForm
    End Function

    ''' <summary>
    ''' Runs the action while a timer closes each message box it opens (Mono's MessageBoxForm),
    ''' and returns their texts.
    ''' </summary>
    Public Function CollectMessages(ByVal act As Action) As List(Of String)
        Messages.Clear()
        mBoxTimer = New Timer With {.Interval = 50}
        mBoxTimer.Start()
        Try
            act()
        Finally
            mBoxTimer.Stop()
        End Try
        Return New List(Of String)(Messages)
    End Function

    Private Sub mBoxTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mBoxTimer.Tick
        For Each f As Form In Application.OpenForms
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.Close()
                Exit For
            End If
        Next
    End Sub

End Module

' A test class that starts and ends with no saved settings, and closes the windows it opened.
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Const REG_KEY As String = "Software\TelsaTra\LannoLia"
    Protected frm As frmMain

    Public Sub New()
        Registry.CurrentUser.DeleteSubKeyTree(REG_KEY, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If ImageForm IsNot Nothing AndAlso Not ImageForm.IsDisposed Then ImageForm.Close()
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
        Registry.CurrentUser.DeleteSubKeyTree(REG_KEY, False)
    End Sub

End Class
