' Declares native entry points for opening and reading list files and their segments, running a
' search, converting and trimming character forms, and merging address files, and adds managed
' helpers on top of them. FileExists probes a path by trying to open it. SearchAnd and SearchOr
' take a count of address files under one folder. With a single file they pass it straight
' through. With more, they call the native combining routine once per extra file, writing
' intermediate results to numbered temp files and the last one to the requested output name.
Option Strict Off
Option Explicit On

Module modEverest
    ''' <summary>
    ''' Passed ByRef to OpenSList so the native side can fill it; field order and types define the
    ''' memory layout the native code sees, so fields must not be reordered or retyped.
    ''' </summary>
    Public Structure SListHeader
        Dim lListOffset As Integer
        Dim lAddressPoolNumber As Integer
        Dim lAddressPoolOffset As Integer
        Dim lSegmentNumber As Integer
        Dim lSegmentLength As Integer
        Dim lDisplayStringLength As Integer
        Dim lReturnStringLength As Integer
        ''' <summary>
        ''' Marshalled inline as a fixed run of 3 bytes rather than as a pointer to an array.
        ''' </summary>
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=3)> Dim fu() As Byte
        ''' <summary>
        ''' A new structure leaves fu as Nothing; this allocates it.
        ''' </summary>
        Sub Initialize()
            ReDim fu(3)
        End Sub
    End Structure

    Declare Function OpenSList Lib "readslst.dll" (ByVal sFileName As String, ByRef Header As SListHeader) As Integer
    Declare Function CloseSList Lib "readslst.dll" (ByVal lSListID As Integer) As Integer
    Declare Function GetDisplayString Lib "readslst.dll" (ByVal lSListID As Integer, ByVal lSegmentID As Integer, ByVal sBuffer As String) As Integer
    Declare Function GetReturnString Lib "readslst.dll" (ByVal lSListID As Integer, ByVal lSegmentID As Integer, ByVal sBuffer As String) As Integer
    Declare Function WriteAddress Lib "readslst.dll" (ByVal lSListID As Integer, ByVal lSegmentID As Integer, ByVal sFileName As String) As Integer
    Declare Function GetScrambledDisplayString Lib "readslst.dll" (ByVal lSListID As Integer, ByVal lSegmentID As Integer, ByVal sBuffer As String, ByVal sKey As String) As Integer
    Declare Function GetScrambledReturnString Lib "readslst.dll" (ByVal lSListID As Integer, ByVal lSegmentID As Integer, ByVal sBuffer As String, ByVal sKey As String) As Integer

    Declare Function GetAddressNumber Lib "readslst.dll" (ByVal lSListID As Integer, ByVal lSegmentID As Integer) As Integer
    Declare Function GetAddress Lib "readslst.dll" (ByVal lSListID As Integer, ByVal lSegmentID As Integer, ByRef AddressBuffer As Integer) As Integer

    Declare Function tpever1 Lib "Eve32.dll" (ByVal sEveDir As String, ByVal sDevice As String, ByVal sWorkDir As String, ByVal sAdpFile As String, ByVal sSearchString As String, ByVal nKeyNo As Short) As Integer

    Declare Function TpZenToHan Lib "Tpcom.DLL" (ByVal Inl As String, ByVal Out As String) As Short
    Declare Function TpHanToZen Lib "Tpcom.DLL" (ByVal Inl As String, ByVal Out As String, ByVal Flag As Short) As Short
    Declare Function TpZenHiraToZenKata Lib "Tpcom.DLL" (ByVal IO As String) As Short
    Declare Function TpHanLowerToHanUpper Lib "Tpcom.DLL" (ByVal IO As String) As Short
    Declare Function TpZenLowerToZenUpper Lib "Tpcom.DLL" (ByVal IO As String) As Short
    Declare Function TpHanYosokuToSeion Lib "Tpcom.DLL" (ByVal IO As String) As Short
    Declare Function TpZenYosokuToSeion Lib "Tpcom.DLL" (ByVal IO As String) As Short
    Declare Function TpHankakuDakuonToSeion Lib "Tpcom.DLL" (ByVal Inl As String, ByVal Out As String) As Short
    Declare Function TpZenDakuonToSeion Lib "Tpcom.DLL" (ByVal Inl As String, ByVal Out As String) As Short
    Declare Function TpSpaceCut Lib "Tpcom.DLL" (ByVal Inl As String, ByVal Out As String, ByVal Flag As Short) As Short
    Declare Function TpStringCut Lib "Tpcom.DLL" (ByVal nSize As Short, ByVal InI As String, ByVal Out As String) As Short


    Declare Function TpZenHyphen Lib "Tpcom.DLL" (ByVal Inl As String, ByVal Out As String) As Short
    Declare Function TpVtoB Lib "Tpcom.DLL" Alias "TpVtoB" (ByVal Inl As String, ByVal Out As String) As Short
    'ファイル検索用関数
    Declare Function TpAndAddressX Lib "Tpcom.DLL" (ByVal PATH As String, ByVal FileN As String, ByVal Sepa As String, ByVal OutFile As String) As Integer '<2.53>
    Declare Function TpOrAddressX Lib "Tpcom.DLL" (ByVal PATH As String, ByVal FileN As String, ByVal Sepa As String, ByVal OutFile As String) As Integer '<2.53>

    '*********  共通関数定義  *****************************************************
    '機能：ファイルの有無を返す関数
    '引数：strPathName  検索するファイルパス
    '戻値：0  該当ファイル無し、 -1  該当ファイル存在
    '---------------------------------------------------------------------------
    Function FileExists(ByVal strPathName As String) As Short
        ' Every failure below is swallowed; Err.Number is checked right after the open to tell
        ' whether it worked.
        On Error Resume Next
        Dim FreeFileNo As Short, i As Short
        ' FreeFile returns a file number not in use, so the probe does not clash with files
        ' already open.
        FreeFileNo = CShort(FreeFile())
        FileOpen(FreeFileNo, strPathName, OpenMode.Input)
        ' A failed open gives False, which CShort turns into 0; success gives True, which becomes
        ' -1, matching the return values described above. Any open failure, including a file that
        ' exists but cannot be read, counts as absent.
        i = CShort(IIf(Err.Number <> 0, False, True))
        ' Runs even when the open failed; any error it raises is ignored and then cleared so it
        ' does not linger in Err.
        FileClose(FreeFileNo)
        Err.Clear()
        FileExists = i '<2.31>
    End Function

    Function SearchAnd(ByRef adp_cnt As Integer, ByRef adp_name As String, ByRef adp_path As String, ByRef adp_hit() As Integer, ByRef last_name As String) As Integer
        Dim i As Short
        Dim FileS2 As String, FileN1 As String, SepaStr As String, FileS1 As String, PATH1 As String
        ' adp_cnt is the number of address files to combine; zero returns 0 here, whereas SearchOr
        ' returns -1 for the same case.
        Select Case adp_cnt
            Case 0
                SearchAnd = 0
            Case 1
                ' With one file there is nothing to combine: it is copied to the output name, its
                ' hit count from adp_hit(0) is returned, and the source file is deleted
                ' afterwards.
                FileCopy(adp_path & adp_name, last_name)
                SearchAnd = adp_hit(0)
                Kill(adp_path & adp_name)
                '<2.25>
            Case Else
                ' Runs adp_cnt - 1 times; for adp_cnt = 3, pass 0 writes ~tpw0000.tmp in adp_path
                ' and pass 1 writes last_name, so only the final pass targets the caller's file.
                For i = 0 To CShort(adp_cnt - 2)
                    If i = adp_cnt - 2 Then
                        FileS2 = last_name
                    Else
                        FileS2 = adp_path & "~tpw" & Format(i, "0000") & ".tmp" '<2.40>
                    End If
                    ' Each string gets a trailing Chr(0) so the native routine receives
                    ' null-terminated text.
                    PATH1 = adp_path & Chr(0)
                    FileN1 = adp_name & Chr(0)
                    SepaStr = ","
                    FileS1 = FileS2 & Chr(0)

                    ' The function result is overwritten on each pass, so the value returned comes
                    ' from the last call.
                    SearchAnd = TpAndAddressX(PATH1, FileN1, SepaStr, FileS1)
                Next
        End Select
    End Function

    Function SearchOr(ByRef adp_cnt As Integer, ByRef adp_name As String, ByRef adp_path As String, ByRef adp_hit() As Integer, ByRef last_name As String) As Integer
        Dim i As Short
        Dim FileS2 As String, FileN1 As String, SepaStr As String, FileS1 As String, PATH1 As String
        Select Case adp_cnt
            Case 0 '<2.25>
                SearchOr = -1
            Case 1
                FileCopy(adp_path & adp_name, last_name)
                SearchOr = adp_hit(0)
                Kill(adp_path & adp_name)

            Case Else
                ' Same pass structure and temp file naming as SearchAnd, but each pass calls the
                ' OR combining routine.
                For i = 0 To CShort(adp_cnt - 2)
                    If i = adp_cnt - 2 Then
                        FileS2 = last_name
                    Else
                        FileS2 = adp_path & "~tpw" & Format(i, "0000") & ".tmp" '<2.40>
                    End If
                    PATH1 = adp_path & Chr(0)
                    FileN1 = adp_name & Chr(0)
                    SepaStr = ","
                    FileS1 = FileS2 & Chr(0)

                    SearchOr = TpOrAddressX(PATH1, FileN1, SepaStr, FileS1)
                Next
        End Select
    End Function

End Module
