''' <summary>
''' A page as a browser holds it: its HTML, and the fields that its form posts back, which a test
''' changes as a user would before it posts them with the control that the user used.
''' </summary>
Public Class PageResponse

    Private Shared ReadOnly Attribute As New Regex("([\w-]+)=""([^""]*)""")
    Private ReadOnly _url As String
    Private ReadOnly _fields As New List(Of KeyValuePair(Of String, String))
    Public ReadOnly Status As HttpStatusCode
    Public ReadOnly Location As String
    Public ReadOnly Html As String

    Private Sub New(ByVal url As String, ByVal response As HttpWebResponse)
        _url = url
        Status = response.StatusCode
        Location = response.Headers("Location")
        Using reader As New StreamReader(response.GetResponseStream())
            Html = reader.ReadToEnd()
        End Using
        For Each input As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim values As Dictionary(Of String, String) = Attributes(input.Value)
            If values.ContainsKey("name") AndAlso (values("type") <> "checkbox" OrElse values.ContainsKey("checked")) Then
                _fields.Add(New KeyValuePair(Of String, String)(values("name"), If(values.ContainsKey("value"), values("value"), "")))
            End If
        Next
        For Each selectBox As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim options As MatchCollection = Regex.Matches(selectBox.Groups(2).Value, "<option\b[^>]*>")
            Dim chosen As Match = If(options.Cast(Of Match).FirstOrDefault(Function(o) o.Value.Contains("selected")), options(0))
            _fields.Add(New KeyValuePair(Of String, String)(Attributes(selectBox.Groups(1).Value)("name"), Attributes(chosen.Value)("value")))
        Next
    End Sub

    Private Shared Function Attributes(ByVal tag As String) As Dictionary(Of String, String)
        Return Attribute.Matches(tag).Cast(Of Match).ToDictionary(Function(m) m.Groups(1).Value, Function(m) Web.HttpUtility.HtmlDecode(m.Groups(2).Value))
    End Function

    Public Shared Function Send(ByVal url As String, Optional ByVal body As String = Nothing) As PageResponse
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        request.AllowAutoRedirect = False
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(body)
            End Using
        End If
        Try
            Return New PageResponse(url, DirectCast(request.GetResponse(), HttpWebResponse))
        Catch ex As WebException When ex.Response IsNot Nothing
            Return New PageResponse(url, DirectCast(ex.Response, HttpWebResponse))
        Catch ex As WebException
            ' Nothing answered.
            Return Nothing
        End Try
    End Function

    ''' <summary>Gives a field this value alone, as typing into a box or choosing from a list does.</summary>
    Public Function [Set](ByVal name As String, ByVal value As String) As PageResponse
        _fields.RemoveAll(Function(field) field.Key = name)
        Return Check(name, value)
    End Function

    ''' <summary>Adds a value to a field, as checking a box does.</summary>
    Public Function Check(ByVal name As String, ByVal value As String) As PageResponse
        _fields.Add(New KeyValuePair(Of String, String)(name, value))
        Return Me
    End Function

    ''' <summary>Posts the form back as the control named by target does.</summary>
    Public Function Post(ByVal target As String, Optional ByVal argument As String = "") As PageResponse
        [Set]("__EVENTTARGET", target)
        [Set]("__EVENTARGUMENT", argument)
        Return Send(_url, String.Join("&", _fields.Select(Function(field) Uri.EscapeDataString(field.Key) & "=" & Uri.EscapeDataString(field.Value))))
    End Function

    ''' <summary>The host names of the grid's rows, in the order shown.</summary>
    Public ReadOnly Property HostNames As List(Of String)
        Get
            Return Regex.Matches(Html, "HostImage[^>]*>\s*([^<]*?)\s*</div>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList()
        End Get
    End Property

    ''' <summary>The texts of a list's items, or of those that are checked.</summary>
    Public Function Items(ByVal list As String, Optional ByVal checkedOnly As Boolean = False) As List(Of String)
        Dim box As String = Regex.Match(Html, "<(select|div) id=""" & list & """.*?</\1>", RegexOptions.Singleline).Value
        Dim pattern As String = If(box.StartsWith("<select"), "<option[^>]*>([^<]*)</option>", "<input type=""checkbox""[^>]*?" & If(checkedOnly, "checked=""checked""", "") & "[^>]*/>([^<]*)</label>")
        Return Regex.Matches(box, pattern).Cast(Of Match).Select(Function(m) Web.HttpUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

End Class
