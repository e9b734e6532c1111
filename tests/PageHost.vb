''' <summary>
''' Serves the page through its own host (host/serve.sh) on a free loopback port, from a copy of
''' the built application whose database is the shipped schema plus TestData.sql.
''' </summary>
Public Class PageHost
    Implements IDisposable

    Private Shared ReadOnly Repository As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(PageHost).Assembly.Location), "..", ".."))
    Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "addhoststofolder-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _server As Process
    Public ReadOnly Url As String

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(_root, "App_Data"))
        Directory.CreateDirectory(Path.Combine(_root, "bin"))
        File.Copy(Path.Combine(Repository, "src", "web.config"), Path.Combine(_root, "web.config"))
        For Each assembly As String In Directory.GetFiles(Path.Combine(Repository, "src", "bin"), "*.dll")
            File.Copy(assembly, Path.Combine(_root, "bin", Path.GetFileName(assembly)))
        Next
        Execute(File.ReadAllText(Path.Combine(Repository, "src", "App_Data", "Hosts.sql")) & File.ReadAllText(Path.Combine(Repository, "tests", "TestData.sql")))
        Dim port As Integer = FreePort()
        Url = "http://127.0.0.1:" & port & "/hosts/addhoststofolder.aspx?FolderID=7"
        _server = Serve(port)
        ' The first request waits for Mono to start the application.
        For attempt As Integer = 1 To 120
            Dim response As PageResponse = PageResponse.Send(Url)
            If response IsNot Nothing AndAlso response.Status = HttpStatusCode.OK Then Return
            Threading.Thread.Sleep(500)
        Next
        Throw New TimeoutException("The page did not answer at " & Url)
    End Sub

    ''' <summary>Starts host/serve.sh on this copy of the application.</summary>
    Public Function Serve(ByVal port As Integer) As Process
        Return Process.Start(New ProcessStartInfo("bash", String.Join(" ", Path.Combine(Repository, "host", "serve.sh"), port, _root)) With {.UseShellExecute = False})
    End Function

    ''' <summary>A loopback port that is free, with the next one free for the FastCGI server.</summary>
    Private Shared Function FreePort() As Integer
        Do
            Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
            listener.Stop()
            Try
                Dim [next] As New Sockets.TcpListener(IPAddress.Loopback, port + 1)
                [next].Start()
                [next].Stop()
                Return port
            Catch ex As Sockets.SocketException
            End Try
        Loop
    End Function

    ''' <summary>Runs SQL on the page's database, with the values as @p0, @p1 and so on.</summary>
    Public Function Query(ByVal sql As String, ByVal ParamArray values As Object()) As List(Of String)
        Dim rows As New List(Of String)
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(_root, "App_Data", "Hosts.db")), command As New SqliteCommand(sql, connection)
            For index As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & index, values(index))
            Next
            connection.Open()
            Using reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    rows.Add(Convert.ToString(reader(0)))
                End While
            End Using
        End Using
        Return rows
    End Function

    Public Sub Execute(ByVal sql As String, ByVal ParamArray values As Object())
        Query(sql, values)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-TERM " & _server.Id).WaitForExit()
        _server.WaitForExit(20000)
        Directory.Delete(_root, True)
    End Sub

End Class

<CollectionDefinition("Page")>
Public Class PageCollection
    Implements ICollectionFixture(Of PageHost)
End Class
