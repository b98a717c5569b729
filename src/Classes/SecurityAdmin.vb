Imports System.Web
Imports Npgsql

Namespace Passwordstate
    ''' <summary>
    ''' Holds no state; the check opens its own connection from the Database connection string and
    ''' disposes it on return.
    ''' </summary>
    Public Class SecurityAdmin

        ' Whether the signed-in user holds the given security administrator role.
        Public Shared Function QueryIfSecurityAdminRole(ByVal Role As String) As Boolean
            Using Connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                Connection.Open()
                Using Command As New NpgsqlCommand("SELECT COUNT(*) FROM SecurityAdminRoles WHERE UserID = @UserID AND RoleName = @RoleName", Connection)
                    Command.Parameters.AddWithValue("UserID", CStr(HttpContext.Current.Session("UserID")))
                    Command.Parameters.AddWithValue("RoleName", Role)
                    ' PostgreSQL returns COUNT(*) as bigint, hence CLng; one or more rows for this
                    ' user and role give True, none gives False.
                    Return CLng(Command.ExecuteScalar()) > 0
                End Using
            End Using
        End Function

    End Class
End Namespace
