Imports Xunit

''' <summary>Accepting samples: work numbers, the authorization and the user's right.</summary>
Public Class AcceptTests
    ''' <summary>The row as Authorization() in the page's script sends it to UpdateAccept.</summary>
    Private Shared Function AcceptRow(row As Dictionary(Of String, String), Optional user As String = Nothing, Optional password As String = Nothing) As Dictionary(Of String, String)
        ' Maps the row's inputs to the keys UpdateAccept reads. The work number comes from
        ' txtworkno and the group from selWorkGroup.
        Dim data As New Dictionary(Of String, String) From {
            {"BmcSlno", row("hidbmc_slno")}, {"Bmccnt", row("hidbmccount")}, {"LastNo", row("data-lastno")}, {"Pdcode", row("hidMainpdcode")},
            {"Pdsubcode", row("hidsubpdcode")}, {"SmcSlno", row("hidSmcSlno")}, {"WorkGroupCode", row("selWorkGroup")}, {"WorkListNo", row("txtworkno")}}
        ' Credentials are added only for the authorization case.
        If user IsNot Nothing Then
            data("UserName") = user
            data("Password") = password
        End If
        Return data
    End Function

    Private Shared Function Accepted(sampleNo As String) As String
        ' string_agg joins the flag of every row with this sample number, so two unaccepted tests
        ' give "NN".
        Return Sql("SELECT string_agg(smc_accepted, '') FROM samplecollection WHERE smc_slno = @p0", sampleNo)
    End Function

    <Fact>
    Public Sub GeneratedWorkNumbersAreAcceptedAndMoveTheGroupsLastNumber()
        Dim bill = NewBill("ACCEPT TWO")
        Dim first = AddSample(bill, 1, "GLU", "GLU"), second = AddSample(bill, 2, "LFT", "SGOT")
        Dim lastNo As Integer = Sql("SELECT wgn_lastno FROM workgroup WHERE wg_code = 'WBIO'")
        Dim browser = Site.SignedIn()
        browser.PostBack("btGenerate", browser.Tick(first, second))
        Dim rows = browser.RowsOf(first).Concat(browser.RowsOf(second)).ToList()
        Assert.Equal({"B" & lastNo + 1, "B" & lastNo + 2}, rows.Select(Function(r) r("txtworkno")))
        browser.PostBack("btSave", browser.Tick(first, second))
        Assert.Contains("Authorization();", browser.Html)

        Assert.Equal("Success", browser.Method("UpdateAccept", Json(rows.Select(Function(r) AcceptRow(r)).ToArray())))
        browser.Open()
        Assert.Empty(browser.RowsOf(first))
        browser.PostBack("btnsearch", New Dictionary(Of String, String) From {{"chkAcceptedSamples", "on"}})
        Assert.Equal("B" & lastNo + 1, browser.RowsOf(first)(0)("txtworkno"))
        Assert.Equal("B" & lastNo + 2, browser.RowsOf(second)(0)("txtworkno"))
        Assert.Equal(lastNo + 2, Sql("SELECT wgn_lastno FROM workgroup WHERE wg_code = 'WBIO'"))
    End Sub

    <Fact>
    Public Sub EachSampleTakesTheNextWorkNumberAndItsTestsShareIt()
        Dim bill = NewBill("WORK NUMBERS")
        Dim first = AddSample(bill, 1, "LFT", "SGOT")
        ' Passing first adds a second test under the same sample number, so both of its rows
        ' expect last+1.
        AddSample(bill, 1, "LFT", "SGPT", first)
        Dim second = AddSample(bill, 2, "GLU", "GLU"), third = AddSample(bill, 3, "LFT", "SGOT")
        Dim lastNo As Integer = Sql("SELECT wgn_lastno FROM workgroup WHERE wg_code = 'WBIO'")
        Dim browser = Site.SignedIn()
        browser.PostBack("btGenerate", browser.Tick(first, second, third))
        Assert.Equal({lastNo + 1, lastNo + 1, lastNo + 2, lastNo + 3}.Select(Function(n) "B" & n),
                     {first, second, third}.SelectMany(Function(s) browser.RowsOf(s)).Select(Function(r) r("txtworkno")))
    End Sub

    <Fact>
    Public Sub PendingSampleWithoutWorkGroupCannotBeTicked()
        Dim code = "X" & Unique()
        ' A test in no work group has no bench, so its tick box is rendered disabled.
        Sql("INSERT INTO procedure VALUES (@p0, 'No Bench Test', @p0, 'BIO', 'SR', NULL)", code)
        Dim sample = AddSample(NewBill("NO BENCH"), 1, code, code)
        Assert.Equal("Y", Site.SignedIn().RowsOf(sample)(0)("ChkItems.disabled"))
    End Sub

    <Fact>
    Public Sub WrongPasswordOrMissingRightAcceptsNothing()
        Dim sample = AddSample(NewBill("ACCEPT REFUSED"), 1, "CBC", "HB")
        Dim browser = Site.SignedIn()
        Dim row = AcceptRow(browser.RowsOf(sample)(0), "LABUSER", "wrong")
        ' Authorization is switched on only for this assertion and reset in Finally, so other
        ' tests run without it.
        Sql("UPDATE multihospital SET mhc_sampleacceptauth = 'Y' WHERE mh_code = 'H01'")
        Try
            Assert.Equal("Invalid user name or password", browser.Method("UpdateAccept", Json(row)))
        Finally
            Sql("UPDATE multihospital SET mhc_sampleacceptauth = 'N' WHERE mh_code = 'H01'")
        End Try
        Dim user = "U" & Unique()
        ' The new user has no cmenu_rights rows, so the right check refuses the accept. The sample
        ' stays "N".
        Sql("INSERT INTO users VALUES (@p0, @p0, 'pw', 'Y', 'H01', 'L01', 'L01')", user)
        Assert.Equal("You have no Right", Site.SignedIn(user, "pw").Method("UpdateAccept", Json(row)))
        Assert.Equal("N", Accepted(sample))
    End Sub
End Class
