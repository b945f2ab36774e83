' Lists the logical drives whose Windows drive type is CD-ROM, plus network drives when the caller
' asks for them. Each drive root is passed to the Win32 GetDriveType call through a thin wrapper
' that returns the enum.
Imports System.Runtime.InteropServices

Module modApi

    ''' <summary>
    ''' Members take the values 0 to 6 in order, matching the codes GetDriveType returns, so its
    ''' Integer result converts straight into this enum.
    ''' </summary>
    Public Enum DriveType
        Unknown         ' = UNKNOWN
        NoRootDir       ' = NO_ROOT_DIR
        Removable       ' = REMOVABLE
        Fixed           ' = FIXED
        Remote          ' = REMOTE
        CDROM           ' = CDROM
        RAMDisk         ' = RAMDISK
    End Enum


    Public Function GetCDDrives(ByVal NetworkDriveSupport As Boolean) As String()

        Dim d As String
        Dim RetDrives() As String
        Dim DrvArr() As String
        Dim lngRet As Integer

        ' Starts as an empty array, so a machine with no matching drive returns zero elements
        ' rather than Nothing.
        ReDim Preserve RetDrives(-1)

        lngRet = 0
        DrvArr = IO.Directory.GetLogicalDrives

        For Each d In DrvArr
            Select Case GetDriveTypeEx(d)
                Case DriveType.CDROM
                    lngRet = lngRet + 1
                    ' The array grows by one per match; with drives C:\ and D:\ where only D:\ is
                    ' a CD-ROM, the result holds the single element D:\.
                    ReDim Preserve RetDrives(lngRet - 1)
                    RetDrives(lngRet - 1) = d
                Case DriveType.Remote
                    If NetworkDriveSupport = False Then
                        GoTo Next_d
                    Else
                        lngRet = lngRet + 1
                        ReDim Preserve RetDrives(lngRet - 1)
                        RetDrives(lngRet - 1) = d
                    End If
                Case Else
                    GoTo Next_d
            End Select
Next_d:
        Next

        Return RetDrives
    End Function

    Private Function GetDriveTypeEx(ByVal drive As String) As DriveType

        Return GetDriveType(drive)

    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetDriveType", CharSet:=CharSet.Auto)> _
    Public Function GetDriveType(<MarshalAs(UnmanagedType.LPTStr)> ByVal nDrive As String) As Integer
    End Function

End Module
