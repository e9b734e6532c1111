''' <summary>Narrowing the systems by host type, searching, and paging, sorting and filtering the grid.</summary>
<Collection("Page")>
Public Class SearchTests

    ''' <summary>
    ''' The searches here only read the shared database, so none of these tests needs cleanup.
    ''' </summary>
    Private ReadOnly _host As PageHost

    Public Sub New(ByVal host As PageHost)
        _host = host
    End Sub

    ''' <summary>
    ''' Each call is a new GET, so no choices from an earlier postback are carried over.
    ''' </summary>
    Private Function Open() As PageResponse
        Return PageResponse.Send(_host.Url)
    End Function

    <Fact>
    Public Sub HostTypeNarrowsTheOperatingSystems()
        ' Debian 12 is checked before narrowing to Workstation; afterwards it is neither listed
        ' nor checked, so a checked system that drops out of the list is not kept.
        Dim page As PageResponse = Open().Check("OperatingSystems", "Debian 12").Set("HostTypes", "Workstation").Post("HostTypes")
        Assert.Equal({"Windows 10", "Windows 11"}, page.Items("OperatingSystems"))
        Assert.Empty(page.Items("OperatingSystems", checkedOnly:=True))
        ' The empty value is the "all host types" prompt, which brings back all four systems.
        page = page.Set("HostTypes", "").Post("HostTypes")
        Assert.Equal({"Debian 12", "Ubuntu 22.04", "Windows 10", "Windows 11"}, page.Items("OperatingSystems"))
    End Sub

    <Fact>
    Public Sub SearchShowsTheHostsThatMatchEveryCriterion()
        ' Choosing a host type posts back at once and lists its systems before they are checked.
        Dim page As PageResponse = Open().Set("HostTypes", "Server").Post("HostTypes")
        ' Sites takes the option value "2", not its text, and only beta-mail meets the name,
        ' system and site criteria together.
        page = page.Set("HostName", "A").Check("OperatingSystems", "Debian 12").Set("Sites", "2").Post("SearchButton")
        Assert.Equal({"beta-mail"}, page.HostNames)
    End Sub

    <Fact>
    Public Sub EachCriterionNarrowsAndNoneListsAll()
        ' Uppercase "ALPHA" matches the lowercase names, so the name criterion ignores case.
        Assert.Equal({"alpha-db", "alpha-web"}, Open().Set("HostName", "ALPHA").Post("SearchButton").HostNames)
        Assert.Equal({"alpha-db", "alpha-web", "beta-mail"}, Open().Set("HostTypes", "Server").Post("SearchButton").HostNames)
        ' Three checked systems return hosts on any one of them, so checks within the list widen
        ' the result rather than narrowing it.
        Assert.Equal({"alpha-db", "alpha-web", "beta-mail", "desk-02"}, Open().Check("OperatingSystems", "Debian 12").Check("OperatingSystems", "Ubuntu 22.04").Check("OperatingSystems", "Windows 10").Post("SearchButton").HostNames)
        Assert.Equal({"alpha-web", "beta-mail", "desk-02"}, Open().Set("Sites", "2").Post("SearchButton").HostNames)
        ' The AdditionalFilters boxes are posted by index ($0, $1, $2), each with the value
        ' "True"; each box keeps a different set of hosts.
        Assert.Equal({"alpha-db", "desk-02"}, Open().Check("AdditionalFilters$0", "True").Post("SearchButton").HostNames)
        Assert.Equal({"alpha-web", "desk-02"}, Open().Check("AdditionalFilters$1", "True").Post("SearchButton").HostNames)
        Assert.Equal({"beta-mail"}, Open().Check("AdditionalFilters$2", "True").Post("SearchButton").HostNames)
        ' Clearing the host type and searching again brings back all 14 hosts, so a cleared
        ' criterion is not kept from the search before it.
        Assert.Contains("14 items in 2 pages", Open().Set("HostTypes", "Server").Post("SearchButton").Set("HostTypes", "").Post("SearchButton").Html)
    End Sub

    <Fact>
    Public Sub SearchThatMatchesNothingShowsTheEmptyGrid()
        Dim page As PageResponse = Open().Set("HostName", "no such host").Post("SearchButton")
        Assert.Empty(page.HostNames)
        Assert.Contains("No records to display.", page.Html)
    End Sub

    <Fact>
    Public Sub MarkupInHostNameIsRefused()
        ' ASP.NET request validation rejects the "<b" text before the search runs, and the 500
        ' error page names the exception.
        Dim page As PageResponse = Open().Set("HostName", "<b").Post("SearchButton")
        Assert.Equal(HttpStatusCode.InternalServerError, page.Status)
        Assert.Contains("HttpRequestValidationException", page.Html)
    End Sub

    <Fact>
    Public Sub PagingKeepsTheLastSearch()
        Dim page As PageResponse = Open().Set("HostTypes", "Workstation").Post("SearchButton")
        Assert.Contains("11 items in 2 pages", page.Html)
        ' A new choice that is not searched yet does not change the results.
        page = page.Set("HostTypes", "Server").Post("RadGrid1", "Page$1")
        Assert.Equal({"node-09"}, page.HostNames)
        ' Page$0 goes back to the first page, which holds ten rows.
        Assert.Equal(10, page.Post("RadGrid1", "Page$0").HostNames.Count)
    End Sub

    <Fact>
    Public Sub SortingCyclesAscendingDescendingAndNone()
        ' The first click on a column sorts it ascending.
        Dim page As PageResponse = Open().Set("HostTypes", "Server").Post("SearchButton").Post("RadGrid1", "Sort$RemoteConnectionPortNumber")
        Assert.Equal({"alpha-db", "alpha-web", "beta-mail"}, page.HostNames)
        ' The second click sorts descending, and the header shows a DESC marker.
        page = page.Post("RadGrid1", "Sort$RemoteConnectionPortNumber")
        Assert.Equal("beta-mail", page.HostNames(0))
        Assert.Contains(">DESC</span>", page.Html)
        page = page.Post("RadGrid1", "Sort$HostName").Post("RadGrid1", "Sort$HostName")
        Assert.Equal({"beta-mail", "alpha-web", "alpha-db"}, page.HostNames)
        ' A third click removes the sort, and the rows fall back to the default host name order.
        Assert.Equal({"alpha-db", "alpha-web", "beta-mail"}, page.Post("RadGrid1", "Sort$HostName").HostNames)
    End Sub

    <Fact>
    Public Sub ColumnFiltersKeepTheRowsThatContainTheirText()
        Dim page As PageResponse = Open().Set("RadGrid1$Filter$SiteLocation", "AUS").Set("RadGrid1$Filter$Tag", "o").Post("RadGrid1", "Filter")
        Assert.Equal({"alpha-web", "desk-02"}, page.HostNames)
        ' Filters on a number, on a date, and on the filter's own wildcard and quote characters.
        Assert.Equal({"beta-mail"}, page.Set("RadGrid1$Filter$SiteLocation", "").Set("RadGrid1$Filter$Tag", "").Set("RadGrid1$Filter$RemoteConnectionPortNumber", "25").Post("RadGrid1", "Filter").HostNames)
        ' "2026" matches part of the heartbeat date text.
        Assert.Equal({"alpha-db"}, Open().Set("RadGrid1$Filter$HeartbeatSuccess", "2026").Post("RadGrid1", "Filter").HostNames)
        ' "%" and "a'[*" are matched literally, so they find no host, and each one is shown again,
        ' encoded, in the filter box.
        For Each text As String In {"%", "a'[*"}
            page = Open().Set("RadGrid1$Filter$HostName", text).Post("RadGrid1", "Filter")
            Assert.Contains("No records to display.", page.Html)
            Assert.Contains("value=""" & Web.HttpUtility.HtmlAttributeEncode(text) & """", page.Html)
        Next
    End Sub

End Class
