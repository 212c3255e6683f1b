' Stand-in for the larger program's sign-in, which is not part of this repository.
' It signs nobody in for real: it puts the values given on its URL (UserCode, UserName, HoCode,
' IndentOutletCode, IndentOutletName, PHCode, PHOUTLET) into the session and goes on to the page.
Imports System.Web

Public Class SignIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If Len(context.Request.QueryString("UserCode")) <= 0 Then
            context.Response.ContentType = "text/plain"
            context.Response.Write("Sign-in stand-in: open /SignIn.ashx?UserCode=..&UserName=..&HoCode=..&IndentOutletCode=..&IndentOutletName=..&PHCode=..&PHOUTLET=..")
            Return
        End If
        For Each key As String In New String() {"UserCode", "UserName", "HoCode", "IndentOutletCode", "IndentOutletName", "PHCode", "PHOUTLET"}
            context.Session(key) = context.Request.QueryString(key)
        Next
        context.Response.Redirect("/Indent/OutletRateEditing.aspx")
    End Sub

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

End Class
