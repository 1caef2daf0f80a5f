Imports System.Configuration
Imports System.IO
Imports System.Web.Hosting

Namespace Cylaza.Sysatro.CAS.Domain

    Public Class GenFunction

        ''' <summary>
        ''' The site-relative address of the start page of the module that strModule names, from
        ''' the "Module." settings of web.config; a module with no entry gets "Module.Default".
        ''' A non-empty strQueryString is appended.
        ''' </summary>
        Public Function RedirectModule(ByVal strModule As String, ByVal strQueryString As String) As String
            Dim strPage As String = ConfigurationManager.AppSettings("Module." & strModule)
            If String.IsNullOrEmpty(strPage) Then
                strPage = ConfigurationManager.AppSettings("Module.Default")
            End If
            If strQueryString <> "" Then
                strPage &= "?" & strQueryString
            End If
            Return strPage
        End Function

        ''' <summary>
        ''' Appends an entry to the log file that the "LogFile" setting of web.config names, and
        ''' creates the file when it is missing.
        ''' </summary>
        Public Sub AddToLogFile(ByVal strMessage As String, ByVal ex As Exception, ByVal strDetail1 As String, ByVal strDetail2 As String)
            Dim strPath As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            ' ex.ToString holds the exception's type, message and stack trace.
            File.AppendAllText(strPath, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & strMessage & vbCrLf & ex.ToString() & vbCrLf & strDetail1 & " " & strDetail2 & vbCrLf & vbCrLf)
        End Sub

    End Class

End Namespace
