''' <summary>
''' Lets a user search hosts in a pageable, sortable grid and add the checked ones to the folder
''' named by the FolderID query string. On the first request, Page_Load fills the host type,
''' operating system and site lists and restores the user's saved grid layout. The search link
''' stores its criteria in view state, and every bind reads them back in RadGrid1_NeedDataSource to
''' build a parameterised query. The grid actions box saves the layout per user name or changes the
''' page size. Each database call opens its own connection through NewCommand, with parameters given
''' as name and value pairs.
''' </summary>
Public Class hosts_addhoststofolder
    Inherits System.Web.UI.Page

    ' The folder's page; the folder's id follows.
    Private Const FolderUrl As String = "~/hosts/default.aspx?FolderID="

    ' Every column that the grid's columns and data keys read; the search adds its criteria.
    Private Const HostsQuery As String =
        "SELECT h.HostID, h.HostName, h.Unmanaged, h.RemoteConnectionPortNumber, h.SiteID, s.SiteLocation, h.Tag, h.HostType, " &
        "h.OperatingSystem, h.SQLServer, h.MySQLServer, h.OracleServer, h.DailyPollSchedule, h.HeartbeatSuccess, h.HeartbeatStatus " &
        "FROM Hosts h LEFT JOIN Sites s ON s.SiteID = h.SiteID " &
        "WHERE instr(lower(h.HostName), lower(@HostName)) > 0 AND (@HostType = '' OR h.HostType = @HostType) AND (@SiteID = '' OR h.SiteID = @SiteID) " &
        "AND (@SQLServer = 0 OR h.SQLServer = 1) AND (@MySQLServer = 0 OR h.MySQLServer = 1) AND (@OracleServer = 0 OR h.OracleServer = 1)"

    ''' <summary>
    ''' Read again from the query string on each use. A value that is not a number makes CInt throw
    ''' an InvalidCastException.
    ''' </summary>
    Private ReadOnly Property FolderID As Integer
        Get
            Return CInt(Request.QueryString("FolderID"))
        End Get
    End Property

    ''' <summary>A command on a new connection to the database, with its parameters given as name and value pairs.</summary>
    Private Shared Function NewCommand(ByVal sql As String, ByVal parameters As Object()) As SqliteCommand
        ' The command owns a new connection built from the "Hosts" connection string. The callers
        ' dispose both.
        Dim command As New SqliteCommand(sql, New SqliteConnection(ConfigurationManager.ConnectionStrings("Hosts").ConnectionString))
        ' The array is read in pairs, so it must hold an even number of items. For example, {"@A",
        ' 1, "@B", "x"} adds @A = 1 and @B = "x".
        For index As Integer = 0 To parameters.Length - 1 Step 2
            command.Parameters.AddWithValue(CStr(parameters(index)), parameters(index + 1))
        Next
        Return command
    End Function

    ''' <summary>Runs a statement with its parameters, given as name and value pairs.</summary>
    Private Shared Sub Execute(ByVal sql As String, ByVal ParamArray parameters As Object())
        ' The Using block disposes the connection and the command in reverse order, even when
        ' ExecuteNonQuery throws.
        Using command As SqliteCommand = NewCommand(sql, parameters), connection As SqliteConnection = command.Connection
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs a query with its parameters, given as name and value pairs, and returns its rows.</summary>
    Private Shared Function GetTable(ByVal sql As String, ByVal ParamArray parameters As Object()) As DataTable
        Dim table As New DataTable()
        ' No Open call is made here. Fill runs against the connection, and the command, connection
        ' and adapter are disposed on exit.
        Using command As SqliteCommand = NewCommand(sql, parameters), connection As SqliteConnection = command.Connection, adapter As New SqliteDataAdapter(command)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    Private Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The lists keep their items across postbacks, so filling them again would duplicate every
        ' item and reset the choices.
        If IsPostBack Then Return
        ' The value "" makes the query's condition @HostType = '' true, so no host type filter
        ' applies.
        HostTypes.Items.Add(New RadComboBoxItem("-- All Host Types --", ""))
        For Each row As DataRow In GetTable("SELECT DISTINCT HostType FROM Hosts WHERE HostType IS NOT NULL ORDER BY HostType").Rows
            HostTypes.Items.Add(New RadComboBoxItem(CStr(row("HostType")), CStr(row("HostType"))))
        Next
        ' Called after HostTypes is filled, because it reads HostTypes.SelectedValue.
        LoadOperatingSystems()
        Sites.Items.Add(New RadComboBoxItem("-- All Sites --", ""))
        For Each row As DataRow In GetTable("SELECT SiteID, SiteLocation FROM Sites ORDER BY SiteLocation").Rows
            Sites.Items.Add(New RadComboBoxItem(CStr(row("SiteLocation")), CStr(row("SiteID"))))
        Next
        LoadGridLayout()
    End Sub

    ''' <summary>Lists the operating systems of the chosen host type's hosts, none checked.</summary>
    Private Sub LoadOperatingSystems()
        ' Cleared first, so a change of host type replaces the list rather than adding to it. Any
        ' checked systems are lost.
        OperatingSystems.Items.Clear()
        For Each row As DataRow In GetTable("SELECT DISTINCT OperatingSystem FROM Hosts WHERE OperatingSystem IS NOT NULL AND (@HostType = '' OR HostType = @HostType) ORDER BY OperatingSystem", "@HostType", HostTypes.SelectedValue).Rows
            OperatingSystems.Items.Add(New RadComboBoxItem(CStr(row("OperatingSystem")), CStr(row("OperatingSystem"))))
        Next
    End Sub

    Private Sub HostTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As RadComboBoxSelectedIndexChangedEventArgs) Handles HostTypes.SelectedIndexChanged
        LoadOperatingSystems()
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
        ' Kept, so that paging, sorting and filtering go on with the criteria of this search. The
        ' additional filters are read by index: 0 SQL Server, 1 MySQL Server, 2 Oracle Server.
        ViewState("Search") = New Object() {HostName.Text, HostTypes.SelectedValue, OperatingSystems.CheckedItems.Select(Function(item) item.Value).ToArray(), Sites.SelectedValue,
            AdditionalFilters.Items(0).Selected, AdditionalFilters.Items(1).Selected, AdditionalFilters.Items(2).Selected}
        ' Rebind raises NeedDataSource, which reads the criteria just stored.
        RadGrid1.Rebind()
    End Sub

    Private Sub RadGrid1_NeedDataSource(ByVal sender As Object, ByVal e As GridNeedDataSourceEventArgs) Handles RadGrid1.NeedDataSource
        ' Before any search, the default array turns every criterion off: "" matches the empty
        ' host name and the @HostType = '' and @SiteID = '' conditions, and False passes the = 0
        ' checks.
        Dim search As Object() = If(DirectCast(ViewState("Search"), Object()), New Object() {"", "", New String() {}, "", False, False, False})
        Dim systems As String() = DirectCast(search(2), String())
        Dim sql As String = HostsQuery
        Dim parameters As New List(Of Object) From {"@HostName", search(0), "@HostType", search(1), "@SiteID", search(3), "@SQLServer", search(4), "@MySQLServer", search(5), "@OracleServer", search(6)}
        If systems.Length > 0 Then
            ' For example, {"Linux", "Windows"} adds " AND h.OperatingSystem IN (@OS0, @OS1)" with
            ' @OS0 = Linux and @OS1 = Windows. When no system is checked, no clause is added and
            ' every system matches.
            sql &= " AND h.OperatingSystem IN (" & String.Join(", ", systems.Select(Function(system, index) "@OS" & index)) & ")"
            For index As Integer = 0 To systems.Length - 1
                parameters.AddRange({"@OS" & index, systems(index)})
            Next
        End If
        RadGrid1.DataSource = GetTable(sql & " ORDER BY h.HostName", parameters.ToArray())
    End Sub

    Private Sub AddButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddButton.Click
        Dim selected As IList(Of GridDataItem) = RadGrid1.SelectedItems
        ' Returns without redirecting when no row is checked.
        If selected.Count = 0 Then Return
        ' The primary key keeps a host that is already in the folder from being stored twice.
        For Each item As GridDataItem In selected
            Execute("INSERT OR IGNORE INTO FolderHosts (FolderID, HostID) VALUES (@FolderID, @HostID)", "@FolderID", FolderID, "@HostID", item.GetDataKeyValue("HostID"))
        Next
        ' Sends the user back to the folder's page after all inserts have run.
        Response.Redirect(FolderUrl & FolderID)
    End Sub

    Private Sub ReturnButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReturnButton.Click
        Response.Redirect(FolderUrl & FolderID)
    End Sub

    Private Sub GridActionsComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As RadComboBoxSelectedIndexChangedEventArgs) Handles GridActionsComboBox.SelectedIndexChanged
        If e.Value = "Save" Then
            SaveGridLayout()
        Else
            ' Every Value other than "Save" is parsed as a page size. For example, "20" pages by
            ' 20 rows and "0" shows all rows.
            SetPageSize(CInt(e.Value))
            RadGrid1.Rebind()
        End If
        ' The box goes back to its "Grid Layout Actions..." prompt.
        GridActionsComboBox.ClearSelection()
    End Sub

    ''' <summary>A page size of 0 shows every record on one page.</summary>
    Private Sub SetPageSize(ByVal size As Integer)
        ' For example, 30 turns paging on with 30 rows per page, while 0 turns paging off and
        ' keeps the old PageSize.
        RadGrid1.AllowPaging = size <> 0
        If size <> 0 Then RadGrid1.PageSize = size
    End Sub

    ''' <summary>Stores the grid's page size, sort and column filters under the current user name.</summary>
    Private Sub SaveGridLayout()
        ' Each filtered column becomes "UniqueName=Value", for example "HostType=Linux". The
        ' entries are joined with line feeds.
        Dim filters As IEnumerable(Of String) = From column As GridColumn In RadGrid1.MasterTableView.Columns Where column.CurrentFilterValue <> "" Select column.UniqueName & "=" & column.CurrentFilterValue
        ' Paging off is stored as a page size of 0, which SetPageSize reads back as all records.
        Execute("INSERT OR REPLACE INTO GridLayouts (UserName, PageSize, SortExpression, FilterExpression, ColumnFilters) VALUES (@UserName, @PageSize, @SortExpression, @FilterExpression, @ColumnFilters)",
            "@UserName", Context.User.Identity.Name, "@PageSize", If(RadGrid1.AllowPaging, RadGrid1.PageSize, 0), "@SortExpression", RadGrid1.MasterTableView.SortExpressions.GetSortString(),
            "@FilterExpression", RadGrid1.MasterTableView.FilterExpression, "@ColumnFilters", String.Join(vbLf, filters))
    End Sub

    ''' <summary>Puts the current user's stored layout back on the grid.</summary>
    Private Sub LoadGridLayout()
        Dim layout As DataTable = GetTable("SELECT PageSize, SortExpression, FilterExpression, ColumnFilters FROM GridLayouts WHERE UserName = @UserName", "@UserName", Context.User.Identity.Name)
        ' A user with no stored layout keeps the grid's markup defaults.
        If layout.Rows.Count = 0 Then Return
        Dim row As DataRow = layout.Rows(0)
        SetPageSize(CInt(row("PageSize")))
        ' The stored sort string is split on ", " and each piece is added as its own sort
        ' expression.
        For Each expression As String In CStr(row("SortExpression")).Split({", "}, StringSplitOptions.RemoveEmptyEntries)
            RadGrid1.MasterTableView.SortExpressions.AddSortExpression(expression)
        Next
        RadGrid1.MasterTableView.FilterExpression = CStr(row("FilterExpression"))
        For Each filter As String In CStr(row("ColumnFilters")).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ' The column name is the text before the first "=", and the value is everything after
            ' it, so a value may itself contain "=".
            Dim column As GridColumn = RadGrid1.MasterTableView.Columns.FindByUniqueName(filter.Substring(0, filter.IndexOf("="c)))
            column.CurrentFilterValue = filter.Substring(filter.IndexOf("="c) + 1)
            ' Only the value is stored, so every restored column filter uses Contains.
            column.CurrentFilterFunction = GridKnownFunction.Contains
        Next
    End Sub

End Class
