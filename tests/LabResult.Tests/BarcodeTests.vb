Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>Barcode labels for the ticked samples: the label file written by the label printer's stand-in.</summary>
Public Class BarcodeTests
    Private Shared Function Labels(browser As Site, path As String) As String
        ' SaveBarCodeData answers "../Barcode/...". Dropping ".." fetches /Barcode/... from the
        ' site root.
        Assert.StartsWith("../Barcode/", path)
        Dim response = browser.Get(path.Substring(2))
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Return response.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Count(text As String, pattern As String) As Integer
        ' Regex.Escape makes the asterisks and parentheses (as in "BC(F)") match literally.
        Return Regex.Matches(text, Regex.Escape(pattern)).Count
    End Function

    ''' <summary>The quantity rows that btnDummyClick writes into tbdybarcode, as Print sends them with the quantities given.</summary>
    Private Shared Function PrintRows(browser As Site, quantities As Dictionary(Of String, String)) As Dictionary(Of String, String)()
        Assert.Contains("PopupBarCode($('#hdnbslno').val());", browser.Html)
        Dim bills = Site.FormFields(browser.Html)("hdnbslno")
        ' The backreference \1 pairs each txtsampleNo_n with hidbillno_n and hidSampleType_n of
        ' the same index. A sample missing from quantities throws KeyNotFoundException.
        Return Regex.Matches(browser.Html, "id='txtsampleNo_(\d+)' value='([^']*)'.*?id='hidbillno_\1'[^>]*value='([^']*)'.*?id='hidSampleType_\1' value='([^']*)'").Cast(Of Match).
            Select(Function(m) New Dictionary(Of String, String) From {{"BmcSl", bills}, {"BmcSlno", m.Groups(3).Value}, {"SampleNo", m.Groups(2).Value},
                                                                       {"PrintQty", quantities(m.Groups(2).Value)}, {"sampletype", m.Groups(4).Value}}).ToArray()
    End Function

    <Fact>
    Public Sub TickedSamplesPrintTheirQuantitiesOfLabels()
        Dim first = AddSample(NewBill("LABEL FIRST"), 1, "CBC", "HB"), second = AddSample(NewBill("LABEL SECOND"), 1, "GLU", "GLU")
        Dim browser = Site.SignedIn()
        browser.PostBack("btnDummyClick", browser.Tick(first, second))
        Dim rows = PrintRows(browser, New Dictionary(Of String, String) From {{first, "2"}, {second, "1"}})
        Dim text = Labels(browser, browser.Method("BarCodePrint", Body("SubData", rows)))
        Assert.Equal(2, Count(text, "*" & first & "*  HM  Whole Blood"))
        Assert.Equal(1, Count(text, "*" & second & "*  BC(F)  Serum"))
        Assert.Equal(2, Count(text, "Mr.LABEL FIRST"))
        Assert.Equal(1, Count(text, "Mr.LABEL SECOND"))
    End Sub

    <Fact>
    Public Sub GroupCopiesPrintEachBillsOwnLabels()
        Dim firstBill = NewBill("GROUP FIRST"), secondBill = NewBill("GROUP SECOND")
        Dim first = AddSample(firstBill, 1, "CBC", "HB"), second = AddSample(secondBill, 1, "CBC", "HB")
        ' With group quantities on, the quantities come from the procedure groups rather than the
        ' page. The setting is reset in Finally.
        Sql("UPDATE labparameter SET lpc_barcodeqtyfromprogroup = 'Y'")
        Try
            Dim browser = Site.SignedIn()
            browser.PostBack("btnDummyClick", browser.Tick(first, second))
            Assert.Contains("GroupBarcodePrint();", browser.Html)
            Dim fields = Site.FormFields(browser.Html)
            Dim data As New Dictionary(Of String, String) From {{"bmcslno", fields("hdnbslno")}, {"smcslno", fields("hdnsmslno")}}
            Dim text = Labels(browser, browser.Method("BarCodePrintGroup", Body("SubData", data)))
            Assert.Equal(2, Count(text, "*" & first & "*"))
            Assert.Equal(2, Count(text, "*" & second & "*"))
            ' The second bill's labels carry its own service number, not the first bill's.
            Assert.Equal(2, Count(text, "Service# SV" & secondBill))
        Finally
            Sql("UPDATE labparameter SET lpc_barcodeqtyfromprogroup = 'N'")
        End Try
    End Sub

    <Fact>
    Public Sub GroupPrintWithoutSamplesAnswersEmpty()
        ' A bill with no sample numbers gives an empty answer and no label file.
        Dim data As New Dictionary(Of String, String) From {{"bmcslno", "'" & NewBill("NO SAMPLE") & "'"}, {"smcslno", ""}}
        Assert.Equal("", Site.SignedIn().Method("BarCodePrintGroup", Body("SubData", data)))
    End Sub

    <Fact>
    Public Sub SampleBasedLabelsCarryTheMainTestsAlias()
        Dim bill = NewBill("LABEL ALIAS")
        Dim sample = AddSample(bill, 1, "CBC", "HB")
        AddSample(bill, 2, "GLU", "GLU")
        ' With this setting, the ticked sample's label is printed once for each main test alias
        ' (CBC and GLU) under the same sample number.
        Site.WithSetting("LabResultBarcodeBasedonSample", "1",
            Sub()
                Dim browser = Site.SignedIn()
                browser.PostBack("btnDummyClick", browser.Tick(sample))
                Dim rows = PrintRows(browser, New Dictionary(Of String, String) From {{sample, "1"}})
                Dim text = Labels(browser, browser.Method("BarCodePrint", Body("SubData", rows)))
                Assert.Equal(1, Count(text, "*" & sample & "*  CBC  Whole Blood"))
                Assert.Equal(1, Count(text, "*" & sample & "*  GLU  Whole Blood"))
            End Sub)
    End Sub
End Class
