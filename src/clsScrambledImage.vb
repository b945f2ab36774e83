' Reads a packed image file whose 64-byte header must match a product key, then returns single
' images with their scrambled blocks put back in order. SetProductKey must run before
' SetScrambledImage, because the header check compares against the stored key codes.
' SetScrambledImage keeps the record table only when every check passes. After that, GetImage and
' GetImageFileLen index the table by 1-based page, so page 1 uses the first record and any page
' outside 1..ImageCount throws.
Imports System.IO

Public Class clsScrambledImage
    ''' <summary>
    ''' Holds one character code per key character. The header check reads the first eight codes, so
    ''' the key needs at least eight characters.
    ''' </summary>
    Private mintProductKey() As Integer
    Private mstrScrambledImageFile As String = ""
    Private msImageHeader(-1) As ImageHeader

    Private Structure ImageHeader
        Dim FileNo As Integer
        Dim Offset As Integer
        Dim Length As Integer
        Dim BlockLen As Short
        Dim BlockCount As Short
    End Structure

    Public ReadOnly Property ScrambledImageFile() As String
        Get
            Return mstrScrambledImageFile
        End Get
    End Property

    Public ReadOnly Property ImageCount() As Integer
        Get
            Return msImageHeader.Length
        End Get
    End Property

    Public Sub SetProductKey(ByVal Productkey As String)
        Dim i As Integer

        ReDim mintProductKey(Productkey.Length - 1)
        For i = 0 To Productkey.Length - 1
            mintProductKey(i) = Asc(Productkey.Substring(i, 1))
        Next i

    End Sub

    Public Function SetScrambledImage(ByVal ScrambledImageFile As String) As Integer
        Dim sImageHeader() As ImageHeader

        'Read image header
        sImageHeader = GetImageHeader(ScrambledImageFile)
        If sImageHeader.Length = 0 Then
            SetScrambledImage = 1
        Else
            mstrScrambledImageFile = ScrambledImageFile
            msImageHeader = sImageHeader
            SetScrambledImage = 0
        End If
    End Function

    Public Function GetImage(ByVal Page As Integer) As Byte()
        '### Return the restored image
        GetImage = DeScrambleImage(msImageHeader(Page - 1))
    End Function

    Public Function GetImageFileLen(ByVal Page As Integer) As Integer
        GetImageFileLen = msImageHeader(Page - 1).Length
    End Function

    Private Function GetImageHeader(ByVal ImageFile As String) As ImageHeader()
        Dim i As Integer
        Dim n As Integer
        Dim ImageCount As Integer
        Dim ProductKeySum As Integer
        Dim sImageHeader() As ImageHeader
        Dim FF As Integer
        Dim abytHeader(63) As Byte
        Dim sRecord As ImageHeader

        ReDim sImageHeader(-1)

        FF = FreeFile()
        FileOpen(FF, ImageFile, OpenMode.Binary, OpenAccess.Read)
        FileGet(FF, abytHeader)
        ' The header is eight groups of eight bytes. For each group, the sum of its first seven
        ' bytes mod 128 must equal the code of the key character at the same position. For
        ' example, seven bytes summing to 200 give 72, which matches only a key character with
        ' code 72.
        For i = 0 To 7
            ProductKeySum = 0
            For k As Integer = 0 To 6
                ProductKeySum = ProductKeySum + abytHeader(i * 8 + k)
            Next
            n = ProductKeySum Mod 128
            If n <> mintProductKey(i) Then
                FileClose(FF)
                Return sImageHeader
            End If
        Next i

        FileGet(FF, ImageCount)
        ' Rejects a count that is negative or larger than the number of 16-byte records left in
        ' the file. Seek is 1-based, so after the 64-byte header and the 4-byte count it is 69,
        ' and a 1000-byte file allows (1000 - 69 + 1) \ 16 = 58 records.
        If ImageCount < 0 OrElse ImageCount > (LOF(FF) - Seek(FF) + 1) \ Len(sRecord) Then
            FileClose(FF)
            Return sImageHeader
        End If
        ReDim sImageHeader(ImageCount - 1)
        For i = 0 To ImageCount - 1
            FileGet(FF, sImageHeader(i))
            If Not IsValidHeader(sImageHeader(i), LOF(FF)) Then
                FileClose(FF)
                ReDim sImageHeader(-1)
                Return sImageHeader
            End If
        Next
        FileClose(FF)

        Return sImageHeader
    End Function

    Private Function IsValidHeader(ByVal sHeader As ImageHeader, ByVal FileLength As Long) As Boolean
        ' Adding the two values as Long means a large Offset and Length pair fails the check
        ' instead of raising an Integer overflow.
        Return sHeader.Offset >= 0 AndAlso sHeader.Length >= 0 AndAlso _
            sHeader.BlockLen >= 0 AndAlso sHeader.BlockCount >= 0 AndAlso _
            CLng(sHeader.Offset) + CLng(sHeader.Length) <= FileLength
    End Function

    Private Function DeScrambleImage(ByVal sImageHeader As ImageHeader) As Byte()
        Dim fs As FileStream
        Dim br As BinaryReader
        Dim abytImage() As Byte
        Dim abytBuf() As Byte
        Dim i As Integer
        Dim k As Integer

        fs = New FileStream(mstrScrambledImageFile, System.IO.FileMode.Open, FileAccess.Read)
        fs.Seek(sImageHeader.Offset, SeekOrigin.Begin)
        br = New BinaryReader(fs)
        abytImage = br.ReadBytes(sImageHeader.Length)
        br.Close()
        fs.Close()

        ReDim abytBuf(sImageHeader.BlockLen - 1)

        ' Reverses each of the first BlockCount blocks of BlockLen bytes in place. The loop stops
        ' once a block would reach past the bytes actually read.
        For k = 1 To sImageHeader.BlockCount 'Scramble Block Count
            i = sImageHeader.BlockLen * (k - 1)
            If i + sImageHeader.BlockLen > abytImage.Length - 1 Then
                Exit For
            End If
            For j As Integer = 0 To sImageHeader.BlockLen - 1
                abytBuf(j) = abytImage(i + j)
            Next j
            Array.Reverse(abytBuf)              'Restore the scrambled block 
            For j As Integer = 0 To sImageHeader.BlockLen - 1
                abytImage(i + j) = abytBuf(j)
            Next
        Next

        Return abytImage
    End Function

End Class
