' Stands in for the commercial Telerik.Web.UI library: script and AJAX managers, panels and pages.
' AJAX partial updates become ordinary postbacks, so the managers render nothing.

Public Class RadScriptManager
    Inherits Control

    Public Property AsyncPostBackTimeout As Integer
End Class

Public Class RadAjaxManager
    Inherits Control
    Implements IAttributeAccessor

    Private ReadOnly attributes As New Dictionary(Of String, String)

    Public Function GetAttribute(key As String) As String Implements IAttributeAccessor.GetAttribute
        Dim value As String = Nothing
        attributes.TryGetValue(key, value)
        Return value
    End Function

    Public Sub SetAttribute(key As String, value As String) Implements IAttributeAccessor.SetAttribute
        attributes(key) = value
    End Sub
End Class

Public Class RadAjaxPanel
    Inherits Panel
End Class

Public Class RadPageView
    Inherits Panel
End Class

Public Class RadMultiPage
    Inherits Panel

    Public Property SelectedIndex As Integer

    ' Shows only the selected page view; the markup between page views is rendered as it is.
    Protected Overrides Sub RenderChildren(writer As HtmlTextWriter)
        Dim index As Integer = 0
        For Each child As Control In Controls
            If TypeOf child Is RadPageView Then
                If index = SelectedIndex Then child.RenderControl(writer)
                index += 1
            Else
                child.RenderControl(writer)
            End If
        Next
    End Sub
End Class
