Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports Npgsql
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A browser's session on the started site (scripts/test.sh sets SITE_URL): it signs in, opens the page,
''' posts the page's form back as the page's script does, and calls its page methods.</summary>
Public Class Site
    Public Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/LabResult/SampleReceiptReject.aspx"
    Private ReadOnly _client As HttpClient
    Public Html As String

    Public Sub New()
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(Url), .Timeout = TimeSpan.FromSeconds(10)}
    End Sub

    Public Shared Function SignedIn(Optional user As String = "LABUSER", Optional password As String = "lab123") As Site
        Dim site As New Site
        Assert.Equal(HttpStatusCode.Found, site.SignIn(user, password).StatusCode)
        site.Open()
        Return site
    End Function

    Public Function SignIn(user As String, password As String) As HttpResponseMessage
        Dim form As New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserName", user}, {"Password", password}})
        Return _client.PostAsync("/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(PagePath), form).Result
    End Function

    Public Function [Get](path As String) As HttpResponseMessage
        Return _client.GetAsync(path).Result
    End Function

    Public Function Open(Optional query As String = "") As String
        Dim response = [Get](PagePath & query)
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    ''' <summary>Posts the form as a browser does, with the fields given changed, as a postback of control target.</summary>
    Public Function PostBack(target As String, Optional changes As Dictionary(Of String, String) = Nothing) As String
        Dim fields = FormFields(Html)
        fields("__EVENTTARGET") = target
        fields("__EVENTARGUMENT") = ""
        If changes IsNot Nothing Then
            For Each change In changes
                If change.Value Is Nothing Then fields.Remove(change.Key) Else fields(change.Key) = change.Value
            Next
        End If
        Dim response = _client.PostAsync(PagePath, New FormUrlEncodedContent(fields)).Result
        Html = response.Content.ReadAsStringAsync().Result
        Assert.True(response.StatusCode = HttpStatusCode.OK, Regex.Replace(Html, "<[^>]*>", ""))
        Return Html
    End Function

    ''' <summary>Calls a page method as the page's script does and answers its "d".</summary>
    Public Function Method(name As String, body As String) As String
        Dim response = _client.PostAsync(PagePath & "/" & name, New StringContent(body, Encoding.UTF8, "application/json")).Result
        Dim text = response.Content.ReadAsStringAsync().Result
        Assert.True(response.IsSuccessStatusCode, text)
        Return Regex.Match(text, "^\{""d"":(?:""(.*)""|(.*))\}$").Groups(1).Value.Replace("\/", "/")
    End Function

    ''' <summary>The fields a browser posts: inputs with a name (ticked ones for check boxes and radios), selected options.</summary>
    Public Shared Function FormFields(html As String) As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(html, "<input\b[^>]*>")
            Dim a = Attributes(tag.Value)
            Dim type = If(a.ContainsKey("type"), a("type").ToLower(), "text")
            If Not a.ContainsKey("name") OrElse type = "button" OrElse type = "submit" Then Continue For
            If (type = "checkbox" OrElse type = "radio") AndAlso Not a.ContainsKey("checked") Then Continue For
            fields(a("name")) = If(a.ContainsKey("value"), a("value"), If(type = "checkbox", "on", ""))
        Next
        For Each sel As Match In Regex.Matches(html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            If sel.Value.Contains("<option") Then fields(Attributes(sel.Groups(1).Value)("name")) = Selected(sel.Value)
        Next
        For Each area As Match In Regex.Matches(html, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.Singleline)
            fields(Attributes(area.Groups(1).Value)("name")) = HttpUtility.HtmlDecode(area.Groups(2).Value)
        Next
        Return fields
    End Function

    ''' <summary>The value of a select's selected option, else of its first.</summary>
    Public Shared Function Selected(selectTag As String) As String
        Dim options = Regex.Matches(selectTag, "<option\b[^>]*>").Cast(Of Match)
        Dim chosen = If(options.FirstOrDefault(Function(o) o.Value.Contains("selected")), options.FirstOrDefault())
        Return If(chosen Is Nothing, "", Attributes(chosen.Value)("value"))
    End Function

    Public Shared Function Attributes(tag As String) As Dictionary(Of String, String)
        Dim a As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(tag, "([\w$:-]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+)))?")
            If Not a.ContainsKey(m.Groups(1).Value.ToLower()) Then a(m.Groups(1).Value.ToLower()) = HttpUtility.HtmlDecode(m.Groups(2).Value & m.Groups(3).Value & m.Groups(4).Value)
        Next
        Return a
    End Function

    ''' <summary>The worklist's rows: for each, its fields by the name that ends them (hidSmcSlno, ChkItems, ...).</summary>
    Public Function Rows(Optional repeater As String = "RptSampleData") As List(Of Dictionary(Of String, String))
        Dim list As New List(Of Dictionary(Of String, String))
        For Each row As Match In Regex.Matches(Html, "<tr>((?:(?!</tr>).)*?name=""" & repeater & "\$ctl\d+\$.*?)</tr>", RegexOptions.Singleline)
            Dim fields As New Dictionary(Of String, String)
            For Each tag As Match In Regex.Matches(row.Groups(1).Value, "<input\b[^>]*>|<select\b.*?</select>", RegexOptions.Singleline)
                Dim a = Attributes(Regex.Match(tag.Value, "<[^>]*>").Value)
                If a.ContainsKey("name") Then
                    Dim key = a("name").Substring(a("name").LastIndexOf("$") + 1)
                    fields(key) = If(tag.Value.StartsWith("<select"), Selected(tag.Value), If(a.ContainsKey("value"), a("value"), ""))
                    fields(key & ".name") = a("name")
                    If a.ContainsKey("data-lastno") Then fields("data-lastno") = a("data-lastno")
                    If a.ContainsKey("disabled") Then fields(key & ".disabled") = "Y"
                End If
            Next
            fields("text") = Regex.Replace(row.Groups(1).Value, "<[^>]*>|\s+", " ")
            list.Add(fields)
        Next
        Return list
    End Function

    ''' <summary>Runs a test with an appSettings value of the site's web.config changed: the site restarts with it, and again after.</summary>
    Public Shared Sub WithSetting(key As String, value As String, test As Action)
        Dim path = Environment.GetEnvironmentVariable("WEB_CONFIG")
        Dim original = IO.File.ReadAllText(path)
        Rewrite(path, Regex.Replace(original, "(key=""" & key & """ value="")[^""]*", "${1}" & value))
        Try
            test()
        Finally
            Rewrite(path, original)
        End Try
    End Sub

    ''' <summary>Writes the web.config and waits until a session of the application before is gone.</summary>
    Private Shared Sub Rewrite(path As String, text As String)
        Dim before = SignedIn()
        IO.File.WriteAllText(path, text)
        For i = 1 To 150
            Try
                If before.Get(PagePath).StatusCode = HttpStatusCode.Found Then Return
            Catch ex As AggregateException
                ' a request that reached the application being unloaded gets no answer
            End Try
            Threading.Thread.Sleep(200)
        Next
        Assert.Fail("The site did not restart with the new web.config")
    End Sub

    Public Function RowsOf(sampleNo As String) As List(Of Dictionary(Of String, String))
        Return Rows().Where(Function(r) r("hidSmcSlno") = sampleNo).ToList()
    End Function

    ''' <summary>The form changes that tick the worklist rows of these samples.</summary>
    Public Function Tick(ParamArray sampleNos() As String) As Dictionary(Of String, String)
        Return Rows().Where(Function(r) sampleNos.Contains(r("hidSmcSlno"))).ToDictionary(Function(r) r("ChkItems.name"), Function(r) "on")
    End Function
End Class

''' <summary>The test's own data in the site's database: samples are collected by a screen outside this repository.</summary>
Public Module Data
    Public ReadOnly Connection As String = If(Environment.GetEnvironmentVariable("DB_CONNECTION"), "Host=127.0.0.1;Database=labresult;Username=labresult;Password=labresult")
    Private _next As Integer = CInt(Date.Now.TimeOfDay.TotalSeconds) Mod 40000 * 2

    Public Function Sql(text As String, ParamArray values() As Object) As Object
        Using conn As New NpgsqlConnection(Connection)
            conn.Open()
            Using cmd As New NpgsqlCommand(text, conn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Function Unique() As Integer
        _next += 1
        Return _next
    End Function

    ''' <summary>A patient (number P and 7 digits) and a bill for it; answers the bill's serial number, its bill number is "0" and the serial.</summary>
    Public Function NewBill(patientName As String, Optional ipop As String = "O", Optional ByRef patientNo As String = Nothing) As String
        Dim n = Unique()
        patientNo = "P" & n.ToString("0000000")
        Sql("INSERT INTO patient VALUES (@p0, 'Mr', @p1, 'M', 40, 0, 0, @p2)", patientNo, patientName, "SV" & n)
        Sql("INSERT INTO bill VALUES (@p0, @p1, now(), @p2, @p3, 'C', 'Dr. Rao')", n.ToString(), n.ToString("000000"), patientNo, ipop)
        Return n.ToString()
    End Function

    ''' <summary>A test of a bill line collected as a sample, now or at the time given.</summary>
    Public Function AddSample(bill As String, line As Integer, main As String, test As String, Optional sampleNo As String = Nothing, Optional collected As Date? = Nothing) As String
        sampleNo = If(sampleNo, "S" & Unique())
        Sql("INSERT INTO samplecollection (bmc_slno, bmc_cnt, pd_code, smc_tscpdcode, tsc_frmhcode, tsc_lbcode, smc_slno, smc_date) VALUES (@p0, @p1, @p2, @p3, 'H01', 'L01', @p4, @p5)",
            bill, line, main, test, sampleNo, If(collected, Date.Now))
        Return sampleNo
    End Function

    Public Function Json(ParamArray rows() As Dictionary(Of String, String)) As String
        Return Body("Data", rows)
    End Function

    ''' <summary>A page method's body: the rows as the list parameter named.</summary>
    Public Function Body(parameter As String, ParamArray rows() As Dictionary(Of String, String)) As String
        Return "{""" & parameter & """:[" & String.Join(",", rows.Select(Function(r) "{" & String.Join(",", r.Select(Function(f) """" & f.Key & """:""" & f.Value & """")) & "}")) & "]}"
    End Function
End Module
