' Stand-in for the LEADTOOLS imaging classes (images, codecs, rotate, grey scale, halftone), on System.Drawing.
' Pixels are always kept as a 32bpp Bitmap (libgdiplus draws from that reliably); BitsPerPixel
' keeps the depth the image really has.

Namespace Leadtools

    Public Interface IRasterImage
        Inherits IDisposable
        ReadOnly Property Width As Integer
        ReadOnly Property Height As Integer
        ReadOnly Property BitsPerPixel As Integer
        ReadOnly Property XResolution As Integer
        ReadOnly Property YResolution As Integer
        Function Clone() As IRasterImage
        Sub Paint(g As Graphics, srcRect As Rectangle, srcClip As Rectangle, destRect As Rectangle, destClip As Rectangle, props As RasterPaintProperties)
    End Interface

    Friend Class RasterImage
        Implements IRasterImage

        Friend Bitmap As Bitmap
        Friend Bits As Integer

        Friend Sub New(bmp As Bitmap, bits As Integer)
            Bitmap = bmp
            Me.Bits = bits
        End Sub

        ' Copies any System.Drawing image (indexed ones too) onto a new 32bpp bitmap.
        Friend Shared Function To32(src As Image) As Bitmap
            Dim bmp As New Bitmap(src.Width, src.Height, PixelFormat.Format32bppArgb)
            If src.HorizontalResolution > 0 AndAlso src.VerticalResolution > 0 Then bmp.SetResolution(src.HorizontalResolution, src.VerticalResolution)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.DrawImage(src, New Rectangle(0, 0, src.Width, src.Height))
            End Using
            Return bmp
        End Function

        Friend Function GetPixels() As Integer()
            Dim px(Bitmap.Width * Bitmap.Height - 1) As Integer
            Dim d As BitmapData = Bitmap.LockBits(New Rectangle(0, 0, Bitmap.Width, Bitmap.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Runtime.InteropServices.Marshal.Copy(d.Scan0, px, 0, px.Length)
            Bitmap.UnlockBits(d)
            Return px
        End Function

        Friend Sub SetPixels(px As Integer())
            Dim d As BitmapData = Bitmap.LockBits(New Rectangle(0, 0, Bitmap.Width, Bitmap.Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
            Runtime.InteropServices.Marshal.Copy(px, 0, d.Scan0, px.Length)
            Bitmap.UnlockBits(d)
        End Sub

        Public ReadOnly Property Width As Integer Implements IRasterImage.Width
            Get
                Return Bitmap.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer Implements IRasterImage.Height
            Get
                Return Bitmap.Height
            End Get
        End Property

        Public ReadOnly Property BitsPerPixel As Integer Implements IRasterImage.BitsPerPixel
            Get
                Return Bits
            End Get
        End Property

        Public ReadOnly Property XResolution As Integer Implements IRasterImage.XResolution
            Get
                Return CInt(Bitmap.HorizontalResolution)
            End Get
        End Property

        Public ReadOnly Property YResolution As Integer Implements IRasterImage.YResolution
            Get
                Return CInt(Bitmap.VerticalResolution)
            End Get
        End Property

        Public Function Clone() As IRasterImage Implements IRasterImage.Clone
            Return New RasterImage(CType(Bitmap.Clone(), Bitmap), Bits)
        End Function

        ' Draws the part of srcRect inside srcClip at the matching place of destRect, clipped to destClip.
        Public Sub Paint(g As Graphics, srcRect As Rectangle, srcClip As Rectangle, destRect As Rectangle, destClip As Rectangle, props As RasterPaintProperties) Implements IRasterImage.Paint
            Dim s As Rectangle = Rectangle.Intersect(srcRect, srcClip)
            If s.IsEmpty Then Return
            Dim kx As Double = destRect.Width / srcRect.Width, ky As Double = destRect.Height / srcRect.Height
            Dim d As New RectangleF(CSng(destRect.X + (s.X - srcRect.X) * kx), CSng(destRect.Y + (s.Y - srcRect.Y) * ky), CSng(s.Width * kx), CSng(s.Height * ky))
            Dim state As GraphicsState = g.Save()
            g.SetClip(destClip)
            g.InterpolationMode = props.InterpolationMode
            g.DrawImage(Bitmap, d, s, GraphicsUnit.Pixel)
            g.Restore(state)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Bitmap.Dispose()
        End Sub
    End Class

    Public Structure RasterPaintProperties
        Public PaintDisplayMode As RasterPaintDisplayModeFlags
        Public PaintEngine As RasterPaintEngine
        ''' <summary>
        ''' Paint reads only PaintDisplayMode and ignores PaintEngine and UseDpi, so an image is
        ''' never scaled by its resolution the way LEADTOOLS scales it when UseDpi is True.
        ''' </summary>
        Public UseDpi As Boolean

        Public Shared ReadOnly Property [Default] As RasterPaintProperties
            Get
                Return New RasterPaintProperties
            End Get
        End Property

        Friend ReadOnly Property InterpolationMode As InterpolationMode
            Get
                If (PaintDisplayMode And (RasterPaintDisplayModeFlags.ScaleToGray Or RasterPaintDisplayModeFlags.Bicubic)) <> 0 Then Return InterpolationMode.HighQualityBicubic
                Return InterpolationMode.Bilinear
            End Get
        End Property
    End Structure

    <Flags> Public Enum RasterPaintDisplayModeFlags
        ScaleToGray = 1
        Bicubic = 2
    End Enum

    Public Enum RasterPaintEngine
        Gdi
    End Enum

    Public Enum RasterRegionCombineMode
        [Set]
    End Enum

    Public Class RasterException
        Inherits Exception

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace

Namespace Leadtools.Codecs

    Public Class RasterCodecs

        ' Folder of the maker's codec files; System.Drawing needs none, so it is only kept.
        Public Shared Property CodecsPath As String

        ' Decodes any format System.Drawing reads. A decoder that widens a two-colour image
        ' (libgdiplus reads every TIFF as 24bpp) still gives BitsPerPixel 1.
        Public Function Load(stream As Stream) As IRasterImage
            Dim img As RasterImage
            Try
                Using src As Image = Image.FromStream(stream)
                    img = New RasterImage(RasterImage.To32(src), Image.GetPixelFormatSize(src.PixelFormat))
                End Using
            Catch ex As ArgumentException
                Throw New RasterException("Invalid file format", ex)
            End Try
            If img.Bits > 8 AndAlso Array.TrueForAll(img.GetPixels(), Function(p) p = &HFF000000 OrElse p = -1) Then img.Bits = 1
            Return img
        End Function

    End Class

End Namespace

Namespace Leadtools.ImageProcessing

    <Flags> Public Enum RotateCommandFlags
        Resize = 1
        Bicubic = 2
    End Enum

    ' Turns the image clockwise by Angle hundredths of a degree; only quarter turns are done
    ' (Resize is implied: width and height swap).
    Public Class RotateCommand
        Public Angle As Integer
        ''' <summary>
        ''' Flags is never read, so Bicubic changes nothing. Leaving Resize out also does not keep
        ''' the old canvas size the way LEADTOOLS does.
        ''' </summary>
        Public Flags As RotateCommandFlags

        Public Sub Run(image As IRasterImage)
            Dim bmp As Bitmap = CType(image, RasterImage).Bitmap
            ' Any angle that is not a whole quarter turn leaves the image unchanged and raises no
            ' error, whereas LEADTOOLS rotates by any angle.
            Select Case ((Angle Mod 36000) + 36000) Mod 36000
                Case 9000 : bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case 18000 : bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case 27000 : bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
        End Sub
    End Class

    ' Turns the image into grey (BitsPerPixel 8).
    Public Class GrayScaleCommand
        Public BitsPerPixel As Integer

        Public Sub Run(image As IRasterImage)
            Dim img As RasterImage = CType(image, RasterImage)
            Dim px() As Integer = img.GetPixels()
            For i As Integer = 0 To px.Length - 1
                Dim c As Integer = px(i)
                Dim y As Integer = (((c >> 16) And 255) * 299 + ((c >> 8) And 255) * 587 + (c And 255) * 114) \ 1000
                px(i) = &HFF000000 Or (y * &H10101)
            Next
            img.SetPixels(px)
            ' Only the reported depth changes, and the pixels stay 32bpp grey, whereas LEADTOOLS
            ' converts the image to that depth.
            img.Bits = BitsPerPixel
        End Sub
    End Class

End Namespace

Namespace Leadtools.ImageProcessing.Effects

    Public Enum HalfToneCommandType
        Print
    End Enum

    ' Halftones the image to black and white with a 4x4 ordered dither (BitsPerPixel 1).
    Public Class HalfToneCommand
        Private Shared ReadOnly Bayer() As Integer = {0, 8, 2, 10, 12, 4, 14, 6, 3, 11, 1, 9, 15, 7, 13, 5}

        ''' <summary>
        ''' All four arguments are dropped, so Run always uses the fixed 4x4 pattern, whereas
        ''' LEADTOOLS uses the type, angle and dimension to shape the halftone screen.
        ''' </summary>
        Public Sub New(type As HalfToneCommandType, angle As Integer, dimension As Integer, userImage As IRasterImage)
        End Sub

        Public Sub Run(image As IRasterImage)
            Dim img As RasterImage = CType(image, RasterImage)
            Dim w As Integer = img.Width
            Dim px() As Integer = img.GetPixels()
            For i As Integer = 0 To px.Length - 1
                Dim c As Integer = px(i)
                Dim y As Integer = (((c >> 16) And 255) * 299 + ((c >> 8) And 255) * 587 + (c And 255) * 114) \ 1000
                px(i) = If(y * 17 \ 256 > Bayer(((i \ w) Mod 4) * 4 + (i Mod w) Mod 4), -1, &HFF000000)
            Next
            img.SetPixels(px)
            img.Bits = 1
        End Sub
    End Class

End Namespace
