Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

' The Care Desk jobs, run through the started site on the sample data (db/sample.sql): nurse has
' one hospital and menu rights, admin two hospitals and none.
Public Class SiteTests

    ''' <summary>
    ''' The sample admin has no menu rights, so this text is expected on admin's page.
    ''' </summary>
    Private Const NoRights As String = "There is no menu available for you. You have no rights !"

    <Fact>
    Public Sub LoginChecksTheUserAndOpensTheCareDesk()
        Dim site As New Site
        ' An empty password is refused before the database is asked, a wrong one after it; only
        ' the right one reaches the Care Desk, whose header holds lblHospital.
        Assert.Contains("Enter your user code and password.", site.Login("nurse", ""))
        Assert.Contains("The user code or the password is wrong.", site.Login("nurse", "wrong"))
        Assert.Contains("id=""lblHospital""", site.Login("nurse", "nurse123"))
    End Sub

    <Fact>
    Public Sub CareDeskWithoutLoginLeadsToTheLoginPage()
        ' HttpClient follows the redirect that CheckSession sends, so the final request's path is
        ' the login page's.
        Assert.Equal("/Login.aspx", New Site().Get("CareDesk/Default.aspx").RequestMessage.RequestUri.AbsolutePath)
    End Sub

    <Fact>
    Public Sub HeaderShowsTheHospitalOrTheSessionsHospitalWhenCentral()
        Dim page As String = New Site().Login("nurse", "nurse123")
        Assert.Equal("City General Hospital", Site.Text(page, "lblHospital"))
        Assert.Equal("12 Main Road, Springfield, PIN 600001", Site.Text(page, "lblHospitalAddress"))
        Assert.Contains("<img src=""../Img/ProductLogo.png""", page)

        ' The database is shared by all tests, so the Finally restores the flag even when the
        ' login throws.
        Site.Sql("UPDATE hospital SET central_hospital = true")
        Try
            page = New Site().Login("nurse", "nurse123")
        Finally
            Site.Sql("UPDATE hospital SET central_hospital = false")
        End Try
        ' With the flag on, the header shows the session's multi-hospital entry and its address
        ' instead of the hospital row.
        Assert.Equal("City General Hospital Main Campus", Site.Text(page, "lblHospital"))
        Assert.Equal("12 Main Road, Springfield", Site.Text(page, "lblHospitalAddress"))
        Assert.Contains("id=""hdnCentralHosp"" type=""hidden"" value=""Y""", page)
    End Sub

    <Fact>
    Public Sub UserWithOneHospitalWorksInItAndOneWithSeveralChooses()
        Dim page As String = New Site().Login("nurse", "nurse123")
        ' A one-hospital user gets the code in the page script and only the placeholder choice; a
        ' two-hospital user gets both names after the placeholder.
        Assert.Contains("var HoCode = 'H1'", page)
        Assert.Equal({"--Select--"}, HospitalChoices(page))
        Assert.Equal({"--Select--", "City General Hospital Main Campus", "City North Clinic"}, HospitalChoices(New Site().Login("admin", "admin123")))
    End Sub

    Private Shared Function HospitalChoices(ByVal page As String) As IEnumerable(Of String)
        ' Collects the visible text of each option whose value is a word, the placeholder
        ' included.
        Return Regex.Matches(page, "<option value=""\w+"">([^<]*)</option>").Select(Function(m) m.Groups(1).Value)
    End Function

    <Fact>
    Public Sub ModuleTitleIsTheModulesName()
        Assert.Equal("Care Register", Site.Text(New Site().Login("nurse", "nurse123"), "lblModuleTitle"))
    End Sub

    <Fact>
    Public Sub LeftMenuAndToolbarFollowTheUsersRights()
        Dim page As String = New Site().Login("nurse", "nurse123")
        ' Groups are numbered ac-1, ac-2 in order; each menu URL gets Nsubmenuid, Submenuid,
        ' Module and the user's DoCode appended, report menus also Code, and external ones
        ' ExtUrl=1 with the ExtUrl class.
        Assert.Contains("<label class='GroupTitle' for='ac-1'>Patients</label>", page)
        Assert.Contains("<div id='11' data-url='../Reports/Admitted.aspx?Nsubmenuid=11&Submenuid=1&Module=CR&DoCode=D1' class='SMenu '>Admitted Patients</div>", page)
        Assert.Contains("data-url='../Reports/LabPortal.aspx?ExtUrl=1&Nsubmenuid=12&Submenuid=1&Module=CR&DoCode=D1' class='SMenu ExtUrl'>", page)
        Assert.Contains("<label class='GroupTitle' for='ac-2'>Reports</label>", page)
        Assert.Contains("data-url='../Reports/Report.aspx?Nsubmenuid=21&Code=5&Submenuid=2&Module=CR&DoCode=D1'", page)
        ' Census is a menu the nurse has a right to, yet it stays off the left menu and appears
        ' only in the selector checked below.
        Assert.DoesNotContain("data-url='../Reports/Census.aspx", page)
        Assert.Contains("<div id='ToolBar1' class='ToolBar AutoHide'><a id='11' href='../Reports/Admitted.aspx?Nsubmenuid=11&Submenuid=1&Module=CR&DoCode=D1' target='frmReports' title='Admitted Patients'>Admitted Patients</a></div>", page)
        Assert.Contains(NoRights, New Site().Login("admin", "admin123"))
    End Sub

    <Fact>
    Public Sub ReportMenuSelectorListsTheUsersMenus()
        Dim page As String = New Site().Login("nurse", "nurse123")
        ' Selector links carry no DoCode, unlike the left menu's.
        Assert.Contains("<div id='22' class='SMenu'><a href='../Reports/Census.aspx?Nsubmenuid=22&Code=7&Submenuid=2&Module=CR' target='frmReports'", page)
        page = New Site().Login("admin", "admin123")
        ' With no menus, the script hides the selector image and the selector div is not rendered.
        Assert.Contains("$('#imgMenuSelector').hide();", page)
        Assert.DoesNotContain("id=""divReportMenuSelector""", page)
    End Sub

    <Fact>
    Public Sub ChosenDoctorIsShownAndTheFrameRefreshed()
        Dim site As New Site
        Dim page As String = site.Login("nurse", "nurse123")
        ' Before a doctor is chosen the label reads All, and the list holds the marked doctors in
        ' order.
        Assert.Equal("All", Site.Text(page, "lblDocName"))
        Assert.Contains("<li data-docode='D1'><a href='#'  >Dr. John Carter</a></li><li data-docode='D2'><a href='#'  >Dr. Mary Watson</a></li>", page)

        ' An async postback of the master's update panel; the delta holds the new labels, the
        ' Active class on the chosen item and a script that clicks btnRefresh to reload the frame.
        Dim delta As String = site.ChangeDoctor(page, "D2")
        Assert.Equal("Dr. Mary Watson", Site.Text(delta, "lblDocName"))
        Assert.Equal("MBBS", Site.Text(delta, "lblDocQualification"))
        Assert.Equal("9000000002", Site.Text(delta, "lblDocMobile"))
        Assert.Equal("General Medicine", Site.Text(delta, "lblDocSpeciality"))
        Assert.Contains("<li data-docode='D2'><a href='#'  class='Active'  >", delta)
        Assert.Contains("$('#btnRefresh').click();", delta)

        ' Hidden fields come from a fresh GET, and an unknown code brings the label back to All.
        delta = site.ChangeDoctor(site.GetText("CareDesk/Default.aspx"), "X9")
        Assert.Equal("All", Site.Text(delta, "lblDocName"))

        ' A doctor whose code and name hold markup characters, marked by the nurse and her own doctor.
        Site.Sql("INSERT INTO doctor VALUES ('D&4', 'asha rao <locum>', 'MBBS', '', 'S2'); INSERT INTO marked_doctor VALUES ('nurse', 'H1', 'O', 'D&4'); UPDATE users SET docode = 'D&4' WHERE user_code = 'nurse'")
        Try
            page = New Site().Login("nurse", "nurse123")
        Finally
            Site.Sql("UPDATE users SET docode = 'D1' WHERE user_code = 'nurse'; DELETE FROM marked_doctor WHERE docode = 'D&4'; DELETE FROM doctor WHERE docode = 'D&4'")
        End Try
        ' The name is shown with Dr. and capitalised words, HTML-encoded like the code, while menu
        ' URLs carry the code URL-encoded, with & as %26.
        Assert.Contains("<li data-docode='D&amp;4'><a href='#'  >Dr. Asha Rao &lt;Locum&gt;</a></li>", page)
        Assert.Contains("&Module=CR&DoCode=D%264'", page)
    End Sub

    <Fact>
    Public Sub UserPanelGreetsTheUserWithDateAndTime()
        Dim page As String = New Site().Login("nurse", "nurse123")
        Assert.Contains("Welcome, <span class=""UserName"">Anna Smith</span>", page)
        Assert.Matches("<span class=""TextNormal"">\s*Staff Nurse</span>", page)
        ' Date and time come from the server; the date is compared in the invariant culture and
        ' the time must be 12-hour with AM or PM.
        Assert.Equal(Date.Today.ToString("dd dddd, MMM yyyy", CultureInfo.InvariantCulture), Site.Text(page, "spnServerDate"))
        Assert.Matches("^\d\d:\d\d [AP]M$", Site.Text(page, "spnServerTime"))
        Assert.Contains("Welcome, <span class=""UserName"">Admin</span>", New Site().Login("admin", "admin123"))
    End Sub

    <Fact>
    Public Sub FooterCarriesTheLicenceTypeAndNote()
        ' The div's class is expected to be the licence type, followed by the footer note's text.
        Assert.Matches("<div id=""FooterDiv"" class='Licensed'>\s*<p>\s*Care Desk, the hospital's care module.", New Site().Login("nurse", "nurse123"))
    End Sub

    <Fact>
    Public Sub ScriptsCarryTheModuleAndTheRequestedDoctor()
        Dim site As New Site
        site.Login("nurse", "nurse123")
        ' DModule and DoCode from the query string are written into the page's script literals.
        Dim page As String = site.GetText("CareDesk/Default.aspx?DModule=GS&DoCode=D2")
        Assert.Contains("if ('GS' == ""GS"") {", page)
        Assert.Contains("window.location.href = 'PatientSearch.aspx?DModule=' + 'GS';", page)
        Assert.Contains("var requestDoctor = 'D2';", page)
    End Sub

    <Fact>
    Public Sub MenuFailureIsWrittenToTheLogFile()
        Dim log As String = Environment.GetEnvironmentVariable("CAREDESK_LOG")
        ' Only text appended after this length is searched, so older entries of the same failure
        ' cannot satisfy the test.
        Dim before As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
        ' A menu whose tool button flag is NULL cannot be read.
        Site.Sql("INSERT INTO menu VALUES (99, 1, 'Broken', 'Broken.aspx', 0, 'R', 'MM', NULL); INSERT INTO menu_right VALUES ('nurse', 'H1', 99)")
        Try
            ' The login still returns a page; the failure shows only as a log entry naming
            ' LoadLeftReportMenu.
            Call New Site().Login("nurse", "nurse123")
        Finally
            Site.Sql("DELETE FROM menu_right WHERE menu_id = 99; DELETE FROM menu WHERE menu_id = 99")
        End Try
        Assert.Contains("Method : LoadLeftReportMenu , Exception:", File.ReadAllText(log).Substring(before))
    End Sub

End Class
