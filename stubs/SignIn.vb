Imports System.Web
Imports System.Web.SessionState

''' <summary>
''' Stand-in for the hospital system's sign-in, mapped to ~/Login.aspx in web.config. It takes a
''' user code and a hospital code (no password), puts them in the session as UserCode and HoCode,
''' and goes on to the Doctor Leave page.
''' </summary>
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim user As String = context.Request.Form("UserCode")
        Dim hospital As String = context.Request.Form("HoCode")
        If context.Request.HttpMethod = "POST" AndAlso user <> "" AndAlso hospital <> "" Then
            context.Session("UserCode") = user
            context.Session("HoCode") = hospital
            context.Response.Redirect("~/OP/DoctorLeave.aspx", False)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
            "<label>User code <input name=""UserCode"" id=""UserCode"" /></label> " &
            "<label>Hospital code <input name=""HoCode"" id=""HoCode"" /></label> " &
            "<input type=""submit"" id=""btnSignIn"" value=""Sign in"" /></form></body></html>")
    End Sub

End Class
