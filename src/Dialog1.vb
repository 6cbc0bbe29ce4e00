''' <summary>
''' Takes a liberation key and hands it to the licence control on Dialog, whose Registration
''' handler answers.
''' </summary>
Public Class Dialog1
    Private Sub cmdregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdregister.Click
        If txtkey.Text = "" Then
            MsgBox("Please Enter Liberation Key.", MsgBoxStyle.OkOnly, "Liberation Key")
            txtkey.Focus()
            Exit Sub
        End If
        Dialog.AxActiveLock1.LiberationKey = txtkey.Text
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' The main window exists only when this was opened from its menu; otherwise Dialog opened it.
        If MainForm Is Nothing Then
            Dialog.Show()
        Else
            MainForm.Show()
        End If
        Me.Close()
    End Sub
End Class
