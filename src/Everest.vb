' Reads the program's scrambled list files under the DATA folder and turns their tab-separated
' records into volume, contents, page, category and publication-month objects, and runs keyword,
' title, author and category searches that leave their hits in temporary result files. Every list
' read follows the same order: initialize a header, call OpenSList, read each record with a
' null-padded buffer and the scramble key, then call CloseSList. Searches fill clsEveSearch
' objects that name a result file and a hit count. GetContTopicNoArrayByFreeWords combines those
' files with SearchOr and SearchAnd, then reads topic numbers back from the final file and keeps
' those within the requested range.
Imports System.IO
Imports LannoLia.modEverest

Public Class Everest
    ''' <summary>
    ''' Relative folder joined to Application.StartupPath by every path built here; its trailing
    ''' backslash lets the file constants below be appended directly.
    ''' </summary>
    Private Const DATA_PATH As String = "DATA\"

    Private Const PUBLISH_FILE As String = "PUBLISH1.tsv"
    ''' <summary>
    ''' Contents records: each has at least 22 tab-separated fields (see CreateContents) and is
    ''' addressed by its contents topic number.
    ''' </summary>
    Private Const LIST_MOKUJI As String = "LST\MOKUJI.LST"
    ''' <summary>
    ''' One record per volume, read in segment order by GetAllVolumes.
    ''' </summary>
    Private Const LIST_INFO As String = "LST\INFO.LST"
    ''' <summary>
    ''' Category names; segment i is category i, used both for the category list and for category
    ''' searches.
    ''' </summary>
    Private Const LIST_BUNRUI01 As String = "LST\BUNRUI01.LST"
    ''' <summary>
    ''' Volume records used only by GetVolsForRangeSearch.
    ''' </summary>
    Private Const LIST_ALLFUJIN As String = "LST\ALLFUJIN.LST"
    ''' <summary>
    ''' Publication-month records whose first field starts with a four-digit year;
    ''' GetPubYearsForRangeSearch groups them by that year.
    ''' </summary>
    Private Const LIST_PUB As String = "LST\PUB.LST"
    ''' <summary>
    ''' Page records addressed by page topic number, read by GetPage.
    ''' </summary>
    Private Const LIST_ALLTITLE As String = "LST\ALLTITLE.LST"

    ''' <summary>
    ''' Subfolder under DATA that is passed, with a trailing backslash and a null terminator, to
    ''' tpever1 as the search directory.
    ''' </summary>
    Private Const EVEREST_PATH As String = "EVE"
    Private Const EVEREST_NAME As String = "EVEREST"
    ''' <summary>
    ''' Key numbers passed to tpever1; FreeWordsSearch tries all three for each keyword, and
    ''' StringSearch uses one per call.
    ''' </summary>
    Private Const EVE_KEY_FREEWORDS As Long = 1
    Private Const EVE_KEY_TITLE As Long = 2
    Private Const EVE_KEY_AUTHOR As Long = 3

    '---------- for demo ----------
    Private Const DEMO_SEARCH As String = "EVE\serch.dat"

    ''' <summary>
    ''' Passed with every scrambled read in this class, both display and return strings.
    ''' </summary>
    Private Const SCRUMBLE_KEY As String = "SCRAMBLE_KEY_PLACEHOLDER"

    ''' <summary>
    ''' Full path of the publish file in the DATA folder under the startup directory.
    ''' </summary>
    Public Shared ReadOnly Property PublishDataFile() As String
        Get
            PublishDataFile = Path.Combine(Application.StartupPath, DATA_PATH & PUBLISH_FILE)
        End Get
    End Property

    ''' <summary>
    ''' Builds one clsVolume per readable record of the info list, keyed by its volume ID, then
    ''' opens the contents list to set each volume's disc number. A second volume with the same ID
    ''' makes Collection.Add throw, so IDs in the info list must be unique.
    ''' </summary>
    Public Shared Function GetAllVolumes() As Collection
        Dim colAllVols As New Collection
        Dim i As Integer
        Dim hSList As Integer
        Dim rtn As Integer
        Dim objSListHeader As SListHeader
        Dim objVol As clsVolume
        Dim buf As String
        Dim vols() As Integer
        Dim data() As String

        ' The header must be initialized before OpenSList; its segment count and string lengths
        ' size the loop and the buffers below.
        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_INFO), objSListHeader)
        If hSList > 0 Then
            ' Segment numbers are 1-based, so the loop runs from 1 through the header's segment
            ' count.
            For i = 1 To objSListHeader.lSegmentNumber
                ' The extra character leaves room for the terminating null the reader writes;
                ' SplitDisplayString later strips from the first null onward.
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, i, buf, SCRUMBLE_KEY)
                If rtn > 0 Then
                    data = SplitDisplayString(buf)
                    objVol = New clsVolume
                    ' Field order in an info record: 0 caption, 1 volume ID, 2 first contents
                    ' topic number, 3 contents count; a record with fewer than four fields throws
                    ' here.
                    objVol.VolID = data(1)
                    objVol.VolIndex = i
                    objVol.VolCaption = data(0)
                    objVol.ContTopicNoInitial = CLng(data(2))
                    objVol.ContCount = CLng(data(3))
                    ReDim vols(0)
                    ' Only the first address of the segment is kept, as the page topic number
                    ' where the volume starts.
                    If GetAddress(hSList, i, vols(0)) > 0 Then
                        objVol.PageTopicNoInitial = vols(0)
                    End If
                    colAllVols.Add(objVol, data(1))
                End If
            Next
        End If
        ' Runs whether or not the open succeeded, and the same pattern follows every open in this
        ' class.
        rtn = CloseSList(hSList)

        ' Second pass: the disc number is taken from each volume's first contents record rather
        ' than from the info list.
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_MOKUJI), objSListHeader)
        If hSList > 0 Then
            ' Collection indexes are 1-based, and this pass visits volumes in insertion order,
            ' which is the info list's segment order.
            For i = 1 To colAllVols.Count
                objVol = colAllVols(i)
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, objVol.ContTopicNoInitial, buf, SCRUMBLE_KEY)
                If rtn > 0 Then
                    data = SplitDisplayString(buf)
                    ' Field 8 of a contents record is the disc field, the same one CreateContents
                    ' stores in Field_Disc; it must parse as an integer or CInt throws.
                    objVol.DiscNo = CInt(data(8))
                End If
            Next
        End If
        rtn = CloseSList(hSList)

        GetAllVolumes = colAllVols

    End Function

    ''' <summary>
    ''' Returns the contents of one volume by reading the contiguous block of contents topic numbers
    ''' it covers. With ContTopicNoInitial 101 and ContCount 3, topics 101, 102 and 103 are read,
    ''' keyed "CNT00000101" to "CNT00000103"; unreadable records are skipped without a gap marker.
    ''' </summary>
    Public Shared Function GetContsByVol(ByVal objVol As clsVolume) As Collection
        Dim colConts As New Collection
        Dim objSListHeader As SListHeader
        Dim hSList As Integer
        Dim rtn As Integer
        Dim i As Integer
        Dim buf As String
        Dim objCont As clsContents
        Dim id As String
        Dim numAdd As Integer
        Dim vols() As Integer

        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_MOKUJI), objSListHeader)
        If hSList > 0 Then
            For i = objVol.ContTopicNoInitial To objVol.ContTopicNoInitial + objVol.ContCount - 1
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, i, buf, SCRUMBLE_KEY)
                If rtn > 0 Then
                    id = "CNT" & Format(i, "00000000")
                    objCont = CreateContents(id, i, buf)
                    ' The address count sizes the array so GetAddress can write every address
                    ' starting at vols(0); only the first is kept as the page topic number.
                    numAdd = GetAddressNumber(hSList, i)
                    ReDim vols(0 To numAdd - 1)
                    If GetAddress(hSList, i, vols(0)) > 0 Then
                        objCont.PageTopicNo = vols(0)
                    End If
                    colConts.Add(objCont, id)
                End If
            Next
        End If
        rtn = CloseSList(hSList)

        GetContsByVol = colConts

    End Function

    ''' <summary>
    ''' Reads the contents records for ContTopicNos(IndexRange(0)) through
    ''' ContTopicNos(IndexRange(1)), both ends inclusive, which lets a caller fetch one page of a
    ''' search result. IndexRange must hold at least two elements within the bounds of ContTopicNos.
    ''' </summary>
    Public Shared Function GetContsByContTopicNoArray(ByVal ContTopicNos() As Integer, _
            ByVal IndexRange() As Integer) As Collection

        Dim colConts As New Collection
        Dim objSListHeader As SListHeader
        Dim hSList As Integer
        Dim rtn As Integer
        Dim i As Integer
        Dim buf As String
        Dim objCont As clsContents
        Dim id As String
        Dim numAdd As Integer
        Dim vols() As Integer

        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_MOKUJI), objSListHeader)
        If hSList > 0 Then
            For i = IndexRange(0) To IndexRange(1)
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, ContTopicNos(i), buf, SCRUMBLE_KEY)
                If rtn > 0 Then
                    ' The key is built from the array index, not the topic number, so with
                    ' IndexRange {20, 29} the keys run "CNT00000020" to "CNT00000029" whatever
                    ' topics those slots hold, and stay unique even if a topic repeats.
                    id = "CNT" & Format(i, "00000000")
                    objCont = CreateContents(id, ContTopicNos(i), buf)
                    numAdd = GetAddressNumber(hSList, ContTopicNos(i))
                    ReDim vols(0 To numAdd - 1)
                    If GetAddress(hSList, ContTopicNos(i), vols(0)) > 0 Then
                        objCont.PageTopicNo = vols(0)
                    End If
                    colConts.Add(objCont, id)
                End If
            Next
        End If
        rtn = CloseSList(hSList)

        GetContsByContTopicNoArray = colConts

    End Function

    ''' <summary>
    ''' Reads a single contents record by topic number; the result is Nothing when the list cannot
    ''' be opened or the record cannot be read.
    ''' </summary>
    Public Shared Function GetCont(ByVal intTopicNo As Integer) As clsContents

        Dim objSListHeader As SListHeader
        Dim hSList As Integer
        Dim rtn As Integer
        Dim buf As String
        Dim objCont As clsContents
        Dim numAdd As Integer
        Dim vols() As Integer

        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_MOKUJI), objSListHeader)
        If hSList > 0 Then
            buf = Space(objSListHeader.lDisplayStringLength + 1)
            rtn = GetScrambledDisplayString(hSList, intTopicNo, buf, SCRUMBLE_KEY)
            If rtn > 0 Then
                objCont = CreateContents("CNT" & Format(intTopicNo, "00000000"), intTopicNo, buf)
            End If
            ' The address lookup runs even when the record read failed, but the AndAlso below only
            ' assigns the page when both the read and the lookup succeed.
            numAdd = GetAddressNumber(hSList, intTopicNo)
            ReDim vols(0 To numAdd - 1)
            If rtn > 0 AndAlso GetAddress(hSList, intTopicNo, vols(0)) > 0 Then
                objCont.PageTopicNo = vols(0)
            End If
        End If
        rtn = CloseSList(hSList)

        GetCont = objCont

    End Function

    ''' <summary>
    ''' Reads one page record by page topic number. On a failed open or read the freshly
    ''' constructed, unfilled clsPage is returned instead of Nothing.
    ''' </summary>
    Public Shared Function GetPage(ByVal PageTopicNo As Integer) As clsPage
        Dim objPage As New clsPage
        Dim hSList As Integer
        Dim rtn As Integer
        Dim objSListHeader As SListHeader
        Dim buf As String

        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_ALLTITLE), objSListHeader)
        If hSList > 0 Then
            buf = Space(objSListHeader.lDisplayStringLength + 1)

            rtn = GetScrambledDisplayString(hSList, PageTopicNo, buf, SCRUMBLE_KEY)

            If rtn > 0 Then
                ' Topic number 7 gives the ID "PAGE00000007".
                objPage = CreatePage("PAGE" & Format(PageTopicNo, "00000000"), PageTopicNo, buf)
            End If
        End If
        rtn = CloseSList(hSList)

        GetPage = objPage
    End Function

    ''' <summary>
    ''' Returns the category names in segment order, so segment i is at index i - 1. This is the
    ''' same numbering ListSearch takes as its search index. If the list cannot be opened the result
    ''' is an empty array, and any segment whose read fails is left as Nothing.
    ''' </summary>
    Public Shared Function GetCategories() As String()
        Dim hSList As Integer
        Dim rtn As Integer
        Dim buf As String
        Dim categories() As String
        Dim i As Integer
        Dim objSListHeader As SListHeader

        categories = New String() {}

        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_BUNRUI01), objSListHeader)
        If hSList > 0 Then
            ReDim categories(0 To objSListHeader.lSegmentNumber - 1)
            For i = 1 To objSListHeader.lSegmentNumber
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, i, buf, SCRUMBLE_KEY)
                If rtn > 0 Then
                    categories(i - 1) = RemoveNull(buf)
                End If
            Next
        End If
        rtn = CloseSList(hSList)

        GetCategories = categories

    End Function

    ''' <summary>
    ''' Builds the volumes offered for range search, keyed "VOL0001", "VOL0002" and so on by segment
    ''' number. For each volume the default indexer receives two numbers: slot 0 the segment's first
    ''' address, and slot 1 the segment's return string parsed as an integer.
    ''' </summary>
    Public Shared Function GetVolsForRangeSearch() As Collection
        Dim colAllVols As New Collection
        Dim i As Integer
        Dim hSList As Integer
        Dim rtn As Integer
        Dim objSListHeader As SListHeader
        Dim objVol As clsVolume
        Dim buf As String
        Dim vols() As Integer
        Dim data() As String

        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_ALLFUJIN), objSListHeader)
        If hSList > 0 Then
            For i = 1 To objSListHeader.lSegmentNumber
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, i, buf, SCRUMBLE_KEY)
                If rtn > 0 Then
                    data = SplitDisplayString(buf)
                    objVol = New clsVolume
                    objVol.VolIndex = i
                    objVol.VolCaption = data(0)
                    ReDim vols(0)
                    If GetAddress(hSList, i, vols(0)) > 0 Then
                        objVol(0) = vols(0)
                    End If
                    ' Return strings have their own length in the header, so the buffer is resized
                    ' before the second read.
                    buf = Space(objSListHeader.lReturnStringLength + 1)
                    If GetScrambledReturnString(hSList, i, buf, SCRUMBLE_KEY) > 0 Then
                        ' The return string must hold an integer once its null padding is removed,
                        ' or CInt throws.
                        objVol(1) = CInt(RemoveNull(buf))
                    End If
                    colAllVols.Add(objVol, "VOL" & Format(i, "0000"))
                End If
            Next
        End If
        rtn = CloseSList(hSList)

        GetVolsForRangeSearch = colAllVols

    End Function

    ''' <summary>
    ''' Groups publication months under their years. A record whose first field is "199805" gives
    ''' year 1998 and month 5. The month is keyed "MONTH199805" inside the year keyed "YEAR1998".
    ''' </summary>
    Public Shared Function GetPubYearsForRangeSearch() As Collection
        Dim colPubYears As New Collection
        Dim hSList As Integer
        Dim rtn As Integer
        Dim objSListHeader As SListHeader
        Dim i As Integer
        Dim buf As String
        Dim data() As String
        Dim objPubYear As clsPubYear
        Dim objPubMonth As clsPubMonth
        Dim vols() As Integer
        Dim intPubYear As Integer
        Dim intPubMonth As Integer

        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_PUB), objSListHeader)
        If hSList > 0 Then
            ' This starter year, with PubYear 0, is never added to the collection; it only makes
            ' the first real year compare as greater.
            objPubYear = New clsPubYear
            objPubYear.PubYear = 0
            For i = 1 To objSListHeader.lSegmentNumber
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, i, buf, SCRUMBLE_KEY)
                If rtn > 0 Then
                    data = SplitDisplayString(buf)

                    intPubYear = CInt(data(0).Substring(0, 4))
                    intPubMonth = CInt(data(0).Substring(4))

                    ' A new year group starts only when the year rises, so records must come in
                    ' ascending date order. A month whose year is not greater than the current
                    ' one, even after a gap, is filed under the current group.
                    If intPubYear > objPubYear.PubYear Then
                        objPubYear = New clsPubYear
                        objPubYear.PubYearID = "YEAR" & CStr(intPubYear)
                        objPubYear.PubYear = intPubYear
                        colPubYears.Add(objPubYear, "YEAR" & CStr(intPubYear))
                    End If
                    objPubMonth = New clsPubMonth
                    objPubMonth.PubMonthID = "MONTH" & data(0)
                    objPubMonth.PubMonth = intPubMonth
                    ' TotalIndex keeps the month's segment number across all years.
                    objPubMonth.TotalIndex = i
                    ReDim vols(0)
                    If GetAddress(hSList, i, vols(0)) > 0 Then
                        objPubMonth(0) = vols(0)
                    End If
                    buf = Space(objSListHeader.lReturnStringLength + 1)
                    If GetScrambledReturnString(hSList, i, buf, SCRUMBLE_KEY) > 0 Then
                        objPubMonth(1) = CInt(RemoveNull(buf))
                    End If
                    objPubYear.PubMonths.Add(objPubMonth, "MONTH" & data(0))
                End If
            Next
        End If
        rtn = CloseSList(hSList)

        GetPubYearsForRangeSearch = colPubYears
    End Function

    ''' <summary>
    ''' Runs every search criterion that is set and returns the matching contents topic numbers
    ''' within ContTopicNoRange. Criteria are tried in the order free words, title, author,
    ''' category, and the first one with no hits returns an empty array without running the rest. A
    ''' negative count from StringSearch is also not above zero, so it ends the search the same way.
    ''' </summary>
    Public Shared Function GetContTopicNoArrayByFreeWords(ByVal objCriteria As clsCriteria) As Integer()
        Dim arrContTopicNos() As Integer
        Dim colSearchResults As Collection
        Dim objEveSearch As clsEveSearch

        arrContTopicNos = New Integer() {}
        colSearchResults = New Collection

        If objCriteria.KeywordsFormalizedArray.Length > 0 Then
            objEveSearch = FreeWordsSearch(objCriteria.KeywordsFormalizedArray, objCriteria.KeywordsOR)
            If objEveSearch.ResultCount > 0 Then
                '空でなければ追加
                colSearchResults.Add(objEveSearch)
            Else
                '検索結果0なら目次番号を取得しない
                Return arrContTopicNos
            End If
        End If

        If Len(objCriteria.TitleFormalized) > 0 Then
            objEveSearch = StringSearch(RemoveNotJIS(objCriteria.TitleFormalized), EVE_KEY_TITLE)
            If objEveSearch.ResultCount > 0 Then
                '空でなければ追加
                colSearchResults.Add(objEveSearch)
            Else
                '検索結果0なら目次番号を取得しない
                Return arrContTopicNos
            End If
        End If

        If Len(objCriteria.AuthorFormalized) > 0 Then
            objEveSearch = StringSearch(RemoveNotJIS(objCriteria.AuthorFormalized), EVE_KEY_AUTHOR)
            If objEveSearch.ResultCount > 0 Then
                '空でなければ追加
                colSearchResults.Add(objEveSearch)
            Else
                '検索結果0なら目次番号を取得しない
                Return arrContTopicNos
            End If
        End If

        If objCriteria.CategoryIndex > 0 Then
            objEveSearch = ListSearch(objCriteria.CategoryIndex)
            If objEveSearch.ResultCount > 0 Then
                '空でなければ追加
                colSearchResults.Add(objEveSearch)
            Else
                '検索結果0なら目次番号を取得しない
                Return arrContTopicNos
            End If
        End If

        ' With no criteria set, every readable topic in the range is listed. With one criterion,
        ' its result file is read directly. With several, their files are intersected.
        If colSearchResults.Count = 0 Then
            arrContTopicNos = PickUpContTopicNoArrayByRange(objCriteria.ContTopicNoRange)
        ElseIf colSearchResults.Count = 1 Then
            objEveSearch = colSearchResults(1)
            arrContTopicNos = PickUpContTopicNoArrayByAdpFile(objEveSearch.AdpFilePath, objEveSearch.ResultCount, objCriteria.ContTopicNoRange(0), objCriteria.ContTopicNoRange(1))
        Else
            Dim strAdpFiles As String
            Dim intAdpCount() As Integer
            Dim intAndResultCount As Integer
            Dim i As Integer
            Dim strTempDir As String
            Dim strAdpOutputFile As String

            strAdpFiles = ""
            ReDim intAdpCount(0 To colSearchResults.Count - 1)
            ' The file names are joined with commas and the leading comma is dropped: results
            ' "kwal.tmp" and "srch_cat.tmp" give "kwal.tmp,srch_cat.tmp". intAdpCount carries each
            ' file's hit count in the same order.
            For i = 0 To colSearchResults.Count - 1
                objEveSearch = colSearchResults(i + 1)
                strAdpFiles = strAdpFiles & "," & objEveSearch.AdpFileName
                intAdpCount(i) = objEveSearch.ResultCount
            Next
            strAdpFiles = strAdpFiles.Substring(1)

            strTempDir = GetTempDir()
            ' SearchAnd receives bare file names plus the temp folder, but the output is passed as
            ' a full path; the final file has a fixed name, so each search overwrites the last
            ' one's output.
            strAdpOutputFile = Path.Combine(strTempDir, "final.tmp")

            intAndResultCount = SearchAnd(colSearchResults.Count, strAdpFiles, strTempDir, intAdpCount, strAdpOutputFile)
            ' The AND count tells PickUpContTopicNoArrayByAdpFile how many records of the output
            ' file to read.
            arrContTopicNos = PickUpContTopicNoArrayByAdpFile(strAdpOutputFile, intAndResultCount, objCriteria.ContTopicNoRange(0), objCriteria.ContTopicNoRange(1))
        End If

        GetContTopicNoArrayByFreeWords = arrContTopicNos

    End Function

    ''' <summary>
    ''' Searches each keyword under the free-word, title and author keys and ORs those three results
    ''' into one file per keyword. It then ORs or ANDs the keyword files into "kwal.tmp", depending
    ''' on KeywordOR. When KeywordsArray is empty, or tpever1 or SearchOr returns a negative value,
    ''' the object is returned with no result file set.
    ''' </summary>
    Private Shared Function FreeWordsSearch(ByVal KeywordsArray() As String, ByVal KeywordOR As Boolean) As clsEveSearch
        Dim objEveSearch As clsEveSearch
        Dim i As Integer
        Dim j As Integer
        Dim intOrResultCount As Integer
        Dim intOrAdpCount As Integer
        Dim strAdpFiles As String

        Dim rtn As Integer

        Dim comkey As Short()
        Dim strEveDevice As String
        Dim strEveDir As String
        Dim strWorkDir As String
        Dim strAdpFile As String
        Dim strKeyword As String
        Dim intAdpNo() As Integer
        Dim intOrAdpCount2 As Integer
        Dim intAdpNo2() As Integer
        Dim strAdpFiles2 As String

        Dim strTempDir As String
        Dim strAdpOutputFile As String


        objEveSearch = New clsEveSearch
        If KeywordsArray.Length = 0 Then
            Return objEveSearch
        End If

        ' The three key numbers are tried in this order, so j = 0, 1, 2 maps to free words, title
        ' and author.
        ReDim comkey(0 To 2)
        comkey(0) = EVE_KEY_FREEWORDS
        comkey(1) = EVE_KEY_TITLE
        comkey(2) = EVE_KEY_AUTHOR

        intOrAdpCount2 = 0
        strAdpFiles2 = ""

        For i = 0 To KeywordsArray.Length - 1
            intOrAdpCount = 0
            intAdpNo = New Integer() {}
            strAdpFiles = ""
            strKeyword = RemoveNotJIS(KeywordsArray(i))
            For j = 0 To comkey.Length - 1
                strEveDir = Path.Combine(Application.StartupPath, DATA_PATH & EVEREST_PATH) & "\"
                strEveDevice = EVEREST_NAME
                strWorkDir = GetTempDir()
                ' The per-key file name encodes keyword and key: the first keyword under the title
                ' key writes "kw000102.tmp".
                strAdpFile = "kw" & Format(i + 1, "0000") & Format(j + 1, "00") & ".tmp"

                ' The directory, device and keyword are null-terminated before the call. A
                ' positive return is kept as that file's hit count, zero means no hits and is
                ' skipped, and a negative return ends the whole search.
                rtn = tpever1(strEveDir & vbNullChar, strEveDevice & vbNullChar, strWorkDir, strAdpFile, strKeyword & vbNullChar, comkey(j))
                If rtn > 0 Then
                    intOrAdpCount = intOrAdpCount + 1
                    ' intAdpNo and strAdpFiles grow together, so the i-th count always belongs to
                    ' the i-th name in the comma list.
                    ReDim Preserve intAdpNo(0 To intOrAdpCount - 1)
                    intAdpNo(intOrAdpCount - 1) = rtn
                    strAdpFiles = strAdpFiles & "," & strAdpFile
                ElseIf rtn < 0 Then
                    'エラーなら終了
                    Return objEveSearch
                End If
            Next

            If intOrAdpCount > 0 Then
                '１つのキーワードで用語、件名、副件名を検索した結果をＯＲ検索
                strTempDir = GetTempDir()
                strAdpFiles = strAdpFiles.Substring(1)
                ' Keyword 1's combined result goes to "kw0001.tmp"; only keywords with at least
                ' one hit join the second-stage lists.
                strAdpFile = "kw" & Format(i + 1, "0000") & ".tmp"
                intOrResultCount = SearchOr(intOrAdpCount, strAdpFiles, strTempDir, intAdpNo, strTempDir & strAdpFile)
                If intOrResultCount > 0 Then
                    intOrAdpCount2 = intOrAdpCount2 + 1
                    ReDim Preserve intAdpNo2(0 To intOrAdpCount2 - 1)
                    intAdpNo2(intOrAdpCount2 - 1) = intOrResultCount
                    strAdpFiles2 = strAdpFiles2 & "," & strAdpFile
                ElseIf intOrResultCount < 0 Then
                    'エラーなら終了
                    Return objEveSearch
                End If
            ElseIf Not KeywordOR Then
                'どのキーワードでもヒットしなかったらＡＮＤなら検索結果０
                Return objEveSearch
            End If

        Next

        ' When no keyword produced a combined file, no search is run, and the object keeps no file
        ' name.
        If intOrAdpCount2 > 0 Then
            'キーワード間をＯＲかＡＮＤで検索
            strAdpFiles2 = strAdpFiles2.Substring(1)
            strTempDir = GetTempDir()
            objEveSearch.AdpFileName = "kwal.tmp"
            objEveSearch.AdpFilePath = Path.Combine(strTempDir, "kwal.tmp")
            strAdpOutputFile = objEveSearch.AdpFilePath
            If KeywordOR Then
                objEveSearch.ResultCount = SearchOr(intOrAdpCount2, strAdpFiles2, strTempDir, intAdpNo2, strAdpOutputFile)
            Else
                objEveSearch.ResultCount = SearchAnd(intOrAdpCount2, strAdpFiles2, strTempDir, intAdpNo2, strAdpOutputFile)
            End If
        End If

        FreeWordsSearch = objEveSearch

    End Function

    ''' <summary>
    ''' Runs one tpever1 search for the string under the given key, writing to "strsr_" plus the key
    ''' number, for example "strsr_2.tmp" for titles. The hit count, or a negative error value,
    ''' becomes ResultCount. An empty string runs nothing.
    ''' </summary>
    Private Shared Function StringSearch(ByVal SearchString As String, ByVal KeyNo As Integer) As clsEveSearch
        Dim objEveSearch As New clsEveSearch
        Dim strTempDir As String
        Dim strEveDevice As String
        Dim strEveDir As String
        Dim strAdpFile As String

        If SearchString.Length > 0 Then
            strTempDir = GetTempDir()
            strEveDir = Path.Combine(Application.StartupPath, DATA_PATH & EVEREST_PATH) & "\"
            strEveDevice = EVEREST_NAME
            objEveSearch.AdpFileName = "strsr_" & CStr(KeyNo) & ".tmp"
            objEveSearch.AdpFilePath = Path.Combine(strTempDir, objEveSearch.AdpFileName)
            strAdpFile = objEveSearch.AdpFileName

            objEveSearch.ResultCount = tpever1(strEveDir & vbNullChar, strEveDevice & vbNullChar, strTempDir, strAdpFile, SearchString & vbNullChar, KeyNo)
        End If

        StringSearch = objEveSearch
    End Function

    ''' <summary>
    ''' Writes the addresses stored for category segment SearchIndex to "srch_cat.tmp" in the temp
    ''' folder. WriteAddress's return becomes the hit count, and the file is overwritten by each
    ''' category search.
    ''' </summary>
    Private Shared Function ListSearch(ByVal SearchIndex As Integer) As clsEveSearch
        Dim objEveSearch As New clsEveSearch
        Dim hSList As Integer
        Dim rtn As Integer
        Dim strListFile As String
        Dim strTempDir As String
        Dim objSListHeader As SListHeader

        strListFile = Path.Combine(Application.StartupPath, DATA_PATH & LIST_BUNRUI01)
        strTempDir = GetTempDir()
        objEveSearch.AdpFileName = "srch_cat.tmp"
        objEveSearch.AdpFilePath = Path.Combine(strTempDir, objEveSearch.AdpFileName)
        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(strListFile, objSListHeader)
        objEveSearch.ResultCount = WriteAddress(hSList, SearchIndex, objEveSearch.AdpFilePath)
        rtn = CloseSList(hSList)

        ListSearch = objEveSearch
    End Function

    ''' <summary>
    ''' Lists every contents topic number from intContTopicNoRange(0) through intContTopicNoRange(1)
    ''' whose record reads with a non-empty first character. For range {1, 500}, topics 1 through
    ''' 500 are tried in order.
    ''' </summary>
    Private Shared Function PickUpContTopicNoArrayByRange(ByVal intContTopicNoRange() As Integer) As Integer()
        Dim contTopicNoArray() As Integer
        Dim hSList As Integer
        Dim rtn As Long
        Dim objSListHeader As SListHeader
        Dim i As Integer
        Dim buf As String
        Dim j As Integer


        contTopicNoArray = New Integer() {}
        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_MOKUJI), objSListHeader)
        If hSList > 0 Then
            j = 0
            For i = intContTopicNoRange(0) To intContTopicNoRange(1)
                buf = Space(objSListHeader.lDisplayStringLength + 1)
                rtn = GetScrambledDisplayString(hSList, i, buf, SCRUMBLE_KEY)
                ' The first failed read ends the scan, so later topics in the range are never
                ' tried; a record that starts with a null is skipped but does not stop it.
                If rtn < 1 Then
                    Exit For
                ElseIf rtn > 0 And buf.Substring(0, 1) <> vbNullChar Then
                    j = j + 1
                    ' The result grows by one slot per hit, which copies the array each time; the
                    ' numbers stay in ascending topic order.
                    ReDim Preserve contTopicNoArray(0 To j - 1)
                    contTopicNoArray(j - 1) = i
                End If
            Next
        End If
        rtn = CloseSList(hSList)

        PickUpContTopicNoArrayByRange = contTopicNoArray

    End Function

    ''' <summary>
    ''' Reads AdpCount topic numbers from a search result file and keeps those between
    ''' ContTopicNoFrom and ContTopicNoTo whose contents record is readable and not blank.
    ''' </summary>
    Private Shared Function PickUpContTopicNoArrayByAdpFile(ByVal AdpFile As String, ByVal AdpCount As Integer, _
            ByVal ContTopicNoFrom As Integer, ByVal ContTopicNoTo As Integer) As Integer()
        Dim contTopicNoArray() As Integer
        Dim hSList As Integer
        Dim rtn As Long
        Dim objSListHeader As SListHeader
        Dim i As Integer
        Dim buf As String
        Dim filenumber As Integer
        Dim j As Integer
        Dim adpResult As Integer

        contTopicNoArray = New Integer() {}
        objSListHeader = GetInitializedSListHeader()
        hSList = OpenSList(Path.Combine(Application.StartupPath, DATA_PATH & LIST_MOKUJI), objSListHeader)
        If hSList > 0 Then
            filenumber = FreeFile()
            ' Random access with a record length of 4 makes each record one 4-byte Integer, and
            ' FileGet's record number i is 1-based.
            FileOpen(filenumber, AdpFile, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, 4)
            j = 0
            For i = 1 To AdpCount
                FileGet(filenumber, adpResult, i)
                ' Stopping at the first number above the upper bound relies on the result file
                ' listing topic numbers in ascending order.
                If adpResult > ContTopicNoTo Then
                    Exit For
                ElseIf adpResult >= ContTopicNoFrom Then
                    buf = Space(objSListHeader.lDisplayStringLength + 1)
                    rtn = GetScrambledDisplayString(hSList, adpResult, buf, SCRUMBLE_KEY)
                    ' As in the range scan, a failed record read ends the whole loop, while a
                    ' record beginning with a null is only skipped.
                    If rtn < 1 Then
                        Exit For
                    ElseIf rtn > 0 And buf.Substring(0, 1) <> vbNullChar Then
                        j = j + 1
                        ReDim Preserve contTopicNoArray(0 To j - 1)
                        contTopicNoArray(j - 1) = adpResult
                    End If
                End If
            Next
            FileClose(filenumber)
        End If
        rtn = CloseSList(hSList)

        PickUpContTopicNoArrayByAdpFile = contTopicNoArray

    End Function

    Private Shared Function GetInitializedSListHeader() As SListHeader
        Dim objSListHeader As SListHeader

        objSListHeader.Initialize()
        GetInitializedSListHeader = objSListHeader
    End Function

    ''' <summary>
    ''' Maps a contents record's tab-separated fields onto a clsContents. Fields 0 to 21 must all be
    ''' present or an index throws. Field 22, the image flag, is optional, and ImageAvailable is
    ''' left unset when it is missing.
    ''' </summary>
    Private Shared Function CreateContents(ByVal ContID As String, ByVal TopicNo As Integer, ByVal buf As String) As clsContents
        Dim objCont As New clsContents
        Dim data() As String

        data = SplitDisplayString(buf)
        objCont.ContID = ContID
        objCont.TopicNo = TopicNo
        objCont.Field_Vol = data(0)
        objCont.Field_Page = data(1)
        objCont.Field_PubDate = data(2)
        objCont.Field_SpecialVol = data(3)
        objCont.Field_Title = data(4)
        objCont.Field_Author = data(5)
        objCont.Field_Category = data(6)
        objCont.Field_Genre = data(7)
        objCont.Field_Disc = data(8)
        objCont.SortKey_Vol = data(9)
        objCont.SortKey_PubDate = data(10)
        objCont.SortKey_SpecialVol = data(11)
        objCont.SortKey_Title = data(12)
        objCont.SortKey_Author = data(13)
        objCont.SortKey_Category = data(14)
        objCont.SortKey_Genre = data(15)
        objCont.SortKey_Disc = data(16)
        objCont.ContNo = data(17)
        objCont.Print_MagName = data(18)
        objCont.Print_Publisher = data(19)
        objCont.Print_Keywords = data(20)
        objCont.VolID = data(21)
        If data.Length > 22 Then
            'フラグがないデータあり
            objCont.ImageAvailable = GetImageAvailable(data(22))
        End If

        CreateContents = objCont
    End Function

    ''' <summary>
    ''' Only a value that converts to the integer 1 counts as an available image: "1" gives True,
    ''' "0" gives False. An empty or non-numeric string throws inside CInt and is caught as False.
    ''' </summary>
    Private Shared Function GetImageAvailable(ByVal str As String) As Boolean
        Try
            If CInt(str) = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps a page record's fields 0 to 17 onto a clsPage; each field is assigned as the string it
    ''' arrived as.
    ''' </summary>
    Private Shared Function CreatePage(ByVal PageID As String, ByVal PageTopicNo As Integer, _
            ByVal buf As String) As clsPage
        Dim objPage As New clsPage
        Dim data() As String

        data = SplitDisplayString(buf)
        objPage.PageID = PageID
        objPage.PageTopicNo = PageTopicNo
        objPage.TitleBarCaption = data(0)
        objPage.ImageCount = data(1)
        objPage.ImageNo = data(2)
        objPage.CategoryPrintFlag = data(3)
        objPage.VolCaption = data(4)
        objPage.PageNo = data(5)
        objPage.PubDate = data(6)
        objPage.SpecialVol = data(7)
        objPage.Author = data(8)
        objPage.Category = data(9)
        objPage.Genre = data(10)
        objPage.Disc = data(11)
        objPage.VolID = data(12)
        objPage.ContCount = data(13)
        objPage.UserMemoTitles = data(14)
        objPage.UserMemoAuthors = data(15)
        objPage.UserMemoCategories = data(16)
        objPage.UserMemoGenres = data(17)
        ' Runs last, after the four user-memo fields above have been set.
        objPage.SplitUserMemoConts()

        CreatePage = objPage
    End Function

    ''' <summary>
    ''' Cuts the buffer at its first null, removing the space padding behind it, then splits on tabs
    ''' by exact character match. A record "A\tB\0   " gives {"A", "B"}.
    ''' </summary>
    Private Shared Function SplitDisplayString(ByVal buf As String, Optional ByVal strDelimiter As String = vbTab) As String()
        SplitDisplayString = Split(RemoveNull(buf), strDelimiter, , CompareMethod.Binary)
    End Function

    Private Shared Function RemoveNull(ByVal buf As String) As String
        Dim intPos As Integer

        ' InStr is 1-based. A null at position 1 does not pass the check below, so a buffer that
        ' begins with a null is returned whole; the pick-up routines test that first character
        ' themselves.
        intPos = InStr(1, buf, vbNullChar)
        If intPos > 1 Then
            Return buf.Substring(0, intPos - 1)
        End If

        RemoveNull = buf
    End Function

    'やはり不要っぽい
    Private Shared Function RemoveNotJIS(ByVal str As String) As String
        ' The string passes through unchanged, so keywords, titles and authors reach tpever1
        ' exactly as the criteria formalized them.
        RemoveNotJIS = str
    End Function

    ''' <summary>
    ''' Demo version of the criteria search. A search file stands in for the keyword, title and
    ''' author engine, while the category search runs as in the full search. With no criteria at all
    ''' it falls back to listing every readable topic in the range.
    ''' </summary>
    Public Shared Function GetContTopicNoArrayByFreeWordsDemo(ByVal objCriteria As clsCriteria) As Integer()
        Dim arrContTopicNos() As Integer
        Dim intUnionCount As Integer
        Dim arrDemoContTopicNo() As Integer
        Dim arrContTopicNoByCategory() As Integer

        arrContTopicNos = New Integer() {}
        intUnionCount = 0

        'キーワード指定がある時の検索をエミュレート
        arrDemoContTopicNo = New Integer() {}
        ' Any of the three text criteria sends the whole criteria object to clsDemoSearch; if that
        ' yields no topics, the result is empty.
        If objCriteria.KeywordsFormalizedArray.Length > 0 Or _
            objCriteria.TitleFormalized.Length > 0 Or _
            objCriteria.AuthorFormalized.Length > 0 Then
            Dim objDemoSearch As New clsDemoSearch
            Dim buf As String
            buf = IO.Path.Combine(Application.StartupPath, DATA_PATH & DEMO_SEARCH)
            arrDemoContTopicNo = objDemoSearch.SearchDemo(buf, objCriteria)
            If arrDemoContTopicNo.Length = 0 Then
                Return arrContTopicNos
            End If
        End If

        Dim objEveSearch As clsEveSearch

        '分類指定がある時の検索
        arrContTopicNoByCategory = New Integer() {}
        If objCriteria.CategoryIndex > 0 Then
            objEveSearch = ListSearch(objCriteria.CategoryIndex)
            If objEveSearch.ResultCount > 0 Then
                ' Unlike the full search, the category hits are read out here already filtered to
                ' ContTopicNoRange, so an empty filtered list also ends the search.
                arrContTopicNoByCategory = PickUpContTopicNoArrayByAdpFile( _
                    objEveSearch.AdpFilePath, objEveSearch.ResultCount, _
                    objCriteria.ContTopicNoRange(0), objCriteria.ContTopicNoRange(1))
                If arrContTopicNoByCategory.Length = 0 Then
                    Return arrContTopicNos
                End If
            Else
                Return arrContTopicNos
            End If
        End If

        ' When only one side produced topics, that side is returned as is. The code reaches the
        ' range scan at the end only when neither a text criterion nor a category was given.
        If arrDemoContTopicNo.Length > 0 And arrContTopicNoByCategory.Length = 0 Then
            Return arrDemoContTopicNo
        ElseIf arrDemoContTopicNo.Length = 0 And arrContTopicNoByCategory.Length > 0 Then
            Return arrContTopicNoByCategory
        ElseIf arrDemoContTopicNo.Length > 0 And arrContTopicNoByCategory.Length > 0 Then
            Dim i1 As Integer
            Dim i2 As Integer
            ' The intersection keeps the demo result's order: demo {3, 5, 9} with category {5, 9,
            ' 12} gives {5, 9}. Exit For stops at the first match, so a number repeated in the
            ' category list is counted once per demo entry.
            For i1 = 0 To arrDemoContTopicNo.Length - 1
                For i2 = 0 To arrContTopicNoByCategory.Length - 1
                    If arrDemoContTopicNo(i1) = arrContTopicNoByCategory(i2) Then
                        intUnionCount = intUnionCount + 1
                        ReDim Preserve arrContTopicNos(0 To intUnionCount - 1)
                        arrContTopicNos(intUnionCount - 1) = arrDemoContTopicNo(i1)
                        Exit For
                    End If
                Next
            Next
            Return arrContTopicNos
        End If

        arrContTopicNos = PickUpContTopicNoArrayByRange(objCriteria.ContTopicNoRange)
        GetContTopicNoArrayByFreeWordsDemo = arrContTopicNos

    End Function

End Class
