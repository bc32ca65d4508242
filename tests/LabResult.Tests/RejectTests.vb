Imports Xunit

''' <summary>Rejecting samples with a reason.</summary>
Public Class RejectTests
    <Fact>
    Public Sub RejectedSampleLeavesTheWorklistWithWhatWasTyped()
        Dim bill = NewBill("REJECT ONE")
        Dim rejected = AddSample(bill, 1, "CBC", "HB"), kept = AddSample(bill, 2, "GLU", "GLU")
        Dim browser = Site.SignedIn()
        ' Ticks only the rejected sample; the answer must call the reject script and offer a
        ' free-text reason box.
        browser.PostBack("btnReject", browser.Tick(rejected))
        Assert.Contains("AuthorizationReject();", browser.Html)
        Assert.Contains("id=""txtRjectReason""", browser.Html)
        Dim row = browser.RowsOf(rejected)(0)
        ' The body UpdateRject takes, with the codes copied from the sample's worklist row;
        ' LastNo, WorkListNo, UserName and Password are sent empty.
        Dim data As New Dictionary(Of String, String) From {
            {"BmcSlno", row("hidbmc_slno")}, {"Bmccnt", row("hidbmccount")}, {"Reason", "Clotted"}, {"informedto", "Ward 3"},
            {"actionrequired", "Recollect"}, {"LastNo", ""}, {"WorkListNo", ""}, {"Pdcode", row("hidMainpdcode")},
            {"Pdsubcode", row("hidsubpdcode")}, {"SmcSlno", rejected}, {"UserName", ""}, {"Password", ""}}
        ' The call must return "Success".
        Assert.Equal("Success", browser.Method("UpdateRject", Json(data)))
        browser.Open()
        Assert.Empty(browser.RowsOf(rejected))
        Assert.Single(browser.RowsOf(kept))
        ' The typed reason, informed-to and action fields are stored on the sample, together with
        ' the user code U01.
        Assert.Equal("Clotted|Ward 3|Recollect|U01", Sql("SELECT concat_ws('|', smc_rejreason, smc_informedto, smc_actionrequired, smc_rejectedby) FROM samplecollection WHERE smc_slno = @p0", rejected))
    End Sub

    <Fact>
    Public Sub ReasonListIsOfferedWhenTheLabShowsCancelReasons()
        Dim sample = AddSample(NewBill("REJECT LIST"), 1, "CBC", "HB")
        ' With cancel reasons shown, rejecting offers a select of reasons in place of the text
        ' box; the Finally block turns this off again for later tests.
        Sql("UPDATE labparameter SET lpc_showcancelreason = 'Y'")
        Try
            Dim browser = Site.SignedIn()
            browser.PostBack("btnReject", browser.Tick(sample))
            Assert.Contains("<option value=""R1"">Haemolysed sample</option>", browser.Html)
            Assert.DoesNotContain("id=""txtRjectReason""", browser.Html)
        Finally
            Sql("UPDATE labparameter SET lpc_showcancelreason = 'N'")
        End Try
    End Sub
End Class
