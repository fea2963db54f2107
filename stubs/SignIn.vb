' Sign-in stand-in: the hospital system's sign-in is not part of this project. This handler
' (/SignIn.ashx?HoCode=..&UserCode=..&UserName=..) only puts the three values into the session and
' opens the Diet Approval page; no password and no user table of its own. Rights still come from
' MenuBLL and the database.
Imports System.Web
Imports System.Web.SessionState

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        For Each key As String In New String() {"HoCode", "UserCode", "UserName"}
            context.Session(key) = context.Request.QueryString(key)
        Next
        context.Response.Redirect("/Dietary/DietApproval.aspx")
    End Sub
End Class
