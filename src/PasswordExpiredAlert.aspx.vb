' Code-behind for the password-expired alert. Its only action is the Not Now click, which saves a
' reminder using the selected day count and the session's user code. On success it redirects to a
' module path built from the Md request value, and any exception is written to the log file.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.Domain
Imports System.IO

Partial Class Common_PasswordExpiredAlert
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property
    ''' <summary>
    ''' Creates a GenFunction, but the first-load branch is empty, so a load does nothing else.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objGenFunction As New GenFunction

        'Use an If statement
        'to ensure that the control processing only happens on the first load
        If Not IsPostBack Then

        End If
    End Sub

    Protected Sub btnNotNow_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotNow.ServerClick
        Dim objgenfunction As New GenFunction
        Try

            Dim objuserprofile As New UserProfileBLL
            ' Val reads leading digits and yields 0 for text that is not numeric. If the save
            ' returns False, no redirect happens and the page renders again.
            If objuserprofile.SaveResetPwdReminder(CInt(Val(cmbDays.Value)), CStr(Me.Session("UserCode"))) Then
                ' Passing False to Redirect and then calling CompleteRequest skips the rest of the
                ' pipeline without aborting the thread.
                Response.Redirect("../" & objgenfunction.RedirectModule(Me.Request("Md"), ""), False)
                ApplicationInstance.CompleteRequest()
            End If

        Catch ex As Exception
            ' Logs the method name, the message and the raw URL, and passes the exception along.
            objgenfunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

End Class
