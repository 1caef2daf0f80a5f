Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' The site that test.sh serves for the tests, reached over HTTP on loopback, and its database.
''' </summary>
Module Site

    Public ReadOnly Url As String = Environment.GetEnvironmentVariable("SITE_URL")
    Public ReadOnly Folder As String = Environment.GetEnvironmentVariable("SITE_DIR")

    ''' <summary>Sends a request with the session's cookies; redirects are not followed.</summary>
    Public Function Send(ByVal cookies As CookieContainer, ByVal strPath As String, Optional ByVal strForm As String = Nothing) As (Status As HttpStatusCode, Location As String, Body As String)
        Dim request As HttpWebRequest = CType(WebRequest.Create(Url & strPath), HttpWebRequest)
        request.CookieContainer = cookies
        request.AllowAutoRedirect = False
        If strForm IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(strForm)
            End Using
        End If
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse), reader As New StreamReader(response.GetResponseStream())
            Return (response.StatusCode, response.Headers("Location"), reader.ReadToEnd())
        End Using
    End Function

    ''' <summary>Signs in through the sign-in stand-in and opens the page that it sends the user to.</summary>
    Public Function OpenPage(ByVal cookies As CookieContainer, ByVal strUserCode As String, ByVal strResetPwd As String, ByVal strMd As String) As String
        Dim signIn = Send(cookies, "/stubs/SignIn.axd?UserCode=" & strUserCode & "&ResetPwd=" & strResetPwd & "&F=0&Md=" & Uri.EscapeDataString(strMd))
        Return Send(cookies, signIn.Location).Body
    End Function

    ''' <summary>Posts the page back as btnNotNow does, with the page's hidden fields and the chosen days.</summary>
    Public Function NotNow(ByVal cookies As CookieContainer, ByVal strPage As String, ByVal strMd As String) As (Status As HttpStatusCode, Location As String, Body As String)
        Dim strForm As String = "__EVENTTARGET=btnNotNow&__EVENTARGUMENT=&cmbDays=3"
        For Each field As Match In Regex.Matches(strPage, "name=""(__VIEWSTATE|__EVENTVALIDATION)"" id=""\w+"" value=""([^""]*)""")
            strForm &= "&" & field.Groups(1).Value & "=" & Uri.EscapeDataString(field.Groups(2).Value)
        Next
        Return Send(cookies, "/Common/PasswordExpiredAlert.aspx?F=0&Md=" & strMd, strForm)
    End Function

    ''' <summary>Runs SQL on the site's database, with the values as parameters @p0, @p1...</summary>
    Public Function Sql(ByVal strSql As String, ByVal ParamArray values() As Object) As Object
        Using connection As New SqliteConnection("Data Source=" & Folder & "/App_Data/CAS.db")
            connection.Open()
            Using command As New SqliteCommand(strSql, connection)
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
