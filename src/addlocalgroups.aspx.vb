' Lets a security admin choose local security groups to add a user to, where the user's ID and
' name come from the session keys ForUserID, ForFirstName and ForSurname. The first load checks
' the session and the admin role, then fills the left list box with groups for that user, and the
' search button refills it using typed text. Grant and Revoke move entries between the two list
' boxes. Save sends every entry in the right box to SecurityGroup.AddUserToSecurityGroup and then
' returns to default.aspx.
Imports Passwordstate
Imports Telerik.Web.UI

Partial Class admin_users_addlocalgroups
    Inherits System.Web.UI.Page

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return DirectCast(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return DirectCast(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Setup runs only on the first request, so clicks on Grant, Revoke and Save do not refill
        ' or reset the list boxes.
        If Not Page.IsPostBack Then
            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)
            litHead.Text = System.Environment.NewLine + Common.ReturnCSSStyling()

            SearchTextBox.Focus()

            If Not SecurityAdmin.QueryIfSecurityAdminRole("PS User Accounts") Then
                ' Passing True ends the response here, so a user without the role never reaches
                ' the group query below.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            QueryLocalSecurityGroups(Session("ForUserID"), "")

            ' The whole sentence is HTML-encoded because it includes the session name and ID
            ' values.
            DescriptionLabel.Text = System.Web.HttpUtility.HtmlEncode("Please select which Local Security Groups below you would like to add the user " & Session("ForFirstName") & " " & Session("ForSurname") & " (" & Session("ForUserID") & ") to.")

        End If

    End Sub

    Protected Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Response.Redirect("default.aspx")
    End Sub

    Sub QueryLocalSecurityGroups(ByVal UserId As String, ByVal SecurityGroupName As String)

        Dim SearchResultsListItem As RadListBoxItem
        Dim DT As DataTable
        ' Clearing first means each search replaces the list instead of appending to it.
        SearchResultsListBox.Items.Clear()

        DT = SecurityGroup.QueryLocalSecurityGroupsForUser(UserId, SecurityGroupName)

        If DT.Rows.Count = 0 Then
            ' Does nothing really, at this time
        Else
            For Each dr As DataRow In DT.Rows
                ' The group name is the item text and the SecurityGroupID is the item value, which
                ' SaveButton_Click later passes on.
                SearchResultsListItem = New Telerik.Web.UI.RadListBoxItem(dr("SecurityGroupName").ToString, dr("SecurityGroupID").ToString)
                SearchResultsListItem.ImageUrl = "~/images/securitygroupslocal_12x12.png"
                SearchResultsListItem.ToolTip = dr("Description").ToString

                ' Rows with a non-empty UserID are skipped, so only rows whose UserID is blank are
                ' offered.
                If dr("UserID").ToString = "" Then SearchResultsListBox.Items.Add(SearchResultsListItem)
            Next
        End If

        DT.Dispose()
    End Sub

    Protected Sub GrantButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrantButton.Click

        For i As Integer = SearchResultsListBox.Items.Count - 1 To 0 Step -1
            If SearchResultsListBox.Items(i).Selected = True Then
                AddSecurityGroupListBox.Items.Add(SearchResultsListBox.SelectedItem)
            End If
        Next
        SearchResultsListBox.SortItems()
        SearchResultsListBox.ClearSelection()
    End Sub

    Protected Sub RevokeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevokeButton.Click

        For i As Integer = AddSecurityGroupListBox.Items.Count - 1 To 0 Step -1
            If AddSecurityGroupListBox.Items(i).Selected = True Then
                SearchResultsListBox.Items.Add(AddSecurityGroupListBox.SelectedItem)
            End If
        Next
        SearchResultsListBox.SortItems()
        SearchResultsListBox.ClearSelection()
    End Sub

    Protected Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        For i As Integer = AddSecurityGroupListBox.Items.Count - 1 To 0 Step -1
            ' One call is made per entry in the right box; if that box is empty, the page just
            ' redirects.
            SecurityGroup.AddUserToSecurityGroup(AddSecurityGroupListBox.Items(i).Value, AddSecurityGroupListBox.Items(i).Text, Session("ForFirstName") & " " & Session("ForSurname"), Session("ForUserID"))
        Next

        Response.Redirect("default.aspx")
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles SearchButton.Click

        ' The typed text becomes the group-name filter for the same per-user query.
        QueryLocalSecurityGroups(Session("ForUserID"), SearchTextBox.Text)

    End Sub


End Class
