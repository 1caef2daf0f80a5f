Imports System.IO
Imports System.Net
Imports Xunit

''' <summary>
''' Posts the alert page back as the Not Now button would, with three days chosen. It checks that a
''' known user's reminder date is saved and the response redirects to the module's page, or to the
''' default page when the module has no setting. It also checks that an unknown user stays on the
''' page with no row changed, and that a database failure is logged while the user stays.
''' </summary>
Public Class NotNowTests

    <Fact>
    Public Sub SavesTheReminderAndGoesToTheModule()
        ' INSERT OR IGNORE makes sure the row exists, whether or not an earlier run already added
        ' it.
        Sql("INSERT OR IGNORE INTO UserProfile (UserCode) VALUES (@p0)", "NOTNOW")
        Dim cookies As New CookieContainer()
        Dim response = NotNow(cookies, OpenPage(cookies, "NOTNOW", "E", "EMR"), "EMR")
        Assert.Equal(HttpStatusCode.Found, response.Status)
        Assert.Equal("/EMR/Default.aspx", response.Location)
        Assert.Equal(Date.Today.AddDays(3).ToString("yyyy-MM-dd"), Sql("SELECT ResetPwdReminderDate FROM UserProfile WHERE UserCode = @p0", "NOTNOW"))
    End Sub

    <Fact>
    Public Sub AModuleWithNoEntryGoesToTheDefaultPage()
        Sql("INSERT OR IGNORE INTO UserProfile (UserCode) VALUES (@p0)", "NOTNOW")
        Dim cookies As New CookieContainer()
        Dim response = NotNow(cookies, OpenPage(cookies, "NOTNOW", "E", "NONE"), "NONE")
        Assert.Equal("/Home/Default.aspx", response.Location)
    End Sub

    <Fact>
    Public Sub AnUnknownUserStaysOnThePage()
        ' Every row and its reminder date in one string, read before and after the post to show
        ' that nothing changed.
        Dim strRows As String = "SELECT group_concat(UserCode || '=' || IFNULL(ResetPwdReminderDate, '')) FROM UserProfile"
        Dim before As Object = Sql(strRows)
        Dim cookies As New CookieContainer()
        Dim response = NotNow(cookies, OpenPage(cookies, "UNKNOWN", "E", "EMR"), "EMR")
        Assert.Equal(HttpStatusCode.OK, response.Status)
        Assert.Contains("id=""btnNotNow""", response.Body)
        Assert.Equal(before, Sql(strRows))
    End Sub

    <Fact>
    Public Sub AFailureIsLoggedAndTheUserStays()
        Dim strLog As String = Path.Combine(Folder, "App_Data", "ErrorLog.txt")
        ' Only text written after this length is searched, so older log entries cannot satisfy the
        ' match.
        Dim intLogged As Integer = If(File.Exists(strLog), File.ReadAllText(strLog).Length, 0)
        Dim cookies As New CookieContainer()
        Dim strPage As String = OpenPage(cookies, "NOTNOW", "E", "EMR")
        ' The page is opened first, then the table is renamed so that only the post's update
        ' fails; the Finally block restores the name for later tests.
        Sql("ALTER TABLE UserProfile RENAME TO UserProfileAway")
        Dim response As (Status As HttpStatusCode, Location As String, Body As String)
        Try
            response = NotNow(cookies, strPage, "EMR")
        Finally
            Sql("ALTER TABLE UserProfileAway RENAME TO UserProfile")
        End Try
        Assert.Equal(HttpStatusCode.OK, response.Status)
        Assert.Matches("Method : btnNotNow_ServerClick , Exception: SQLite error\s+no such table: UserProfile", File.ReadAllText(strLog).Substring(intLogged))
    End Sub

End Class
