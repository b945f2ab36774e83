' A settings dialog that copies the global gobjViewSetting into its check boxes and page-size
' radio buttons on load, then writes the controls back into gobjViewSetting when OK is clicked.
' Load groups the numbered controls into arrays before ShowViewSetting runs, because both
' ShowViewSetting and SaveViewSetting reach the controls only through these arrays.
Option Strict On
Option Explicit On 

Public Class frmViewSetting

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Each array index matches the digit in the control's name. The arrays stay Nothing until Load
    ''' builds them.
    ''' </summary>
    Private chkResultItem() As CheckBox
    Private chkContItem() As CheckBox
    Private chkUserMemoItem() As CheckBox

    Private rbRecCount() As RadioButton

    Private Sub frmViewSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkResultItem = New CheckBox() {chkResultItem0, chkResultItem1, chkResultItem2, _
            chkResultItem3, chkResultItem4, _
            chkResultItem5, chkResultItem6, _
            chkResultItem7, chkResultItem8}
        chkContItem = New CheckBox() {chkContItem0, chkContItem1, chkContItem2, _
            chkContItem3, chkContItem4, _
            chkContItem5, chkContItem6, _
            chkContItem7, chkContItem8}
        chkUserMemoItem = New CheckBox() {chkUserMemoItem0, chkUserMemoItem1, chkUserMemoItem2, _
             chkUserMemoItem3, chkUserMemoItem4, _
             chkUserMemoItem5, chkUserMemoItem6, _
             chkUserMemoItem7, chkUserMemoItem8, _
             chkUserMemoItem9, chkUserMemoItem10}

        ' The order 50, 100, 200, 500 must match the index-to-count mapping in ShowViewSetting and
        ' SaveViewSetting.
        rbRecCount = New RadioButton() {rbRecCount50, rbRecCount100, rbRecCount200, rbRecCount500}

        ' Hidden boxes are still loaded and saved, so their stored values pass through unchanged.
        chkResultItem(0).Visible = False
        chkResultItem(6).Visible = False
        chkResultItem(7).Visible = False

        chkContItem(6).Visible = False
        chkContItem(7).Visible = False

        chkUserMemoItem(6).Visible = False
        chkUserMemoItem(9).Visible = False
        chkUserMemoItem(10).Visible = False

        ' This call must come after the arrays are built, or the indexing in ShowViewSetting
        ' fails.
        Call ShowViewSetting()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call SaveViewSetting()
    End Sub

    Private Sub ShowViewSetting()
        Dim i As Integer
        ' The loop bounds must stay in step with the array sizes set in Load.
        For i = 0 To 8
            chkResultItem(i).Checked = gobjViewSetting.ResultViewItems(i)
        Next
        For i = 0 To 8
            chkContItem(i).Checked = gobjViewSetting.ContViewItems(i)
        Next
        For i = 0 To 10
            chkUserMemoItem(i).Checked = gobjViewSetting.UserMemoViewItems(i)
        Next
        Select Case gobjViewSetting.ResultRecCountInPage
            Case 50
                rbRecCount(0).Checked = True
            Case 100
                rbRecCount(1).Checked = True
            Case 200
                rbRecCount(2).Checked = True
            Case 500
                rbRecCount(3).Checked = True
            ' Any other stored count, such as 300, is shown as 50 and becomes 50 once OK saves it.
            Case Else
                rbRecCount(0).Checked = True
        End Select
    End Sub

    Private Sub SaveViewSetting()
        Dim i As Integer
        For i = 0 To 8
            gobjViewSetting.ResultViewItems(i) = chkResultItem(i).Checked
        Next
        For i = 0 To 8
            gobjViewSetting.ContViewItems(i) = chkContItem(i).Checked
        Next
        For i = 0 To 10
            gobjViewSetting.UserMemoViewItems(i) = chkUserMemoItem(i).Checked
        Next
        ' If no button is checked, ResultRecCountInPage keeps its previous value.
        If rbRecCount(0).Checked Then
            gobjViewSetting.ResultRecCountInPage = 50
        ElseIf rbRecCount(1).Checked Then
            gobjViewSetting.ResultRecCountInPage = 100
        ElseIf rbRecCount(2).Checked Then
            gobjViewSetting.ResultRecCountInPage = 200
        ElseIf rbRecCount(3).Checked Then
            gobjViewSetting.ResultRecCountInPage = 500
        End If

    End Sub

End Class
