' Keeps a newest-first list of content topic numbers and stores it as fixed-length records through
' clsUserDataFile. LoadFromFile rebuilds the list from the latest history file. AddSearchHistory
' inserts at the front after trimming to MaxCount, and SaveToFile writes the list in collection
' order to a new timestamped file. Item keys come from the counter mintItemNo, which LoadFromFile
' restarts when it reads a file and AddSearchHistory continues, so keys do not repeat within a
' session.
Imports System.IO
Public Class clsSearchHistory
    Private mobjUserDataFile As clsUserDataFile
    Private mcolItems As New Collection
    Private mintMaxCount As Integer = SEARCH_HISTORY_MAX_COUNT
    Private mintItemNo As Integer = 0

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

    Public Sub LoadFromFile()
        Dim FF As Integer
        Dim strDatafile As String
        Dim strSearchHistoryID As String = ""
        Dim item As clsSearchHistoryItem
        Dim sItem As SearchHistoryItem

        'clear 
        mcolItems = New Collection

        FF = FreeFile()
        strDatafile = mobjUserDataFile.GetLatestUserDataFile(clsUserDataFile.enumUserDataFileType.SEARCH_HISTORY)
        If strDatafile.Length = 0 Then Exit Sub
        ' Reads records at the fixed size of SearchHistoryItem. Records with a topic number of
        ' zero or less are skipped and do not use up an ID number.
        FileOpen(FF, strDatafile, OpenMode.Random, OpenAccess.Read, , Len(sItem))
        mintItemNo = 0
        Do Until EOF(FF)
            'Get file data
            FileGet(FF, sItem)

            If sItem.TopicNo > 0 Then
                mintItemNo = mintItemNo + 1
                ' IDs follow file order: the third kept record becomes SH03, and numbers above 99
                ' simply grow to three digits.
                strSearchHistoryID = "SH" & Format(mintItemNo, "00")
                item = New clsSearchHistoryItem
                item.SearchHistoryID = strSearchHistoryID
                item.ContTopicNo = sItem.TopicNo
                item.SaveDate = sItem.SaveDate
                item.Cont = Everest.GetCont(sItem.TopicNo)
                mcolItems.Add(item, strSearchHistoryID)
            End If


        Loop
        FileClose(FF)

    End Sub

    Public Sub SaveToFile()
        ' Prunes all but the newest existing file first, so that file survives this save and is
        ' removed by the next one.
        mobjUserDataFile.DeleteUserDataFiles(clsUserDataFile.enumUserDataFileType.SEARCH_HISTORY)

        Dim FF As Integer
        Dim strDatafile As String
        Dim i As Integer
        Dim item As clsSearchHistoryItem
        Dim sItem As SearchHistoryItem

        FF = FreeFile()
        strDatafile = mobjUserDataFile.GetNewUserDataFile(clsUserDataFile.enumUserDataFileType.SEARCH_HISTORY)
        ' A save in the same second gets the same name, and Random mode never shortens a file.
        File.Delete(strDatafile)
        FileOpen(FF, strDatafile, OpenMode.Random, OpenAccess.Write, , Len(sItem))
        For i = 1 To mcolItems.Count
            item = mcolItems(i)
            sItem.TopicNo = item.ContTopicNo
            sItem.SaveDate = item.SaveDate
            FilePut(FF, sItem)
        Next
        FileClose(FF)
    End Sub

    Public Sub AddSearchHistory(ByVal ContTopicNo As Integer)
        Dim item As clsSearchHistoryItem
        Dim SearchHistoryID As String
        Dim i As Integer

        ' Trims from the end, where the oldest entries are, down to MaxCount - 1, so the insert
        ' below leaves MaxCount items. With MaxCount 20 and 20 items only item 20 goes; with 25
        ' items, items 25 down to 20 go.
        If mcolItems.Count > mintMaxCount - 1 Then
            For i = mcolItems.Count To mintMaxCount Step -1
                mcolItems.Remove(i)
            Next i
        End If

        mintItemNo = mintItemNo + 1

        SearchHistoryID = "SH" & Format(mintItemNo, "00")

        'Add item to collection
        item = New clsSearchHistoryItem
        item.SearchHistoryID = SearchHistoryID
        item.ContTopicNo = ContTopicNo
        item.SaveDate = Now
        item.Cont = Everest.GetCont(ContTopicNo)
        ' Collection.Add with Before 1 needs an existing first item, so an empty list takes a
        ' plain Add.
        If mcolItems.Count > 0 Then
            mcolItems.Add(item, SearchHistoryID, 1)
        Else
            mcolItems.Add(item, SearchHistoryID)
        End If

    End Sub

    Private Structure SearchHistoryItem
        Public TopicNo As Integer
        Public SaveDate As Date
    End Structure

End Class
