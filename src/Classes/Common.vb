Imports System.Web

Namespace Passwordstate
    Public Class Common

        ' Sends the browser to sign in when no user is signed in, with path as the address to come back to.
        Public Shared Sub QuerySessionStatus(ByVal path As String)
            If HttpContext.Current.Session("UserID") Is Nothing Then
                HttpContext.Current.Response.Redirect("/signin.aspx?ReturnUrl=" & HttpUtility.UrlEncode(path), True)
            End If
        End Sub

        ' The styling the page puts into its head.
        Public Shared Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">body { font-family: Arial, sans-serif; font-size: 12px; }</style>"
        End Function

    End Class
End Namespace
