''' <summary>
''' Holds on/off flags for which items appear in four views, plus a page size for results, and turns
''' the flags into strings of 1 and 0 for storage. GetAllViewItems and SetAllViewItems handle three
''' groups joined by a vertical bar. The contents dialog flags travel separately, and the page size
''' is in neither string. The constructor turns every flag on and sets the page size to 50, so a new
''' instance yields 111111111|111111111|11111111111.
''' </summary>
Public Class clsViewSetting
    ''' <summary>
    ''' Arrays declared (8) hold nine flags and the one declared (10) holds eleven, which fixes the
    ''' string group lengths at 9, 9 and 11.
    ''' </summary>
    Private mbResultViewItems(8) As Boolean
    Private mbContViewItems(8) As Boolean
    Private mbUserMemoViewItems(10) As Boolean
    Private mintResultRecCountInPage As Integer
    Private mbContDialogViewItems(8) As Boolean

    ''' <summary>
    ''' This is the default property, so obj(i) reads result view flag i; valid indexes are 0 to 8.
    ''' </summary>
    Default Public Property ResultViewItems(ByVal Index As Integer) As Boolean
        Get
            Return mbResultViewItems(Index)
        End Get
        Set(ByVal Value As Boolean)
            mbResultViewItems(Index) = Value
        End Set
    End Property

    Public Property ContViewItems(ByVal Index As Integer) As Boolean
        Get
            Return mbContViewItems(Index)
        End Get
        Set(ByVal Value As Boolean)
            mbContViewItems(Index) = Value
        End Set
    End Property

    Public Property UserMemoViewItems(ByVal Index As Integer) As Boolean
        Get
            Return mbUserMemoViewItems(Index)
        End Get
        Set(ByVal Value As Boolean)
            mbUserMemoViewItems(Index) = Value
        End Set
    End Property

    Public Property ResultRecCountInPage() As Integer
        Get
            Return mintResultRecCountInPage
        End Get
        Set(ByVal Value As Integer)
            mintResultRecCountInPage = Value
        End Set
    End Property

    Public Property ContDialogViewItems(ByVal Index As Integer) As Boolean
        Get
            Return mbContDialogViewItems(Index)
        End Get
        Set(ByVal Value As Boolean)
            mbContDialogViewItems(Index) = Value
        End Set
    End Property

    Public Sub SetAllViewItems(ByVal AllViewSetting As String)
        Dim strGroups() As String = Split(AllViewSetting, "|")

        ' A string without exactly three groups is ignored. Each group is applied only if its
        ' length matches its array, so one malformed group keeps its old flags while the other
        ' groups still load.
        If strGroups.Length <> 3 Then Exit Sub

        If strGroups(0).Length = mbResultViewItems.Length Then
            For i As Integer = 0 To mbResultViewItems.Length - 1
                mbResultViewItems(i) = StrToBool(strGroups(0).Substring(i, 1))
            Next
        End If
        If strGroups(1).Length = mbContViewItems.Length Then
            For i As Integer = 0 To mbContViewItems.Length - 1
                mbContViewItems(i) = StrToBool(strGroups(1).Substring(i, 1))
            Next
        End If
        If strGroups(2).Length = mbUserMemoViewItems.Length Then
            For i As Integer = 0 To mbUserMemoViewItems.Length - 1
                mbUserMemoViewItems(i) = StrToBool(strGroups(2).Substring(i, 1))
            Next
        End If
    End Sub

    Public Function GetAllViewItems() As String
        Dim i As Integer
        Dim setting As String = ""

        For i = 0 To mbResultViewItems.Length - 1
            setting &= BoolToStr(mbResultViewItems(i))
        Next
        setting &= "|"
        For i = 0 To mbContViewItems.Length - 1
            setting &= BoolToStr(mbContViewItems(i))
        Next
        setting &= "|"
        For i = 0 To mbUserMemoViewItems.Length - 1
            setting &= BoolToStr(mbUserMemoViewItems(i))
        Next

        Return setting
    End Function

    Public Sub SetContDialogViewItems(ByVal setting As String)
        ' Accepts only a nine-character string; any other length leaves all dialog flags as they
        ' were.
        If setting.Length <> mbContDialogViewItems.Length Then Exit Sub
        For i As Integer = 0 To mbContDialogViewItems.Length - 1
            mbContDialogViewItems(i) = StrToBool(setting.Substring(i, 1))
        Next
    End Sub

    Public Function GetContDialogViewItems() As String
        Dim i As Integer
        Dim setting As String = ""
        For i = 0 To mbContDialogViewItems.Length - 1
            setting &= BoolToStr(mbContDialogViewItems(i))
        Next
        Return setting

    End Function

    Private Function StrToBool(ByVal c As String) As Boolean
        ' Only the character 1 counts as true; 0, a blank or any other character reads as false.
        If c = "1" Then
            StrToBool = True
        Else
            StrToBool = False
        End If
    End Function

    Private Function BoolToStr(ByVal bl As Boolean) As String
        If bl Then
            BoolToStr = "1"
        Else
            BoolToStr = "0"
        End If

    End Function


    Public Sub New()
        Dim i As Integer
        For i = 0 To mbResultViewItems.Length - 1
            mbResultViewItems(i) = True
        Next
        For i = 0 To mbContViewItems.Length - 1
            mbContViewItems(i) = True
        Next
        For i = 0 To mbUserMemoViewItems.Length - 1
            mbUserMemoViewItems(i) = True
        Next
        ' The page size is not part of either settings string, so callers must store it
        ' themselves.
        mintResultRecCountInPage = 50

        For i = 0 To mbContDialogViewItems.Length - 1
            mbContDialogViewItems(i) = True
        Next
    End Sub
End Class
