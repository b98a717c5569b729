' Stands in for the commercial Telerik.Web.UI library: a list box whose items keep across postbacks
' in view state. Each item is a check box, so several can be selected and posted back.

Public Enum ListBoxSelectionMode
    Multiple
End Enum

Public Enum RadListBoxSort
    None
    Ascending
End Enum

Public Class RadListBoxItem
    Public Property Text As String
    Public Property Value As String
    Public Property ImageUrl As String
    Public Property ToolTip As String
    Public Property Selected As Boolean
    Friend Property Owner As RadListBoxItemCollection

    Public Sub New(text As String, value As String)
        Me.Text = text
        Me.Value = value
    End Sub
End Class

' Adding an item that belongs to another list moves it, as a control added to another parent does.
Public Class RadListBoxItemCollection
    Inherits System.Collections.ObjectModel.Collection(Of RadListBoxItem)

    Protected Overrides Sub InsertItem(index As Integer, item As RadListBoxItem)
        If item.Owner IsNot Nothing Then item.Owner.Remove(item)
        item.Owner = Me
        MyBase.InsertItem(Math.Min(index, Count), item)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Me(index).Owner = Nothing
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        For Each item As RadListBoxItem In Me
            item.Owner = Nothing
        Next
        MyBase.ClearItems()
    End Sub
End Class

Public Class RadListBox
    Inherits WebControl
    Implements IPostBackDataHandler

    Public Property Skin As String
    Public Property SelectionMode As ListBoxSelectionMode
    Public Property Sort As RadListBoxSort
    Public ReadOnly Property Items As New RadListBoxItemCollection

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Div)
        CssClass = "listBox"
    End Sub

    Public ReadOnly Property SelectedItem As RadListBoxItem
        Get
            Return Items.FirstOrDefault(Function(item) item.Selected)
        End Get
    End Property

    Public Sub ClearSelection()
        For Each item As RadListBoxItem In Items
            item.Selected = False
        Next
    End Sub

    Public Sub SortItems()
        If Sort <> RadListBoxSort.Ascending Then Return
        Dim sorted As List(Of RadListBoxItem) = Items.OrderBy(Function(item) item.Text, StringComparer.CurrentCultureIgnoreCase).ToList()
        Items.Clear()
        sorted.ForEach(AddressOf Items.Add)
    End Sub

    Protected Overrides Function SaveViewState() As Object
        Dim state As New ArrayList
        For Each item As RadListBoxItem In Items
            state.Add(New String() {item.Text, item.Value, item.ImageUrl, item.ToolTip})
        Next
        Return New Pair(MyBase.SaveViewState(), state)
    End Function

    Protected Overrides Sub LoadViewState(savedState As Object)
        Dim state As Pair = DirectCast(savedState, Pair)
        MyBase.LoadViewState(state.First)
        Items.Clear()
        For Each fields As String() In DirectCast(state.Second, ArrayList)
            Items.Add(New RadListBoxItem(fields(0), fields(1)) With {.ImageUrl = fields(2), .ToolTip = fields(3)})
        Next
    End Sub

    ' The posted values are the indexes of the checked items.
    Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        ' Checking a box sets Selected here; Telerik's list box keeps check boxes in a separate
        ' Checked state and selects items by clicking them.
        Dim checked As String() = If(postCollection.GetValues(postDataKey), New String() {})
        For i As Integer = 0 To Items.Count - 1
            Items(i).Selected = checked.Contains(i.ToString())
        Next
        Return False
    End Function

    ''' <summary>
    ''' Empty here, so no change event is ever raised, unlike Telerik's list box, which offers a
    ''' SelectedIndexChanged server event.
    ''' </summary>
    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub

    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        Page.RegisterRequiresPostBack(Me)
    End Sub

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For i As Integer = 0 To Items.Count - 1
            Dim item As RadListBoxItem = Items(i)
            If Not String.IsNullOrEmpty(item.ToolTip) Then writer.AddAttribute(HtmlTextWriterAttribute.Title, item.ToolTip)
            writer.RenderBeginTag(HtmlTextWriterTag.Label)
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "checkbox")
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            writer.AddAttribute(HtmlTextWriterAttribute.Value, i.ToString())
            If item.Selected Then writer.AddAttribute(HtmlTextWriterAttribute.Checked, "checked")
            writer.RenderBeginTag(HtmlTextWriterTag.Input)
            writer.RenderEndTag()
            If Not String.IsNullOrEmpty(item.ImageUrl) Then
                writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveUrl(item.ImageUrl))
                writer.AddAttribute(HtmlTextWriterAttribute.Alt, "")
                writer.RenderBeginTag(HtmlTextWriterTag.Img)
                writer.RenderEndTag()
            End If
            writer.WriteEncodedText(item.Text)
            writer.RenderEndTag()
            writer.WriteBreak()
        Next
    End Sub
End Class
