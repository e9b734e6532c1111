''' <summary>Adding the checked hosts to the folder, returning to it, and the grid layout actions.</summary>
<Collection("Page")>
Public Class FolderTests

    ''' <summary>
    ''' One PageHost instance is shared by every class in the "Page" collection through the
    ''' collection fixture, so all tests use the same database; a test that writes rows removes them
    ''' in a Finally block so that later tests, which assert empty tables, still hold.
    ''' </summary>
    Private ReadOnly _host As PageHost

    Public Sub New(ByVal host As PageHost)
        _host = host
    End Sub

    ''' <summary>
    ''' Reads folder 7's members back as host names sorted by name, so the tests can compare exact
    ''' ordered arrays; 7 is the same FolderID that the host's Url passes to the page.
    ''' </summary>
    Private Function FolderHosts() As List(Of String)
        Return _host.Query("SELECT h.HostName FROM FolderHosts f JOIN Hosts h ON h.HostID = f.HostID WHERE f.FolderID = @p0 ORDER BY h.HostName", 7)
    End Function

    <Fact>
    Public Sub AddPutsTheCheckedHostsIntoTheFolderOnce()
        ' Seeds the folder with one of the two hosts about to be checked, so the later two-name
        ' result shows that adding a host the folder already holds does not list it twice.
        _host.Execute("INSERT INTO FolderHosts (FolderID, HostID) VALUES (@p0, @p1)", 7, 3)
        Try
            ' Rows 0 and 2 of the first page: alpha-db, and beta-mail that the folder holds already.
            Dim page As PageResponse = PageResponse.Send(_host.Url).Check("RadGrid1$Select", "0").Check("RadGrid1$Select", "2").Post("AddButton")
            ' Send turns off automatic redirects, so the 302 (Found) and its Location header can
            ' be read here instead of being followed.
            Assert.Equal(HttpStatusCode.Found, page.Status)
            Assert.EndsWith("/hosts/default.aspx?FolderID=7", page.Location)
            Assert.Equal({"alpha-db", "beta-mail"}, FolderHosts())
        Finally
            ' Deletes every membership row, not just folder 7's, so the tests that assert an empty
            ' folder are not affected by run order.
            _host.Execute("DELETE FROM FolderHosts")
        End Try
    End Sub

    <Fact>
    Public Sub AddWithNothingCheckedStoresNothingAndStays()
        Dim page As PageResponse = PageResponse.Send(_host.Url).Post("AddButton")
        ' OK rather than Found means the page rendered again instead of redirecting when there was
        ' nothing to add.
        Assert.Equal(HttpStatusCode.OK, page.Status)
        Assert.Empty(FolderHosts())
    End Sub

    <Fact>
    Public Sub ReturnGoesToTheFolderAndStoresNothing()
        ' A box is checked first, to show that Return ignores the checked rows.
        Dim page As PageResponse = PageResponse.Send(_host.Url).Check("RadGrid1$Select", "0").Post("ReturnButton")
        Assert.Equal(HttpStatusCode.Found, page.Status)
        Assert.EndsWith("/hosts/default.aspx?FolderID=7", page.Location)
        Assert.Empty(FolderHosts())
    End Sub

    <Fact>
    Public Sub PageSizeActionsSetTheRowsOfAPage()
        ' Posting with the combo box as the event target acts as its automatic postback; at twenty
        ' rows a page, all 14 hosts fit on one page.
        Dim page As PageResponse = PageResponse.Send(_host.Url).Set("GridActionsComboBox", "20").Post("GridActionsComboBox")
        Assert.Equal(14, page.HostNames.Count)
        Assert.Contains("14 items in 1 pages", page.Html)
        ' The box goes back to its prompt.
        Assert.DoesNotContain("selected=""selected""", Regex.Match(page.Html, "<select id=""GridActionsComboBox"".*?</select>", RegexOptions.Singleline).Value)
        ' At ten a page, the 14 hosts split into 10 and 4, which makes two pages.
        page = page.Set("GridActionsComboBox", "10").Post("GridActionsComboBox")
        Assert.Contains("14 items in 2 pages", page.Html)
        ' 0 shows every record, with no pager.
        page = page.Set("GridActionsComboBox", "0").Post("GridActionsComboBox")
        Assert.Equal(14, page.HostNames.Count)
        Assert.DoesNotContain("rgPager", page.Html)
    End Sub

    <Fact>
    Public Sub SavedLayoutComesBackWhenThePageOpens()
        Try
            Dim page As PageResponse = PageResponse.Send(_host.Url).Set("GridActionsComboBox", "20").Post("GridActionsComboBox")
            ' The first HostName sort is ascending and the second is descending, which is why
            ' node-09 leads once the layout is reloaded.
            page = page.Post("RadGrid1", "Sort$HostName").Post("RadGrid1", "Sort$HostName")
            page = page.Set("RadGrid1$Filter$HostType", "work").Post("RadGrid1", "Filter")
            page.Set("GridActionsComboBox", "Save").Post("GridActionsComboBox")
            ' A fresh GET carries no postback state, so any page size, sort or filter it shows
            ' must come from the saved layout.
            page = PageResponse.Send(_host.Url)
            Assert.Equal({"node-09", "node-08", "node-07"}, page.HostNames.Take(3))
            ' The "work" filter leaves 11 hosts, and at the saved size of twenty they fit on one
            ' page.
            Assert.Contains("11 items in 1 pages", page.Html)
            Assert.Contains("value=""work""", page.Html)
        Finally
            _host.Execute("DELETE FROM GridLayouts")
        End Try
    End Sub

End Class
