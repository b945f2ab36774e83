' The image window (frmImage as frmMain opens it), its contents dialog, its page and zoom rules,
' the slide-show interval check, and clsScrambledImage's header check and block restore. Each
' test starts and ends with no saved settings.
Public Class ImageTests
    Inherits ProgramTest

    ' A page request as the main window makes it (search result, article list, issue grid).
    Private Function OpenImage(ByVal volID As String, ByVal page As Integer) As frmImage
        frm = TestApp.OpenMainForm()
        Dim rtn As Object = GetType(frmMain).GetMethod("ShowImage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {volID, page})
        Assert.Equal(0, CInt(rtn))
        Return ImageForm
    End Function

    Private Shared Sub Raise(ByVal ctl As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(ctl, New Object() {e})
    End Sub

    ' Text typed into a combo box, then Enter. A key in Mono's edit box clears the list selection.
    Private Shared Sub Enter(ByVal cmb As ComboBox, ByVal text As String)
        Dim box As Control = GetType(ComboBox).GetField("textbox_ctrl", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(cmb)
        Raise(box, "OnKeyPress", New KeyPressEventArgs(text(0)))
        cmb.Text = text
        Raise(cmb, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ' A left-button drag from p to q (a click where they are the same).
    Private Shared Sub Drag(ByVal ctl As Control, ByVal p As Point, ByVal q As Point)
        Raise(ctl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Raise(ctl, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, q.X, q.Y, 0))
        Raise(ctl, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, q.X, q.Y, 0))
    End Sub

    <Fact>
    Public Sub AnIssueOpensAtItsFirstViewablePageAndItsContentsJumpToAnArticle()
        ' Issue 191: page 1 is trial-only, pages 2 to 4 are viewable.
        Dim img As frmImage = OpenImage("000191", 1)

        Assert.Equal("らのりあ婦人 第191号 大正15年9月 2頁", img.Text)
        Assert.Equal("2/4", img.lblCurPage.Text)
        Assert.True(img.ledImage.IsImageAvailable)
        Assert.Equal(New String() {"2", "3", "4"}, img.cmbPage.Items.Cast(Of String)().ToArray())
        Assert.Equal("第191号 大正15年9月", img.cmbVol.Text)
        Assert.Equal(7, img.cmbVol.Items.Count)
        Assert.DoesNotContain("第194号 大正15年12月", img.cmbVol.Items.Cast(Of String)())

        ' The contents dialog lists the issue's seven articles; row 6 (デパート買物案内) is on page 4.
        img.btnShowContents.PerformClick()
        Dim dlg As frmContents = Application.OpenForms.OfType(Of frmContents)().Single()
        Assert.Equal(8, dlg.grdContents.Rows.Count)
        dlg.grdContents.Row = 6
        dlg.btnShowImage.PerformClick()
        Assert.Equal("4/4", img.lblCurPage.Text)
    End Sub

    <Fact>
    Public Sub PagesFollowTheViewableListAndStopAtItsEnds()
        ' Issue 190: pages 1, 3 and 4 are viewable.
        Dim img As frmImage = OpenImage("000190", 1)
        Assert.Equal("1/4", img.lblCurPage.Text)
        Assert.False(img.btnPageFirst.Enabled)
        Assert.False(img.btnPagePrev.Enabled)

        img.btnPageNext.PerformClick()
        Assert.Equal("3/4", img.lblCurPage.Text)
        img.btnPageLast.PerformClick()
        Assert.Equal("4/4", img.lblCurPage.Text)
        Assert.False(img.btnPageNext.Enabled)
        Assert.False(img.btnPageLast.Enabled)
        Assert.False(img.btnSlideShow.Enabled)
        img.btnPagePrev.PerformClick()
        Assert.Equal("3/4", img.lblCurPage.Text)
        img.btnPageFirst.PerformClick()
        Assert.Equal("1/4", img.lblCurPage.Text)

        ' Typed page numbers: not a number, a trial-only page (the combo goes back), a viewable page.
        Dim msgs As List(Of String) = TestApp.CollectMessages(Sub()
                                                                 Enter(img.cmbPage, "x")
                                                                 Enter(img.cmbPage, "2")
                                                             End Sub)
        Assert.Equal(New String() {"数値を入力してください。", "そのコマは体験版では閲覧できません。"}, msgs.ToArray())
        Assert.Equal("1/4", img.lblCurPage.Text)
        Assert.Equal("1", img.cmbPage.Text)
        Enter(img.cmbPage, "4")
        Assert.Equal("4/4", img.lblCurPage.Text)

        ' Another issue from the combo opens at its first viewable page; with page 1 trial-only,
        ' first stays disabled, and so do the issue buttons.
        img.cmbVol.SelectedIndex = 1
        Assert.Equal("らのりあ婦人 第191号 大正15年9月 2頁", img.Text)
        Assert.False(img.btnPageFirst.Enabled)
        Assert.False(img.btnVolPrev.Enabled)
        Assert.False(img.btnVolNext.Enabled)
    End Sub

    <Fact>
    Public Sub ZoomStaysWithin1And400PercentAndAClickCentresTheClickedPoint()
        Dim img As frmImage = OpenImage("000190", 1)
        Dim v As Leadtools.WinForms.RasterImageViewer = img.ledImage
        Dim mid As New Point(v.ClientSize.Width \ 2, v.ClientSize.Height \ 2)

        ' Typed values: out of range, not a number, then one within the bounds.
        Dim msgs As List(Of String) = TestApp.CollectMessages(Sub()
                                                                 Enter(img.cmbZoom, "401%")
                                                                 Enter(img.cmbZoom, "abc")
                                                             End Sub)
        Assert.Equal(New String() {"倍率は1から400の間で入力してください。", "倍率の指定が不正です。数値を入力してください。"}, msgs.ToArray())
        Enter(img.cmbZoom, "395%")
        Assert.Equal(3.95F, v.ScaleFactor, 3)

        ' Clicks stop at 400% and at 1%, and the button of the spent direction is disabled.
        img.rbMouseZoomIn.Checked = True
        Drag(v, mid, mid)
        Assert.Equal(4.0F, v.ScaleFactor)
        Assert.Equal("400%", img.cmbZoom.Text)
        Assert.False(img.rbMouseZoomIn.Enabled)
        Enter(img.cmbZoom, "5")
        img.rbMouseZoomOut.Checked = True
        Drag(v, mid, mid)
        Assert.Equal(0.01F, v.ScaleFactor)
        Assert.False(img.rbMouseZoomOut.Enabled)

        ' A new page keeps the rotation and the zoom; fit undoes the rotation.
        img.btnRotR.PerformClick()
        img.btnPageNext.PerformClick()
        Assert.Equal(560, v.Image.Width)
        Assert.Equal(0.01F, v.ScaleFactor)
        img.btnFitWindow.PerformClick()
        Assert.Equal(400, v.Image.Width)
        Assert.Equal(Leadtools.WinForms.RasterViewerSizeMode.Stretch, v.SizeMode)

        ' Zoom to a 10-pixel area would pass 400%: refused, the page stays fitted.
        img.rbMouseZoomToArea.Checked = True
        msgs = TestApp.CollectMessages(Sub() Drag(v, mid, mid + New Size(10, 10)))
        Assert.Equal(New String() {"拡大できる最大倍率を超えています。"}, msgs.ToArray())
        Assert.Equal(Leadtools.WinForms.RasterViewerSizeMode.Stretch, v.SizeMode)

        ' From the fitted page, a click zooms in 10% and centres the clicked point on both axes.
        Dim x As Single = mid.X / v.CurrentXScaleFactor, y As Single = mid.Y / v.CurrentYScaleFactor
        Dim s As Single = v.CurrentXScaleFactor + 0.1F
        img.rbMouseZoomIn.Checked = True
        Drag(v, mid, mid)
        Assert.Equal(s, v.ScaleFactor, 3)
        Assert.InRange((mid.X - v.PhysicalViewRectangle.X) / s - x, -10.0F, 10.0F)
        Assert.InRange((mid.Y - v.PhysicalViewRectangle.Y) / s - y, -10.0F, 10.0F)
    End Sub

    <Theory>
    <InlineData("1", "OK", 1, 0)>
    <InlineData("10", "OK", 10, 0)>
    <InlineData("0", "OK", -1, 1)>
    <InlineData("11", "OK", -1, 1)>
    <InlineData("x", "OK", -1, 1)>
    <InlineData("3", "Cancel", -1, 0)>
    Public Sub SlideShowIntervalTakes1To10(ByVal text As String, ByVal button As String, ByVal interval As Integer, ByVal messages As Integer)
        Dim dlg As New frmSlideShowSetting
        dlg.SlideShowInterval = 5
        dlg.Show()
        dlg.txtInterval.Text = text

        Dim btn As Button = If(button = "OK", dlg.btnOK, dlg.btnCancel)
        Dim msgs As List(Of String) = TestApp.CollectMessages(Sub() btn.PerformClick())

        Assert.Equal(interval, dlg.SlideShowInterval)
        Assert.Equal(messages, msgs.Count)
        ' The dialog stays open only on a rejected value.
        Assert.Equal(messages = 0, dlg.IsDisposed)
        dlg.Dispose()
    End Sub

    ' A page file in clsScrambledImage's format with one page: in each 8-byte header group the
    ' first seven bytes sum (mod 128) to a key character and the eighth is not used.
    Private Shared Function WriteTpi(ByVal key As String, ByVal count As Integer, ByVal extraLength As Integer, ByVal data As Byte()) As String
        Dim path As String = IO.Path.GetTempFileName()
        Using w As New BinaryWriter(File.Create(path))
            For Each ch As Char In key
                w.Write(New Byte() {CByte(128 + AscW(ch)), 0, 0, 0, 0, 0, 0, 255})
            Next
            w.Write(count)
            w.Write(1)
            w.Write(64 + 4 + 16)
            w.Write(data.Length + extraLength)
            w.Write(CShort(4))
            w.Write(CShort(data.Length \ 4))
            w.Write(data)
        End Using
        Return path
    End Function

    <Theory>
    <InlineData("FJKR1916", 1, 0, 0)>
    <InlineData("FJKR1915", 1, 0, 1)>
    <InlineData("FJKR1916", 1000000, 0, 1)>
    <InlineData("FJKR1916", -1, 0, 1)>
    <InlineData("FJKR1916", 1, 1, 1)>
    Public Sub PageFilesPassTheHeaderCheckOnlyWhenSound(ByVal key As String, ByVal count As Integer, ByVal extraLength As Integer, ByVal result As Integer)
        ' Blocks of 4 are stored reversed, except the one that ends at the last byte.
        Dim stored As Byte() = {3, 2, 1, 0, 7, 6, 5, 4, 8, 9, 10, 11}
        Dim good As String = WriteTpi(PRODUCT_KEY, 1, 0, stored)
        Dim candidate As String = WriteTpi(key, count, extraLength, stored)
        Dim sdc As New clsScrambledImage
        sdc.SetProductKey(PRODUCT_KEY)
        Assert.Equal(0, sdc.SetScrambledImage(good))

        Assert.Equal(result, sdc.SetScrambledImage(candidate))

        ' A rejected file leaves the previous one in use.
        Assert.Equal(If(result = 0, candidate, good), sdc.ScrambledImageFile)
        Assert.Equal(1, sdc.ImageCount)
        Assert.Equal(12, sdc.GetImageFileLen(1))
        Assert.Equal(New Byte() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11}, sdc.GetImage(1))
        File.Delete(good)
        File.Delete(candidate)
    End Sub

End Class
