' Start-up screen that reads trial usage from the AxActiveLock1 control. It disables the demo
' button if the clock seems set back, more than 50 uses have been counted, or more than 15 days
' have been used. The other buttons open the registration form or quit.
Imports Axactivelock1884
Public Class Dialog
    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A last-run date later than now is taken to mean the clock was moved back.
        If AxActiveLock1.LastRunDate > Now() Then
            MsgBox("Brasatix NDNC Filter Express Demo has detected that you've changed the clock backwards!")
            cmddemo.Enabled = False
        End If
        If AxActiveLock1.Counter > 50 Then
            cmddemo.Enabled = False
        End If
        lblusedtimes.Text = "Use " & AxActiveLock1.Counter & " of 50."
        If AxActiveLock1.UsedDays > 15 Then
            cmddemo.Enabled = False
        End If
        lbluseddays.Text = "Used Days " & AxActiveLock1.UsedDays & " of 15."
    End Sub
    Private Sub cmddemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddemo.Click
        MainForm = New frmMain
        MainForm.Show()
        Me.Hide()
    End Sub
    Private Sub cmdregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdregister.Click
        Dia1 = New Dialog1
        Dia1.Show()
        Me.Hide()
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Application.Exit()
    End Sub
    Private Sub AxActiveLock1_Registration(ByVal sender As Object, ByVal e As Axactivelock1884.__ActiveLock_RegistrationEvent) Handles AxActiveLock1.Registration
        ' After a successful registration the application exits, so the next start runs
        ' registered.
        If e.wasSuccessful Then
            MsgBox("Thank you for registering. Please restart now.", MsgBoxStyle.Information, "Thank You!")
            Application.Exit()
        Else
            MsgBox("Invalid Libration Key.", MsgBoxStyle.Information, "Try Again")
        End If
    End Sub
End Class
