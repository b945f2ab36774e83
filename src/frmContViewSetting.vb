''' <summary>
''' Lets the user choose which of nine items the Cont dialog shows. On load the checkboxes are
''' gathered into one array, indexes 6 and 7 are hidden, and each box is set from
''' gobjViewSetting.ContDialogViewItems. On OK all nine values are copied back by the same index.
''' </summary>
Public Class frmContViewSetting

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region
    ''' <summary>
    ''' Element n is chkContItemn and matches ContDialogViewItems(n). It is filled only in Load, so
    ''' Show and Save need Load to have run first.
    ''' </summary>
    Private chkContItem() As CheckBox

    Private Sub frmContViewSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An upper bound of 8 gives nine elements, the same range as the 0 To 8 loops.
        chkContItem = New CheckBox(8) {chkContItem0, chkContItem1, chkContItem2, chkContItem3, chkContItem4, chkContItem5, chkContItem6, chkContItem7, chkContItem8}

        '--- 現在は廃止項目は非表示対応 ---
        chkContItem(6).Visible = False
        ' Hidden boxes keep their loaded value, so saving writes it back unchanged.
        chkContItem(7).Visible = False

        ShowContViewSetting()
    End Sub

    '================================================
    'Name: btnOK_Click
    '
    'Parameters: sender -> 呼び出し元オブジェクト, e -> イベント情報
    'Return: 
    'Description: OKボタンクリック処理
    '================================================
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call SaveContViewSetting()
    End Sub

    '================================================
    'Name: ShowContViewSetting
    '
    '
    'Return: 無し
    'Description: 表示設定項目を反映
    '================================================
    Private Sub ShowContViewSetting()
        Dim intIdx As Integer

        For intIdx = 0 To 8
            chkContItem(intIdx).Checked = gobjViewSetting.ContDialogViewItems(intIdx)
        Next intIdx
    End Sub

    '================================================
    'Name: SaveContViewSetting
    '
    '
    'Return: 無し
    'Description: 設定を保存
    '================================================
    Private Sub SaveContViewSetting()
        Dim intIdx As Integer

        For intIdx = 0 To 8
            gobjViewSetting.ContDialogViewItems(intIdx) = chkContItem(intIdx).Checked
        Next intIdx
    End Sub
End Class
