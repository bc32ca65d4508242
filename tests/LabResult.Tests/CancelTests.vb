Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>Cancelling a sample number from the worklist's row popup.</summary>
Public Class CancelTests
    ''' <summary>Opens the popup as a row click does, and answers its rows.</summary>
    Private Shared Function OpenPopup(browser As Site, bill As String, sampleNo As String) As List(Of Dictionary(Of String, String))
        ' Posts the current form as a row click does, with the row's bill serial, sample number
        ' and patient set, and then expects the answer to open the popup for that sample; the
        ' popup's rows come from repeater RptSample, not the worklist's RptSampleData.
        browser.PostBack("btnfilter", New Dictionary(Of String, String) From {{"hdnbmcslno", bill}, {"hdnSmcslno", sampleNo}, {"hidPatName", "CANCEL PATIENT"}, {"hidPatno", "P1"}})
        Assert.Contains("Popup();", browser.Html)
        Assert.Contains("SetBack('" & sampleNo & "');", browser.Html)
        Return browser.Rows("RptSample")
    End Function

    ''' <summary>A popup row as the page's script sends it to DeleteEntry.</summary>
    Private Shared Function CancelRow(row As Dictionary(Of String, String), remarks As String) As Dictionary(Of String, String)
        ' Pads a one-digit day and then a one-digit month with a zero, so "5/7/" becomes "05/7/"
        ' after the first replace and "05/07/" after the second; a day that already has two digits
        ' is skipped by the first pattern.
        Dim sampleDate = Regex.Replace(Regex.Replace(row("hidSampleDate"), "^(\d)/", "0$1/"), "^(\d\d)/(\d)/", "$1/0$2/")
        ' PatientName and PatientID repeat the values posted by OpenPopup, so the log row can be
        ' checked against them.
        Return New Dictionary(Of String, String) From {
            {"BillSlno", row("hidbmc_slno")}, {"MainPdCode", row("hidMainpdcode")}, {"SubPdCode", row("hidsubpdcode")}, {"BillCnt", row("hidbmccount")},
            {"SampleNo", row("hidSmcSlno")}, {"Remarks", remarks}, {"PatientName", "CANCEL PATIENT"}, {"PatientID", "P1"},
            {"Sampledate", sampleDate}, {"SampleName", row("hidSubName")}}
    End Function

    <Fact>
    Public Sub CancelledTestLeavesTheWorklistAndIsLogged()
        Dim bill = NewBill("CANCEL PATIENT")
        Dim sample = AddSample(bill, 1, "LFT", "SGOT")
        AddSample(bill, 1, "LFT", "SGPT", sample)
        Dim browser = Site.SignedIn()
        Dim rows = OpenPopup(browser, bill, sample)
        ' The popup lists SGOT before SGPT, so rows(1) below is the SGPT row.
        Assert.Equal({"SGOT", "SGPT"}, rows.Select(Function(r) r("hidsubpdcode")))
        Assert.Contains("checked", Regex.Match(browser.Html, "<input[^>]*ChkGenSlno[^>]*>").Value)

        Assert.Equal("Success", browser.Method("DeleteEntry", Json(CancelRow(rows(1), "Wrong tube"))))
        ' Reloads the page, because Html still holds the page from before the cancel.
        browser.Open()
        Assert.Equal({"SGOT"}, browser.RowsOf(sample).Select(Function(r) r("hidsubpdcode")))
        ' The booleans in PostgreSQL text form are "t" or "f", so the last field only shows that a
        ' sample date was stored.
        Assert.Equal("SGPT|Wrong tube|U01|CANCEL PATIENT|SGPT|t", Sql("SELECT concat_ws('|', scl_pdcodesub, scl_remarks, scl_uscode, scl_ptname, scl_samplename, scl_sampledate IS NOT NULL) FROM samplecancellog WHERE scl_smcslno = @p0", sample))
    End Sub

    <Fact>
    Public Sub ReasonListFillsThePopupAndSelectIsStoredEmpty()
        Dim bill = NewBill("CANCEL LIST")
        Dim sample = AddSample(bill, 1, "CBC", "HB")
        ' Changes every labparameter row; the Finally block sets it back so later tests, which run
        ' one at a time, see the list turned off.
        Sql("UPDATE labparameter SET lpc_showcancelreason = 'Y'")
        Try
            Dim browser = Site.SignedIn()
            Dim rows = OpenPopup(browser, bill, sample)
            Assert.Contains("<option value=""R3"">Clotted sample</option>", browser.Html)
            Assert.Equal("Success", browser.Method("DeleteEntry", Json(CancelRow(rows(0), "--Select--"))))
        Finally
            Sql("UPDATE labparameter SET lpc_showcancelreason = 'N'")
        End Try
        ' The "--Select--" placeholder sent as the remarks is stored as an empty string.
        Assert.Equal("", Sql("SELECT scl_remarks FROM samplecancellog WHERE scl_smcslno = @p0", sample))
    End Sub
End Class
