' Lets the user pick which pages of a clsScrambledImage to print, and prints each chosen page as
' its own print job. Initialize wires the option buttons, fills the category list and creates the
' PrintDocument. SetImage then supplies the images, the current page, the first page's topic
' number, and the displayed area and rotation, and it fills the page-range combos, so it must run
' after Initialize. btnPrint_Click turns the chosen option into 1-based page numbers, and
' PrintImages loads each page into ledImage through ShowPage before calling Print. The PrintPage
' handler then scales ledImage's image to the printable area, while mbPrinting and mbPrintCancel
' link the print loop to the cancel button.
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing.Effects

Public Class frmPrintImage

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private rbPrintOption() As RadioButton
    Private cmbPageRange() As ComboBox
    Private mobjScrambledImage As clsScrambledImage
    ''' <summary>
    ''' 1-based page number that options 0 and 1 print.
    ''' </summary>
    Private mintCurPageNo As Integer
    ''' <summary>
    ''' Topic number of page 1; page n maps to topic mintInitialPageTopicNo + n - 1 when
    ''' Everest.GetPage is called.
    ''' </summary>
    Private mintInitialPageTopicNo As Integer
    ''' <summary>
    ''' Cached result of GetPagesInSelectedCategories, refreshed on every category check change and
    ''' used directly by option 4, so it starts empty rather than Nothing.
    ''' </summary>
    Private mintPagesInSelectedCategories() As Integer = New Integer() {}
    ''' <summary>
    ''' Mirrors the check state of lstCategories item by item; its length comes from the category
    ''' count in Initialize.
    ''' </summary>
    Private mbCategorySelected() As Boolean
    ''' <summary>
    ''' True only while btnPrint_Click is inside PrintImages, so that cancel asks for confirmation
    ''' instead of closing at once.
    ''' </summary>
    Private mbPrinting As Boolean = False
    Private mbPrintCancel As Boolean = False
    Private _printDocument As Drawing.Printing.PrintDocument
    Private _printPage As Integer
    Private mstrPrintHeader As String = ""
    Private mstrLeadToolsImageFilter As String = ""
    ''' <summary>
    ''' Displayed area in image pixels, printed instead of the whole image when mbPrintArea is set.
    ''' </summary>
    Private mImageRec As Rectangle
    ''' <summary>
    ''' Rotation in degrees, applied to the loaded page only when the displayed area is printed.
    ''' </summary>
    Private mintRotDegree As Integer = 0
    ''' <summary>
    ''' Set by btnPrint_Click for option 1 and read by PrintImages, ShowPage and the PrintPage
    ''' handler to choose between area and whole image.
    ''' </summary>
    Private mbPrintArea As Boolean = False

    Public Sub Initialize()
        Dim buf() As String
        Dim i As Integer

        ' The five option buttons and the two combos are gathered into arrays so that the handlers
        ' and SetControlEnabled can address them by index.
        rbPrintOption = New RadioButton() {rbPrintOption0, rbPrintOption1, rbPrintOption2, _
                                           rbPrintOption3, rbPrintOption4}
        For i = 0 To rbPrintOption.Length - 1
            AddHandler rbPrintOption(i).CheckedChanged, AddressOf rbPrintOption_CheckedChanged
        Next
        cmbPageRange = New ComboBox() {Me.cmbPageRange1, Me.cmbPageRange2}

        lstCategories.Items.Clear()
        buf = Everest.GetCategories()
        ' One flag per category, all false, matching the unchecked items added below.
        ReDim mbCategorySelected(buf.Length - 1)
        For i = 0 To buf.Length - 1
            lstCategories.Items.Add(buf(i), False)
            mbCategorySelected(i) = False
        Next

        ' Checking option 0 raises CheckedChanged, which sets the initial enabled state of the
        ' other controls.
        rbPrintOption(0).Checked = True
        lblStatus.Text = ""

        ' A single PrintDocument is kept for the form's lifetime, so the settings chosen in the
        ' printer dialog carry over to every page printed.
        _printDocument = New Printing.PrintDocument
        AddHandler _printDocument.PrintPage, AddressOf _printDocument_PrintPage

        ' The codec path is applied in ShowPage before each load.
        mstrLeadToolsImageFilter = System.IO.Path.Combine(Application.StartupPath, "ImageFilter")

    End Sub

    Public Sub SetImage(ByVal objScrambledImage As clsScrambledImage, ByVal CurPageNo As Integer, _
            ByVal InitialPageTopicNo As Integer, ByVal ImageRectangle As Drawing.Rectangle, _
            ByVal RotDegree As Integer)
        Dim i As Integer, j As Integer
        mobjScrambledImage = objScrambledImage
        mintCurPageNo = CurPageNo
        mintInitialPageTopicNo = InitialPageTopicNo
        mImageRec = ImageRectangle
        mintRotDegree = RotDegree

        ' set page range combobox
        For i = 0 To 1
            cmbPageRange(i).Items.Clear()
            ' Both combos list 1 to ImageCount, so SelectedIndex + 1 is the page number; with
            ' ImageCount 0 the SelectedIndex assignments below would fail.
            For j = 1 To objScrambledImage.ImageCount
                cmbPageRange(i).Items.Add(CStr(j))
            Next j
        Next i
        cmbPageRange(0).SelectedIndex = 0
        cmbPageRange(1).SelectedIndex = cmbPageRange(1).Items.Count - 1
    End Sub

    Private Sub frmPrintImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Raised for the button being unchecked as well as the one being checked, so the state is
    ''' rebuilt from all buttons each time rather than from sender.
    ''' </summary>
    Private Sub rbPrintOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' disable all controls
        cmbPageRange(0).Enabled = False
        cmbPageRange(1).Enabled = False
        txtPages.Enabled = False
        lstCategories.Enabled = False
        lblStatus.Text = ""

        If rbPrintOption(0).Checked = True OrElse rbPrintOption(1).Checked = True Then
            ' do nothing
        ElseIf rbPrintOption(2).Checked = True Then
            ' コマ範囲指定
            cmbPageRange(0).Enabled = True
            cmbPageRange(1).Enabled = True
        ElseIf rbPrintOption(3).Checked = True Then
            ' コマ個別指定
            txtPages.Enabled = True
        ElseIf rbPrintOption(4).Checked = True Then
            ' 種別別印刷
            lstCategories.Enabled = True
            ' Shows the count from the last category selection, since switching options does not
            ' recompute it.
            lblStatus.Text = CStr(mintPagesInSelectedCategories.Length) & "コマ"
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list updates its own checked state, so the new state is taken
    ''' from e.NewValue and stored in mbCategorySelected, which GetPagesInSelectedCategories reads.
    ''' </summary>
    Private Sub lstCategories_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCategories.ItemCheck
        If e.NewValue = CheckState.Checked Then
            mbCategorySelected(e.Index) = True
        Else
            mbCategorySelected(e.Index) = False
        End If
        mintPagesInSelectedCategories = GetPagesInSelectedCategories()
        lblStatus.Text = CStr(mintPagesInSelectedCategories.Length) & "コマ"
    End Sub

    Private Sub btnPrinterSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinterSetting.Click
        Dim printDlg As New Windows.Forms.PrintDialog

        ' Page selection is handled by this form's own options, so the dialog only picks the
        ' printer and its settings.
        printDlg.AllowSomePages = False
        printDlg.Document = _printDocument
        printDlg.ShowDialog(Me)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim ret As Integer
        Dim printPages() As Integer = New Integer() {}

        mbPrintArea = False
        ' Options 0 and 1 both print only the current page; option 1 additionally limits the print
        ' to the displayed area.
        If rbPrintOption(0).Checked = True Then
            ReDim Preserve printPages(0)
            printPages(0) = mintCurPageNo
        ElseIf rbPrintOption(1).Checked = True Then
            ReDim Preserve printPages(0)
            printPages(0) = mintCurPageNo
            mbPrintArea = True
        ElseIf rbPrintOption(2).Checked = True Then
            ' コマ範囲指定 
            printPages = GetPrintPagesRange(cmbPageRange(0).SelectedIndex + 1, cmbPageRange(1).SelectedIndex + 1)
            ' GetPrintPagesRange has already shown its warning when it returns empty.
            If printPages.Length = 0 Then Exit Sub
        ElseIf rbPrintOption(3).Checked = True Then
            ' コマ個別指定 
            printPages = GetPrintPagesIndividual(Trim(txtPages.Text))
            If printPages.Length = 0 Then
                txtPages.Focus()
                txtPages.SelectAll()
                Exit Sub
            End If
        ElseIf rbPrintOption(4).Checked = True Then
            ' 種別別印刷 
            printPages = mintPagesInSelectedCategories
            If printPages.Length = 0 Then
                MsgBox("該当するコマはありません。", MsgBoxStyle.Exclamation, "画像印刷")
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        ' mbPrintCancel is cleared before the loop, so a cancel left over from an earlier print
        ' cannot stop this one.
        mbPrinting = True
        mbPrintCancel = False
        SetControlEnabled(False)

        ' The form closes when PrintImages returns 0 and otherwise re-enables the controls for
        ' another try.
        ret = PrintImages(printPages)
        If ret = 0 Then
            Me.Close()
        End If
        SetControlEnabled(True)
        mbPrinting = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Used to lock every input while printing, so that options and page lists cannot change
    ''' mid-loop; re-enabling turns on all controls whatever option is selected.
    ''' </summary>
    Private Sub SetControlEnabled(ByVal bEnabled As Boolean)
        Dim i As Integer

        For i = 0 To rbPrintOption.Length - 1
            rbPrintOption(i).Enabled = bEnabled
        Next
        For i = 0 To cmbPageRange.Length - 1
            cmbPageRange(i).Enabled = bEnabled
        Next
        txtPages.Enabled = bEnabled
        lstCategories.Enabled = bEnabled
        btnPrinterSetting.Enabled = bEnabled
        btnPrint.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' Builds the inclusive list of pages, e.g. 3 to 5 gives {3, 4, 5}; a reversed range warns and
    ''' returns an empty array, which callers treat as "do not print".
    ''' </summary>
    Private Function GetPrintPagesRange(ByVal PageFrom As Integer, ByVal PageTo As Integer) As Integer()
        Dim i As Integer
        Dim ret() As Integer = New Integer() {}

        If PageFrom > PageTo Then
            MsgBox("コマ指定が不正です。", MsgBoxStyle.Exclamation, "画像印刷")
            Return ret
        End If
        ReDim ret(PageTo - PageFrom)

        For i = 0 To ret.Length - 1
            ret(i) = PageFrom + i
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Parses a comma-separated list, e.g. "2,5,7" gives {2, 5, 7}; the first entry that is
    ''' non-numeric or outside 1 to ImageCount shows a warning and makes the whole result empty.
    ''' </summary>
    Private Function GetPrintPagesIndividual(ByVal str As String) As Integer()
        Dim i As Integer
        Dim ret() As Integer = New Integer() {}
        Dim buf() As String
        Dim msg As String

        If str.Length = 0 Then
            MsgBox("印刷するコマを指定してください。", MsgBoxStyle.Exclamation, "画像印刷")
            Return ret
        End If
        ' Entries are neither sorted nor de-duplicated, so "5,5" prints page 5 twice, and order is
        ' kept.
        buf = Split(str, ",")
        ReDim ret(buf.Length - 1)

        Try
            For i = 0 To ret.Length - 1
                If IsNumeric(buf(i)) Then
                    ret(i) = CInt(buf(i))
                    If ret(i) < 1 OrElse ret(i) > mobjScrambledImage.ImageCount Then
                        msg = "コマ指定が不正です。" & vbCrLf & "1～" & CStr(mobjScrambledImage.ImageCount) & "の範囲で入力してください。"
                        MsgBox(msg, MsgBoxStyle.Exclamation, "画像印刷")
                        ret = New Integer() {}
                        Exit For
                    End If
                Else
                    msg = "コマ指定が不正です。" & vbCrLf & "数値を入力してください。"
                    MsgBox(msg, MsgBoxStyle.Exclamation, "画像印刷")
                    ret = New Integer() {}
                    Exit For
                End If
            Next
        Catch ex As Exception
            msg = "コマ指定が不正です。" & vbCrLf & "1～" & CStr(mobjScrambledImage.ImageCount) & "の範囲で入力してください。"
            MsgBox(msg, MsgBoxStyle.Exclamation, "画像印刷")
            ret = New Integer() {}
        End Try

        Return ret
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mbPrinting Then
            If MsgBox("印刷を中断しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "中断の確認") = MsgBoxResult.Yes Then
                ' The flag is checked by the PrintImages loop on its next pass, after DoEvents
                ' lets this click run; pages already sent are not recalled.
                mbPrintCancel = True
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Walks every page 1 to ImageCount, fetches its clsPage by topic number, and collects the page
    ''' numbers whose flags match any checked category.
    ''' </summary>
    Private Function GetPagesInSelectedCategories() As Integer()
        Dim page As Integer
        Dim pageCount As Integer = 0
        Dim ret() As Integer = New Integer() {}
        Dim objPage As clsPage

        For page = 1 To mobjScrambledImage.ImageCount
            objPage = Everest.GetPage(mintInitialPageTopicNo + page - 1)
            If IsPrintPage(objPage.CategoryPrintFlag) Then
                pageCount = pageCount + 1
                ReDim Preserve ret(pageCount - 1)
                ret(pageCount - 1) = page
            End If
        Next
        Return ret

    End Function

    ''' <summary>
    ''' Category i is read from character i + 1 of the flag string, so the first character is never
    ''' consulted; e.g. with category 1 checked and flags "x01", character 2 is "1" and the page
    ''' prints.
    ''' </summary>
    Private Function IsPrintPage(ByVal CategoryPrintFlag As String) As Boolean
        Dim i As Long
        Dim c As String

        For i = 0 To mbCategorySelected.Length - 1
            If mbCategorySelected(i) = True Then
                ' Substring throws if the flag string is shorter than the category count plus one.
                c = CategoryPrintFlag.Substring(i + 1, 1)
                If c = "1" Then
                    ' printable page
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Function PrintImages(ByVal PrintPages() As Integer) As Integer
        Dim i As Long
        Dim objPage As clsPage

        ' Each page is a separate Print call and therefore a separate job; HasMorePages is always
        ' false in the handler.
        For i = 0 To PrintPages.Length - 1
            ' Pumps messages so that the cancel button can be clicked between pages.
            System.Windows.Forms.Application.DoEvents()
            If mbPrintCancel Then
                Exit For
            End If
            lblStatus.Text = CStr(i + 1) & "/" & CStr(PrintPages.Length) & "コマ"
            lblStatus.Refresh()

            ' The page must be loaded into ledImage before Print, because the PrintPage handler
            ' paints whatever ledImage holds at that moment.
            ShowPage(PrintPages(i))
            If mbPrintArea Then
                ' Orientation follows the printed region, e.g. a 1200x800 area prints landscape;
                ' equal sides print portrait.
                If mImageRec.Width > mImageRec.Height Then
                    _printDocument.DefaultPageSettings.Landscape = True
                Else
                    _printDocument.DefaultPageSettings.Landscape = False
                End If
            Else
                If ledImage.Image.Width > ledImage.Image.Height Then
                    _printDocument.DefaultPageSettings.Landscape = True
                Else
                    _printDocument.DefaultPageSettings.Landscape = False
                End If
            End If
            objPage = Everest.GetPage(mintInitialPageTopicNo + PrintPages(i) - 1)
            _printDocument.DocumentName = objPage.TitleBarCaption & " - " & CStr(PrintPages(i))
            ' Print raises PrintPage synchronously, so the page has finished printing before the
            ' next loop pass replaces ledImage's image.
            _printDocument.Print()

        Next

    End Function

    ''' <summary>
    ''' Decodes the page bytes from GetImage into ledImage through a memory stream, stretched to the
    ''' viewer.
    ''' </summary>
    Private Sub ShowPage(ByVal PageNo As Integer)
        Dim buf() As Byte = mobjScrambledImage.GetImage(PageNo)
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()
        ms.Write(buf, 0, buf.Length)
        ' The stream is rewound after writing so that the codec reads from the first byte.
        ms.Seek(0, System.IO.SeekOrigin.Begin)

        ledImage.BeginUpdate()
        ledImage.SizeMode = WinForms.RasterViewerSizeMode.Stretch
        ' CodecsPath is shared by RasterCodecs, so it is set before the instance is created.
        Codecs.RasterCodecs.CodecsPath = mstrLeadToolsImageFilter
        Dim objRasterCodecs As RasterCodecs = New RasterCodecs
        ledImage.Image = objRasterCodecs.Load(ms)
        ms.Close()
        ledImage.EndUpdate()
        ledImage.Refresh()

        If mbPrintArea Then
            If mintRotDegree <> 0 Then
                Dim rotateCmd As New Leadtools.ImageProcessing.RotateCommand
                ' RotateCommand takes hundredths of a degree, e.g. 90 becomes 9000; Resize
                ' enlarges the image so the rotated corners are kept.
                rotateCmd.Angle = mintRotDegree * 100
                rotateCmd.Flags = Leadtools.ImageProcessing.RotateCommandFlags.Bicubic Or Leadtools.ImageProcessing.RotateCommandFlags.Resize
                rotateCmd.Run(ledImage.Image)
                ledImage.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Paints one page with ledImage's image, or the area given by mImageRec, scaled uniformly to
    ''' the printable region and placed at its top-left corner.
    ''' </summary>
    Private Sub _printDocument_PrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs)

        Dim image As Leadtools.IRasterImage = ledImage.Image

        Dim g As Graphics = e.Graphics
        ' In pixel units the printer's dpi becomes the unit of all sizes below, so image pixels
        ' are converted by the ratio of printer dpi to image resolution.
        g.PageUnit = GraphicsUnit.Pixel
        g.PageScale = 1.0F

        ' Stores the clipped image size. Note that it is already scaled by dpi
        Dim clippedImageBounds As SizeF
        ' Stores the printable bounds of the underlying device. Note that it is already scaled by dpi
        Dim visibleClipBoundsScaled As RectangleF

        ' Snag the printer DPI settings
        Dim printerDpiX As Single = g.DpiX
        Dim printerDpiY As Single = g.DpiY

        ' Margin left at the top of the printable area
        Dim mmMarginValue As Single = 0F

        '
        ' 1. Calculate the image clipped rectangle
        '

        ' Either the displayed area or the whole image
        Dim clipped As RectangleF

        If mbPrintArea Then
            clipped = New RectangleF(mImageRec.X, mImageRec.Y, mImageRec.Width, mImageRec.Height)
        Else
            clipped = New RectangleF(0, 0, image.Width, image.Height)
        End If

        ' E.g. a 2400-pixel-wide image at 300 dpi on a 600 dpi printer becomes 2400 x 600 / 300 =
        ' 4800 printer pixels, which keeps its physical size.
        clippedImageBounds = New SizeF(clipped.Width * (printerDpiX / image.XResolution), clipped.Height * (printerDpiY / image.YResolution))

        '
        ' 2. Calculate the printable region after removing the top margin
        '
        visibleClipBoundsScaled = New RectangleF(g.VisibleClipBounds.X, g.VisibleClipBounds.Y + mmMarginValue, _
           g.VisibleClipBounds.Width, g.VisibleClipBounds.Height - mmMarginValue)

        '
        ' 3. Stores the default scale 1.0 for both the x and y axes
        '
        Dim scaleX As Single = 1.0F, scaleY As Single = 1.0F

        ' Both branches compute the largest uniform scale that fits, shrinking or enlarging; the
        ' positive-size checks skip scaling when either size is zero, leaving scale 1.
        If (clippedImageBounds.Width > visibleClipBoundsScaled.Width) OrElse (clippedImageBounds.Height > visibleClipBoundsScaled.Height) Then
            ' Critical case. If the image is too large to fit on the paper, scale it down to fit
            ' the visible area, by calculating the correct x and y scale we need to apply to make
            ' it completely fit
            If clippedImageBounds.Width > 0 AndAlso clippedImageBounds.Height > 0 AndAlso _
               visibleClipBoundsScaled.Width > 0 AndAlso visibleClipBoundsScaled.Height > 0 Then
                Dim scale As Single
                If visibleClipBoundsScaled.Width > visibleClipBoundsScaled.Height Then
                    scale = visibleClipBoundsScaled.Width / clippedImageBounds.Width
                    If scale * clippedImageBounds.Height > visibleClipBoundsScaled.Height Then
                        scale = visibleClipBoundsScaled.Height / clippedImageBounds.Height
                    End If
                Else
                    scale = visibleClipBoundsScaled.Height / clippedImageBounds.Height
                    If scale * clippedImageBounds.Width > visibleClipBoundsScaled.Width Then
                        scale = visibleClipBoundsScaled.Width / clippedImageBounds.Width
                    End If
                End If
                scaleX = scale
                scaleY = scaleX
            End If
        ElseIf (clippedImageBounds.Width > 0) AndAlso (clippedImageBounds.Height > 0) AndAlso _
          (visibleClipBoundsScaled.Width > 0) AndAlso (visibleClipBoundsScaled.Height > 0) Then
            ' Scale the image up if it could fit exactly on the page
            Dim scale As Single
            ' E.g. printable 3000x4000 and image 1500x1000: the portrait path tries 4000/1000 = 4,
            ' but 4 x 1500 = 6000 exceeds 3000, so the scale becomes 3000/1500 = 2, giving
            ' 3000x2000.
            If visibleClipBoundsScaled.Width > visibleClipBoundsScaled.Height Then
                scale = visibleClipBoundsScaled.Width / clippedImageBounds.Width
                If scale * clippedImageBounds.Height > visibleClipBoundsScaled.Height Then
                    scale = visibleClipBoundsScaled.Height / clippedImageBounds.Height
                End If
            Else
                scale = visibleClipBoundsScaled.Height / clippedImageBounds.Height
                If scale * clippedImageBounds.Width > visibleClipBoundsScaled.Width Then
                    scale = visibleClipBoundsScaled.Width / clippedImageBounds.Width
                End If
            End If
            scaleX = scale
            scaleY = scaleX
        End If

        '
        ' 4. Define the destination bounds at which the image will be painted
        '
        Dim destBounds As RectangleF
        destBounds = New RectangleF(0, 0, clippedImageBounds.Width * scaleX, clippedImageBounds.Height * scaleY)

        '
        ' 5. Translate the image bounds appropriately in the paper.
        ' 
        destBounds.X += visibleClipBoundsScaled.Left
        destBounds.Y += visibleClipBoundsScaled.Top

        '
        ' Get the rectangles as integers
        ' 
        Dim imageRect As Rectangle = Rectangle.Round(clipped)
        Dim destinationRectangle As Rectangle = Rectangle.Round(destBounds)
        Dim clipBounds As Rectangle = Rectangle.Round(visibleClipBoundsScaled)

        '
        ' 6. Paints the image using the destination bounds. It clips the region that is in clipBounds.
        '
        Dim props As RasterPaintProperties = RasterPaintProperties.Default
        ' UseDpi is off because the dpi scaling has already been applied to the destination
        ' rectangle.
        props.UseDpi = False
        props.PaintEngine = RasterPaintEngine.Gdi
        Dim mode As RasterPaintDisplayModeFlags = props.PaintDisplayMode
        mode = mode Or RasterPaintDisplayModeFlags.Bicubic
        props.PaintDisplayMode = mode

        Dim tempImage As Leadtools.IRasterImage = Nothing

        Try
            ' Painting uses a clone, so the half-toning below does not alter the image shown in
            ' ledImage, and the clone is disposed in Finally even if painting fails.
            tempImage = image.Clone()

            ' One-bit images are half-toned for print before painting.
            If (tempImage.BitsPerPixel = 1) Then
                Dim cmd As HalfToneCommand = New HalfToneCommand(HalfToneCommandType.Print, 0, 0, Nothing)
                cmd.Run(tempImage)
            End If

            tempImage.Paint(g, imageRect, imageRect, destinationRectangle, clipBounds, props)
        Catch ex As RasterException
            ' Errors from the imaging library are shown and the page is ended rather than the
            ' print being aborted.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "画像印刷")
        Finally
            If Not tempImage Is Nothing Then
                tempImage.Dispose()
            End If
        End Try
        e.HasMorePages = False
    End Sub

End Class
