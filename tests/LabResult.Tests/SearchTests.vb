Imports Xunit

''' <summary>The search bar: search types, dates, patient type, procedure groups and Accepted Samples.</summary>
Public Class SearchTests
    ''' <summary>
    ''' Takes name and value pairs (an odd count throws on fields(i + 1)), posts them over the
    ''' current form as a search, and returns the sample numbers of the listed rows.
    ''' </summary>
    Private Shared Function Search(browser As Site, ParamArray fields() As String) As List(Of String)
        Dim changes As New Dictionary(Of String, String)
        For i = 0 To fields.Length - 1 Step 2
            changes(fields(i)) = fields(i + 1)
        Next
        browser.PostBack("btnsearch", changes)
        Return browser.Rows().Select(Function(r) r("hidSmcSlno")).ToList()
    End Function

    <Fact>
    Public Sub BillNumberTypedWithoutLeadingZerosListsThatBillAlone()
        Dim first = NewBill("FIRST BILL"), second = NewBill("SECOND BILL")
        Dim firstSample = AddSample(first, 1, "LFT", "SGOT"), secondSample = AddSample(second, 1, "LFT", "SGOT")
        Dim browser = Site.SignedIn()
        ' Before the search the other bill's sample is listed too, so the narrowing is the
        ' search's doing.
        Assert.Contains(secondSample, browser.Rows().Select(Function(r) r("hidSmcSlno")))
        ' The serial is typed with no leading zeros, for example 123, while the stored bill number
        ' is "000123"; the page shows it back in the padded form.
        Dim found = Search(browser, "cmbWiseSelection", "BW", "txtsearchval", CInt(first).ToString())
        Assert.Equal({firstSample}, found)
        Assert.Contains("value=""" & CInt(first).ToString("000000") & """", browser.Html)
    End Sub

    <Fact>
    Public Sub PatientNumberIsConvertedToTheStoredForm()
        Dim patientNo As String = Nothing
        Dim sample = AddSample(NewBill("PATIENT SEARCH", patientNo:=patientNo), 1, "CBC", "HB")
        AddSample(NewBill("OTHER PATIENT"), 1, "CBC", "HB")
        ' NewBill returns a patient number such as "P0000123" by reference, and the search is
        ' typed as "p123", lower case and unpadded.
        Dim found = Search(Site.SignedIn(), "cmbWiseSelection", "PW", "txtsearchval", "p" & CInt(patientNo.Substring(1)))
        Assert.Equal({sample}, found)
    End Sub

    <Fact>
    Public Sub DatesNarrowTheWorklistAndAnInvalidDateIsRefused()
        ' Collected three days ago, so the default list of today's samples leaves it out.
        Dim old = AddSample(NewBill("OLD SAMPLE"), 1, "GLU", "GLU", collected:=Date.Today.AddDays(-3))
        Dim browser = Site.SignedIn()
        Assert.DoesNotContain(old, browser.Rows().Select(Function(r) r("hidSmcSlno")))
        ' The escaped slashes keep the slash separator whatever the culture's date separator is.
        Assert.Contains(old, Search(browser, "txtDateFrom", Date.Today.AddDays(-3).ToString("dd\/MM\/yyyy")))
        ' 31 February does not exist, so the page must refuse the from date.
        Search(browser, "txtDateFrom", "31/02/2026")
        Assert.Contains("ShowError('Warning','Please enter a valid from date');", browser.Html)
        ' A to date in year-month-day form must be refused.
        Search(browser, "txtDateFrom", Date.Today.ToString("dd\/MM\/yyyy"), "txtToDate", "2026-12-31")
        Assert.Contains("ShowError('Warning','Please enter a valid to date');", browser.Html)
    End Sub

    <Fact>
    Public Sub PatientTypeAndProcedureGroupsFilterTheList()
        Dim op = AddSample(NewBill("OUT PATIENT", "O"), 1, "CBC", "HB")
        Dim ipBill = NewBill("IN PATIENT", "I")
        Dim ipHaem = AddSample(ipBill, 1, "CBC", "HB"), ipBio = AddSample(ipBill, 2, "GLU", "GLU")
        Dim browser = Site.SignedIn()
        Dim ip = Search(browser, "radsearchA", "RdPendingIp")
        Assert.Contains(ipHaem, ip)
        Assert.DoesNotContain(op, ip)
        ' The group codes go in quoted, as the page's script sets them; HB under CBC counts as
        ' haematology and GLU does not.
        Dim haematology = Search(browser, "radsearchA", "RdpendingAll", "hdnNSCode", "'HEM'")
        Assert.Contains(ipHaem, haematology)
        Assert.Contains(op, haematology)
        Assert.DoesNotContain(ipBio, haematology)
    End Sub

    <Fact>
    Public Sub AcceptedSamplesShowsAcceptedTestsReadOnly()
        Dim bill = NewBill("ACCEPTED VIEW")
        Dim accepted = AddSample(bill, 1, "CBC", "HB"), pending = AddSample(bill, 2, "GLU", "GLU")
        ' Marks one sample as accepted with a worklist number.
        Sql("UPDATE samplecollection SET smc_accepted = 'Y', tsc_worklistno = 'H900' WHERE smc_slno = @p0", accepted)
        Dim browser = Site.SignedIn()
        ' "on" is what a ticked check box posts.
        Dim found = Search(browser, "chkAcceptedSamples", "on")
        Assert.Contains(accepted, found)
        Assert.DoesNotContain(pending, found)
        Assert.Equal("H900", browser.RowsOf(accepted)(0)("txtworkno"))
        ' Rows records a disabled input as "Y" under its name with ".disabled" added.
        Assert.Equal("Y", browser.RowsOf(accepted)(0)("ChkItems.disabled"))
        Assert.DoesNotContain("id=""btSave""", browser.Html)
    End Sub
End Class
