' A stand-in for the full application's sign-in and its users list: it checks no password. It copies
' the signed-in user (UserID) and the user being edited (ForUserID, ForFirstName, ForSurname) from its
' query string into the session, then goes back to ReturnUrl, else to the page.
Imports System.Web
Imports System.Web.SessionState

Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        For Each key As String In New String() {"UserID", "ForUserID", "ForFirstName", "ForSurname"}
            context.Session(key) = context.Request.QueryString(key)
        Next
        context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "/admin/users/addlocalgroups.aspx"), False)
    End Sub
End Class
