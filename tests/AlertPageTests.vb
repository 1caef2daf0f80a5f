Imports System.Net
Imports Xunit

''' <summary>
''' Signs in once with reset state "R" and once with "E", opens the alert page, and checks its HTML:
''' the title, the session and query values written into the script, the order of the markup pieces,
''' and the day options 1 to 4.
''' </summary>
Public Class AlertPageTests

    <Fact>
    Public Sub ShowsTheResetOrTheExpiredAlert()
        For Each strResetPwd As String In {"R", "E"}
            Dim html As String = OpenPage(New CookieContainer(), "U1", strResetPwd, "EM'R")
            Assert.Matches("<title>\s*Password Expired\s*</title>", html)
            ' The session value, then F and Md script-encoded, where the class writes them.
            Assert.Contains("if ('" & strResetPwd & "' == ""R"") {", html)
            Assert.Contains("if ('" & strResetPwd & "' == ""E"") {", html)
            Assert.Contains("if ('0' == ""1"") {", html)
            Assert.Contains("encodeURIComponent('EM\u0027R');", html)
            ' The resource's parts join where the offsets say.
            Assert.Matches("</script>\s*</head>", html)
            Assert.Matches("class=""clsReset""[^>]*>[^<]*reset[\s\S]*class=""clsExpired""[^>]*>[^<]*expired[\s\S]*id=""btnRemindLater""[^>]*/>\s*<input [^>]*id=""btnNotNow""", html)
            For intDays As Integer = 1 To 4
                Assert.Contains("<option value=""" & intDays & """>" & intDays & "</option>", html)
            Next
        Next
    End Sub

End Class
