' Drives the running page over HTTP as a browser does: each post carries the form's fields as last rendered.
Public Class PageSession
    ''' <summary>
    ''' The page on the running site; every session reads from and posts to it.
    ''' </summary>
    Public Const Url As String = "http://127.0.0.1:8080/PharmacyStore/UserGroupwiseDashboardSettings.aspx"
    Public Const ConnectionString As String = "Host=127.0.0.1;Database=pharmacystore;Username=pharmacystore;Password=pharmacystore"

    ''' <summary>
    ''' The last response. FormFields, Rows, Shown and RunInBrowser all read it, so each Post
    ''' changes what they see.
    ''' </summary>
    Public Property Html As String

    Public Sub New()
        Using client As New WebClient()
            Html = client.DownloadString(Url)
        End Using
    End Sub

    ' Posts with __EVENTTARGET = target and the fields changed by name/value pairs (Nothing leaves a box unticked).
    Public Sub Post(ByVal target As String, ByVal ParamArray changes() As String)
        ' Starting from the rendered fields sends the hidden ones, view state among them, back as
        ' a browser would.
        Dim form As NameValueCollection = FormFields()
        form("__EVENTTARGET") = target
        ' The changes array must hold an even count of strings, read as name then value.
        For i As Integer = 0 To changes.Length - 1 Step 2
            If changes(i + 1) Is Nothing Then form.Remove(changes(i)) Else form(changes(i)) = changes(i + 1)
        Next
        Using client As New WebClient()
            Html = System.Text.Encoding.UTF8.GetString(client.UploadValues(Url, form))
        End Using
    End Sub

    Public Function FormFields() As NameValueCollection
        Dim form As New NameValueCollection()
        ' Only double-quoted attributes are read. Buttons are skipped because a browser posts none
        ' of them, and a ticked box without a value posts "on".
        For Each tag As Match In Regex.Matches(Html, "<input ([^>]*)>")
            Dim attributes As Dictionary(Of String, String) = Regex.Matches(tag.Groups(1).Value, "([\w-]+)=""([^""]*)""").Cast(Of Match)().
                ToDictionary(Function(m) m.Groups(1).Value, Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
            If Not attributes.ContainsKey("name") OrElse attributes("type") = "button" Then Continue For
            If attributes("type") = "checkbox" AndAlso Not attributes.ContainsKey("checked") Then Continue For
            form(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), "on")
        Next
        ' A select posts its marked option, or its first when none is marked; the pattern expects
        ' name as the tag's first attribute.
        For Each list As Match In Regex.Matches(Html, "<select name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim options As MatchCollection = Regex.Matches(list.Groups(2).Value, "<option( selected=""selected"")? value=""([^""]*)""")
            Dim chosen As Match = options.Cast(Of Match)().FirstOrDefault(Function(m) m.Groups(1).Success)
            form(list.Groups(1).Value) = If(chosen, options(0)).Groups(2).Value
        Next
        Return form
    End Function

    ' Each listed dashboard as "Sl No|name|chart type|dimension|order|active".
    Public Function Rows() As String()
        Dim form As NameValueCollection = FormFields()
        ' Each match takes the row number, the display name and the prefix the row's controls
        ' share, such as RptDasboard$ctl01$. That prefix is joined to control ids to read what
        ' would be posted. The first field is the row's position, not its code.
        Return Regex.Matches(Html, "<td style=""width: 5%;"">\s*(\d+)\s*</td>.*?spnDisplayName"">(.*?)</span>.*?name=""(RptDasboard\$ctl\d+\$)", RegexOptions.Singleline).
            Cast(Of Match)().Select(Function(m) String.Join("|", m.Groups(1).Value, m.Groups(2).Value, form(m.Groups(3).Value & "cmbType"),
                form(m.Groups(3).Value & "cmbDimension"), form(m.Groups(3).Value & "txtOrder"), form(m.Groups(3).Value & "chkActive") IsNot Nothing)).ToArray()
    End Function

    Public Function Shown(ByVal id As String) As Boolean
        ' Only the first tag with that id is checked, for display:none in its own markup; an
        ' absent tag counts as shown.
        Return Not Regex.IsMatch(Regex.Match(Html, "<[^>]* id=""" & id & """[^>]*>").Value, "display\s*:\s*none")
    End Function

    ' The settings stored for a group, as "dashboard|chart type|dimension|order|active".
    Public Shared Function Stored(ByVal group As Integer) As String()
        ' A NULL order joins as an empty field, as in "2|CO|2D||False".
        Dim rows As New List(Of String)
        Using con As New NpgsqlConnection(ConnectionString),
              cmd As New NpgsqlCommand("SELECT db_code, charttype, dimension, displayorder, active FROM usergroup_dashboards WHERE ug_code = @ug ORDER BY db_code", con)
            cmd.Parameters.AddWithValue("ug", group)
            con.Open()
            Using reader As NpgsqlDataReader = cmd.ExecuteReader()
                While reader.Read()
                    rows.Add(String.Join("|", reader(0), reader(1), reader(2), reader(3), reader(4)))
                End While
            End Using
        End Using
        Return rows.ToArray()
    End Function

    ' Opens the page as last rendered in headless Chromium, runs a script after it and returns the DOM it leaves.
    Public Function RunInBrowser(ByVal script As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "page-" & Guid.NewGuid().ToString("N") & ".html")
        ' Put before </body>, the script runs once the markup above it is parsed.
        System.IO.File.WriteAllText(file, Html.Replace("</body>", "<script>" & script & "</script></body>"))
        Dim start As New ProcessStartInfo("chromium", "--headless --no-sandbox --disable-gpu --disable-background-networking " &
            "--disable-component-update --disable-sync --user-data-dir=" & file & ".profile --dump-dom file://" & file)
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        Using browser As Process = Process.Start(start)
            ' Standard error is drained in the background so a full pipe cannot stall the browser
            ' while standard output is read to its end.
            browser.StandardError.ReadToEndAsync()
            Dim dom As String = browser.StandardOutput.ReadToEnd()
            browser.WaitForExit()
            System.IO.File.Delete(file)
            ' Removes the profile folder the browser was told to use beside the page file.
            Directory.Delete(file & ".profile", True)
            Return dom
        End Using
    End Function
End Class
