Imports System.Web
Imports System.Web.SessionState
Imports Cylaza.Sysatro.CAS.Core

''' <summary>Sign-in stand-in: the product's own login page is not in this repository. GenFunction.CheckSession sends
''' the browser here (~/Login.aspx, mapped in web.config); a name and password that UserProfileBLL.ValidateUser accepts
''' fill the session keys the page reads and go back to ReturnUrl; otherwise the form shows ValidateUser's message.</summary>
Public Class SignInPage
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim message = ""
        Dim returnUrl = If(context.Request("ReturnUrl"), "~/LabResult/SampleReceiptReject.aspx")
        If context.Request.HttpMethod = "POST" Then
            Try
                Dim userCode = New UserProfileBLL().ValidateUser(context.Request.Form("UserName"), context.Request.Form("Password"), True)
                Dim user = Db.Table("SELECT usc_name, us_hocode, us_lbcode, us_outletcode FROM users WHERE us_code = @p0", userCode).Rows(0)
                context.Session("UserCode") = userCode
                context.Session("UserName") = user("usc_name")
                context.Session("HoCode") = user("us_hocode")
                context.Session("LbCode") = user("us_lbcode")
                context.Session("OutletCode") = user("us_outletcode")
                context.Response.Redirect(returnUrl, False)
                Return
            Catch ex As ApplicationException
                message = ex.Message
            End Try
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
            "<h3>Lab sign-in</h3><p id=""message"" style=""color:red"">" & HttpUtility.HtmlEncode(message) & "</p>" &
            "<p>User name <input name=""UserName"" autofocus /></p><p>Password <input name=""Password"" type=""password"" /></p>" &
            "<p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
    End Sub
End Class
