''' <summary>
''' Starts and stops the folder filter: batch n (1 to 8) runs a CheckFolder on a background thread,
''' which moves the source folder's *.txt files into the delivery or blocked folder until flg(n) is set.
''' </summary>
Public Class frmFilterFiles
    Private Sub frmFilterFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbbatch.SelectedIndex = 0
    End Sub

    Private Sub Browse(ByVal folder As TextBox)
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            folder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub cmdsbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsbrowse.Click
        Browse(txtsource)
    End Sub

    Private Sub cmddbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddbrowse.Click
        Browse(txtdelivery)
    End Sub

    Private Sub cmdbbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbbrowse.Click
        Browse(txtblocked)
    End Sub

    Private Sub cmdstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart.Click
        For Each folder As TextBox In {txtsource, txtdelivery, txtblocked}
            If folder.Text = "" Then
                MsgBox("Please Select Source, Delivery and Blocked Folders", MsgBoxStyle.OkOnly, "Folder")
                folder.Focus()
                Exit Sub
            End If
            ' CheckFolder joins file names straight onto these paths, so each must end with a
            ' separator.
            If Not folder.Text.EndsWith(IO.Path.DirectorySeparatorChar) Then folder.Text = folder.Text & IO.Path.DirectorySeparatorChar
        Next
        Dim n As Integer = cmbbatch.Text
        flg(n) = False
        objRead(n) = New CheckFolder(n, txtsource.Text, txtdelivery.Text, txtblocked.Text)
        Dim worker As New Threading.Thread(AddressOf objRead(n).ReadSourceFiles)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Private Sub cmdstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstop.Click
        flg(cmbbatch.Text) = True
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
