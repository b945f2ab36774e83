' Shows a page's user memo contents in a read-only grid and records which one the user picks.
' Initialize builds the header row and column layout, and SetPage fills one row per content and
' preselects a row. The OK button, or a left double-click on a data row, stores the current grid
' row in SelectedContIndex and closes the form. Initialize must run before SetPage, because it
' resets the grid to only the header row and clears it.
Option Strict On
Public Class frmUserMemoContSelect

    Public Sub New()
        MyBase.New()

        'Windows フォーム デザイナでは、この呼び出しが必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This is -1 until SetPage runs. Closing without OK leaves the value SetPage stored.
    ''' </summary>
    Private mintSelectedContIndex As Integer = -1
    ''' <summary>
    ''' The value is set on MouseDown because DoubleClick gives no button, and only left
    ''' double-clicks should confirm.
    ''' </summary>
    Private mbMouseButtonLeft As Boolean = False

    Public ReadOnly Property SelectedContIndex() As Integer
        Get
            Return mintSelectedContIndex
        End Get
    End Property

    Public Sub Initialize()
        With grdContents
            .Rows.Count = 1
            .Rows.Fixed = 1
            .Cols.Count = 4
            .Cols.Fixed = 0
            .Clear()
            .Item(0, 0) = "タイトル"
            .Item(0, 1) = "執筆者・広告主"
            .Item(0, 2) = "種別"
            .Item(0, 3) = "目次区分"
            ' With the designer width of 648: 259, 259 and 65 pixels.
            .Cols(0).Width = CInt(.Width * 0.4)
            .Cols(1).Width = CInt(.Width * 0.4)
            .Cols(2).Width = CInt(.Width * 0.1)
            ' The column starts at 20 pixels, but ExtendLastCol stretches it to fill the remaining
            ' width.
            .Cols(3).Width = 20
            .Cols(0).DataType = GetType(String)
            .Cols(1).DataType = GetType(String)
            .Cols(2).DataType = GetType(String)
            .Cols(3).DataType = GetType(String)

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowEditing = False
            .AutoResize = False
            .Cols.MinSize = 20
            .ExtendLastCol = True
        End With
    End Sub

    Public Sub SetPage(ByVal objPage As clsPage, ByVal InitialContIndex As Integer)
        Dim i As Integer
        Dim objCont As clsContents

        With grdContents
            ' One extra row is needed for the fixed header, so 3 contents give 4 grid rows.
            .Rows.Count = objPage.UserMemoConts.Count + 1

            ' The collection is read from 1, so content i lands on grid row i.
            For i = 1 To objPage.UserMemoConts.Count
                objCont = CType(objPage.UserMemoConts.Item(i), clsContents)
                .SetData(i, 0, objCont.Field_Title)
                .SetData(i, 1, objCont.Field_Author)
                .SetData(i, 2, objCont.Field_Category)
                .SetData(i, 3, objCont.Field_Genre)
            Next i

            ' An index of zero or below selects the first data row, while the raw value is still
            ' stored below.
            If InitialContIndex > 0 Then
                .Row = InitialContIndex
            Else
                .Row = 1
            End If
        End With

        mintSelectedContIndex = InitialContIndex
    End Sub

    Private Sub grdContents_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdContents.MouseDown
        If e.Button = MouseButtons.Left Then
            mbMouseButtonLeft = True
        Else
            mbMouseButtonLeft = False
        End If
    End Sub

    Private Sub grdContents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContents.DoubleClick
        If mbMouseButtonLeft = False Then
            Exit Sub
        End If

        ' MouseRow is 0 on the header and -1 outside the rows, so neither one confirms.
        If grdContents.MouseRow < 1 Then
            Exit Sub
        End If

        btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The row number works directly as the content index because of SetPage's row i = item i
        ' mapping.
        mintSelectedContIndex = grdContents.Row
        Me.Close()
    End Sub

    Private Sub frmUserMemoContSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
