' Manages the timestamped data files for user memos and search history in a shared application
' data folder. SetDataFolder must run first to fill mstrDataFolder. Each file name is a two-letter
' type prefix followed by a yyyyMMddHHmmss stamp, so the newest file has the greatest name.
' GetLatestUserDataFile finds that file, and DeleteUserDataFiles keeps it.
Imports System.IO
Public Class clsUserDataFile
    Private mstrDataFolder As String = ""

    Enum enumUserDataFileType
        USER_MEMO
        SEARCH_HISTORY
    End Enum

    ''' <summary>
    ''' Returns 0 when the folder exists or was created, and 1 on any exception.
    ''' </summary>
    Public Function SetDataFolder() As Integer

        Try
            Dim CommonAppFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            mstrDataFolder = Path.Combine(CommonAppFolder, "LannoLia")
            If Directory.Exists(mstrDataFolder) = False Then
                Directory.CreateDirectory(mstrDataFolder)
            End If

            Return 0

        Catch ex As Exception
            Return 1
        End Try

    End Function

    Public Function GetLatestUserDataFile(ByVal FileType As enumUserDataFileType) As String
        Dim i As Integer
        Dim strDataFile As String
        Dim strDataFiles() As String
        Dim strLatestFile As String

        strDataFiles = Directory.GetFiles(mstrDataFolder, GetFileHead(FileType) & "*.dat")
        If strDataFiles.Length = 0 Then
            Return ""
        ElseIf strDataFiles.Length = 1 Then
            Return strDataFiles(0)
        End If

        strDataFile = ""
        strLatestFile = ""
        ' The stamp has a fixed width, so comparing upper-cased names as strings orders them by
        ' save time.
        For i = 0 To strDataFiles.Length - 1
            strDataFile = UCase(Path.GetFileName(strDataFiles(i)))
            If strDataFile > strLatestFile Then
                strLatestFile = strDataFile
            End If
        Next i

        Return Path.Combine(mstrDataFolder, strLatestFile)
    End Function

    Public Sub DeleteUserDataFiles(ByVal FileType As enumUserDataFileType)
        Dim i As Integer
        Dim strDataFiles() As String
        Dim strLatestFile As String

        strDataFiles = Directory.GetFiles(mstrDataFolder, GetFileHead(FileType) & "*.dat")
        If strDataFiles.Length = 0 Then
            Exit Sub
        ElseIf strDataFiles.Length = 1 Then
            Exit Sub
        End If

        strLatestFile = GetLatestUserDataFile(FileType)

        ' A file that cannot be deleted is skipped and the loop goes on.
        On Error Resume Next
        For i = 0 To strDataFiles.Length - 1
            ' Compares without case because the latest path carries an upper-cased name, while
            ' GetFiles returns names as stored.
            If StrComp(strDataFiles(i), strLatestFile, CompareMethod.Text) <> 0 Then
                File.Delete(strDataFiles(i))
            End If
        Next
    End Sub

    Public Function GetNewUserDataFile(ByVal FileType As enumUserDataFileType) As String
        Dim strDataFile As String

        ' The stamp resolves only to the second, so two calls within the same second return the
        ' same path.
        strDataFile = GetFileHead(FileType) & Format(Now, "yyyyMMddHHmmss") & ".dat"
        Return Path.Combine(mstrDataFolder, strDataFile)
    End Function

    Private Function GetFileHead(ByVal FileType As enumUserDataFileType) As String
        Select Case FileType
            Case enumUserDataFileType.USER_MEMO
                Return "UM"
            Case enumUserDataFileType.SEARCH_HISTORY
                Return "SH"
        End Select
    End Function

End Class
