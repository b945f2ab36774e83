' Keeps the user's memos newest-first and stores them as fixed-length records through
' clsUserDataFile. LoadFromFile rebuilds the list from the latest memo file. AddUserMemo inserts a
' caller-built item at the front after trimming to MaxCount, and SaveToFile writes every item to a
' new timestamped file after pruning older ones. Unlike search history, memo keys come from the
' caller.
Imports System.IO
Public Class clsUserMemo
    Private mobjUserDataFile As clsUserDataFile
    Private mcolItems As New Collection
    Private mintMaxCount As Integer = USER_MEMO_MAX_COUNT
    Private mintUserMemoMaxLength As Integer = USER_MEMO_MAX_LENGTH
    Private mintUserTitleMaxLength As Integer = USER_TITLE_MAX_LENGTH

    Public Property UserDataFile() As clsUserDataFile
        Get
            Return mobjUserDataFile
        End Get
        Set(ByVal Value As clsUserDataFile)
            mobjUserDataFile = Value
        End Set
    End Property

    Public ReadOnly Property Items() As Collection
        Get
            Return mcolItems
        End Get
    End Property

    Public Property MaxCount() As Integer
        Get
            Return mintMaxCount
        End Get
        Set(ByVal Value As Integer)
            mintMaxCount = Value
        End Set
    End Property

    Public Property UserMemoMaxLength() As Integer
        Get
            Return mintUserMemoMaxLength
        End Get
        Set(ByVal Value As Integer)
            mintUserMemoMaxLength = Value
        End Set
    End Property

    Public Property UserTitleMaxLength() As Integer
        Get
            Return mintUserTitleMaxLength
        End Get
        Set(ByVal Value As Integer)
            mintUserTitleMaxLength = Value
        End Set
    End Property

    Public Sub LoadFromFile()
        Dim FF As Integer
        Dim strDatafile As String
        Dim item As clsUserMemoItem
        Dim sItem As UserMemoItem
        Dim strUserMemoID As String = ""

        'clear 
        mcolItems = New Collection

        FF = FreeFile()
        strDatafile = mobjUserDataFile.GetLatestUserDataFile(clsUserDataFile.enumUserDataFileType.USER_MEMO)
        If strDatafile.Length = 0 Then Exit Sub
        ' Reads records at the fixed size of UserMemoItem. The Finally block closes the file even
        ' if a record fails to convert.
        FileOpen(FF, strDatafile, OpenMode.Random, OpenAccess.Read, , Len(sItem))
        Try
            Do Until EOF(FF)
                'Get file data
                FileGet(FF, sItem)

                strUserMemoID = Trim(sItem.UserMemoID)
                ' Only records whose trimmed ID starts with UM become items, and each loaded item
                ' is marked as not new.
                If strUserMemoID.Substring(0, 2) = "UM" Then

                    'Add item to collection
                    item = New clsUserMemoItem
                    item.UserMemoID = strUserMemoID
                    item.IsNewMemo = False
                    item.PageTopicNo = sItem.PageTopicNo
                    item.ContIndex = sItem.ContInfoIndex
                    item.SaveDate = sItem.SaveDate
                    ' Fixed-length fields come back padded to 1024 characters, so the stored
                    ' lengths cut them back to the saved text while keeping any trailing spaces
                    ' the user typed.
                    item.UserTitle = sItem.UserTitle.Substring(0, sItem.UserTitleLen)
                    item.UserMemo = sItem.UserMemo.Substring(0, sItem.UserMemoLen)
                    mcolItems.Add(item, strUserMemoID)
                End If
            Loop
        Finally
            FileClose(FF)
        End Try
    End Sub

    Public Sub SaveToFile()
        ' Pruning runs before the new file exists, so the newest previous file stays on disk until
        ' the next save.
        mobjUserDataFile.DeleteUserDataFiles(clsUserDataFile.enumUserDataFileType.USER_MEMO)

        Dim FF As Integer
        Dim strDatafile As String
        Dim i As Integer
        Dim item As clsUserMemoItem
        Dim sItem As UserMemoItem

        FF = FreeFile()
        strDatafile = mobjUserDataFile.GetNewUserDataFile(clsUserDataFile.enumUserDataFileType.USER_MEMO)
        ' A save in the same second gets the same name, and Random mode never shortens a file.
        File.Delete(strDatafile)
        FileOpen(FF, strDatafile, OpenMode.Random, OpenAccess.Write, , Len(sItem))
        For i = 1 To mcolItems.Count
            item = mcolItems(i)
            sItem.UserMemoID = item.UserMemoID
            sItem.PageTopicNo = item.PageTopicNo
            sItem.ContInfoIndex = item.ContIndex
            sItem.SaveDate = item.SaveDate
            ' Stores each length beside its text because FilePut pads every fixed-length field to
            ' its declared size.
            sItem.UserTitleLen = item.UserTitle.Length
            sItem.UserTitle = item.UserTitle
            sItem.UserMemoLen = item.UserMemo.Length
            sItem.UserMemo = item.UserMemo
            FilePut(FF, sItem)
        Next
        FileClose(FF)
    End Sub

    Public Sub AddUserMemo(ByVal objUserMemoItem As clsUserMemoItem)
        Dim UserMemoID As String
        Dim i As Integer

        ' Removes items from the end down to MaxCount - 1 so the insert leaves at most MaxCount.
        ' For example, MaxCount 50 with 50 items drops item 50 only.
        If mcolItems.Count > mintMaxCount - 1 Then
            For i = mcolItems.Count To mintMaxCount Step -1
                mcolItems.Remove(i)
            Next i
        End If

        ' The caller's UserMemoID becomes the collection key, so it must be unique in the list or
        ' Collection.Add throws.
        UserMemoID = objUserMemoItem.UserMemoID

        'Add item to collection
        If mcolItems.Count > 0 Then
            mcolItems.Add(objUserMemoItem, UserMemoID, 1)
        Else
            mcolItems.Add(objUserMemoItem, UserMemoID)
        End If

    End Sub

    ''' <summary>
    ''' Describes the layout of one record. The VBFixedString sizes set the record length used by
    ''' both FileOpen calls, so changing them makes existing files read at the wrong record
    ''' boundaries.
    ''' </summary>
    Private Structure UserMemoItem
        <VBFixedString(32)> Public UserMemoID As String
        Public PageTopicNo As Integer
        Public ContInfoIndex As Integer
        Public SaveDate As Date
        Public UserTitleLen As Integer
        <VBFixedString(1024)> Public UserTitle As String
        Public UserMemoLen As Integer
        <VBFixedString(1024)> Public UserMemo As String
    End Structure
End Class
