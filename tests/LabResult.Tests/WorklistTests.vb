Imports System.Net
Imports Xunit

''' <summary>Opening the page: sign-in, today's pending samples, the filters and the rights-driven buttons.</summary>
Public Class WorklistTests
    <Fact>
    Public Sub SignedInUserSeesTodaysPendingSamplesWithFiltersAndButtons()
        Dim bill = NewBill("ANNA WORKLIST")
        Dim sample = AddSample(bill, 1, "LFT", "SGOT")
        Dim html = Site.SignedIn().Html
        ' Parses the signed-in page without a new request; Assert.Single returns the single row
        ' for the sample.
        Dim row = Assert.Single(New Site With {.Html = html}.RowsOf(sample))
        ' The bill number is shown padded to six digits.
        Assert.Contains(CInt(bill).ToString("000000"), row("text"))
        Assert.Contains("ANNA WORKLIST", row("text"))
        ' The search type defaults to BW.
        Assert.Contains("<option selected=""selected"" value=""BW""", html)
        Assert.Contains(">Main Hospital</option>", html)
        Assert.Contains("<li data-Nscode=BIO>", html)
        For Each button In {"btGenerate", "btSave", "btnReject"}
            Assert.Contains("id=""" & button & """", html)
        Next
    End Sub

    <Fact>
    Public Sub RequestWithoutSessionIsSentToSignIn()
        ' A new Site has no session cookie and does not follow redirects, so the 302 itself is
        ' seen.
        Dim response = New Site().Get(Site.PagePath)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Contains("/Login.aspx?ReturnUrl=", response.Headers.Location.ToString())
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedWithValidateUsersMessage()
        Dim browser As New Site
        Dim response = browser.SignIn("LABUSER", "wrong")
        ' A failed sign-in answers 200 with the message instead of redirecting, and the page still
        ' redirects afterwards.
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Contains("Invalid user name or password", response.Content.ReadAsStringAsync().Result)
        Assert.Equal(HttpStatusCode.Found, browser.Get(Site.PagePath).StatusCode)
    End Sub

    <Fact>
    Public Sub UserWithoutRightsSeesNoActionButtons()
        Dim user = "U" & Unique()
        ' A new user with a unique code, added only to users.
        Sql("INSERT INTO users VALUES (@p0, @p0, 'pw', 'Y', 'H01', 'L01', 'L01')", user)
        Dim html = Site.SignedIn(user, "pw").Html
        Assert.DoesNotContain("id=""btSave""", html)
        Assert.DoesNotContain("id=""btnReject""", html)
        Assert.DoesNotContain("id=""divAcceptedSamples""", html)
    End Sub
End Class
