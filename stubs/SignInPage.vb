' STAND-IN for the hospital system's sign-in page, which is not part of this project.
' It checks no password: it puts the user, hospital and store that the form names into the session
' (UserCode, HoCode, StoreCounter), then returns to the page that sent the user here (ReturnUrl).
Imports System.Web
Imports System.Web.SessionState

Public Class StubSignInPage
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "")
        If Not returnUrl.StartsWith("/") Then returnUrl = "/PharmacyStore/PharmacyStoreStockVerification.aspx"
        If context.Request.HttpMethod = "POST" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Session("StoreCounter") = context.Request.Form("StoreCounter")
            context.Response.Redirect(returnUrl, False)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title><link rel=""icon"" href=""data:,"" /></head><body>" &
            "<h3>Sign in (stand-in: no password is checked)</h3><form method=""post"" action=""?ReturnUrl=" & HttpUtility.UrlEncode(returnUrl) & """>" &
            "<p>User <input name=""UserCode"" value=""ADMIN"" /></p><p>Hospital <input name=""HoCode"" value=""H01"" /></p>" &
            "<p>Store <input name=""StoreCounter"" value=""S01"" /></p><p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
    End Sub

End Class
