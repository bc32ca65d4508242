Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction
        Private Shared _scriptNo As Integer

        ''' <summary>Sends a request without a signed-in user to the sign-in page, which brings it back here.</summary>
        Public Sub CheckSession()
            Dim context = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" + HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>A date, or a date as text, in the given format.</summary>
        Public Function GetDateString(ByVal Value As Object, ByVal Format As String) As String
            If TypeOf Value Is Date Then Return CDate(Value).ToString(Format, CultureInfo.InvariantCulture)
            Dim parsed As Date
            If Date.TryParse(CStr(Value), parsed) Then Return parsed.ToString(Format, CultureInfo.InvariantCulture)
            Return ""
        End Function

        ''' <summary>Reads text in the given format into Result; False when it is no such date.</summary>
        Public Function ConvertToDate(ByVal Value As String, ByRef Result As Date, ByVal Format As String) As Boolean
            Return Date.TryParseExact(Value, Format, CultureInfo.InvariantCulture, DateTimeStyles.None, Result)
        End Function

        ''' <summary>Runs script in the browser when the page, or the UpdatePanel's partial postback, has loaded.</summary>
        Public Sub RunScript(ByVal Page As Page, ByVal Script As String, ByVal Flag As Boolean)
            ScriptManager.RegisterStartupScript(Page, Page.GetType(), "Script" & Threading.Interlocked.Increment(_scriptNo), Script, True)
        End Sub

        Public Sub AddToLogFile(ByVal Message As String, ByVal Ex As Exception, ByVal Source As String, ByVal Detail As String)
            Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "Error.log"), Date.Now.ToString("yyyy-MM-dd HH:mm:ss ") & Message & " " & Source & " " & Detail & Environment.NewLine & If(Ex Is Nothing, "", Ex.ToString() & Environment.NewLine))
        End Sub

        Public Function GetClientIPAddress() As String
            Return HttpContext.Current.Request.UserHostAddress
        End Function
    End Class

    Public Class AssemblyInfo
        Public Shared Function GetVersionNumber() As String
            Return GetType(AssemblyInfo).Assembly.GetName().Version.ToString()
        End Function
    End Class
End Namespace
