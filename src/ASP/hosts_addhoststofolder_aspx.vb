' Builds the page's whole control tree in code: a head with stylesheets, scripts and code blocks,
' then a form with a script manager, a hidden filter, an Ajax manager and a panel of search
' inputs, a host grid and action links. FrameworkInitialize points the page at the shared string
' resource and calls __BuildControlTree, which calls the builders depth first. Each builder
' creates one control, stores it in the page member the code-behind uses, sets its properties and
' appends its children in markup order. Static markup comes from the resource in consecutive
' slices. Grid cells are built per row by templates and filled by DataBinding handlers when the
' grid binds.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports Telerik.Web.UI
Imports WebControls = System.Web.UI.WebControls
Imports HtmlControls = System.Web.UI.HtmlControls

Namespace ASP

    ''' <summary>
    ''' The page class that serves the request. It inherits hosts_addhoststofolder, so each control
    ''' stored here (RadGrid1, HostTypes, HostName and the rest) is the same object that class's
    ''' event handlers read and write.
    ''' </summary>
    Public Class hosts_addhoststofolder_aspx
        Inherits Global.hosts_addhoststofolder

        ''' <summary>
        ''' Shared by every instance of the page. It becomes True once the first constructor has
        ''' loaded the string resource and the file dependencies, so later instances skip that work
        ''' and reuse both shared fields.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's static markup. FrameworkInitialize hands it to
        ''' SetStringResourcePointer, and WriteUTF8ResourceString and
        ''' CreateResourceBasedLiteralControl then read slices of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup and code-behind paths. FrameworkInitialize adds it to every
        ''' instance's file dependencies.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/hosts/addhoststofolder.aspx"
            ' Only the first construction in the application fills the shared fields. Every
            ' construction still sets AppRelativeVirtualPath, because that property belongs to the
            ' instance.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' The array has two entries, index 0 and 1: the markup file and its code-behind. A
                ' change to either file is tracked as a dependency of the page.
                Dim dependencies(1) As String
                dependencies(0) = "~/hosts/addhoststofolder.aspx"
                dependencies(1) = "~/hosts/addhoststofolder.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False stops ASP.NET from wiring page events by method name. The code-behind
        ''' therefore binds Page_Load with a Handles Me.Load clause, and a handler added there
        ''' without Handles would never run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                ' An automatic wiring by name would also run Page_Load a second time, next to its
                ' Handles clause.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' First stylesheet in the head. HtmlLink resolves the leading ~ of Href against the
        ''' application root when it renders.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlControls.HtmlLink
            Dim ctrl As New HtmlControls.HtmlLink()
            ctrl.Href = "~/App_Themes/stylesheet-8000.css"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' Second stylesheet, the menu theme. It is added right after the first one, so its rules
        ''' come later in the cascade.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlControls.HtmlLink
            Dim ctrl As New HtmlControls.HtmlLink()
            ctrl.Href = "~/App_Themes/Menu.Metro.css"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' Empty title element. It carries no text of its own, so the page title stays blank unless
        ''' code sets it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlControls.HtmlTitle
            Dim ctrl As New HtmlControls.HtmlTitle()
            Return ctrl
        End Function

        ''' <summary>
        ''' Empty literal placed after the title and stored in litHead. Any text given to it renders
        ''' as is inside the head.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllitHead() As WebControls.Literal
            Dim ctrl As New WebControls.Literal()
            Me.litHead = ctrl
            ctrl.ID = "litHead"
            Return ctrl
        End Function

        ''' <summary>
        ''' Code block whose content is produced by the render delegate __Render__control5 rather
        ''' than by child controls. The content is therefore computed each time the page renders.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As RadCodeBlock
            Dim ctrl As New RadCodeBlock()
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control5))
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes resource bytes 0 to 349, then a resource URL, then the next 440 bytes (offset
        ''' 349, ending at 789). The URL points to the Metro skin's radActionsSprite.png inside the
        ''' assembly of RadGrid, and SkinRegistrar resolves it for this page. The two slices must
        ''' stay contiguous around the URL.
        ''' </summary>
        Private Sub __Render__control5(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(writer, 0, 349, True)
            writer.Write(Telerik.Web.SkinRegistrar.GetWebResourceUrl(Me.Page, GetType(RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png"))
            Me.WriteUTF8ResourceString(writer, 349, 440, True)
        End Sub

        ''' <summary>
        ''' Named code block with a single static child: resource offset 789, length 1411. Its slice
        ''' starts exactly where control5's second slice ends (349 + 440 = 789) and ends at 2200.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRadCodeBlock1() As RadCodeBlock
            Dim ctrl As New RadCodeBlock()
            Me.RadCodeBlock1 = ctrl
            ctrl.ID = "RadCodeBlock1"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(789, 1411, True))
            Return ctrl
        End Function

        ''' <summary>
        ''' Assembles the server-side head. Children render in the order they are added: the two
        ''' stylesheets, the script tags, the title, litHead, the rendered code block and
        ''' RadCodeBlock1. Moving an item changes where it appears in the output.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlControls.HtmlHead
            Dim ctrl As New HtmlControls.HtmlHead("head")
            Me.Head1 = ctrl
            ctrl.ID = "Head1"
            Dim stylesheetLink As HtmlControls.HtmlLink = Me.__BuildControl__control2()
            Dim menuLink As HtmlControls.HtmlLink
            Dim title As HtmlControls.HtmlTitle
            Dim headLiteral As WebControls.Literal
            Dim codeBlock As RadCodeBlock
            Dim namedCodeBlock As RadCodeBlock
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(stylesheetLink)
            menuLink = Me.__BuildControl__control3()
            parser.AddParsedSubObject(menuLink)
            ' Plain literal text. These script src paths start with / and are sent unchanged,
            ' unlike the ~ paths of the HtmlLink controls above, which are resolved. The three
            ' scripts load in the order listed.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/jquery-1.9.1.min.js""></script>" & vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/cs_library-8000.min.js""></script>" & vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/clipboard.min.js""></script>" & vbCrLf))
            title = Me.__BuildControl__control4()
            parser.AddParsedSubObject(title)
            headLiteral = Me.__BuildControllitHead()
            parser.AddParsedSubObject(headLiteral)
            codeBlock = Me.__BuildControl__control5()
            parser.AddParsedSubObject(codeBlock)
            namedCodeBlock = Me.__BuildControlRadCodeBlock1()
            parser.AddParsedSubObject(namedCodeBlock)
            Return ctrl
        End Function

        ''' <summary>
        ''' Script manager. It is the first control added to the form, ahead of the Ajax manager and
        ''' the Ajax panel that rely on it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRadScriptManager1() As RadScriptManager
            Dim ctrl As New RadScriptManager()
            Me.RadScriptManager1 = ctrl
            ctrl.ID = "RadScriptManager1"
            ' Timeout in seconds for asynchronous postbacks: 3600 seconds, one hour.
            ctrl.AsyncPostBackTimeout = 3600
            Return ctrl
        End Function

        ''' <summary>
        ''' Filter control that gets the page skin. Visible is False, so it renders nothing on the
        ''' page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRadFilter1() As RadFilter
            Dim ctrl As New RadFilter()
            Me.RadFilter1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RadFilter1"
            ctrl.FilterContainerID = "SearchPasswordsGrid"
            ctrl.Visible = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Target of the grid's Ajax setting: the grid itself.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As AjaxUpdatedControl
            Dim ctrl As New AjaxUpdatedControl()
            ctrl.ControlID = "RadGrid1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills the updated-controls list of the grid's Ajax setting with one entry, RadGrid1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal collection As AjaxUpdatedControlsCollection)
            Dim updated As AjaxUpdatedControl = Me.__BuildControl__control9()
            collection.Add(updated)
        End Sub

        ''' <summary>
        ''' Ajax setting: a postback started by RadGrid1 (paging, sorting, filtering) refreshes only
        ''' RadGrid1 in the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As AjaxSetting
            Dim ctrl As New AjaxSetting()
            ctrl.AjaxControlID = "RadGrid1"
            Me.__BuildControl__control8(ctrl.UpdatedControls)
            Return ctrl
        End Function

        ''' <summary>
        ''' HostTypes refreshes itself on its own postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As AjaxUpdatedControl
            Dim ctrl As New AjaxUpdatedControl()
            ctrl.ControlID = "HostTypes"
            Return ctrl
        End Function

        ''' <summary>
        ''' OperatingSystems is refreshed when HostTypes posts back. HostTypes_SelectedIndexChanged
        ''' refills this list through LoadOperatingSystems, and this entry carries the new list to
        ''' the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As AjaxUpdatedControl
            Dim ctrl As New AjaxUpdatedControl()
            ctrl.ControlID = "OperatingSystems"
            Return ctrl
        End Function

        ''' <summary>
        ''' Adds the two controls refreshed by a HostTypes postback, in the order HostTypes, then
        ''' OperatingSystems.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal collection As AjaxUpdatedControlsCollection)
            Dim hostTypesUpdated As AjaxUpdatedControl = Me.__BuildControl__control12()
            collection.Add(hostTypesUpdated)
            Dim operatingSystemsUpdated As AjaxUpdatedControl = Me.__BuildControl__control13()
            collection.Add(operatingSystemsUpdated)
        End Sub

        ''' <summary>
        ''' Ajax setting that ties a HostTypes postback to the refresh of HostTypes and
        ''' OperatingSystems.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As AjaxSetting
            Dim ctrl As New AjaxSetting()
            ctrl.AjaxControlID = "HostTypes"
            Me.__BuildControl__control11(ctrl.UpdatedControls)
            Return ctrl
        End Function

        ''' <summary>
        ''' Registers both Ajax settings, the grid's first and then HostTypes'.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal collection As AjaxSettingsCollection)
            Dim gridSetting As AjaxSetting = Me.__BuildControl__control7()
            collection.Add(gridSetting)
            Dim hostTypesSetting As AjaxSetting = Me.__BuildControl__control10()
            collection.Add(hostTypesSetting)
        End Sub

        ''' <summary>
        ''' Ajax manager that holds the two Ajax settings. It is added to the form after the script
        ''' manager.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxManager1() As RadAjaxManager
            Dim ctrl As New RadAjaxManager()
            Me.RadAjaxManager1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RadAjaxManager1"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
            Me.__BuildControl__control6(ctrl.AjaxSettings)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHostName() As WebControls.TextBox
            Dim ctrl As New WebControls.TextBox()
            Me.HostName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "HostName"
            ctrl.Width = New WebControls.Unit(180.0, WebControls.UnitType.Pixel)
            ctrl.MaxLength = 100
            ' Enter (key code 13) calls the script function performSearch, and returning false
            ' stops the browser's default submit of the form. The function must be defined by the
            ' page's script.
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("onkeydown", "if (event.keyCode == 13) { performSearch(); return false; }")
            Return ctrl
        End Function

        ''' <summary>
        ''' Host type list, filled by Page_Load on the first request. AutoPostBack raises
        ''' SelectedIndexChanged, which reloads the operating systems.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlHostTypes() As RadComboBox
            Dim ctrl As New RadComboBox()
            Me.HostTypes = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "HostTypes"
            ctrl.Skin = "Metro"
            ctrl.Width = New WebControls.Unit(180.0, WebControls.UnitType.Pixel)
            ctrl.AutoPostBack = True
            ctrl.MaxHeight = New WebControls.Unit(300.0, WebControls.UnitType.Pixel)
            ctrl.CausesValidation = False
            ctrl.DropDownWidth = New WebControls.Unit(350.0, WebControls.UnitType.Pixel)
            ctrl.NoWrap = True
            ' Typing narrows the items to those whose text contains the typed characters. Because
            ' AllowCustomText is False, only listed values can be chosen.
            ctrl.Filter = RadComboBoxFilter.Contains
            ctrl.AllowCustomText = False
            ctrl.MarkFirstMatch = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Operating system list. CheckBoxes allows several systems to be checked at once, and
        ''' SearchButton_Click collects the values of the checked items. EmptyMessage is the text
        ''' shown while nothing is checked.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlOperatingSystems() As RadComboBox
            Dim ctrl As New RadComboBox()
            Me.OperatingSystems = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "OperatingSystems"
            ctrl.Skin = "Metro"
            ctrl.Width = New WebControls.Unit(180.0, WebControls.UnitType.Pixel)
            ctrl.AutoPostBack = True
            ctrl.MaxHeight = New WebControls.Unit(300.0, WebControls.UnitType.Pixel)
            ctrl.CausesValidation = False
            ctrl.CheckBoxes = True
            ctrl.DropDownWidth = New WebControls.Unit(350.0, WebControls.UnitType.Pixel)
            ctrl.NoWrap = True
            ctrl.EmptyMessage = "-- Select OS --"
            Return ctrl
        End Function

        ''' <summary>
        ''' Site list. Each item's value is a SiteID taken from Sites, and the "-- All Sites --"
        ''' item has the value "" that turns off the site criterion in the query.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlSites() As RadComboBox
            Dim ctrl As New RadComboBox()
            Me.Sites = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Sites"
            ctrl.Skin = "Metro"
            ctrl.Width = New WebControls.Unit(150.0, WebControls.UnitType.Pixel)
            ctrl.MaxHeight = New WebControls.Unit(300.0, WebControls.UnitType.Pixel)
            ctrl.DropDownWidth = New WebControls.Unit(334.0, WebControls.UnitType.Pixel)
            ctrl.NoWrap = True
            ctrl.AutoPostBack = True
            ctrl.CausesValidation = False
            ctrl.Filter = RadComboBoxFilter.Contains
            ctrl.AllowCustomText = False
            ctrl.MarkFirstMatch = False
            Return ctrl
        End Function

        ''' <summary>
        ''' First additional filter, SQL Server. All three items share the value "True", so only
        ''' their position and Text tell them apart.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As WebControls.ListItem
            Dim item As New WebControls.ListItem()
            item.Value = "True"
            item.Text = "SQL Server"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As WebControls.ListItem
            Dim item As New WebControls.ListItem()
            item.Value = "True"
            item.Text = "MySQL Server"
            Return item
        End Function

        ''' <summary>
        ''' Third additional filter, Oracle Server.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As WebControls.ListItem
            Dim item As New WebControls.ListItem()
            item.Value = "True"
            item.Text = "Oracle Server"
            Return item
        End Function

        ''' <summary>
        ''' Adds the filter items in the order SQL Server, MySQL Server, Oracle Server. This order
        ''' must stay in step with the positions SearchButton_Click reads, Items(0) to Items(2).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal collection As WebControls.ListItemCollection)
            Dim sqlServerItem As WebControls.ListItem = Me.__BuildControl__control15()
            collection.Add(sqlServerItem)
            Dim mySqlServerItem As WebControls.ListItem = Me.__BuildControl__control16()
            collection.Add(mySqlServerItem)
            Dim oracleServerItem As WebControls.ListItem = Me.__BuildControl__control17()
            collection.Add(oracleServerItem)
        End Sub

        ''' <summary>
        ''' Check box list of the additional filters, laid out in one row. Each checked box becomes
        ''' a True flag in the stored search.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlAdditionalFilters() As WebControls.CheckBoxList
            Dim ctrl As New WebControls.CheckBoxList()
            Me.AdditionalFilters = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "AdditionalFilters"
            ctrl.RepeatDirection = WebControls.RepeatDirection.Horizontal
            ctrl.Width = New WebControls.Unit(300.0, WebControls.UnitType.Pixel)
            Me.__BuildControl__control14(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' Search link. Its click, handled by SearchButton_Click, stores the criteria and rebinds
        ''' the grid. CausesValidation is False, so no validators run first.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchButton() As WebControls.LinkButton
            Dim ctrl As New WebControls.LinkButton()
            Me.SearchButton = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "SearchButton"
            ctrl.CssClass = "stLink2"
            ctrl.Text = "Search"
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Literal with two static strings and one bound slot. It renders static 0, then the bound
        ''' value, then static 1: whitespace around the HostID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control22
            Return ctrl
        End Function

        ''' <summary>
        ''' Page.Eval reads HostID from the data item being bound, which is the grid row whose
        ''' template cell holds this literal. The integer is converted with the current culture and
        ''' written without HtmlEncode.
        ''' </summary>
        Public Sub __DataBind__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            target.SetDataBoundString(0, Convert.ToString(Me.Eval("HostID"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Template body for the HostID column: one bound literal, built anew for each grid row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal container As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control22()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(literal)
        End Sub

        ''' <summary>
        ''' Receives the HostID column's ItemStyle and makes no change to it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal style As WebControls.TableItemStyle)
        End Sub

        ''' <summary>
        ''' Hidden HostID column. Visible is False, so it is not shown. The key that AddButton_Click
        ''' reads comes from DataKeyNames, not from this column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            ' CompiledBindableTemplateBuilder calls __BuildControl__control21 once for every row
            ' that is created.
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21), Nothing)
            column.DataField = "HostID"
            column.UniqueName = "HostID"
            column.SortExpression = "HostID"
            column.HeaderText = "HostID"
            column.DataType = GetType(Integer)
            column.Visible = False
            Me.__BuildControl__control23(column.ItemStyle)
            Return column
        End Function

        ''' <summary>
        ''' Check box column for selecting rows, 30 px wide. Together with
        ''' UseClientSelectColumnOnly, it is the only way to select rows, and those rows are what
        ''' AddButton_Click reads through SelectedItems.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As GridClientSelectColumn
            Dim column As New GridClientSelectColumn()
            column.UniqueName = "ClientSelectColumn"
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.HeaderStyle.Width = New WebControls.Unit(30.0, WebControls.UnitType.Pixel)
            column.ItemStyle.Width = New WebControls.Unit(30.0, WebControls.UnitType.Pixel)
            Return column
        End Function

        ''' <summary>
        ''' Heartbeat status icon, shown first in each host name cell. Its URL is set per row by
        ''' __DataBinding__control27.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As WebControls.Image
            Dim ctrl As New WebControls.Image()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "HeartbeatStatusImage"
            ctrl.BorderWidth = New WebControls.Unit(0.0, WebControls.UnitType.Pixel)
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return ctrl
        End Function

        ''' <summary>
        ''' The image's BindingContainer is the grid row, and its DataItem is the row's source
        ''' record. The icon is status-okay.png when HeartbeatStatus converts to the string "True",
        ''' and status-error.png for any other text, such as "False" or "".
        ''' </summary>
        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As WebControls.Image = CType(sender, WebControls.Image)
            Dim container As GridItem = CType(target.BindingContainer, GridItem)
            target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "HeartbeatStatus").ToString() = "True", "~/images/status-okay.png", "~/images/status-error.png"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Fixed host icon, drawn at 14 by 14 px. It is not data bound.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As WebControls.Image
            Dim ctrl As New WebControls.Image()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "HostImage"
            ctrl.BorderWidth = New WebControls.Unit(0.0, WebControls.UnitType.Pixel)
            ctrl.ImageUrl = "~/images/black-hosts-16.png"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; width: 14px; height: 14px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Host name literal. Static 1 closes the nowrap div that __BuildControl__control26 opens,
        ''' so the two must change together.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                                </div>" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control29
            Return ctrl
        End Function

        ''' <summary>
        ''' The host name is HTML-encoded before it is written. For example, "a&lt;b" is written as
        ''' "a&amp;lt;b", so text in the data cannot add markup.
        ''' </summary>
        Public Sub __DataBind__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("HostName")), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Builds one host name cell: an opening nowrap div, the status icon, the host icon and the
        ''' name literal that closes the div.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal container As Control)
            Dim statusImage As WebControls.Image
            Dim hostImage As WebControls.Image
            Dim nameLiteral As DataBoundLiteralControl
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <div style=""white-space: nowrap;"">" & vbCrLf & "                                                    "))
            statusImage = Me.__BuildControl__control27()
            parser.AddParsedSubObject(statusImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            hostImage = Me.__BuildControl__control28()
            parser.AddParsedSubObject(hostImage)
            nameLiteral = Me.__BuildControl__control29()
            parser.AddParsedSubObject(nameLiteral)
        End Sub

        ''' <summary>
        ''' Visible host name column. SortExpression and DataField are set, so sorting and the
        ''' filter row both use the HostName field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control26), Nothing)
            column.UniqueName = "HostName"
            column.DataField = "HostName"
            column.SortExpression = "HostName"
            column.HeaderText = "Host Name"
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Left
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Left
            Return column
        End Function

        ''' <summary>
        ''' Literal with no static strings and one bound slot. It renders only the encoded
        ''' SiteLocation.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(1, 1)
            ctrl.TemplateControl = Me
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control32
            Return ctrl
        End Function

        ''' <summary>
        ''' SiteLocation comes from the LEFT JOIN on Sites, so a host without a matching site binds
        ''' an empty value here.
        ''' </summary>
        Public Sub __DataBind__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("SiteLocation")), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal container As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control32()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(literal)
        End Sub

        ''' <summary>
        ''' Receives the Site Location column's ItemStyle and makes no change to it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal style As WebControls.TableItemStyle)
        End Sub

        ''' <summary>
        ''' Site Location column, string typed for filtering and sorting.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control31), Nothing)
            column.DataField = "SiteLocation"
            column.UniqueName = "SiteLocation"
            column.SortExpression = "SiteLocation"
            column.HeaderText = "Site Location"
            column.DataType = GetType(String)
            Me.__BuildControl__control33(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(1, 1)
            ctrl.TemplateControl = Me
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control36
            Return ctrl
        End Function

        ''' <summary>
        ''' The port is HTML-encoded like the text columns, even though the column is typed as
        ''' Integer.
        ''' </summary>
        Public Sub __DataBind__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("RemoteConnectionPortNumber")), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal container As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control36()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal style As WebControls.TableItemStyle)
        End Sub

        ''' <summary>
        ''' Port column. DataType Integer lets the filter row and sorting treat its values as
        ''' numbers.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control35), Nothing)
            column.DataField = "RemoteConnectionPortNumber"
            column.UniqueName = "RemoteConnectionPortNumber"
            column.SortExpression = "RemoteConnectionPortNumber"
            column.HeaderText = "Port"
            column.DataType = GetType(Integer)
            Me.__BuildControl__control37(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(1, 1)
            ctrl.TemplateControl = Me
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control40
            Return ctrl
        End Function

        Public Sub __DataBind__control40(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' The Tag value is HTML-encoded before it is written.
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("Tag")), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal container As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control40()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal style As WebControls.TableItemStyle)
        End Sub

        ''' <summary>
        ''' Tag column, string typed.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control39), Nothing)
            column.DataField = "Tag"
            column.UniqueName = "Tag"
            column.SortExpression = "Tag"
            column.HeaderText = "Tag"
            column.DataType = GetType(String)
            Me.__BuildControl__control41(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(1, 1)
            ctrl.TemplateControl = Me
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control44
            Return ctrl
        End Function

        Public Sub __DataBind__control44(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' The host type is HTML-encoded before it is written.
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("HostType")), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control43(ByVal container As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control44()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control45(ByVal style As WebControls.TableItemStyle)
        End Sub

        ''' <summary>
        ''' Host Type column, string typed.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control43), Nothing)
            column.DataField = "HostType"
            column.UniqueName = "HostType"
            column.SortExpression = "HostType"
            column.HeaderText = "Host Type"
            column.DataType = GetType(String)
            Me.__BuildControl__control45(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(1, 1)
            ctrl.TemplateControl = Me
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control48
            Return ctrl
        End Function

        Public Sub __DataBind__control48(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' The operating system name is HTML-encoded before it is written.
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("OperatingSystem")), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal container As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control48()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control49(ByVal style As WebControls.TableItemStyle)
        End Sub

        ''' <summary>
        ''' Operating System column, string typed.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control47), Nothing)
            column.DataField = "OperatingSystem"
            column.UniqueName = "OperatingSystem"
            column.SortExpression = "OperatingSystem"
            column.HeaderText = "Operating System"
            column.DataType = GetType(String)
            Me.__BuildControl__control49(column.ItemStyle)
            Return column
        End Function

        ''' <summary>
        ''' SQL Server flag icon, bound per row by __DataBinding__control52.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As WebControls.Image
            Dim ctrl As New WebControls.Image()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "EnabledImage1"
            ctrl.BorderWidth = New WebControls.Unit(0.0, WebControls.UnitType.Pixel)
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control52
            Return ctrl
        End Function

        ''' <summary>
        ''' The icon is yes.png when SQLServer converts to "True", and spacer.gif for any other
        ''' text.
        ''' </summary>
        Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As WebControls.Image = CType(sender, WebControls.Image)
            Dim container As GridItem = CType(target.BindingContainer, GridItem)
            target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "SQLServer").ToString() = "True", "/images/yes.png", "~/images/spacer.gif"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Cell body: whitespace, the flag icon, whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control51(ByVal container As Control)
            Dim image As WebControls.Image
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            image = Me.__BuildControl__control52()
            parser.AddParsedSubObject(image)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' SQL Server column: Boolean typed, centred, header 100 px wide.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control51), Nothing)
            column.DataField = "SQLServer"
            column.UniqueName = "SQLServer"
            column.SortExpression = "SQLServer"
            column.HeaderText = "SQL Server"
            column.DataType = GetType(Boolean)
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.HeaderStyle.Width = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As WebControls.Image
            Dim ctrl As New WebControls.Image()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "EnabledImage2"
            ctrl.BorderWidth = New WebControls.Unit(0.0, WebControls.UnitType.Pixel)
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control55
            Return ctrl
        End Function

        ''' <summary>
        ''' The icon is yes.png when MySQLServer converts to "True", and spacer.gif otherwise.
        ''' </summary>
        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As WebControls.Image = CType(sender, WebControls.Image)
            Dim container As GridItem = CType(target.BindingContainer, GridItem)
            target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "MySQLServer").ToString() = "True", "/images/yes.png", "~/images/spacer.gif"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control54(ByVal container As Control)
            Dim image As WebControls.Image
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            image = Me.__BuildControl__control55()
            parser.AddParsedSubObject(image)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' MySQL Server column, laid out the same as the SQL Server column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control54), Nothing)
            column.DataField = "MySQLServer"
            column.UniqueName = "MySQLServer"
            column.SortExpression = "MySQLServer"
            column.HeaderText = "MySQL Server"
            column.DataType = GetType(Boolean)
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.HeaderStyle.Width = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As WebControls.Image
            Dim ctrl As New WebControls.Image()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "EnabledImage3"
            ctrl.BorderWidth = New WebControls.Unit(0.0, WebControls.UnitType.Pixel)
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control58
            Return ctrl
        End Function

        ''' <summary>
        ''' The icon is yes.png when OracleServer converts to "True", and spacer.gif otherwise.
        ''' </summary>
        Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As WebControls.Image = CType(sender, WebControls.Image)
            Dim container As GridItem = CType(target.BindingContainer, GridItem)
            target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "OracleServer").ToString() = "True", "/images/yes.png", "~/images/spacer.gif"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control57(ByVal container As Control)
            Dim image As WebControls.Image
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            image = Me.__BuildControl__control58()
            parser.AddParsedSubObject(image)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Oracle Server column, laid out the same as the SQL Server column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control57), Nothing)
            column.DataField = "OracleServer"
            column.UniqueName = "OracleServer"
            column.SortExpression = "OracleServer"
            column.HeaderText = "Oracle Server"
            column.DataType = GetType(Boolean)
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.HeaderStyle.Width = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            Return column
        End Function

        ''' <summary>
        ''' Bound date column for the daily poll time. It shows only the time, with no template.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As GridDateTimeColumn
            Dim column As New GridDateTimeColumn()
            column.DataField = "DailyPollSchedule"
            column.HeaderText = "Heartbeat Daily Schedule"
            column.SortExpression = "DailyPollSchedule"
            column.UniqueName = "DailyPollSchedule"
            column.DataType = GetType(DateTime)
            ' hh is the 12-hour clock and tt the current culture's AM/PM designator. Under en-US,
            ' 14:30 shows as "02:30 PM".
            column.DataFormatString = "{0:hh:mm tt}"
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.Width = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            column.HeaderStyle.Width = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            column.FilterControlWidth = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            ' Applying a filter posts back at once. Contains is the filter function in place
            ' before the user picks another.
            column.AutoPostBackOnFilter = True
            column.CurrentFilterFunction = GridKnownFunction.Contains
            Return column
        End Function

        ''' <summary>
        ''' Date of the last successful heartbeat.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As GridDateTimeColumn
            Dim column As New GridDateTimeColumn()
            column.DataField = "HeartbeatSuccess"
            column.HeaderText = "Last Successful Heartbeat"
            column.SortExpression = "HeartbeatSuccess"
            column.UniqueName = "HeartbeatSuccess"
            column.DataType = GetType(DateTime)
            ' {0:d} is the short date pattern of the current culture, so the time of day is not
            ' shown.
            column.DataFormatString = "{0:d}"
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.Width = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            column.HeaderStyle.Width = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            column.FilterControlWidth = New WebControls.Unit(100.0, WebControls.UnitType.Pixel)
            column.AutoPostBackOnFilter = True
            column.CurrentFilterFunction = GridKnownFunction.Contains
            Return column
        End Function

        ''' <summary>
        ''' Adds the columns in display order: the hidden HostID, the select box, the host name,
        ''' site, port, tag, type, OS, the three database flags and the two dates. Users can reorder
        ''' them later, because AllowColumnsReorder is on.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal columns As GridColumnCollection)
            Dim hostIdColumn As GridTemplateColumn = Me.__BuildControl__control20()
            columns.Add(hostIdColumn)
            Dim mySqlServerColumn As GridTemplateColumn
            Dim oracleServerColumn As GridTemplateColumn
            Dim scheduleColumn As GridDateTimeColumn
            Dim heartbeatColumn As GridDateTimeColumn
            Dim selectColumn As GridClientSelectColumn = Me.__BuildControl__control24()
            columns.Add(selectColumn)
            Dim hostNameColumn As GridTemplateColumn = Me.__BuildControl__control25()
            columns.Add(hostNameColumn)
            Dim siteLocationColumn As GridTemplateColumn = Me.__BuildControl__control30()
            columns.Add(siteLocationColumn)
            Dim portColumn As GridTemplateColumn = Me.__BuildControl__control34()
            columns.Add(portColumn)
            Dim tagColumn As GridTemplateColumn = Me.__BuildControl__control38()
            columns.Add(tagColumn)
            Dim hostTypeColumn As GridTemplateColumn = Me.__BuildControl__control42()
            columns.Add(hostTypeColumn)
            Dim operatingSystemColumn As GridTemplateColumn = Me.__BuildControl__control46()
            columns.Add(operatingSystemColumn)
            Dim sqlServerColumn As GridTemplateColumn = Me.__BuildControl__control50()
            columns.Add(sqlServerColumn)
            mySqlServerColumn = Me.__BuildControl__control53()
            columns.Add(mySqlServerColumn)
            oracleServerColumn = Me.__BuildControl__control56()
            columns.Add(oracleServerColumn)
            scheduleColumn = Me.__BuildControl__control59()
            columns.Add(scheduleColumn)
            heartbeatColumn = Me.__BuildControl__control60()
            columns.Add(heartbeatColumn)
        End Sub

        ''' <summary>
        ''' Configures the grid's master table: its data keys, its filter row, the pager mode and
        ''' its columns.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal tableView As GridTableView)
            Dim keys(4) As String
            keys(0) = "HostID"
            keys(1) = "HostName"
            keys(2) = "Unmanaged"
            keys(3) = "RemoteConnectionPortNumber"
            keys(4) = "SiteID"
            ' The row values of these five fields are kept on the server for each row.
            ' AddButton_Click reads HostID through GetDataKeyValue. Each name must be a column
            ' returned by HostsQuery, which selects all five.
            tableView.DataKeyNames = keys
            Dim clientKeys(4) As String
            clientKeys(0) = "HostID"
            clientKeys(1) = "HostName"
            clientKeys(2) = "Unmanaged"
            clientKeys(3) = "RemoteConnectionPortNumber"
            clientKeys(4) = "SiteID"
            ' The same five values are also made available to script in the browser for each row.
            tableView.ClientDataKeyNames = clientKeys
            ' Shows a filter box under each column header. Typed values end up in
            ' CurrentFilterValue and FilterExpression, which SaveGridLayout stores.
            tableView.AllowFilteringByColumn = True
            tableView.PagerStyle.Mode = GridPagerMode.Advanced
            Me.__BuildControl__control19(tableView.Columns)
        End Sub

        ''' <summary>
        ''' Makes the column filters ignore case.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control61(ByVal settings As GridGroupingSettings)
            settings.CaseSensitive = False
        End Sub

        ''' <summary>
        ''' With UseClientSelectColumnOnly, clicking a row does not select it, so only the check box
        ''' column changes the selection.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control63(ByVal selecting As GridSelecting)
            selecting.AllowRowSelect = True
            selecting.UseClientSelectColumnOnly = True
        End Sub

        ''' <summary>
        ''' Columns can be resized and fitted to their content. Rows cannot be resized, and the grid
        ''' keeps its width while a column changes size.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal resizing As GridResizing)
            resizing.AllowResizeToFit = True
            resizing.AllowColumnResize = True
            resizing.AllowRowResize = False
            resizing.ResizeGridOnColumnResize = False
            resizing.ClipCellContentOnResize = False
            resizing.EnableRealTimeResize = False
        End Sub

        ''' <summary>
        ''' ReorderColumnsOnClient is False, so a dragged column is moved by a postback to the
        ''' server rather than only in the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control62(ByVal settings As GridClientSettings)
            settings.AllowColumnsReorder = True
            settings.ReorderColumnsOnClient = False
            settings.ColumnsReorderMethod = GridClientSettings.GridColumnsReorderMethod.Reorder
            settings.EnableRowHoverStyle = True
            Me.__BuildControl__control63(settings.Selecting)
            Me.__BuildControl__control64(settings.Resizing)
        End Sub

        ''' <summary>
        ''' The filter menu closes with an OutQuint animation of 200 ms.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control66(ByVal animation As AnimationSettings)
            animation.Type = AnimationType.OutQuint
            animation.Duration = 200
        End Sub

        ''' <summary>
        ''' The filter menu uses the Metro skin, with theming on, and the collapse animation set
        ''' above.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control65(ByVal filterMenu As GridFilterMenu)
            filterMenu.Skin = "Metro"
            filterMenu.EnableTheming = True
            Me.__BuildControl__control66(filterMenu.CollapseAnimation)
        End Sub

        ''' <summary>
        ''' Main host grid. No data source is set here: RadGrid1_NeedDataSource supplies the rows
        ''' each time the grid binds.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRadGrid1() As RadGrid
            Dim ctrl As New RadGrid()
            Me.RadGrid1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RadGrid1"
            ctrl.AllowPaging = True
            ctrl.AllowSorting = True
            ctrl.Skin = "Metro"
            ctrl.AutoGenerateColumns = False
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("AllowColumnResize", "True")
            ' The first page size, 10 rows. SetPageSize replaces it when a saved layout or a grid
            ' action sets another size.
            ctrl.PageSize = 10
            ctrl.ShowStatusBar = True
            ' With LINQ expressions off, FilterExpression uses plain syntax. That string is what
            ' SaveGridLayout stores and LoadGridLayout puts back.
            ctrl.EnableLinqExpressions = False
            ' Several rows can be checked at once, so one click of AddButton can add many hosts.
            ctrl.AllowMultiRowSelection = True
            ' The master table, the grouping, client and filter menu settings are each filled by
            ' their own builder.
            Me.__BuildControl__control18(ctrl.MasterTableView)
            Me.__BuildControl__control61(ctrl.GroupingSettings)
            Me.__BuildControl__control62(ctrl.ClientSettings)
            Me.__BuildControl__control65(ctrl.FilterMenu)
            Return ctrl
        End Function

        ''' <summary>
        ''' Return link. ReturnButton_Click redirects to the folder without adding anything.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlReturnButton() As WebControls.LinkButton
            Dim ctrl As New WebControls.LinkButton()
            Me.ReturnButton = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ReturnButton"
            ctrl.CssClass = "stLink"
            ctrl.CausesValidation = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Return to Folder"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Add link. AddButton_Click inserts the selected hosts into the folder and redirects back
        ''' to it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlAddButton() As WebControls.LinkButton
            Dim ctrl As New WebControls.LinkButton()
            Me.AddButton = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "AddButton"
            ctrl.CssClass = "stLink"
            ctrl.CausesValidation = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Add Selected Hosts"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Prompt item in italics, with no Value. The code-behind returns the box to this item
        ''' after each action.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Grid Layout Actions..."
            item.Font.Italic = True
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Save Grid Layout"
            item.Value = "Save"
            item.ImageUrl = "/images/black-save-16.png"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Reset to 10 Records"
            item.Value = "10"
            item.ImageUrl = "/images/black-bars-10-16.png"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Reset to 20 Records"
            item.Value = "20"
            item.ImageUrl = "/images/black-bars-20-16.png"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Reset to 30 Records"
            item.Value = "30"
            item.ImageUrl = "/images/black-bars-30-16.png"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Reset to 40 Records"
            item.Value = "40"
            item.ImageUrl = "/images/black-bars-40-16.png"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Reset to 50 Records"
            item.Value = "50"
            item.ImageUrl = "/images/black-bars-50-16.png"
            Return item
        End Function

        ''' <summary>
        ''' Value "0" means all records: SetPageSize(0) turns paging off and leaves PageSize
        ''' unchanged.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = "Reset to All Records"
            item.Value = "0"
            item.ImageUrl = "/images/black-bars-all-16.png"
            Return item
        End Function

        ''' <summary>
        ''' Adds the prompt, Save, then the sizes 10 to 50 and All, in the order shown in the box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control67(ByVal items As RadComboBoxItemCollection)
            Dim headerItem As RadComboBoxItem = Me.__BuildControl__control68()
            items.Add(headerItem)
            Dim saveItem As RadComboBoxItem = Me.__BuildControl__control69()
            items.Add(saveItem)
            Dim tenItem As RadComboBoxItem = Me.__BuildControl__control70()
            items.Add(tenItem)
            Dim twentyItem As RadComboBoxItem = Me.__BuildControl__control71()
            items.Add(twentyItem)
            Dim thirtyItem As RadComboBoxItem = Me.__BuildControl__control72()
            items.Add(thirtyItem)
            Dim fortyItem As RadComboBoxItem = Me.__BuildControl__control73()
            items.Add(fortyItem)
            Dim fiftyItem As RadComboBoxItem = Me.__BuildControl__control74()
            items.Add(fiftyItem)
            Dim allItem As RadComboBoxItem = Me.__BuildControl__control75()
            items.Add(allItem)
        End Sub

        ''' <summary>
        ''' Grid actions box. The script function GridActionsIndexChanging runs before a selection
        ''' changes. If the change goes ahead, AutoPostBack raises SelectedIndexChanged on the
        ''' server.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlGridActionsComboBox() As RadComboBox
            Dim ctrl As New RadComboBox()
            Me.GridActionsComboBox = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "GridActionsComboBox"
            ctrl.Skin = "Metro"
            ctrl.Width = New WebControls.Unit(160.0, WebControls.UnitType.Pixel)
            ctrl.AutoPostBack = True
            ctrl.OnClientSelectedIndexChanging = "GridActionsIndexChanging"
            Me.__BuildControl__control67(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' Inline div holding the grid actions box, so that it sits on the same line as the Return
        ''' and Add links.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlGridActions() As HtmlControls.HtmlGenericControl
            Dim ctrl As New HtmlControls.HtmlGenericControl("div")
            Me.GridActions = ctrl
            ctrl.ID = "GridActions"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "display: inline;")
            Dim comboBox As RadComboBox
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            comboBox = Me.__BuildControlGridActionsComboBox()
            parser.AddParsedSubObject(comboBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Ajax panel holding the whole working area, so postbacks from inside it update the area
        ''' without reloading the page. It fills 100 % of its container in both directions.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlMainPanel() As RadAjaxPanel
            Dim ctrl As New RadAjaxPanel()
            Me.MainPanel = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "MainPanel"
            Dim hostNameBox As WebControls.TextBox
            Dim gridActionsDiv As HtmlControls.HtmlGenericControl
            Dim hostTypesBox As RadComboBox
            Dim operatingSystemsBox As RadComboBox
            Dim sitesBox As RadComboBox
            Dim filtersList As WebControls.CheckBoxList
            Dim searchLink As WebControls.LinkButton
            Dim grid As RadGrid
            Dim returnLink As WebControls.LinkButton
            Dim addLink As WebControls.LinkButton
            Dim parser As IParserAccessor
            ctrl.Width = New WebControls.Unit(100.0, WebControls.UnitType.Percentage)
            ctrl.Height = New WebControls.Unit(100.0, WebControls.UnitType.Percentage)
            ctrl.CssClass = "mainPanel"
            parser = ctrl
            ' Resource slice 2200 to 3292, starting exactly where RadCodeBlock1's slice ends (789
            ' + 1411 = 2200). Each following slice starts at the previous end: 3292, 3565, 3845,
            ' 4234, 4573, 4915, with the last one ending at 5210.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2200, 1092, True))
            hostNameBox = Me.__BuildControlHostName()
            parser.AddParsedSubObject(hostNameBox)
            ' Slice 3292 plus 273, ending at 3565. It sits between the host name box and the host
            ' type list.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3292, 273, True))
            hostTypesBox = Me.__BuildControlHostTypes()
            parser.AddParsedSubObject(hostTypesBox)
            ' Slice 3565 plus 280, ending at 3845. It sits before the operating system list.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3565, 280, True))
            operatingSystemsBox = Me.__BuildControlOperatingSystems()
            parser.AddParsedSubObject(operatingSystemsBox)
            ' Slice 3845 plus 389, ending at 4234. It sits before the site list.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3845, 389, True))
            sitesBox = Me.__BuildControlSites()
            parser.AddParsedSubObject(sitesBox)
            ' Slice 4234 plus 339, ending at 4573. It sits before the additional filters.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4234, 339, True))
            filtersList = Me.__BuildControlAdditionalFilters()
            parser.AddParsedSubObject(filtersList)
            ' Slice 4573 plus 342, ending at 4915. It sits before the search link.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4573, 342, True))
            searchLink = Me.__BuildControlSearchButton()
            parser.AddParsedSubObject(searchLink)
            ' Slice 4915 plus 295, ending at 5210. It sits before the grid.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4915, 295, True))
            grid = Me.__BuildControlRadGrid1()
            parser.AddParsedSubObject(grid)
            ' Opens the div for the action links, which the final literal closes.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div style=""margin-top: 8px;"">" & vbCrLf & "                                "))
            returnLink = Me.__BuildControlReturnButton()
            parser.AddParsedSubObject(returnLink)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "                                "))
            addLink = Me.__BuildControlAddButton()
            parser.AddParsedSubObject(addLink)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "                                "))
            gridActionsDiv = Me.__BuildControlGridActions()
            parser.AddParsedSubObject(gridActionsDiv)
            ' Closes the action links div, then two more divs whose opening tags are in the
            ' resource slices above.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Full-size outer div around the Ajax panel, carrying the outerPageContainer class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlouterPageContainer() As HtmlControls.HtmlGenericControl
            Dim ctrl As New HtmlControls.HtmlGenericControl("div")
            Me.outerPageContainer = ctrl
            ctrl.ID = "outerPageContainer"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "outerPageContainer")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 100%;")
            Dim panel As RadAjaxPanel
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            panel = Me.__BuildControlMainPanel()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the form. Its order matters: the script manager comes first, ahead of every Ajax
        ''' control, followed by the filter, the Ajax manager and the page container.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlControls.HtmlForm
            Dim ctrl As New HtmlControls.HtmlForm()
            Me.form1 = ctrl
            ctrl.ID = "form1"
            Dim scriptManager As RadScriptManager
            Dim filter As RadFilter
            Dim ajaxManager As RadAjaxManager
            Dim container As HtmlControls.HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            scriptManager = Me.__BuildControlRadScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            filter = Me.__BuildControlRadFilter1()
            parser.AddParsedSubObject(filter)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            ajaxManager = Me.__BuildControlRadAjaxManager1()
            parser.AddParsedSubObject(ajaxManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            container = Me.__BuildControlouterPageContainer()
            parser.AddParsedSubObject(container)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Root of the build. It writes the doctype and the html tag, then the head, the body with
        ''' the form, and the closing tags.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal page As hosts_addhoststofolder_aspx)
            ' View state is always encrypted. That includes the search criteria stored there by
            ' SearchButton_Click.
            page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            ' Runs before any control is created, so the culture settings are in place while the
            ' tree is built.
            Me.InitializeCulture()
            Dim head As HtmlControls.HtmlHead
            Dim form As HtmlControls.HtmlForm
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControlHead1()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>"))
        End Sub

        ''' <summary>
        ''' The order matters: the resource pointer must be set before __BuildControlTree, because
        ''' the builders read slices of it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation. When form, query string or cookie values are first
            ' read, values that contain markup cause an HttpRequestValidationException.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns the same constant on every call.
            Return 1771109296
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Passes the request to the base Page, which runs the page's whole life cycle.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
