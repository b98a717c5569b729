Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
''' <summary>
''' Builds the page's whole control tree in code. FrameworkInitialize calls BuildControlTree, which
''' adds the document literals, the head and the form to the page. Each builder creates one control,
''' assigns it to the matching inherited member, sets its properties and adds its children through
''' IParserAccessor in render order. Fixed HTML between controls travels as LiteralControl text, so
''' the page's tags are split across many builders and only balance when all of them run in the
''' order shown. Implementing IRequiresSessionState gives requests for this page read and write
''' access to session state.
''' </summary>
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class admin_users_addlocalgroups_aspx
    Inherits Global.admin_users_addlocalgroups
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Set by the first instance constructed in the AppDomain, so the dependency list is computed
    ''' only once and every later instance reuses it.
    ''' </summary>
    Private Shared initialized As Boolean
    ''' <summary>
    ''' Holds what GetWrappedFileDependencies returned for the markup file and its code file;
    ''' FrameworkInitialize passes it to AddWrappedFileDependencies on every instance.
    ''' </summary>
    Private Shared wrappedFileDependencies As Object
    ''' <summary>
    ''' Resolved once, when the class is first used. It stays Nothing when the Page Inspector
    ''' tracing assembly cannot be loaded, and then every SetPageInspectorTraceData call does
    ''' nothing.
    ''' </summary>
    Private Shared pageInspectorSetTraceDataMethod As MethodInfo = LoadPageInspectorHelper("SetTraceData")

    <DebuggerNonUserCode()>
    Public Sub New()
        ' Must match the page's location under the application root; the same path is entry 0 of
        ' the dependency list below.
        Me.AppRelativeVirtualPath = "~/admin/users/addlocalgroups.aspx"
        If Not initialized Then
            ' Two entries, index 0 for the markup file and index 1 for its code file.
            Dim dependencies(1) As String
            dependencies(0) = "~/admin/users/addlocalgroups.aspx"
            dependencies(1) = "~/admin/users/addlocalgroups.aspx.vb"
            wrappedFileDependencies = GetWrappedFileDependencies(dependencies)
            initialized = True
        End If
        ' ScriptTimeout is in seconds, so 30000000 lets a request run for about 347 days (30000000
        ' / 86400). It is assigned on every new instance, not only the first.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' Returning False means handlers such as Page_Load are not attached by naming convention, so
    ''' the page's event handlers must be hooked up with Handles clauses or AddHandler.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function BuildDocumentStartLiteral() As LiteralControl
        ' Opens the document with the doctype and the html element. The html tag is closed only by
        ' BuildDocumentEndLiteral, so both literals must be added to the page.
        Dim literal As New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
        ' Reports the new control to the inspector helper with a fixed argument array before
        ' returning, as most builders here do. The values matter only to the helper and have no
        ' effect when the helper is absent.
        SetPageInspectorTraceData(New Object() {literal, Nothing, 213, 68, True})
        Return literal
    End Function

    ''' <summary>
    ''' Looks the helper type up by its assembly-qualified name with throwOnError and ignoreCase
    ''' both False, so a missing assembly yields Nothing instead of an exception. GetMethod then
    ''' returns Nothing if no public method has that name.
    ''' </summary>
    Private Shared Function LoadPageInspectorHelper(helperName As String) As MethodInfo
        Dim helperType As Type = Type.GetType("Microsoft.VisualStudio.Web.PageInspector.Runtime.WebForms.TraceHelpers, Microsoft.VisualStudio.Web.PageInspector.Tracing, Version=15.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", False, False)
        If helperType IsNot Nothing Then
            Return helperType.GetMethod(helperName)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Every trace call goes through this guard. When the method was not found nothing happens.
    ''' Otherwise it is invoked as a shared method (Nothing target) with the builder's array as its
    ''' arguments, and any exception it throws surfaces wrapped in a TargetInvocationException.
    ''' </summary>
    Private Sub SetPageInspectorTraceData(parameters As Object())
        If pageInspectorSetTraceDataMethod IsNot Nothing Then
            pageInspectorSetTraceDataMethod.Invoke(Nothing, parameters)
        End If
    End Sub

    <DebuggerNonUserCode()>
    Private Function BuildStyleSheetLink() As HtmlLink
        Dim link As New HtmlLink()
        ' The ~/ prefix is resolved against the application root when the link renders, unlike the
        ' root-absolute script paths written as plain text in BuildScriptsLiteral.
        link.Href = "~/App_Themes/stylesheet-8000.css"
        ' rel and type are set through IAttributeAccessor as raw attributes, so they render
        ' exactly as given.
        CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
        SetPageInspectorTraceData(New Object() {link, Nothing, 317, 81, False})
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildScriptsLiteral() As LiteralControl
        ' The script tags are plain text, so their src values are sent as written; the page needs
        ' both files to be reachable under /App_JScript at the site root.
        Dim literal As New LiteralControl(vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/jquery-1.9.1.min.js""></script>" & vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/cs_library-8397.min.js""></script>" & vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 398, 171, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildTitle() As HtmlTitle
        ' An empty title element; it renders with no text unless a title is set later.
        Dim title As New HtmlTitle()
        SetPageInspectorTraceData(New Object() {title, Nothing, 569, 15, False})
        Return title
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildLitHead() As Literal
        Dim control As New Literal()
        ' Assigned to the inherited litHead member before the ID is set, so that member refers to
        ' the same instance that ends up inside the head.
        litHead = control
        control.ID = "litHead"
        SetPageInspectorTraceData(New Object() {control, Nothing, 586, 43, False})
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildHead1() As HtmlHead
        ' The head's children are added in the order stylesheet link, scripts, title, litHead, and
        ' they render in that order. Anything written into litHead therefore appears after the
        ' stylesheet and scripts.
        Dim head As New HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim link As HtmlLink = BuildStyleSheetLink()
        Dim scripts As LiteralControl
        Dim title As HtmlTitle
        Dim headLiteral As Literal
        Dim parser As IParserAccessor = head
        parser.AddParsedSubObject(link)
        scripts = BuildScriptsLiteral()
        parser.AddParsedSubObject(scripts)
        title = BuildTitle()
        parser.AddParsedSubObject(title)
        headLiteral = BuildLitHead()
        parser.AddParsedSubObject(headLiteral)
        SetPageInspectorTraceData(New Object() {head, Nothing, 281, 357, False})
        Return head
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildBodyStartLiteral() As LiteralControl
        ' Opens body; it is closed in BuildDocumentEndLiteral, after the form.
        Dim literal As New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 638, 14, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildFormStartLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 684, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRadScriptManager1() As Telerik.Web.UI.RadScriptManager
        Dim manager As New Telerik.Web.UI.RadScriptManager()
        RadScriptManager1 = manager
        manager.ID = "RadScriptManager1"
        ' AsyncPostBackTimeout is in seconds, so partial-page postbacks may run for up to one hour
        ' (3600 s). This manager is the first control added to the form, ahead of the AJAX
        ' controls that use it.
        manager.AsyncPostBackTimeout = 3600
        SetPageInspectorTraceData(New Object() {manager, Nothing, 690, 119, False})
        Return manager
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildScriptManagerSpacerLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "         ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 809, 11, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRadAjaxManager1() As Telerik.Web.UI.RadAjaxManager
        Dim manager As New Telerik.Web.UI.RadAjaxManager()
        RadAjaxManager1 = manager
        ' The stylesheet skin is applied before ID and other properties are set, so the values
        ' assigned here override anything the skin supplies. Every other builder here that applies
        ' a skin keeps the same order.
        manager.ApplyStyleSheetSkin(Me)
        manager.ID = "RadAjaxManager1"
        ' The timeout is passed through IAttributeAccessor as the string "3600", not through a
        ' typed property as in BuildRadScriptManager1.
        CType(manager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
        SetPageInspectorTraceData(New Object() {manager, Nothing, 820, 180, False})
        Return manager
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildOuterContainerLiteral() As LiteralControl
        ' Opens outerPageContainer; its closing div is in BuildFormEndLiteral.
        Dim literal As New LiteralControl(vbCrLf & "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 1000, 72, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildInnerContainerLiteral() As LiteralControl
        ' Opens three divs: innerPageContainer, paddingContainer and title. The title div is
        ' closed by BuildTitleTextLiteral and the other two by BuildMainPanelEndLiteral, so these
        ' literals must stay in MainPanel in this order.
        Dim literal As New LiteralControl(vbCrLf & "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf & "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf & "         <div class=""title"">")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 1172, 189, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildImage2() As System.Web.UI.WebControls.Image
        Dim image As New System.Web.UI.WebControls.Image()
        Image2 = image
        image.ApplyStyleSheetSkin(Me)
        image.ID = "Image2"
        ' An app-relative URL, resolved by the Image control when it renders.
        image.ImageUrl = "~/images/black-user-accounts-16.png"
        image.ImageAlign = ImageAlign.Baseline
        SetPageInspectorTraceData(New Object() {image, Nothing, 1361, 109, False})
        Return image
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildTitleTextLiteral() As LiteralControl
        ' The &nbsp; separates the icon from the heading text. The literal then closes the title
        ' div and draws a fixed 220-pixel divider line.
        Dim literal As New LiteralControl("&nbsp;Add User to Local Security Groups</div> " & vbCrLf & "    <div class=""line"" style=""width: 220px;""></div>  " & vbCrLf & vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 1470, 108, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildDescriptionLabel() As Label
        Dim label As New Label()
        ' Created without Text, so it renders as an empty span unless Text is assigned later in
        ' the page lifecycle.
        DescriptionLabel = label
        label.ApplyStyleSheetSkin(Me)
        label.ID = "DescriptionLabel"
        SetPageInspectorTraceData(New Object() {label, Nothing, 1578, 60, False})
        Return label
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildDescriptionSpacerLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    <br /><br />" & vbCrLf & "    " & vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 1638, 30, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildLocalGroupsTab() As Telerik.Web.UI.RadTab
        ' The strip's only tab. It has no PageViewID, so its link to RadPageView1 rests on both
        ' being at index 0.
        Dim tab As New Telerik.Web.UI.RadTab()
        tab.ApplyStyleSheetSkin(Me)
        tab.Text = "Local Security Groups"
        SetPageInspectorTraceData(New Object() {tab, Nothing, 1872, 62, False})
        Return tab
    End Function

    <DebuggerNonUserCode()>
    Private Sub BuildTabs(tabs As Telerik.Web.UI.RadTabCollection)
        ' Adding the tab to the strip's Tabs collection makes it index 0, which is the index that
        ' SelectedIndex in BuildRadTabStrip1 points to.
        Dim tab As Telerik.Web.UI.RadTab = BuildLocalGroupsTab()
        tabs.Add(tab)
    End Sub

    <DebuggerNonUserCode()>
    Private Function BuildRadTabStrip1() As Telerik.Web.UI.RadTabStrip
        Dim tabStrip As New Telerik.Web.UI.RadTabStrip()
        RadTabStrip1 = tabStrip
        tabStrip.ApplyStyleSheetSkin(Me)
        tabStrip.ID = "RadTabStrip1"
        tabStrip.Orientation = Telerik.Web.UI.TabStripOrientation.HorizontalTop
        ' 697 pixels wide, next to the multipage's 695 and the buttons table's 700.
        tabStrip.Width = New Unit(697, UnitType.Pixel)
        tabStrip.SelectedIndex = 0
        ' Must equal the ID set in BuildRadMultiPage1. With SelectedIndex 0 here and on the
        ' multipage, the single tab and its page view start out selected together.
        tabStrip.MultiPageID = "RadMultiPage1"
        tabStrip.Skin = "Metro"
        ' Switching tabs does not trigger page validation.
        tabStrip.CausesValidation = False
        BuildTabs(tabStrip.Tabs)
        SetPageInspectorTraceData(New Object() {tabStrip, Nothing, 1668, 307, False})
        Return tabStrip
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildTabStripSpacerLiteral() As LiteralControl
        ' Sends an HTML comment and a line break to the browser between the tab strip and the
        ' multipage.
        Dim literal As New LiteralControl(vbCrLf & "    <!-- no spaces between the tabstrip and multipage, in order to remove unnecessary whitespace -->" & vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 1975, 108, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildMultiPageStartLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbCrLf & "      " & vbCrLf & "        <!-- Beginning of Security Groups Tab -->" & vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 2190, 67, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildPageViewStartLiteral() As LiteralControl
        ' Opens the padding div and a set of nested tables that stay open across the filter row
        ' and both list columns. BuildPageViewEndLiteral closes them, so every control between
        ' these two literals must stay inside RadPageView1.
        Dim literal As New LiteralControl(vbCrLf & "    <div style=""padding: 15px;"">" & vbCrLf & "        You can also add this new user account to any number of Local Security Groups by selecting the appropriate groups below.<br /><br />" & vbCrLf & vbCrLf & "            <table cellpadding=""0"" cellspacing=""0"" style=""width: 100%; height: 100%;"">" & vbCrLf & "                <tr>" & vbCrLf & "                    <td>" & vbCrLf & "                        <table cellpadding=""0"" cellspacing=""0"">" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    <table cellpadding=""0"" cellspacing=""0"">" & vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td style=""width: 85px;"" valign=""middle"">" & vbCrLf & "                                                ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 2311, 711, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildLabel10() As Label
        Dim label As New Label()
        Label10 = label
        label.ApplyStyleSheetSkin(Me)
        label.ID = "Label10"
        label.Text = "Filter Groups :"
        SetPageInspectorTraceData(New Object() {label, Nothing, 3022, 74, False})
        Return label
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildFilterLabelEndLiteral() As LiteralControl
        ' The &nbsp; and the cell break put the text box in the table cell next to the 85-pixel
        ' label cell.
        Dim literal As New LiteralControl("&nbsp;</td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 3096, 111, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSearchTextBox() As TextBox
        Dim textBox As New TextBox()
        SearchTextBox = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "SearchTextBox"
        textBox.Width = New Unit(250, UnitType.Pixel)
        ' MaxLength limits typing in the browser to 50 characters; the 250-pixel width only sets
        ' the box's size.
        textBox.MaxLength = 50
        ' On Enter (keyCode 13) the handler clicks the element whose id is SearchButton and
        ' returns false, so the browser does not submit the form by itself. This works only if the
        ' button renders with exactly that client id.
        CType(textBox, IAttributeAccessor).SetAttribute("onkeydown", "if (event.keyCode == 13) { document.getElementById('SearchButton').click(); return false; }")
        SetPageInspectorTraceData(New Object() {textBox, Nothing, 3207, 194, False})
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSearchTextBoxEndLiteral() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & "                                            <td>&nbsp;")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 3401, 61, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSearchButton() As ImageButton
        Dim button As New ImageButton()
        SearchButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "SearchButton"
        ' A root-absolute URL, sent without ~/ resolution, unlike Image2's app-relative URL.
        button.ImageUrl = "/images/search.gif"
        ' Runs the client function showLoadingPanel before the postback. That function has to be
        ' defined by a script loaded on the page, or the click raises a script error.
        button.OnClientClick = "showLoadingPanel(this);"
        SetPageInspectorTraceData(New Object() {button, Nothing, 3462, 122, False})
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildAvailableGroupsHeaderLiteral() As LiteralControl
        ' Closes the filter table and its row, then opens the two-column table; its first cell
        ' holds the available-groups heading and RadAjaxPanel1.
        Dim literal As New LiteralControl("</td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    <br />" & vbCrLf & "                                    <table>" & vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td style=""vertical-align: top;""><b>Available Local Security Groups</b>" & vbCrLf & "                                                ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 3584, 546, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSearchResultsStartLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "                                                    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 4186, 54, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSearchResultsListBox() As Telerik.Web.UI.RadListBox
        Dim listBox As New Telerik.Web.UI.RadListBox()
        SearchResultsListBox = listBox
        listBox.ApplyStyleSheetSkin(Me)
        listBox.ID = "SearchResultsListBox"
        listBox.Height = New Unit(415, UnitType.Pixel)
        listBox.Width = New Unit(300, UnitType.Pixel)
        listBox.Skin = "Metro"
        ' Multiple selection lets several groups be picked at once, and the Ascending sort orders
        ' the items by text. AddSecurityGroupListBox is set up with the same size, skin, selection
        ' mode and sort.
        listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Multiple
        listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
        SetPageInspectorTraceData(New Object() {listBox, Nothing, 4240, 166, False})
        Return listBox
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSearchResultsEndLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "                                                ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 4406, 50, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRadAjaxPanel1() As Telerik.Web.UI.RadAjaxPanel
        ' The panel wraps only the list box, between a spacing literal and a closing literal, so a
        ' partial postback on this panel redraws that list without the rest of the page.
        Dim panel As New Telerik.Web.UI.RadAjaxPanel()
        RadAjaxPanel1 = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "RadAjaxPanel1"
        Dim startLiteral As LiteralControl = BuildSearchResultsStartLiteral()
        Dim listBox As Telerik.Web.UI.RadListBox
        Dim endLiteral As LiteralControl
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(startLiteral)
        listBox = BuildSearchResultsListBox()
        parser.AddParsedSubObject(listBox)
        endLiteral = BuildSearchResultsEndLiteral()
        parser.AddParsedSubObject(endLiteral)
        SetPageInspectorTraceData(New Object() {panel, Nothing, 4130, 349, False})
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSelectedGroupsHeaderLiteral() As LiteralControl
        ' Closes the available-groups cell and opens the second column with a three-column table.
        ' Its first row holds an empty 20-pixel cell, a spacer and the heading. The next row's
        ' 20-pixel first cell centres the grant and revoke buttons.
        Dim literal As New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""vertical-align: top;"">" & vbCrLf & "                                                <table style=""border-width: 0px; vertical-align: top;"" border=""0px"" cellpadding=""0px"" cellspacing=""0px"">" & vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td style=""height: 18px; width: 20px; vertical-align: top;""></td>" & vbCrLf & "                                                        <td>&nbsp;</td>" & vbCrLf & "                                                        <td style=""height: 18px; width: 125px; vertical-align: top;""><b>Add User to these Local Security Groups</b></td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td style=""width: 20px;"">" & vbCrLf & "                                                            <div style=""text-align: center;"">" & vbCrLf & "                                                                ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 4479, 1069, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildGrantButton() As Telerik.Web.UI.RadButton
        Dim button As New Telerik.Web.UI.RadButton()
        GrantButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "GrantButton"
        button.Width = New Unit(24, UnitType.Pixel)
        button.Height = New Unit(24, UnitType.Pixel)
        button.Skin = "Metro"
        button.Text = ">>"
        ' CausesValidation is False, so moving groups never runs page validation. The inline style
        ' adds 5 pixels of margin below the button and 2 pixels of left padding.
        button.CausesValidation = False
        CType(button, IAttributeAccessor).SetAttribute("style", "margin-bottom: 5px; padding-left: 2px;")
        SetPageInspectorTraceData(New Object() {button, Nothing, 5548, 189, False})
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildButtonSeparatorLiteral() As LiteralControl
        ' The line break stacks the revoke button under the grant button.
        Dim literal As New LiteralControl("<br />" & vbCrLf & "                                                                ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 5737, 72, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRevokeButton() As Telerik.Web.UI.RadButton
        Dim button As New Telerik.Web.UI.RadButton()
        RevokeButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "RevokeButton"
        button.Width = New Unit(24, UnitType.Pixel)
        button.Height = New Unit(24, UnitType.Pixel)
        button.Skin = "Metro"
        ' Configured like GrantButton, with the << label and the same size, skin, validation
        ' setting and style.
        button.Text = "<<"
        button.CausesValidation = False
        CType(button, IAttributeAccessor).SetAttribute("style", "margin-bottom: 5px; padding-left: 2px;")
        SetPageInspectorTraceData(New Object() {button, Nothing, 5809, 190, False})
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildButtonsEndLiteral() As LiteralControl
        ' Closes the centring div and the button cell, adds a spacer cell and opens the cell that
        ' holds RadAjaxPanel2.
        Dim literal As New LiteralControl(vbCrLf & "                                                            </div>" & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>&nbsp;</td>" & vbCrLf & "                                                        <td style=""vertical-align: top;"">" & vbCrLf & "                                                            ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 5999, 357, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSelectedGroupsStartLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "                                                                ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 6412, 66, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildAddSecurityGroupListBox() As Telerik.Web.UI.RadListBox
        Dim listBox As New Telerik.Web.UI.RadListBox()
        AddSecurityGroupListBox = listBox
        listBox.ApplyStyleSheetSkin(Me)
        listBox.ID = "AddSecurityGroupListBox"
        listBox.Height = New Unit(415, UnitType.Pixel)
        listBox.Width = New Unit(300, UnitType.Pixel)
        listBox.Skin = "Metro"
        listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Multiple
        listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
        SetPageInspectorTraceData(New Object() {listBox, Nothing, 6478, 169, False})
        Return listBox
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSelectedGroupsEndLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "                                                            ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 6647, 62, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRadAjaxPanel2() As Telerik.Web.UI.RadAjaxPanel
        ' Built the same way as RadAjaxPanel1, but around AddSecurityGroupListBox, the list under
        ' the "Add User to these Local Security Groups" heading.
        Dim panel As New Telerik.Web.UI.RadAjaxPanel()
        RadAjaxPanel2 = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "RadAjaxPanel2"
        Dim startLiteral As LiteralControl = BuildSelectedGroupsStartLiteral()
        Dim listBox As Telerik.Web.UI.RadListBox
        Dim endLiteral As LiteralControl
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(startLiteral)
        listBox = BuildAddSecurityGroupListBox()
        parser.AddParsedSubObject(listBox)
        endLiteral = BuildSelectedGroupsEndLiteral()
        parser.AddParsedSubObject(endLiteral)
        SetPageInspectorTraceData(New Object() {panel, Nothing, 6356, 376, False})
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildPageViewEndLiteral() As LiteralControl
        ' Closes the nested tables and the padding div that BuildPageViewStartLiteral,
        ' BuildAvailableGroupsHeaderLiteral and BuildSelectedGroupsHeaderLiteral opened.
        Dim literal As New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                </table>" & vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "                                </table>" & vbCrLf & "        </div>" & vbCrLf & "        ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 6732, 550, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRadPageView1() As Telerik.Web.UI.RadPageView
        Dim pageView As New Telerik.Web.UI.RadPageView()
        RadPageView1 = pageView
        pageView.ApplyStyleSheetSkin(Me)
        pageView.ID = "RadPageView1"
        ' Children are added in this order: filter label, text box, search button, available-list
        ' panel, grant button, revoke button, selected-list panel. A literal carrying the
        ' surrounding table markup sits between them, so reordering the Add calls moves controls
        ' into the wrong table cells.
        Dim startLiteral As LiteralControl = BuildPageViewStartLiteral()
        Dim grant As Telerik.Web.UI.RadButton
        Dim buttonSeparator As LiteralControl
        Dim revoke As Telerik.Web.UI.RadButton
        Dim buttonsEnd As LiteralControl
        Dim selectedPanel As Telerik.Web.UI.RadAjaxPanel
        Dim endLiteral As LiteralControl
        Dim filterLabel As Label
        Dim filterLabelEnd As LiteralControl
        Dim searchBox As TextBox
        Dim searchBoxEnd As LiteralControl
        Dim searchImageButton As ImageButton
        Dim availableHeader As LiteralControl
        Dim availablePanel As Telerik.Web.UI.RadAjaxPanel
        Dim selectedHeader As LiteralControl
        Dim parser As IParserAccessor = pageView
        parser.AddParsedSubObject(startLiteral)
        filterLabel = BuildLabel10()
        parser.AddParsedSubObject(filterLabel)
        filterLabelEnd = BuildFilterLabelEndLiteral()
        parser.AddParsedSubObject(filterLabelEnd)
        searchBox = BuildSearchTextBox()
        parser.AddParsedSubObject(searchBox)
        searchBoxEnd = BuildSearchTextBoxEndLiteral()
        parser.AddParsedSubObject(searchBoxEnd)
        searchImageButton = BuildSearchButton()
        parser.AddParsedSubObject(searchImageButton)
        availableHeader = BuildAvailableGroupsHeaderLiteral()
        parser.AddParsedSubObject(availableHeader)
        availablePanel = BuildRadAjaxPanel1()
        parser.AddParsedSubObject(availablePanel)
        selectedHeader = BuildSelectedGroupsHeaderLiteral()
        parser.AddParsedSubObject(selectedHeader)
        grant = BuildGrantButton()
        parser.AddParsedSubObject(grant)
        buttonSeparator = BuildButtonSeparatorLiteral()
        parser.AddParsedSubObject(buttonSeparator)
        revoke = BuildRevokeButton()
        parser.AddParsedSubObject(revoke)
        buttonsEnd = BuildButtonsEndLiteral()
        parser.AddParsedSubObject(buttonsEnd)
        selectedPanel = BuildRadAjaxPanel2()
        parser.AddParsedSubObject(selectedPanel)
        endLiteral = BuildPageViewEndLiteral()
        parser.AddParsedSubObject(endLiteral)
        SetPageInspectorTraceData(New Object() {pageView, Nothing, 2257, 5047, False})
        Return pageView
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildMultiPageEndLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        <!-- End of Security Groups Tab -->" & vbCrLf & "      ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7304, 53, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRadMultiPage1() As Telerik.Web.UI.RadMultiPage
        Dim multiPage As New Telerik.Web.UI.RadMultiPage()
        RadMultiPage1 = multiPage
        multiPage.ApplyStyleSheetSkin(Me)
        multiPage.ID = "RadMultiPage1"
        ' SelectedIndex 0 selects RadPageView1, the only page view added below, matching the tab
        ' strip's SelectedIndex.
        multiPage.SelectedIndex = 0
        Dim startLiteral As LiteralControl
        Dim pageView As Telerik.Web.UI.RadPageView
        Dim endLiteral As LiteralControl
        Dim parser As IParserAccessor
        multiPage.Width = New Unit(695, UnitType.Pixel)
        multiPage.CssClass = "multiPage"
        startLiteral = BuildMultiPageStartLiteral()
        parser = multiPage
        parser.AddParsedSubObject(startLiteral)
        pageView = BuildRadPageView1()
        parser.AddParsedSubObject(pageView)
        endLiteral = BuildMultiPageEndLiteral()
        parser.AddParsedSubObject(endLiteral)
        SetPageInspectorTraceData(New Object() {multiPage, Nothing, 2083, 5297, False})
        Return multiPage
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildButtonsTableStartLiteral() As LiteralControl
        ' Opens a 700-pixel table whose right-aligned cell holds Save and Cancel side by side.
        Dim literal As New LiteralControl(vbCrLf & vbCrLf & "         <table style=""width: 700px; padding-top: 8px;"">" & vbCrLf & "              <tr>" & vbCrLf & "                  <td align=""right"">" & vbCrLf & "                    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7380, 140, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSaveTextLiteral() As LiteralControl
        ' The link text of SaveButton; it is added as the button's child, so it renders inside the
        ' link.
        Dim literal As New LiteralControl("Save")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7586, 4, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSaveButton() As LinkButton
        Dim button As New LinkButton()
        ' Save keeps the LinkButton default of CausesValidation True, unlike Cancel.
        SaveButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "SaveButton"
        button.CssClass = "stLink2"
        Dim text As LiteralControl = BuildSaveTextLiteral()
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(text)
        SetPageInspectorTraceData(New Object() {button, Nothing, 7520, 87, False})
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildSaveCancelSpacerLiteral() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "                    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7607, 22, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildCancelTextLiteral() As LiteralControl
        Dim literal As New LiteralControl("Cancel")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7722, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildCancelButton() As LinkButton
        Dim button As New LinkButton()
        CancelButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "CancelButton"
        button.CssClass = "stLink2"
        ' Cancel posts back without running validation.
        button.CausesValidation = False
        Dim text As LiteralControl = BuildCancelTextLiteral()
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(text)
        SetPageInspectorTraceData(New Object() {button, Nothing, 7629, 116, False})
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildMainPanelEndLiteral() As LiteralControl
        ' Closes the buttons table, then the paddingContainer and innerPageContainer divs opened
        ' in BuildInnerContainerLiteral.
        Dim literal As New LiteralControl(vbCrLf & "            </td></tr>" & vbCrLf & "        </table>" & vbCrLf & "        </div>" & vbCrLf & "            </div>" & vbCrLf & "        ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7745, 88, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildMainPanel() As Telerik.Web.UI.RadAjaxPanel
        Dim panel As New Telerik.Web.UI.RadAjaxPanel()
        MainPanel = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "MainPanel"
        Dim innerContainer As LiteralControl
        Dim save As LinkButton
        Dim saveCancelSpacer As LiteralControl
        Dim cancel As LinkButton
        Dim endLiteral As LiteralControl
        Dim titleImage As System.Web.UI.WebControls.Image
        Dim titleText As LiteralControl
        Dim description As Label
        Dim descriptionSpacer As LiteralControl
        Dim tabStrip As Telerik.Web.UI.RadTabStrip
        Dim tabStripSpacer As LiteralControl
        Dim multiPage As Telerik.Web.UI.RadMultiPage
        Dim buttonsTableStart As LiteralControl
        Dim parser As IParserAccessor
        ' Sized to 100% of its container in both directions. The panel holds nearly all the
        ' visible page, from the title icon through Save and Cancel, so an AJAX update of
        ' MainPanel redraws all of it.
        panel.Width = New Unit(100, UnitType.Percentage)
        panel.Height = New Unit(100, UnitType.Percentage)
        panel.CssClass = "mainPanel"
        innerContainer = BuildInnerContainerLiteral()
        parser = panel
        parser.AddParsedSubObject(innerContainer)
        titleImage = BuildImage2()
        parser.AddParsedSubObject(titleImage)
        titleText = BuildTitleTextLiteral()
        parser.AddParsedSubObject(titleText)
        description = BuildDescriptionLabel()
        parser.AddParsedSubObject(description)
        descriptionSpacer = BuildDescriptionSpacerLiteral()
        parser.AddParsedSubObject(descriptionSpacer)
        tabStrip = BuildRadTabStrip1()
        parser.AddParsedSubObject(tabStrip)
        tabStripSpacer = BuildTabStripSpacerLiteral()
        parser.AddParsedSubObject(tabStripSpacer)
        multiPage = BuildRadMultiPage1()
        parser.AddParsedSubObject(multiPage)
        buttonsTableStart = BuildButtonsTableStartLiteral()
        parser.AddParsedSubObject(buttonsTableStart)
        save = BuildSaveButton()
        parser.AddParsedSubObject(save)
        saveCancelSpacer = BuildSaveCancelSpacerLiteral()
        parser.AddParsedSubObject(saveCancelSpacer)
        cancel = BuildCancelButton()
        parser.AddParsedSubObject(cancel)
        endLiteral = BuildMainPanelEndLiteral()
        parser.AddParsedSubObject(endLiteral)
        SetPageInspectorTraceData(New Object() {panel, Nothing, 1072, 6784, False})
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildFormEndLiteral() As LiteralControl
        ' Closes outerPageContainer, which BuildOuterContainerLiteral opened.
        Dim literal As New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    ")
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7856, 22, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildForm1() As HtmlForm
        Dim form As New HtmlForm()
        form1 = form
        form.ID = "form1"
        ' The form's children go in this order: script manager, AJAX manager, outer container
        ' markup, MainPanel. The script manager comes before every control that depends on it.
        Dim startLiteral As LiteralControl = BuildFormStartLiteral()
        Dim scriptManager As Telerik.Web.UI.RadScriptManager
        Dim scriptManagerSpacer As LiteralControl
        Dim ajaxManager As Telerik.Web.UI.RadAjaxManager
        Dim outerContainer As LiteralControl
        Dim panel As Telerik.Web.UI.RadAjaxPanel
        Dim endLiteral As LiteralControl
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(startLiteral)
        scriptManager = BuildRadScriptManager1()
        parser.AddParsedSubObject(scriptManager)
        scriptManagerSpacer = BuildScriptManagerSpacerLiteral()
        parser.AddParsedSubObject(scriptManagerSpacer)
        ajaxManager = BuildRadAjaxManager1()
        parser.AddParsedSubObject(ajaxManager)
        outerContainer = BuildOuterContainerLiteral()
        parser.AddParsedSubObject(outerContainer)
        panel = BuildMainPanel()
        parser.AddParsedSubObject(panel)
        endLiteral = BuildFormEndLiteral()
        parser.AddParsedSubObject(endLiteral)
        SetPageInspectorTraceData(New Object() {form, Nothing, 652, 7233, False})
        Return form
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildDocumentEndLiteral() As LiteralControl
        ' Closes body and html, balancing BuildBodyStartLiteral and BuildDocumentStartLiteral.
        Dim literal As New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        SetPageInspectorTraceData(New Object() {literal, Nothing, 7885, 20, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Sub BuildControlTree(page As admin_users_addlocalgroups_aspx)
        ' Set before any control exists, so view state is encrypted on every request whether or
        ' not a control asks for it.
        page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
        ' Culture setup runs before the tree is built, so the controls are created under whatever
        ' culture it selects.
        InitializeCulture()
        Dim documentStart As LiteralControl = BuildDocumentStartLiteral()
        Dim head As HtmlHead
        Dim bodyStart As LiteralControl
        Dim form As HtmlForm
        Dim documentEnd As LiteralControl
        ' The top-level order is doctype literal, head, body start, form, document end; rendering
        ' follows this order.
        Dim parser As IParserAccessor = page
        parser.AddParsedSubObject(documentStart)
        head = BuildHead1()
        parser.AddParsedSubObject(head)
        bodyStart = BuildBodyStartLiteral()
        parser.AddParsedSubObject(bodyStart)
        form = BuildForm1()
        parser.AddParsedSubObject(form)
        documentEnd = BuildDocumentEndLiteral()
        parser.AddParsedSubObject(documentEnd)
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        ' Base initialization runs first and the tree is built right after it, so every control
        ' exists before the page's Init phase begins.
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        ' Attaches the shared dependency list, computed once in the constructor, to this instance.
        AddWrappedFileDependencies(wrappedFileDependencies)
        ' Turns on request validation, so Form, QueryString and Cookies values are checked when
        ' those collections are read; this happens only after the control tree is built.
        Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' A fixed value the page framework uses as this type's hash, and it takes part in
        ' view-state validation. Changing it makes view state from earlier renders fail to
        ' validate.
        Return 1588241129
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
        ' Adds nothing of its own; the base Page runs the whole request cycle, including
        ' FrameworkInitialize.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
