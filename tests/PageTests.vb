''' <summary>Opening the page: its markup, its script, its lists and its grid.</summary>
<Collection("Page")>
Public Class PageTests

    Private ReadOnly _host As PageHost

    Public Sub New(ByVal host As PageHost)
        _host = host
    End Sub

    <Fact>
    Public Sub OpensWithItsFormControlsAndScript()
        Dim page As PageResponse = PageResponse.Send(_host.Url)
        Assert.Equal(HttpStatusCode.OK, page.Status)
        ' Each id is matched as a literal id="..." attribute, so a control only counts if it
        ' renders with exactly that client id.
        For Each id As String In {"form1", "HostName", "HostTypes", "OperatingSystems", "Sites", "AdditionalFilters", "SearchButton", "RadGrid1", "ReturnButton", "AddButton", "GridActionsComboBox"}
            Assert.Contains("id=""" & id & """", page.Html)
        Next
        For Each text As String In {"Add Hosts to Folder", "Host Name:", "Host Type:", "Operating System:", "Site Location:", "Additional Filters:",
                                    "function performSearch()", "function GridActionsIndexChanging(sender, args)", "Add Selected Hosts", "</html>"}
            Assert.Contains(text, page.Html)
        Next
    End Sub

    <Fact>
    Public Sub OpensWithEveryListItemAndEveryHost()
        Dim page As PageResponse = PageResponse.Send(_host.Url)
        ' HostTypes and Sites start with an "all" prompt item, but OperatingSystems lists only
        ' systems; its prompt text is checked separately, anywhere in the HTML.
        Assert.Equal({"-- All Host Types --", "Server", "Workstation"}, page.Items("HostTypes"))
        Assert.Equal({"Debian 12", "Ubuntu 22.04", "Windows 10", "Windows 11"}, page.Items("OperatingSystems"))
        Assert.Equal({"-- All Sites --", "Austin", "Berlin"}, page.Items("Sites"))
        Assert.Contains("-- Select OS --", page.Html)
        ' Ten to a page, in host name order, with the values that the templates bind.
        Assert.Equal({"alpha-db", "alpha-web", "beta-mail", "desk-01", "desk-02", "node-01", "node-02", "node-03", "node-04", "node-05"}, page.HostNames)
        ' Fourteen hosts at ten a page give two pages.
        Assert.Contains("14 items in 2 pages", page.Html)
        ' Shows that the bound time is formatted as 12-hour clock time with AM/PM.
        Assert.Contains("02:05 PM", page.Html)
        Assert.Contains("status-okay.png", page.Html)
        Assert.Contains("/images/yes.png", page.Html)
    End Sub

    <Fact>
    Public Sub HostStopsWhenItsPortIsTaken()
        ' Port 0 lets the system pick a free port, and the listener stays open so that serve.sh
        ' finds that port already taken.
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Using server As Process = _host.Serve(CType(listener.LocalEndpoint, IPEndPoint).Port)
                ' A result of True means the script exited within a minute instead of serving; the
                ' nonzero exit code shows it failed.
                Assert.True(server.WaitForExit(60000))
                Assert.NotEqual(0, server.ExitCode)
            End Using
        Finally
            ' Releases the port even when an assertion fails.
            listener.Stop()
        End Try
    End Sub

End Class
