Imports System.Configuration
Imports Mono.Data.Sqlite

Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' The users' profile rows, in the database that the "CAS" connection string of web.config
    ''' names.
    ''' </summary>
    Public Class UserProfileBLL

        ''' <summary>
        ''' Stores today plus intDays as the date on which the user is to be reminded again to
        ''' change the password. Returns False when no profile row has that user code.
        ''' </summary>
        Public Function SaveResetPwdReminder(ByVal intDays As Integer, ByVal strUserCode As String) As Boolean
            Using objConnection As New SqliteConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
                objConnection.Open()
                Using objCommand As New SqliteCommand("UPDATE UserProfile SET ResetPwdReminderDate = @ReminderDate WHERE UserCode = @UserCode", objConnection)
                    objCommand.Parameters.AddWithValue("@ReminderDate", Date.Today.AddDays(intDays).ToString("yyyy-MM-dd"))
                    objCommand.Parameters.AddWithValue("@UserCode", strUserCode)
                    Return objCommand.ExecuteNonQuery() > 0
                End Using
            End Using
        End Function

    End Class

End Namespace
