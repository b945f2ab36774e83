' Starts the application and holds its shared state. Main either lets an already running instance
' take over or shows a splash form and runs the main form. InitializeApp fills the global settings
' objects from the current user's registry in a fixed order and reports which stage failed.
' ExitApp writes the same values back and removes the temp folder. Registry, grid column width and
' temp folder helpers serve both sides.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Module modMain

    ''' <summary>
    ''' InitializeApp loads search history and user memos only when this is not 1, so with 1 that
    ''' block is skipped and SearchHistory and UserMemo stay Nothing.
    ''' </summary>
    Private Const APP_EDITION As Integer = 1
    Private Const NETWORK_DRIVE_SUPPORT As Boolean = False

    '体験版の場合
    Public Const DEMO_VERSION As Boolean = True
    Public Const DEMO_DISABLED_MSG As String = "体験版につき使用できません。"

    'レジストリキー
    Private Const REGISTRY_KEY As String = "Software\TelsaTra\LannoLia"

    ''' <summary>
    ''' Filled in InitializeApp from Everest.GetAllVolumes before any setting is read.
    ''' </summary>
    Public gcolAllVols As Collection

    'ビューの設定
    Public gobjViewSetting As clsViewSetting 'ビューの設定

    'イメージへのロケーション(コントロール文字列、イメージがあるドライブとパス)
    Public gobjImageLoc As clsImageLoc

    'グリッドのフィールドの設定
    Public gobjGrid As clsGrid 'グリッドのフィールド情報

    ''検索ヒストリー
    Public SearchHistory As clsSearchHistory
    Public Const SEARCH_HISTORY_MAX_COUNT As Integer = 50

    'ユーザーメモ
    Public UserMemo As clsUserMemo
    Public Const USER_MEMO_MAX_COUNT As Integer = 500
    Public Const USER_MEMO_MAX_LENGTH As Integer = 500
    Public Const USER_TITLE_MAX_LENGTH As Integer = 100

    '編集イメージフィルター
    Public Const IMAGE_FILTER_DIR As String = "ImageFilter"

    Public Const PRODUCT_KEY As String = "FJKR1916"

    Public MainForm As frmMain
    Public ImageForm As frmImage
    Public gintSlideShowInterval As Integer = 5

    ' Sort order of a grid column: 1 means the next click sorts ascending, 0 descending.
    Public Enum FlexGridSortOrder
        Desc = 0
        Asc = 1
    End Enum

    ' Columns of the search history grid: ImageFileOK is never sorted, Intent is selected after a sort.
    Public Enum C1FlexGrid_COL_SEARCH_HIS
        Intent = 0
        ImageFileOK = 5
    End Enum

    Public SplashForm As frmSplash
    Public SplashStartTime As Date

    <STAThread()> Public Sub Main()

        ' When another instance is already running, this one ends at once and creates no forms.
        If clsMyProcess.ShowPrevProcess() = True Then
            Exit Sub
        End If

        '起動中 表示
        SplashForm = New frmSplash
        SplashForm.Show()
        SplashForm.Refresh()
        SplashStartTime = Now

        MainForm = New frmMain
        ' Blocks until the main form closes.
        Application.Run(MainForm)


    End Sub

    Public Function InitializeApp() As Integer
        ' Tracks which stage was reached, so the error message shows where initialisation stopped.
        Dim ErrLoc As Integer
        Dim strMsgTitle As String = "初期化エラー"

        ErrLoc = 0
        Try

            ErrLoc = 0
            gcolAllVols = Everest.GetAllVolumes()

            ErrLoc = 1
            'ビューの設定
            gobjViewSetting = New clsViewSetting
            ' Defaults apply when the key or value is missing; the default view items string holds
            ' three groups of flags separated by |.
            gobjViewSetting.SetAllViewItems(GetRegValueString("AllViewItems", "111111111|111111111|11111111111"))
            gobjViewSetting.ResultRecCountInPage = GetRegValueInt("ResultRecCountInPage", 50)
            gobjViewSetting.SetContDialogViewItems(GetRegValueString("ContDlgViewItems", "111111111"))

            ErrLoc = 2
            'イメージへのパス
            gobjImageLoc = New clsImageLoc
            Dim sPath As String = GetRegValueString("ImagePath", "")
            ' An empty path is passed on when none has been stored.
            gobjImageLoc.SetAppEdition(APP_EDITION, NETWORK_DRIVE_SUPPORT, sPath)

            ErrLoc = 3
            'グリッドの情報
            gobjGrid = New clsGrid
            gobjGrid.InitializeDataFields()

            ErrLoc = 4
            gintSlideShowInterval = GetRegValueInt("SlideShowInterval", 5)

            ' Both objects below share one UserDataFile, whose data folder is set before either
            ' loads.
            If APP_EDITION <> 1 Then
                ErrLoc = 5
                Dim UserDataFile As clsUserDataFile
                UserDataFile = New clsUserDataFile
                UserDataFile.SetDataFolder()

                ErrLoc = 6
                '検索ヒストリー
                SearchHistory = New clsSearchHistory
                SearchHistory.UserDataFile = UserDataFile
                SearchHistory.MaxCount = SEARCH_HISTORY_MAX_COUNT
                SearchHistory.LoadFromFile()

                ErrLoc = 7
                'メモ
                UserMemo = New clsUserMemo
                UserMemo.UserDataFile = UserDataFile
                UserMemo.MaxCount = USER_MEMO_MAX_COUNT
                UserMemo.UserMemoMaxLength = USER_MEMO_MAX_LENGTH
                UserMemo.UserTitleMaxLength = USER_TITLE_MAX_LENGTH
                UserMemo.LoadFromFile()
            End If

            '成功
            InitializeApp = 0

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & "ErrLoc=" & ErrLoc.ToString, MsgBoxStyle.Critical, strMsgTitle)
            ' Returns 1 after showing the message; 0 means every stage succeeded.
            InitializeApp = 1

        End Try
    End Function

    Public Sub ExitApp()
        ' Each save continues even if an earlier one fails, for instance when gobjViewSetting or
        ' gobjImageLoc was never created, so the temp folder is still deleted.
        On Error Resume Next
        SaveRegValueString("AllViewItems", gobjViewSetting.GetAllViewItems())
        SaveRegValueInt("ResultRecCountInPage", gobjViewSetting.ResultRecCountInPage)
        SaveRegValueString("ContDlgViewItems", gobjViewSetting.GetContDialogViewItems())
        SaveRegValueString("ImagePath", gobjImageLoc.ImagePath)
        SaveRegValueInt("SlideShowInterval", gintSlideShowInterval)

        DeleteTempDir()

    End Sub

#Region "レジストリ"
    Public Function GetRegValueString(ByVal name As String, ByVal DefaultValue As String) As String

        Dim key As RegistryKey
        Dim ret As String

        ' Opened read-only; a missing key yields the default without creating the key.
        key = Registry.CurrentUser.OpenSubKey(REGISTRY_KEY, False)
        If key Is Nothing Then
            Return DefaultValue
        Else
            ret = CStr(key.GetValue(name, DefaultValue))
            key.Close()
            Return ret
        End If
    End Function

    Public Function GetRegValueInt(ByVal name As String, ByVal DefaultValue As Integer) As Integer

        Dim key As RegistryKey
        Dim ret As Integer

        key = Registry.CurrentUser.OpenSubKey(REGISTRY_KEY, False)
        If key Is Nothing Then
            Return DefaultValue
        Else
            ' A stored value that cannot convert to Integer raises an exception here.
            ret = CInt(key.GetValue(name, DefaultValue))
            key.Close()
            Return ret
        End If
    End Function

    Public Sub SaveRegValueString(ByVal name As String, ByVal Value As String)

        Dim key As RegistryKey

        ' CreateSubKey opens the key or creates it, so saving also works on the first run.
        key = Registry.CurrentUser.CreateSubKey(REGISTRY_KEY)
        key.SetValue(name, Value)
        key.Close()

    End Sub

    Public Sub SaveRegValueInt(ByVal name As String, ByVal Value As Integer)

        Dim key As RegistryKey

        key = Registry.CurrentUser.CreateSubKey(REGISTRY_KEY)
        key.SetValue(name, Value)
        key.Close()

    End Sub
#End Region

#Region "グリッド"
    Public Sub SetGridColsWidth(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal ColsWidth As String, Optional ByVal sglAdjust As Single = 1)

        ' Split of an empty string yields one empty entry that CInt could not convert, so empty
        ' input leaves the grid unchanged.
        If ColsWidth.Length = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim arrS() As String
        arrS = Split(ColsWidth, "|")

        ' More stored widths than columns means the string does not fit this grid, so nothing is
        ' applied; fewer widths set only the leading columns.
        If grd.Cols.Count < arrS.Length Then
            Exit Sub
        End If

        For i = 0 To arrS.Length - 1
            ' Stored widths are scaled: with "80|120" and sglAdjust 1.5, the first two columns
            ' become 120 and 180.
            grd.Cols(i).Width = CInt(arrS(i)) * sglAdjust
        Next i
    End Sub

    Public Function GetGridColsWidth(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal sglAdjust As Single = 1) As String

        Dim i As Integer
        GetGridColsWidth = ""

        If grd.Cols.Count = 0 Then
            Exit Function
        End If

        ' The inverse of SetGridColsWidth: widths 120 and 180 with sglAdjust 1.5 give "80|120".
        ' The division yields a Double, so uneven widths produce decimal text.
        GetGridColsWidth = CStr(grd.Cols(0).Width / sglAdjust)

        For i = 1 To grd.Cols.Count - 1
            GetGridColsWidth = GetGridColsWidth & "|" & CStr(grd.Cols(i).Width / sglAdjust)
        Next i

    End Function
#End Region

    Public Function GetTempDir() As String
        On Error Resume Next
        Dim sTempDir As String

        sTempDir = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "LannoLia")

        If System.IO.Directory.Exists(sTempDir) = False Then
            System.IO.Directory.CreateDirectory(sTempDir)
        End If

        ' Returns the path with a trailing backslash so callers can append a file name directly.
        Return sTempDir & "\"
    End Function

    Public Sub DeleteTempDir()
        ' Errors are ignored, so a file that cannot be removed does not stop the rest of the
        ' shutdown.
        On Error Resume Next
        Dim sTempDir As String

        sTempDir = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "LannoLia")

        If System.IO.Directory.Exists(sTempDir) = True Then
            System.IO.Directory.Delete(sTempDir, True)
        End If
    End Sub

End Module
