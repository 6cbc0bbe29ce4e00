''' <summary>
''' Closes this about window when its close button is clicked.
''' </summary>
Public Class frmAboutUs1
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
