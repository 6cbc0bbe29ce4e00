''' <summary>
''' Unregisters this copy through the licence control on Dialog, after a confirmation, and exits.
''' </summary>
Public Class Dialog2
    Private Sub cmdunregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdunregister.Click
        If MessageBox.Show("Are You Sure Want To UnRegister This Application ?", "UnRegister", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
            Dialog.AxActiveLock1.UnRegister()
            Application.Exit()
        End If
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        MainForm.Show()
        Me.Close()
    End Sub
End Class
