Imports System.IO
Imports MySql.Data.MySqlClient
''' <summary>
''' Applies a folder of TRAI CSV files of changes to blocknumbers. The files are laid out and read
''' as in frmReadTraiCSV's Step1; an "A" row adds its number unless it is there, a "D" row deletes it.
''' </summary>
Public Class frmIncrementalFast
    ''' <summary>
    ''' The dialog opens on the desktop and offers no new-folder button; the chosen folder is only
    ''' read from.
    ''' </summary>
    Private Sub cmdsbrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsbrowse1.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtsfile1.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub cmdstart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart1.Click
        If txtsfile1.Text = "" Then
            MsgBox("Please Select Source Folder", MsgBoxStyle.OkOnly, "Source Folder")
            txtsfile1.Focus()
            Exit Sub
        End If
        Dim count, added, deleted As Integer
        ' The button stays disabled for the whole run, since DoEvents below lets clicks through
        ' between rows.
        cmdstart1.Enabled = False
        txtlog.Text = txtlog.Text & "Incremental Started.....Please Wait" & vbCrLf
        ' Only *.csv files directly in the folder are read, and the three totals add up across all
        ' of them.
        For Each f As FileInfo In New DirectoryInfo(txtsfile1.Text).GetFiles("*.csv")
            txtlog.Text = txtlog.Text & f.Name & vbCrLf
            Using sr1 As StreamReader = File.OpenText(f.FullName)
                ' The first line of each file is its header.
                sr1.ReadLine()
                Dim line As String = sr1.ReadLine()
                Do While line IsNot Nothing
                    ' Quotes are dropped before splitting on commas, so "x","9876543210","y","A"
                    ' gives the number in field 1 and the action in field 3; a line with fewer
                    ' than four fields throws IndexOutOfRangeException, which nothing here
                    ' catches.
                    Dim arr() As String = line.Replace("""", "").Split(",".ToCharArray)
                    System.Windows.Forms.Application.DoEvents()
                    ' The comparison is case-sensitive, and a line with any code other than A or D
                    ' is counted as read but changes nothing.
                    If arr(3) = "A" Then
                        com4 = New MySqlCommand("insert into blocknumbers select @mobileno from dual where not exists (select * from blocknumbers where mobileno=@mobileno)", con)
                        com4.Parameters.AddWithValue("@mobileno", arr(1))
                        ' Where not exists makes the insert affect 0 rows for a number already
                        ' present, so added counts only numbers that were new.
                        added = added + com4.ExecuteNonQuery()
                    ElseIf arr(3) = "D" Then
                        com4 = New MySqlCommand("delete from blocknumbers where mobileno=@mobileno", con)
                        com4.Parameters.AddWithValue("@mobileno", arr(1))
                        ' An absent number deletes 0 rows; duplicates of one number are all
                        ' removed and each one counts.
                        deleted = deleted + com4.ExecuteNonQuery()
                    End If
                    count = count + 1
                    line = sr1.ReadLine()
                Loop
            End Using
        Next
        txtlog.Text = txtlog.Text & count & " Rows Read" & vbCrLf & added & " BlockNos Added" & vbCrLf & deleted & " BlockNos Deleted" & vbCrLf & vbCrLf
        cmdstart1.Enabled = True
        MsgBox("Incremental Complete", MsgBoxStyle.OkOnly, "Incremental")
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
