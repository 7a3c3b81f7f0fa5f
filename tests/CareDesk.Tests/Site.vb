Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' A browser on the started site (scripts/site.sh test): one session's cookies, its forms and its database.
Public Class Site

    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {
        .BaseAddress = New Uri(If(Environment.GetEnvironmentVariable("CAREDESK_URL"), "http://127.0.0.1:8080/"))}

    Public Function [Get](ByVal url As String) As HttpResponseMessage
        Return _client.GetAsync(url).Result
    End Function

    Public Function GetText(ByVal url As String) As String
        Return [Get](url).Content.ReadAsStringAsync().Result
    End Function

    ' Posts the page's hidden fields with the fields given as name, value, name, value, ...
    Public Function Post(ByVal url As String, ByVal page As String, ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(page, "type=""hidden"" name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            form(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Return _client.PostAsync(url, New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result
    End Function

    Public Function Login(ByVal userCode As String, ByVal password As String) As String
        Return Post("Login.aspx", GetText("Login.aspx"), "txtUserCode", userCode, "txtPassword", password, "btnLogin", "Login")
    End Function

    ' The change-doctor postback of the master's update panel, for the doctor with this code.
    Public Function ChangeDoctor(ByVal page As String, ByVal doctorCode As String) As String
        Return Post("CareDesk/Default.aspx", page, "ctl00$ScriptManager_Master1", "ctl00$Updatepanel_Master1|ctl00$btnChangeDoctor",
            "__EVENTTARGET", "ctl00$btnChangeDoctor", "ctl00$hdnDocCode", doctorCode, "__ASYNCPOST", "true")
    End Function

    ' Runs a statement on the site's database (the PG* variables that scripts/site.sh sets).
    Public Shared Sub Sql(ByVal statement As String)
        Dim psql As Process = Process.Start("psql", {"-v", "ON_ERROR_STOP=1", "-c", statement})
        psql.WaitForExit()
        If psql.ExitCode <> 0 Then Throw New Exception("psql failed: " & statement)
    End Sub

    ' The text of the element with this id.
    Public Shared Function Text(ByVal page As String, ByVal id As String) As String
        Return Regex.Match(page, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value.Trim
    End Function

End Class
