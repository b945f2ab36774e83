Public Class PrinterInfo
	'印字可能領域の取得

	<System.Runtime.InteropServices.DllImport("gdi32", _
		EntryPoint:="GetDeviceCaps", ExactSpelling:=True, _
		SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi)> _
	Private Shared Function GetDeviceCaps(ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
	End Function

	Private Const HORZRES As Short = 8           ' Width, in pixels --
	Private Const VERTRES As Short = 10          ' Height, in pixels --
	Private Const LOGPIXELSX As Short = 88       ' Logical pixels/inch in X --
	Private Const LOGPIXELSY As Short = 90       ' Logical pixels/inch in Y --
	Private Const PHYSICALWIDTH As Short = 110   ' Physical Width in device units --
	Private Const PHYSICALHEIGHT As Short = 111  ' Physical Height in device units --
	Private Const PHYSICALOFFSETX As Short = 112 ' Physical Printable Area x margin --
	Private Const PHYSICALOFFSETY As Short = 113 ' Physical Printable Area y margin --

	''' <summary>
	''' Returns the printable area in hundredths of an inch: device units divided by pixels per
	''' inch (across for X and width, down for Y and height), times 100.
	''' </summary>
	Public Shared Function GetActualPrintArea(ByVal g As Graphics) As RectangleF
		Dim PrintArea As New RectangleF
		Dim hdc As IntPtr
		Dim PixelPerInchX As Integer
		Dim PixelPerInchY As Integer

		hdc = g.GetHdc()
		PixelPerInchX = GetDeviceCaps(hdc.ToInt32(), LOGPIXELSX)
		PixelPerInchY = GetDeviceCaps(hdc.ToInt32(), LOGPIXELSY)
		' Integer / Integer gives a Double in VB, so nothing is truncated before the scaling.
		' Example: an offset of 100 at 600 dpi gives 16.67.
		PrintArea.X = (GetDeviceCaps(hdc.ToInt32(), PHYSICALOFFSETX) / PixelPerInchX) * 100
		PrintArea.Y = (GetDeviceCaps(hdc.ToInt32(), PHYSICALOFFSETY) / PixelPerInchY) * 100
		PrintArea.Width = (GetDeviceCaps(hdc.ToInt32(), HORZRES) / PixelPerInchX) * 100
		PrintArea.Height = (GetDeviceCaps(hdc.ToInt32(), VERTRES) / PixelPerInchY) * 100
		' The HDC has to be released before the Graphics object is drawn on again.
		g.ReleaseHdc(hdc)

		Return PrintArea
	End Function

End Class
