Imports Npgsql

Namespace Passwordstate
    ''' <summary>
    ''' Holds no state; each method opens and disposes its own connection from the Database
    ''' connection string.
    ''' </summary>
    Public Class SecurityGroup

        ' Each local security group whose name contains SecurityGroupName (case-insensitive); UserID holds
        ' the user's ID where the user is a member of the group, and DBNull where not.
        Public Shared Function QueryLocalSecurityGroupsForUser(ByVal UserId As String, ByVal SecurityGroupName As String) As DataTable
            Dim DT As New DataTable
            Using Connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                Connection.Open()
                ' The quoted aliases keep the mixed-case column names, as PostgreSQL folds
                ' unquoted names to lower case. The user filter sits in the ON clause, not WHERE,
                ' so groups the user is not in still appear. strpos on both lowered strings
                ' matches any substring and takes % and _ literally, and an empty search gives
                ' position 1, so every group is listed.
                Using Command As New NpgsqlCommand("SELECT g.SecurityGroupID AS ""SecurityGroupID"", g.SecurityGroupName AS ""SecurityGroupName"", g.Description AS ""Description"", m.UserID AS ""UserID"" " &
                                                   "FROM SecurityGroups g LEFT JOIN SecurityGroupMembers m ON m.SecurityGroupID = g.SecurityGroupID AND m.UserID = @UserID " &
                                                   "WHERE strpos(lower(g.SecurityGroupName), lower(@SecurityGroupName)) > 0 ORDER BY g.SecurityGroupName", Connection)
                    Command.Parameters.AddWithValue("UserID", UserId)
                    Command.Parameters.AddWithValue("SecurityGroupName", SecurityGroupName)
                    Using Reader As NpgsqlDataReader = Command.ExecuteReader()
                        ' Load reads all rows before the reader and connection are disposed, so
                        ' the returned table needs no open connection.
                        DT.Load(Reader)
                    End Using
                End Using
            End Using
            Return DT
        End Function

        ' Makes the user a member of the group; a membership saved twice is kept once.
        Public Shared Sub AddUserToSecurityGroup(ByVal SecurityGroupID As Integer, ByVal SecurityGroupName As String, ByVal UserFullName As String, ByVal UserID As String)
            Using Connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                Connection.Open()
                ' With no conflict target, any unique-constraint clash makes the insert add
                ' nothing and raise no error.
                Using Command As New NpgsqlCommand("INSERT INTO SecurityGroupMembers (SecurityGroupID, UserID, UserFullName) VALUES (@SecurityGroupID, @UserID, @UserFullName) ON CONFLICT DO NOTHING", Connection)
                    Command.Parameters.AddWithValue("SecurityGroupID", SecurityGroupID)
                    Command.Parameters.AddWithValue("UserID", UserID)
                    Command.Parameters.AddWithValue("UserFullName", UserFullName)
                    Command.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class
End Namespace
