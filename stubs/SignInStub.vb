' STAND-IN: the product's sign-in belongs to another program. This plain handler, served at
' ~/Login.aspx where GenFunction.CheckSession sends the browser, takes a UserCode and an HoCode,
' keeps them in the session and sends the browser on to the Rate Editing page. It checks no
' password.
Imports System.Web
Imports System.Web.SessionState

Public Class SignInStub
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userCode As String = context.Request("UserCode")
        If String.IsNullOrEmpty(userCode) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<html><head><title>Sign in</title></head><body><form method=""post"">" &
                                   "User code <input name=""UserCode"" /> HO code <input name=""HoCode"" /> " &
                                   "<input type=""submit"" value=""Sign in"" /></form></body></html>")
            Return
        End If
        context.Session("UserCode") = userCode
        context.Session("HoCode") = context.Request("HoCode")
        context.Response.Redirect("~/Indent/OutletTaxRateEditing.aspx", False)
    End Sub
End Class
