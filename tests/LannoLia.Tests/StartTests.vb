' Start: InitializeApp and frmMain as Sub Main joins them.
Public Class StartTests

    <Fact>
    Public Sub MainWindowComesUpWithTheShippedData()
        Dim frm As frmMain = TestApp.OpenMainForm()

        ' Categories in the search tab (after 【指定なし】), issues in the issue grid.
        Assert.Equal(7, frm.ctlSearch.cmbCategory.Items.Count)
        Assert.Equal("190", CStr(frm.ctlContents.grdVols(1, 8)))
        Assert.True(frm.ctlSearch.Visible)
        Assert.False(frm.ctlSearchResult.Visible)
        frm.Close()
    End Sub

    <Fact>
    Public Sub BadStoredSettingIsAnInitializationError()
        SaveRegValueString("SlideShowInterval", "abc")
        Try
            Dim rtn As Integer
            Dim msgs = TestApp.CollectMessages(Sub() rtn = InitializeApp())
            Assert.Equal(1, rtn)
            Assert.Contains("ErrLoc=4", Assert.Single(msgs))
        Finally
            SaveRegValueInt("SlideShowInterval", 5)
        End Try
    End Sub

End Class
