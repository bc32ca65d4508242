Imports Xunit

''' <summary>DOS print of the ticked samples, with and without the print detail, and its setting.</summary>
Public Class DosPrintTests
    ''' <summary>
    ''' Ticks the rows of these samples, posts btnDosClick, and returns the fields of the answering
    ''' page, whose hidden fields carry what the print script reads.
    ''' </summary>
    Private Shared Function PrintTicked(browser As Site, ParamArray samples() As String) As Dictionary(Of String, String)
        browser.PostBack("btnDosClick", browser.Tick(samples))
        Assert.Contains("PrintPreviewDosMode();", browser.Html)
        Return Site.FormFields(browser.Html)
    End Function

    <Fact>
    Public Sub DetailRowsAreSavedUnderOnePrintNumber()
        Dim first = NewBill("DOS FIRST"), second = NewBill("DOS SECOND")
        Dim a = AddSample(first, 1, "CBC", "HB"), b = AddSample(second, 1, "GLU", "GLU")
        Dim fields = PrintTicked(Site.SignedIn(), a, b)
        ' The bill serials come quoted and comma-joined, one per bill.
        Assert.Equal("'" & first & "','" & second & "'", fields("hdnbslno"))
        ' Expects two detail rows that share a single print number.
        Assert.Equal("2|1", Sql("SELECT count(*) || '|' || count(DISTINCT dpn_printno) FROM dosprintdetail WHERE dpn_bmcslno IN (@p0, @p1)", first, second))
    End Sub

    <Fact>
    Public Sub WithoutDetailNothingIsSavedAndTheTestsArePassedOn()
        Dim bill = NewBill("DOS NO DETAIL")
        Dim a = AddSample(bill, 1, "CBC", "HB"), b = AddSample(bill, 2, "GLU", "GLU")
        ' The site restarts with the setting off, and again after the lambda when the old
        ' web.config is written back.
        Site.WithSetting("DosPrintInSampleDetail", "0",
            Sub()
                Dim fields = PrintTicked(Site.SignedIn(), a, b)
                Assert.Equal("'" & bill & "'", fields("hdnbslno"))
                Assert.Equal("'HB','GLU'", fields("hdnpdcodesub"))
            End Sub)
        ' Checked after the setting is restored, and it counts rows for the whole bill.
        Assert.Equal(0L, Sql("SELECT count(*) FROM dosprintdetail WHERE dpn_bmcslno = @p0", bill))
    End Sub

    <Fact>
    Public Sub DosPrintButtonIsHiddenWhenTheSettingIsOff()
        Assert.Contains("id=""btnDosprint""", Site.SignedIn().Html)
        Site.WithSetting("DosPrintInSample", "0", Sub() Assert.DoesNotContain("id=""btnDosprint""", Site.SignedIn().Html))
    End Sub
End Class
