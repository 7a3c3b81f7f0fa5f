Imports Xunit

' The Care Desk jobs, run through the started site with the sample data (db/sample.sql).
Public Class SiteTests

    <Fact>
    Public Sub LoginChecksTheUserAndOpensTheCareDesk()
        Dim site As New Site
        Assert.Contains("Enter your user code and password.", site.Login("nurse", ""))
        Assert.Contains("The user code or the password is wrong.", site.Login("nurse", "wrong"))
        Dim page As String = site.Login("nurse", "nurse123")
        Assert.Contains("id=""lblHospital""", page)
    End Sub

    <Fact>
    Public Sub HomePageShowsTheUsersHospitalMenusAndGreeting()
        Dim page As String = New Site().Login("nurse", "nurse123")
        Assert.Equal("City General Hospital", Site.Text(page, "lblHospital"))
        Assert.Equal("12 Main Road, Springfield, PIN 600001", Site.Text(page, "lblHospitalAddress"))
        Assert.Contains("data-url='../Reports/Report.aspx?Nsubmenuid=21&Code=5&Submenuid=2&Module=CR&DoCode=D1'", page)
        Assert.Contains("<a id='11' href='../Reports/Admitted.aspx?Nsubmenuid=11&Submenuid=1&Module=CR&DoCode=D1' target='frmReports' title='Admitted Patients'>Admitted Patients</a>", page)
        Assert.Contains("Welcome, <span class=""UserName"">Anna Smith</span>", page)
    End Sub

End Class
