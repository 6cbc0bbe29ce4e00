' Turns a folder of source CSV files into three output CSV files, then loads them into a database
' through buttons that run one step each or a chain of steps. StartProcess reads each source line,
' splits it on commas and routes it by its fourth field into BlockNumbers.csv, BlockNoInfo.csv or
' AllowVoiceCall.csv in the destination folder. Each database step builds one command on the
' shared connection con, runs it and logs the command text to txtlog. The load steps read files
' written by Step1, so Step1 must run first; cmdFull runs Step1, the truncate and the BlockNumbers
' load in that order.
Imports System.IO

Public Class frmReadTraiCSV
    Dim d As System.IO.DirectoryInfo
    Dim f As FileInfo
    ''' <summary>
    ''' sw1, sw2 and sw3 write BlockNumbers, BlockNoInfo and AllowVoiceCall; StartProcess opens and
    ''' closes them.
    ''' </summary>
    Dim sw1 As StreamWriter
    Dim sw2 As StreamWriter
    Dim sw3 As StreamWriter
    Dim line As String
    Dim fullname As String
    ''' <summary>
    ''' Name of the source file being read, shown by Timer1_Tick.
    ''' </summary>
    Dim filename As String
    ''' <summary>
    ''' Running line count for the whole run, read by Timer1_Tick for progress; its zero value also
    ''' marks the header line.
    ''' </summary>
    Dim count As Integer
    ''' <summary>
    ''' True once the current line has built a BlockNoInfo row in token.
    ''' </summary>
    Dim pref As Boolean
    ''' <summary>
    ''' Holds the last SQL text so it can be echoed to the log after it runs.
    ''' </summary>
    Dim cmdtext As String

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub cmdsbrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsbrowse1.Click
        ' The dialog is shared by both browse buttons, so its options are reset on every open and
        ' it always starts at the desktop.
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A trailing separator is added because file names are appended straight onto the
            ' folder text elsewhere.
            txtsfile1.Text = FolderBrowserDialog1.SelectedPath & IO.Path.DirectorySeparatorChar
        End If
    End Sub

    Private Sub cmddbrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddbrowse1.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtdfile1.Text = FolderBrowserDialog1.SelectedPath & IO.Path.DirectorySeparatorChar
        End If
    End Sub

    Private Sub cmdsopen1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsopen1.Click
        Process.Start("explorer.exe", txtsfile1.Text)
    End Sub

    Private Sub cmddopen1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddopen1.Click
        Process.Start("explorer.exe", txtdfile1.Text)
    End Sub

    ''' <summary>
    ''' Returns False only when a folder box is empty, before any file is created; otherwise it
    ''' writes all three outputs and returns True. Exceptions from opening, reading or splitting go
    ''' to the caller.
    ''' </summary>
    Private Function StartProcess() As Boolean
        txtlog.Text = txtlog.Text & "Step1 Started.....Please Wait" & vbCrLf
        If txtsfile1.Text = "" Then
            MsgBox("Please Select Source Folder", MsgBoxStyle.OkOnly, "Source Folder")
            txtsfile1.Focus()
            Return False
        End If
        If txtdfile1.Text = "" Then
            MsgBox("Please Select Destination Folder", MsgBoxStyle.OkOnly, "Destination Folder")
            txtdfile1.Focus()
            Return False
        End If
        ' False overwrites any earlier output. Each path is the folder text plus a file name,
        ' which relies on the trailing separator added by the browse buttons.
        sw1 = New StreamWriter(txtdfile1.Text & "BlockNumbers.csv", False)
        sw2 = New StreamWriter(txtdfile1.Text & "BlockNoInfo.csv", False)
        sw3 = New StreamWriter(txtdfile1.Text & "AllowVoiceCall.csv", False)
        ' The timer can tick during the loop because DoEvents is called for every line.
        Timer1.Enabled = True
        count = 0
        d = New System.IO.DirectoryInfo(txtsfile1.Text)
        ' Only CSV files directly in the source folder are read; with none, the three outputs are
        ' still created empty.
        If d.GetFiles("*.csv").Length > 0 Then
            For Each f In d.GetFiles("*.csv")
                fullname = f.FullName
                filename = f.Name
                Dim sr1 = File.OpenText(fullname)
                Try
                    line = sr1.ReadLine()
                    Do While Not line Is Nothing
                        Dim token As String
                        Dim token1 As String
                        ' All double quotes are stripped before splitting, so a quoted field
                        ' holding a comma still splits into two fields.
                        line = line.Replace("""", "")
                        ' count is zeroed once per run, not per file, so only the very first line
                        ' of the first file is skipped as a header; first lines of later files are
                        ' handled as data.
                        If count = 0 Then
                            count = count + 1
                            line = sr1.ReadLine
                            Continue Do
                        End If
                        ' Fields 0 to 4 are read below, so a line with fewer than five fields
                        ' throws out of the method.
                        Dim arr() As String = line.Split(",".ToCharArray)
                        token = ""
                        token1 = ""
                        pref = False
                        System.Windows.Forms.Application.DoEvents()
                        ' Field 2 is treated as a set of digit characters. If it holds a 0, no
                        ' BlockNoInfo row is built; otherwise one 0/1 flag is added per digit 1 to
                        ' 7. Example: "135" gives flags 1,0,1,0,1,0,0, so token is
                        ' field0,field1,1,0,1,0,1,0,0,field3,field4, eleven fields.
                        If Not arr(2).Contains("0") Then
                            token = arr(0) & "," & arr(1)
                            If arr(2).Contains("1") Then
                                token = token & ",1"
                            Else
                                token = token & ",0"
                            End If
                            If arr(2).Contains("2") Then
                                token = token & ",1"
                            Else
                                token = token & ",0"
                            End If
                            If arr(2).Contains("3") Then
                                token = token & ",1"
                            Else
                                token = token & ",0"
                            End If
                            If arr(2).Contains("4") Then
                                token = token & ",1"
                            Else
                                token = token & ",0"
                            End If
                            If arr(2).Contains("5") Then
                                token = token & ",1"
                            Else
                                token = token & ",0"
                            End If
                            If arr(2).Contains("6") Then
                                token = token & ",1"
                            Else
                                token = token & ",0"
                            End If
                            If arr(2).Contains("7") Then
                                token = token & ",1"
                            Else
                                token = token & ",0"
                            End If
                            pref = True
                            token = token & "," & arr(3) & "," & arr(4)
                        End If
                        ' Routing by field 3: "A" writes field 1 alone to BlockNumbers and, if a
                        ' token was built, the token to BlockNoInfo; "D" writes fields 0, 1, 3 and
                        ' 4 to AllowVoiceCall; any other value writes nothing but is still
                        ' counted.
                        If arr(3) = "A" Then
                            sw1.WriteLine(arr(1))
                            If pref = True Then
                                sw2.WriteLine(token)
                            End If
                        ElseIf arr(3) = "D" Then
                            token1 = arr(0) & "," & arr(1) & "," & arr(3) & "," & arr(4)
                            sw3.WriteLine(token1)
                        End If
                        count = count + 1
                        line = sr1.ReadLine
                    Loop
                Finally
                    ' The Finally closes each source file even when a line throws.
                    If Not sr1 Is Nothing Then
                        sr1.Dispose()
                    End If
                End Try
            Next
        End If
        ' Closing flushes the writers; the load steps read these files, so they must be closed
        ' before any load runs.
        sw1.Close()
        sw2.Close()
        sw3.Close()
        Timer1.Enabled = False
        txtlog.Text = txtlog.Text & "Step1 Complete Successfully" & vbCrLf & vbCrLf
        Return True
    End Function

    Private Sub cmdstart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart1.Click
        DisableButton()
        ' Buttons are re-enabled whether or not StartProcess returned True; the message appears
        ' only on success.
        Dim done As Boolean = StartProcess()
        EnableButton()
        If done Then MsgBox("Process Complete", MsgBoxStyle.OkOnly, "Process")
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Shows the current file and the total lines read so far in this run, header included.
        MainForm.StatusStrip1.Items(0).Text = filename & " Count --- " & count
    End Sub

    Private Sub TruncateTables()

        txtlog.Text = txtlog.Text & "Step2 Started.....Please Wait" & vbCrLf
        ' Empties blocknumbers so the following load leaves only this run's numbers in it.
        cmdtext = "truncate table blocknumbers"
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        ' 14400 seconds is four hours; every database step uses the same timeout.
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf
        txtlog.Text = txtlog.Text & "Step2 Complete Successfully" & vbCrLf & vbCrLf
    End Sub

    Private Sub cmdtruncate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtruncate.Click
        DisableButton()
        TruncateTables()
        EnableButton()
        MsgBox("Truncate Complete", MsgBoxStyle.OkOnly, "Truncate")
    End Sub

    Private Sub RemovePK()
        ' Unlike the other steps, errors here are caught and logged to txtlog with their message
        ' instead of reaching the caller.
        Try
            txtlog.Text = txtlog.Text & "Step3 Started.....Please Wait" & vbCrLf
            cmdtext = "ALTER TABLE blocknumbers DROP constraint PK_BlockNumbers"
            com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
            com4.CommandTimeout = 14400
            com4.ExecuteNonQuery()
            txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf
            txtlog.Text = txtlog.Text & "Step3 Complete Successfully" & vbCrLf & vbCrLf
        Catch ex As Exception
            txtlog.Text = txtlog.Text & "Error in Step 3" & ex.Message & vbCrLf & vbCrLf
        End Try
    End Sub

    Private Sub cmdremovepk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdremovepk.Click
        ' The message box appears even when the step logged an error.
        RemovePK()
        MsgBox("Remove Primary Key Complete", MsgBoxStyle.OkOnly, "Primary Key")
    End Sub

    Private Sub AllowVoice()
        txtlog.Text = txtlog.Text & "Step4 Started.....Please Wait" & vbCrLf
        ' Single quotes in the folder path are doubled so the path stays one SQL string literal;
        ' the file name is appended right after the folder text.
        cmdtext = "BULK INSERT AllowVoiceCall FROM '" & txtdfile1.Text.Replace("'", "''") & "AllowVoiceCall.csv' WITH ( FIELDTERMINATOR = ',' ,ROWTERMINATOR = '\n',TABLOCK ) "
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf
        txtlog.Text = txtlog.Text & "Step4 Complete Successfully" & vbCrLf & vbCrLf
    End Sub

    Private Sub cmdallow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdallow.Click
        AllowVoice()
        MsgBox("Allowed Voice Calls Inserted", MsgBoxStyle.OkOnly, "Allowed Voice Calls")
    End Sub

    Private Sub BlockInfo()
        txtlog.Text = txtlog.Text & "Step5 Started.....Please Wait" & vbCrLf
        cmdtext = "BULK INSERT BlockNoinfo FROM '" & txtdfile1.Text.Replace("'", "''") & "BlockNoinfo.csv' WITH ( FIELDTERMINATOR = ',' ,ROWTERMINATOR = '\n',TABLOCK ) "
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf
        txtlog.Text = txtlog.Text & "Step5 Complete Successfully" & vbCrLf & vbCrLf
    End Sub

    Private Sub cmdblockinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdblockinfo.Click
        BlockInfo()
        MsgBox("BlockNo Info Inserted", MsgBoxStyle.OkOnly, "BlockNo Info")
    End Sub

    ''' <summary>
    ''' Loads BlockNumbers.csv from the destination folder into blocknumbers, one row per line.
    ''' </summary>
    Private Sub BlockNo()
        txtlog.Text = txtlog.Text & "Step3 Started.....Please Wait" & vbCrLf
        Dim StrFolderName As String = txtdfile1.Text
        ' Backslashes become forward slashes because MySQL treats a backslash inside a string
        ' literal as an escape character.
        Dim StrFolderName1 As String = StrFolderName.Replace("\", "/")
        ' With LOCAL the client reads the file and sends it to the server.
        cmdtext = "Load DATA LOCAL INFIle '" & StrFolderName1.Replace("'", "''") & "BlockNumbers.csv' INTO TABLE blocknumbers LINES TERMINATED BY '\n'  "
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf
        txtlog.Text = txtlog.Text & "Step3 Complete Successfully" & vbCrLf & vbCrLf
    End Sub

    Private Sub cmdblock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdblock.Click
        DisableButton()
        BlockNo()
        EnableButton()
        MsgBox("BlockNos Inserted", MsgBoxStyle.OkOnly, "BlockNos")
    End Sub

    Private Sub CreateIndex()
        txtlog.Text = txtlog.Text & "Step4 Started.....Please Wait" & vbCrLf
        ' Builds the index on MobileNo after the rows are loaded.
        cmdtext = "create index IX_Blocknumbers on blocknumbers(MobileNo)"
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf
        txtlog.Text = txtlog.Text & "Step4 Complete Successfully" & vbCrLf & vbCrLf
    End Sub

    Private Sub cmdcreatepk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcreatepk.Click
        DisableButton()
        CreateIndex()
        EnableButton()
        MsgBox("Index Key Created", MsgBoxStyle.OkOnly, "Index Key")
    End Sub

    Private Sub ShrinkLog()
        txtlog.Text = txtlog.Text & "Step4 Started.....Please Wait" & vbCrLf
        cmdtext = "dbcc shrinkfile(ndncdata_log,1)"
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf
        txtlog.Text = txtlog.Text & "Step4 Complete Successfully" & vbCrLf & vbCrLf
    End Sub

    Private Sub cmdshrinklog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshrinklog.Click
        ShrinkLog()
        MsgBox("Shrink Log File", MsgBoxStyle.OkOnly, "Log File")
    End Sub

    Private Sub cmdFull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFull.Click
        DisableButton()
        ' Lets the disabled buttons and PictureBox1 repaint before the long steps block the UI
        ' thread.
        System.Windows.Forms.Application.DoEvents()
        txtlog.Text = txtlog.Text & "Step1" & vbCrLf
        ' A missing folder stops the chain before any database step runs.
        If StartProcess() = False Then
            EnableButton()
            Exit Sub
        End If
        txtlog.Text = txtlog.Text & "Step2" & vbCrLf
        ' Truncate runs before the load so blocknumbers ends up holding only the rows from this
        ' run's BlockNumbers.csv.
        TruncateTables()
        txtlog.Text = txtlog.Text & "Step3" & vbCrLf
        BlockNo()
        EnableButton()
        MsgBox("Full Process Completed Successfully", MsgBoxStyle.OkOnly, "Complete")
    End Sub

    ''' <summary>
    ''' Only these five buttons are toggled; the remove-PK, allow, block-info and shrink buttons
    ''' stay clickable. PictureBox1 is visible only between DisableButton and EnableButton.
    ''' </summary>
    Private Sub DisableButton()
        cmdFull.Enabled = False
        cmdstart1.Enabled = False
        cmdtruncate.Enabled = False
        cmdblock.Enabled = False
        cmdcreatepk.Enabled = False
        PictureBox1.Visible = True
    End Sub

    Private Sub EnableButton()
        cmdFull.Enabled = True
        cmdstart1.Enabled = True
        cmdtruncate.Enabled = True
        cmdblock.Enabled = True
        cmdcreatepk.Enabled = True
        PictureBox1.Visible = False
    End Sub
End Class
