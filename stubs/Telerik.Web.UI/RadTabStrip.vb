' Stands in for the commercial Telerik.Web.UI library: a tab strip that renders its tabs' text.

Public Enum TabStripOrientation
    HorizontalTop
End Enum

Public Class RadTab
    Inherits Control

    Public Property Text As String
End Class

Public Class RadTabCollection
    Inherits System.Collections.ObjectModel.Collection(Of RadTab)
End Class

Public Class RadTabStrip
    Inherits WebControl

    Public Property Orientation As TabStripOrientation
    Public Property SelectedIndex As Integer
    ''' <summary>
    ''' Ignored here: tabs render as unclickable spans, whereas clicking a Telerik tab switches the
    ''' linked multipage's view.
    ''' </summary>
    Public Property MultiPageID As String
    Public Property Skin As String
    Public Property CausesValidation As Boolean
    Public ReadOnly Property Tabs As New RadTabCollection

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Div)
        CssClass = "tabStrip"
    End Sub

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For i As Integer = 0 To Tabs.Count - 1
            writer.AddAttribute(HtmlTextWriterAttribute.Class, If(i = SelectedIndex, "tab selectedTab", "tab"))
            writer.RenderBeginTag(HtmlTextWriterTag.Span)
            writer.WriteEncodedText(Tabs(i).Text)
            writer.RenderEndTag()
        Next
    End Sub
End Class
