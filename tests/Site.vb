Imports System.IO
Imports System.Net
Imports Npgsql

''' <summary>
''' The Doctor Leave page on the site as start.sh serves it, posted as a browser posts its form
''' (with __VIEWSTATE and __EVENTVALIDATION), and the site's database.
''' </summary>
Public Class Site

    Public Const BaseUrl As String = "http://localhost:8080/"
    Public Const PagePath As String = "OP/DoctorLeave.aspx"
    Public Shared ReadOnly Root As String = FindRoot(AppContext.BaseDirectory)

    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(BaseUrl)}

    ''' <summary>The page as the last answer left it.</summary>
    Public Property Html As String

    Private Shared Function FindRoot(folder As String) As String
        Return If(File.Exists(Path.Combine(folder, "start.sh")), folder, FindRoot(Path.GetDirectoryName(folder.TrimEnd("/"c))))
    End Function

    Public Function [Get](relative As String) As HttpResponseMessage
        Return _client.GetAsync(relative).Result
    End Function

    Public Sub SignIn()
        _client.PostAsync("Login.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", "clerk"}, {"HoCode", "H01"}})).Result.Dispose()
        Html = [Get](PagePath).EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Sub

    ''' <summary>
    ''' Posts the form with the given fields set, or removed where the value is Nothing.
    ''' </summary>
    Public Sub Post(ParamArray changes() As String)
        Dim fields As Dictionary(Of String, String) = Form()
        For i As Integer = 0 To changes.Length - 1 Step 2
            If changes(i + 1) Is Nothing Then fields.Remove(changes(i)) Else fields(changes(i)) = changes(i + 1)
        Next
        Html = _client.PostAsync(PagePath, New FormUrlEncodedContent(fields)).Result.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Sub

    Public Sub ShowSession(doctor As String, code As String, dateFrom As String, dateTo As String)
        Post("txtDocname", doctor, "hidDocCode", code, "txtDateFrom", dateFrom, "txtDateTo", dateTo, "dayFrom", "Wednesday", "dayTo", "Thursday", "btnCreateSession", "Show Session [Alt+H]")
    End Sub

    Public Sub Save(remarks As String, ParamArray changes() As String)
        Post({"txtRemarks", remarks, "__EVENTTARGET", "btnSave"}.Concat(changes).ToArray())
    End Sub

    ''' <summary>What the browser would post: enabled inputs, ticked checkboxes and text areas.</summary>
    Public Function Form() As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim name As String = Attribute(input.Value, "name"), type As String = Attribute(input.Value, "type")
            If name Is Nothing OrElse input.Value.Contains("disabled=") OrElse {"button", "submit", "image"}.Contains(type) Then Continue For
            If type <> "checkbox" Then
                fields(name) = If(Attribute(input.Value, "value"), "")
            ElseIf input.Value.Contains("checked=") Then
                fields(name) = If(Attribute(input.Value, "value"), "on")
            End If
        Next
        For Each area As Match In Regex.Matches(Html, "<textarea[^>]*name=""([^""]*)""[^>]*>([^<]*)</textarea>")
            fields(area.Groups(1).Value) = WebUtility.HtmlDecode(area.Groups(2).Value).TrimStart(ControlChars.Cr, ControlChars.Lf)
        Next
        Return fields
    End Function

    Public Shared Function Attribute(tag As String, name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The input of that id as rendered.</summary>
    Public Function Input(id As String) As String
        Return Regex.Match(Html, "<input[^>]*id=""" & id & """[^>]*>").Value
    End Function

    Public Function Text(id As String) As String
        Return Regex.Match(Html, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value.Trim()
    End Function

    ''' <summary>The messages of the scripts ShowError('Title','Message') that the answer runs.</summary>
    Public Function Messages() As List(Of String)
        Return (From m As Match In Regex.Matches(Html, "ShowError\('(\w+)','(.*?)'\)") Select m.Groups(1).Value & ": " & Regex.Unescape(m.Groups(2).Value).Trim()).ToList()
    End Function

    Public Function Scripts() As String
        Return String.Join(vbLf, From m As Match In Regex.Matches(Html, "<script type=""text/javascript"">\s*(?://<!\[CDATA\[)?([^<]*)</script>") Select m.Groups(1).Value)
    End Function

    ''' <summary>The session grid: date, session and whether it is ticked, row by row.</summary>
    Public Function Grid() As List(Of String)
        Return (From row As Match In Regex.Matches(Html, "lblDate_\d+"">([^<]*)<.*?lblSession_\d+"">([^<]*)<.*?(<input[^>]*chkSalect[^>]*>)", RegexOptions.Singleline)
                Select row.Groups(1).Value & " " & row.Groups(2).Value & If(row.Groups(3).Value.Contains("checked="), " ticked", "")).ToList()
    End Function

    ''' <summary>The earlier leave as listed: a line for each date, then its sessions and remarks (as a browser reads them).</summary>
    Public Function EarlierLeave() As List(Of String)
        Return (From m As Match In Regex.Matches(Html, "margin-top: -4px;"">\s*(\S+)|width:20px;"">\s*(\d+)\s*</td>\s*<td>\s*(\S+)\s*</td>\s*<td>\s*([^<]*?)\s*</td>\s*<td[^>]*title='([^'<>]*)'>\s*([^<]*?)\s*</td>")
                Let remarks = WebUtility.HtmlDecode(m.Groups(6).Value)
                Where m.Groups(1).Success OrElse WebUtility.HtmlDecode(m.Groups(5).Value) = remarks
                Select If(m.Groups(1).Success, m.Groups(1).Value, String.Join(" ", m.Groups(2).Value, m.Groups(3).Value, m.Groups(4).Value, remarks))).ToList()
    End Function

    Public Shared Function Database() As NpgsqlConnection
        Dim conn As New NpgsqlConnection("Host=localhost;Database=doctorleave;Username=doctorleave;Password=doctorleave")
        conn.Open()
        Return conn
    End Function

    Public Shared Function Sql(command As String, ParamArray values() As Object) As Object
        Using conn As NpgsqlConnection = Database(), cmd As New NpgsqlCommand(command, conn)
            For Each value In values
                cmd.Parameters.Add(New NpgsqlParameter With {.Value = value})
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The saved leave of a doctor: "dd/MM/yyyy session remarks", in date and session order.</summary>
    Public Shared Function Leave(doctor As String) As List(Of String)
        Return Sql("SELECT coalesce(string_agg(to_char(do_date, 'DD/MM/YYYY') || ' ' || cs_code || ' ' || doc_remarks, '|' ORDER BY do_date, cs_code), '') FROM doctor_leave WHERE do_code = $1", doctor).ToString().Split("|"c).Where(Function(s) s <> "").ToList()
    End Function

    ''' <summary>
    ''' Sets the app setting CheckAppointment in web.config and waits until the site has restarted
    ''' with it, which ends every session.
    ''' </summary>
    Public Shared Sub SetCheckAppointment(value As String)
        Dim config As String = Path.Combine(Root, "src", "web.config")
        Dim before As String = File.ReadAllText(config)
        Dim text As String = Regex.Replace(before, "(""CheckAppointment"" value="")\w*", "${1}" & value)
        If text = before Then Return
        Dim signedIn As New Site
        signedIn.SignIn()
        File.WriteAllText(config, text)
        For i As Integer = 1 To 60
            If signedIn.Get(PagePath).StatusCode = HttpStatusCode.Found Then Return
            Threading.Thread.Sleep(500)
        Next
        Throw New TimeoutException("the site did not restart after web.config changed")
    End Sub

End Class
