' Stand-in for Telerik's commercial Telerik.Web.UI library: RadGrid as a plain HTML table with
' paging, sorting, column filters and checkbox selection, all through ordinary postbacks.

Namespace Telerik.Web.UI

    ''' <summary>
    ''' Imitates RadGrid as a server-rendered table. NeedDataSource supplies a DataTable, which a
    ''' DataView filters, sorts and pages. Header links, pager links and filter boxes post back
    ''' through RaisePostBackEvent, and on later postbacks the rows are rebuilt from view state
    ''' without data until a rebind is needed.
    ''' </summary>
    Public Enum GridPagerMode
        NextPrevAndNumeric
        Advanced
    End Enum

    ''' <summary>
    ''' Only NoFilter and Contains exist here, and the filter row is a bare text box that always
    ''' applies Contains, whereas Telerik's grid offers a filter menu with many functions.
    ''' </summary>
    Public Enum GridKnownFunction
        NoFilter
        Contains
    End Enum

    Public Class GridPagerStyle
        ''' <summary>
        ''' Mode is never read: every pager renders Prev, numbered and Next links, so Advanced gives
        ''' none of the page-size and go-to fields Telerik's grid shows for it.
        ''' </summary>
        Public Property Mode As GridPagerMode
    End Class

    Public Class GridGroupingSettings
        Public Property CaseSensitive As Boolean = True
    End Class

    Public Class GridSelecting
        ''' <summary>
        ''' AllowRowSelect is ignored: a row is selected only through the checkbox a
        ''' GridClientSelectColumn renders, not by clicking the row as in Telerik's grid.
        ''' </summary>
        Public Property AllowRowSelect As Boolean
        Public Property UseClientSelectColumnOnly As Boolean
    End Class

    Public Class GridResizing
        Public Property AllowResizeToFit As Boolean
        Public Property AllowColumnResize As Boolean
        Public Property AllowRowResize As Boolean
        Public Property ResizeGridOnColumnResize As Boolean
        Public Property ClipCellContentOnResize As Boolean
        Public Property EnableRealTimeResize As Boolean
    End Class

    ''' <summary>
    ''' All of these settings are only stored and no client script is rendered, so columns cannot be
    ''' reordered or resized and rows get no hover style.
    ''' </summary>
    Public Class GridClientSettings

        Public Enum GridColumnsReorderMethod
            Swap
            Reorder
        End Enum

        Public Property AllowColumnsReorder As Boolean
        Public Property ReorderColumnsOnClient As Boolean
        Public Property ColumnsReorderMethod As GridColumnsReorderMethod
        Public Property EnableRowHoverStyle As Boolean
        Public ReadOnly Property Selecting As New GridSelecting()
        Public ReadOnly Property Resizing As New GridResizing()
    End Class

    Public Class GridFilterMenu
        Public Property Skin As String = ""
        Public Property EnableTheming As Boolean
        Public ReadOnly Property CollapseAnimation As New AnimationSettings()
    End Class

    Public MustInherit Class GridColumn
        Public Property UniqueName As String = ""
        Public Property DataField As String = ""
        Public Property SortExpression As String = ""
        Public Property HeaderText As String = ""
        Public Property DataType As Type = GetType(String)
        Public Property Visible As Boolean = True
        Public ReadOnly Property HeaderStyle As New TableItemStyle()
        Public ReadOnly Property ItemStyle As New TableItemStyle()
        Public Property FilterControlWidth As Unit
        ''' <summary>
        ''' AutoPostBackOnFilter and FilterControlWidth are ignored: every filter box posts back on
        ''' change or Enter and has no set width, whereas in Telerik's grid a box posts on its own
        ''' only when AutoPostBackOnFilter is set.
        ''' </summary>
        Public Property AutoPostBackOnFilter As Boolean
        Public Property CurrentFilterFunction As GridKnownFunction
        Public Property CurrentFilterValue As String = ""

        ''' <summary>Fills a row's cell, both when binding and when rebuilding from view state.</summary>
        Friend Overridable Sub InitializeCell(ByVal cell As TableCell)
        End Sub

        ''' <summary>Sets a bound cell's value; the cell keeps it in view state.</summary>
        Friend Overridable Sub BindCell(ByVal cell As TableCell, ByVal row As DataRowView)
        End Sub
    End Class

    Public Class GridTemplateColumn
        Inherits GridColumn

        Public Property ItemTemplate As ITemplate

        Friend Overrides Sub InitializeCell(ByVal cell As TableCell)
            If ItemTemplate IsNot Nothing Then ItemTemplate.InstantiateIn(cell)
        End Sub
    End Class

    Public Class GridClientSelectColumn
        Inherits GridColumn
    End Class

    Public Class GridDateTimeColumn
        Inherits GridColumn

        Public Property DataFormatString As String = "{0}"

        Friend Overrides Sub BindCell(ByVal cell As TableCell, ByVal row As DataRowView)
            Dim value As Object = row(DataField)
            cell.Text = If(Convert.IsDBNull(value), "", HttpUtility.HtmlEncode(String.Format(DataFormatString, value)))
        End Sub
    End Class

    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Public Function FindByUniqueName(ByVal uniqueName As String) As GridColumn
            Return Me.FirstOrDefault(Function(column) column.UniqueName = uniqueName)
        End Function
    End Class

    Public Class GridSortExpressionCollection

        Private ReadOnly _expressions As New List(Of String)

        ''' <summary>Takes "Field", "Field ASC" or "Field DESC".</summary>
        Public Sub AddSortExpression(ByVal expression As String)
            _expressions.Add(If(expression.Trim().Contains(" "), expression.Trim(), expression.Trim() & " ASC"))
        End Sub

        Public Sub Clear()
            _expressions.Clear()
        End Sub

        Public Function GetSortString() As String
            Return String.Join(", ", _expressions)
        End Function

        ''' <summary>"ASC", "DESC", or "" when the field is not sorted.</summary>
        Friend Function OrderOf(ByVal field As String) As String
            Dim expression As String = _expressions.FirstOrDefault(Function(e) e.StartsWith(field & " "))
            Return If(expression Is Nothing, "", expression.Substring(field.Length + 1))
        End Function
    End Class

    Public Class GridTableView
        Public Property DataKeyNames As String() = {}
        Public Property ClientDataKeyNames As String() = {}
        Public Property AllowFilteringByColumn As Boolean
        Public Property FilterExpression As String = ""
        Public ReadOnly Property PagerStyle As New GridPagerStyle()
        Public ReadOnly Property Columns As New GridColumnCollection()
        Public ReadOnly Property SortExpressions As New GridSortExpressionCollection()
    End Class

    ''' <summary>A grid row: the naming container and data item of its template controls.</summary>
    Public Class GridItem
        Inherits TableRow
        Implements INamingContainer, IDataItemContainer

        Friend Sub New(ByVal itemIndex As Integer)
            Me.ItemIndex = itemIndex
        End Sub

        Public ReadOnly Property ItemIndex As Integer
        Public Property Selected As Boolean
        Public Property DataItem As Object Implements IDataItemContainer.DataItem

        Private ReadOnly Property DataItemIndex As Integer Implements IDataItemContainer.DataItemIndex
            Get
                Return ItemIndex
            End Get
        End Property

        Private ReadOnly Property DisplayIndex As Integer Implements IDataItemContainer.DisplayIndex
            Get
                Return ItemIndex
            End Get
        End Property
    End Class

    Public Class GridDataItem
        Inherits GridItem

        Private ReadOnly _owner As RadGrid

        Friend Sub New(ByVal owner As RadGrid, ByVal itemIndex As Integer)
            MyBase.New(itemIndex)
            _owner = owner
        End Sub

        Public Function GetDataKeyValue(ByVal keyName As String) As Object
            Return _owner.DataKeyValues(ItemIndex)(Array.IndexOf(_owner.MasterTableView.DataKeyNames, keyName))
        End Function
    End Class

    Public Class GridNeedDataSourceEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub GridNeedDataSourceEventHandler(ByVal sender As Object, ByVal e As GridNeedDataSourceEventArgs)

    Public Class RadGrid
        Inherits WebControl
        Implements INamingContainer, IPostBackEventHandler

        Private ReadOnly _items As New List(Of GridDataItem)
        Private _requiresBind As Boolean
        Private _itemCount As Integer
        Friend DataKeyValues As Object()()

        Public Event NeedDataSource As GridNeedDataSourceEventHandler

        Public ReadOnly Property MasterTableView As New GridTableView()
        Public ReadOnly Property GroupingSettings As New GridGroupingSettings()
        Public ReadOnly Property ClientSettings As New GridClientSettings()
        Public ReadOnly Property FilterMenu As New GridFilterMenu()
        Public Property Skin As String = ""
        ''' <summary>
        ''' AutoGenerateColumns is never read: only columns added to MasterTableView.Columns are
        ''' shown, whereas Telerik's grid builds columns from the data when it is True.
        ''' </summary>
        Public Property AutoGenerateColumns As Boolean = True
        Public Property ShowStatusBar As Boolean
        ''' <summary>
        ''' EnableLinqExpressions is never read, and filter expressions are always written in
        ''' DataView syntax, the form Telerik's grid produces only when it is False.
        ''' </summary>
        Public Property EnableLinqExpressions As Boolean = True
        ''' <summary>
        ''' AllowMultiRowSelection is ignored: any number of select checkboxes can be checked, while
        ''' Telerik's grid keeps one row selected when it is False.
        ''' </summary>
        Public Property AllowMultiRowSelection As Boolean
        Public Property AllowSorting As Boolean
        Public Property AllowPaging As Boolean
        Public Property PageSize As Integer = 10
        Public Property CurrentPageIndex As Integer
        Public Property DataSource As Object

        Public ReadOnly Property SelectedItems As IList(Of GridDataItem)
            Get
                Return _items.Where(Function(item) item.Selected).ToList()
            End Get
        End Property

        Private ReadOnly Property ShownColumns As IEnumerable(Of GridColumn)
            Get
                Return MasterTableView.Columns.Where(Function(column) column.Visible)
            End Get
        End Property

        ''' <summary>Asks for the data again through NeedDataSource before the grid renders.</summary>
        Public Sub Rebind()
            _requiresBind = True
        End Sub

        Protected Overrides Function SaveViewState() As Object
            Return New Object() {MyBase.SaveViewState(), AllowPaging, PageSize, CurrentPageIndex, MasterTableView.SortExpressions.GetSortString(),
                MasterTableView.FilterExpression, MasterTableView.Columns.Select(Function(column) column.CurrentFilterValue).ToArray(), DataKeyValues, _itemCount}
        End Function

        Protected Overrides Sub LoadViewState(ByVal savedState As Object)
            Dim state As Object() = DirectCast(savedState, Object())
            MyBase.LoadViewState(state(0))
            AllowPaging = CBool(state(1))
            PageSize = CInt(state(2))
            CurrentPageIndex = CInt(state(3))
            MasterTableView.SortExpressions.Clear()
            For Each expression As String In CStr(state(4)).Split({", "}, StringSplitOptions.RemoveEmptyEntries)
                MasterTableView.SortExpressions.AddSortExpression(expression)
            Next
            MasterTableView.FilterExpression = CStr(state(5))
            Dim filters As String() = DirectCast(state(6), String())
            For index As Integer = 0 To filters.Length - 1
                MasterTableView.Columns(index).CurrentFilterValue = filters(index)
            Next
            DataKeyValues = DirectCast(state(7), Object()())
            _itemCount = CInt(state(8))
        End Sub

        ''' <summary>On a postback the rows come back from view state, without data.</summary>
        Protected Overrides Sub CreateChildControls()
            Controls.Clear()
            _items.Clear()
            If DataKeyValues IsNot Nothing Then CreateItems(Nothing, 0, DataKeyValues.Length)
        End Sub

        Private Sub CreateItems(ByVal view As DataView, ByVal first As Integer, ByVal count As Integer)
            For index As Integer = 0 To count - 1
                Dim item As New GridDataItem(Me, index)
                For Each column As GridColumn In ShownColumns
                    Dim cell As New TableCell()
                    cell.ApplyStyle(column.ItemStyle)
                    column.InitializeCell(cell)
                    item.Cells.Add(cell)
                Next
                Controls.Add(item)
                _items.Add(item)
                If view IsNot Nothing Then
                    Dim row As DataRowView = view(first + index)
                    item.DataItem = row
                    DataKeyValues(index) = MasterTableView.DataKeyNames.Select(Function(name) If(Convert.IsDBNull(row(name)), Nothing, row(name))).ToArray()
                    Dim cellIndex As Integer = 0
                    For Each column As GridColumn In ShownColumns
                        column.BindCell(item.Cells(cellIndex), row)
                        cellIndex += 1
                    Next
                    item.DataBind()
                End If
            Next
        End Sub

        Private Sub BindData()
            RaiseEvent NeedDataSource(Me, New GridNeedDataSourceEventArgs())
            ' Only a DataTable is accepted and any other DataSource makes this cast throw, whereas
            ' Telerik's grid binds to other enumerable sources too.
            Dim table As DataTable = DirectCast(DataSource, DataTable)
            table.CaseSensitive = GroupingSettings.CaseSensitive
            Dim view As New DataView(table, MasterTableView.FilterExpression, MasterTableView.SortExpressions.GetSortString(), DataViewRowState.CurrentRows)
            _itemCount = view.Count
            Dim size As Integer = If(AllowPaging AndAlso PageSize > 0, PageSize, Math.Max(view.Count, 1))
            CurrentPageIndex = Math.Max(0, Math.Min(CurrentPageIndex, (view.Count - 1) \ size))
            Dim first As Integer = CurrentPageIndex * size
            Dim count As Integer = Math.Max(0, Math.Min(size, view.Count - first))
            Controls.Clear()
            ClearChildViewState()
            _items.Clear()
            DataKeyValues = New Object(count - 1)() {}
            CreateItems(view, first, count)
            ChildControlsCreated = True
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If Not Page.IsPostBack Then
                _requiresBind = True
                Return
            End If
            ' The checkboxes of the select column say which rows are selected.
            EnsureChildControls()
            Dim checkedRows As String() = If(Page.Request.Form.GetValues(UniqueID & IdSeparator & "Select"), New String() {})
            For Each item As GridDataItem In _items
                item.Selected = checkedRows.Contains(item.ItemIndex.ToString())
            Next
        End Sub

        ''' <summary>The header links ("Sort$field"), the pager ("Page$index") and the filter boxes ("Filter").</summary>
        Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim parts As String() = eventArgument.Split("$"c)
            Select Case parts(0)
                Case "Sort"
                    Dim order As String = MasterTableView.SortExpressions.OrderOf(parts(1))
                    MasterTableView.SortExpressions.Clear()
                    If order <> "DESC" Then MasterTableView.SortExpressions.AddSortExpression(parts(1) & If(order = "", " ASC", " DESC"))
                Case "Page"
                    CurrentPageIndex = Integer.Parse(parts(1))
                Case "Filter"
                    Dim filters As New List(Of String)
                    For Each column As GridColumn In ShownColumns.Where(Function(c) c.DataField <> "")
                        column.CurrentFilterValue = If(Page.Request.Form(UniqueID & IdSeparator & "Filter" & IdSeparator & column.UniqueName), "").Trim()
                        column.CurrentFilterFunction = If(column.CurrentFilterValue = "", GridKnownFunction.NoFilter, GridKnownFunction.Contains)
                        If column.CurrentFilterValue <> "" Then
                            ' LIKE takes brackets, * and % literally only inside brackets.
                            Dim text As String = String.Concat(column.CurrentFilterValue.Select(Function(ch) If("[]*%".IndexOf(ch) >= 0, "[" & ch & "]", If(ch = "'"c, "''", CStr(ch)))))
                            filters.Add(String.Format("(Convert([{0}], 'System.String') LIKE '%{1}%')", column.DataField, text))
                        End If
                    Next
                    MasterTableView.FilterExpression = String.Join(" AND ", filters)
                    CurrentPageIndex = 0
            End Select
            Rebind()
        End Sub

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            If _requiresBind Then BindData()
        End Sub

        Private Function PostBackLink(ByVal argument As String, ByVal text As String) As String
            Return String.Format("<a href=""{0}"">{1}</a>", HttpUtility.HtmlAttributeEncode(Page.ClientScript.GetPostBackClientHyperlink(Me, argument)), text)
        End Function

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            Dim columns As GridColumn() = ShownColumns.ToArray()
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID)
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "RadGrid RadGrid_" & Skin)
            writer.RenderBeginTag(HtmlTextWriterTag.Table)
            writer.RenderBeginTag(HtmlTextWriterTag.Thead)
            writer.RenderBeginTag(HtmlTextWriterTag.Tr)
            For Each column As GridColumn In columns
                column.HeaderStyle.AddAttributesToRender(writer)
                writer.RenderBeginTag(HtmlTextWriterTag.Th)
                Dim text As String = HttpUtility.HtmlEncode(column.HeaderText)
                If AllowSorting AndAlso column.SortExpression <> "" Then
                    Dim order As String = MasterTableView.SortExpressions.OrderOf(column.SortExpression)
                    writer.Write(PostBackLink("Sort$" & column.SortExpression, text) & If(order = "", "", " <span class=""rgSort" & order & """>" & order & "</span>"))
                Else
                    writer.Write(text)
                End If
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
            If MasterTableView.AllowFilteringByColumn Then
                writer.RenderBeginTag(HtmlTextWriterTag.Tr)
                Dim filter As String = Page.ClientScript.GetPostBackEventReference(Me, "Filter")
                For Each column As GridColumn In columns
                    writer.RenderBeginTag(HtmlTextWriterTag.Td)
                    If column.DataField <> "" Then
                        writer.Write("<input type=""text"" name=""{0}"" value=""{1}"" onchange=""{2}"" onkeydown=""if (event.keyCode == 13) {{ {2}; return false; }}"" />",
                                     UniqueID & IdSeparator & "Filter" & IdSeparator & column.UniqueName, HttpUtility.HtmlAttributeEncode(column.CurrentFilterValue), filter)
                    End If
                    writer.RenderEndTag()
                Next
                writer.RenderEndTag()
            End If
            writer.RenderEndTag()
            writer.RenderBeginTag(HtmlTextWriterTag.Tbody)
            If _items.Count = 0 Then
                writer.Write("<tr class=""rgNoRecords""><td colspan=""{0}"">No records to display.</td></tr>", columns.Length)
            End If
            For Each item As GridDataItem In _items
                For index As Integer = 0 To columns.Length - 1
                    If TypeOf columns(index) Is GridClientSelectColumn Then
                        item.Cells(index).Text = String.Format("<input type=""checkbox"" name=""{0}"" value=""{1}""{2} />", UniqueID & IdSeparator & "Select", item.ItemIndex, If(item.Selected, " checked=""checked""", ""))
                    End If
                Next
                item.RenderControl(writer)
            Next
            writer.RenderEndTag()
            If AllowPaging AndAlso PageSize > 0 Then
                Dim pages As Integer = Math.Max(1, (_itemCount + PageSize - 1) \ PageSize)
                writer.Write("<tfoot><tr class=""rgPager""><td colspan=""{0}"">", columns.Length)
                If CurrentPageIndex > 0 Then writer.Write(PostBackLink("Page$" & (CurrentPageIndex - 1), "&lt; Prev") & " ")
                For index As Integer = 0 To pages - 1
                    writer.Write(If(index = CurrentPageIndex, "<span class=""rgCurrentPage"">" & (index + 1) & "</span>", PostBackLink("Page$" & index, CStr(index + 1))) & " ")
                Next
                If CurrentPageIndex < pages - 1 Then writer.Write(PostBackLink("Page$" & (CurrentPageIndex + 1), "Next &gt;") & " ")
                writer.Write("<span class=""rgInfoPart"">{0} items in {1} pages</span></td></tr></tfoot>", _itemCount, pages)
            End If
            writer.RenderEndTag()
        End Sub

    End Class

End Namespace
