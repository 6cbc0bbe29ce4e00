' Turns a folder of CSV files into three load files and then drives a sequence of database steps
' with them. StartProcess (Step1) keeps the rows whose first field is one of the checked service
' codes and routes each by its fourth field into BlockNumbers.csv, BlockNoInfo.csv or
' AllowVoiceCall.csv in the destination folder. Steps 2 to 8 send commands through com4 on con:
' clear three tables, drop the BlockNumbers key, bulk-load each file, add the key back and shrink
' a log file. Each step has its own button, and cmdFull runs all of them in that order, since the
' loads read the files Step1 writes.
#Region " Namespaces "
Imports System.IO
#End Region

Public Class frmReadTraiCSVService
#Region " Variables "
    Dim d As DirectoryInfo
    Dim f As FileInfo
    ''' <summary>
    ''' Opened over the three output files at the start of StartProcess and closed at its end; the
    ''' truncate and bulk-load steps use the same file names.
    ''' </summary>
    Dim sw1, sw2, sw3 As StreamWriter
    Dim line As String
    ''' <summary>
    ''' filename is read by Timer1_Tick to show the file being processed.
    ''' </summary>
    Dim fullname, filename As String
    ''' <summary>
    ''' Rows read in the current run, across all files; it is also the only header test, so only the
    ''' first line of the first file is skipped.
    ''' </summary>
    Dim count As Integer
    ''' <summary>
    ''' Set per matched row; True only when a BlockNoInfo line was built for that row.
    ''' </summary>
    Dim pref As Boolean
    ''' <summary>
    ''' Holds the last SQL text sent, which each step also copies into the log.
    ''' </summary>
    Dim cmdtext As String
#End Region
    Private Sub cmdsbrowse1_Click(sender As System.Object, e As System.EventArgs) Handles cmdsbrowse1.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' File names are appended straight to these paths, so the trailing separator is
            ' required. A path typed by hand must end with one too.
            txtsfile1.Text = FolderBrowserDialog1.SelectedPath & IO.Path.DirectorySeparatorChar
        End If
    End Sub
    Private Sub cmddbrowse1_Click(sender As System.Object, e As System.EventArgs) Handles cmddbrowse1.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            txtdfile1.Text = FolderBrowserDialog1.SelectedPath & IO.Path.DirectorySeparatorChar
        End If
    End Sub
    Private Sub cmdsopen1_Click(sender As System.Object, e As System.EventArgs) Handles cmdsopen1.Click
        ' Opens Explorer on whatever the text box holds, including a path typed by hand.
        Process.Start("explorer.exe", txtsfile1.Text)
    End Sub
    Private Sub cmddopen1_Click(sender As System.Object, e As System.EventArgs) Handles cmddopen1.Click
        Process.Start("explorer.exe", txtdfile1.Text)
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    Private Function StartProcess() As Boolean
        ' The start message is logged before the checks, so it also appears when a folder is
        ' missing.
        txtlog.Text = txtlog.Text & "Step1 Started.....Please Wait" & vbCrLf
        ' An empty folder box is the only case that returns False, which is what stops cmdFull.
        If txtsfile1.Text = "" Then
            MsgBox("Please Select Source Folder", , "Source Folder")
            txtsfile1.Focus()
            Return False
        ElseIf txtdfile1.Text = "" Then
            MsgBox("Please Select Destination Folder", , "Destination Folder")
            txtdfile1.Focus()
            Return False
        End If

        ' Append is False, so each run overwrites the previous output files.
        sw1 = New StreamWriter(txtdfile1.Text & "BlockNumbers.csv", False)
        sw2 = New StreamWriter(txtdfile1.Text & "BlockNoInfo.csv", False)
        sw3 = New StreamWriter(txtdfile1.Text & "AllowVoiceCall.csv", False)
        ' Timer1 updates the status strip while the loop below runs.
        Timer1.Enabled = True

        Dim ser As String
        count = 0
        ser = ""
        ' Builds a quoted list of the checked codes; checking "X" and "Y" gives 'X','Y'. With
        ' nothing checked the list stays empty and no row matches.
        For Each i In chklstservicecode.CheckedIndices
            If ser = "" Then
                ser = "'" & chklstservicecode.Items.Item(i) & "'"
            Else
                ser = ser & ",'" & chklstservicecode.Items.Item(i) & "'"
            End If
        Next

        d = New DirectoryInfo(txtsfile1.Text)
        ' With no CSV files in the source folder, the three output files are still created and
        ' left empty.
        If d.GetFiles("*.csv").Length > 0 Then
            For Each f In d.GetFiles("*.csv")
                fullname = f.FullName
                filename = f.Name
                Using MyReader3 As System.IO.StreamReader = System.IO.File.OpenText(fullname)
                    line = MyReader3.ReadLine
                    While Not line Is Nothing
                        ' Double quotes are stripped from the whole line before it is split on
                        ' commas.
                        line = line.Replace(Chr(34), "")
                        If count = 0 Then
                            count = count + 1
                            line = MyReader3.ReadLine
                        Else

                            Dim fields() As String = line.Split(",")
                            Dim block As String = ""
                            Dim voice As String = ""
                            pref = False
                            ' Lets the form repaint and lets Timer1 fire during a long read.
                            System.Windows.Forms.Application.DoEvents()
                            ' The quotes around fields(0) make this a whole-code match, so "X"
                            ' does not match inside 'XY'. Unmatched rows are counted and skipped.
                            If Not ser.Contains("'" & fields(0) & "'") Then
                                count = count + 1
                                line = MyReader3.ReadLine
                            Else
                                ' A matched row needs at least five fields, or the indexing below
                                ' raises an error. A flag field holding "0" gets no BlockNoInfo
                                ' line.
                                If fields(2).Contains("0") = False Then
                                    ' The line is code, field 1, seven 0/1 flags for digits 1 to
                                    ' 7, then fields 3 and 4; a flag field of "135" gives the
                                    ' flags 1,0,1,0,1,0,0.
                                    block = fields(0) & "," & fields(1)
                                    If fields(2).Contains("1") Then
                                        block = block & ",1"
                                    Else
                                        block = block & ",0"
                                    End If
                                    If fields(2).Contains("2") Then
                                        block = block & ",1"
                                    Else
                                        block = block & ",0"
                                    End If
                                    If fields(2).Contains("3") Then
                                        block = block & ",1"
                                    Else
                                        block = block & ",0"
                                    End If
                                    If fields(2).Contains("4") Then
                                        block = block & ",1"
                                    Else
                                        block = block & ",0"
                                    End If
                                    If fields(2).Contains("5") Then
                                        block = block & ",1"
                                    Else
                                        block = block & ",0"
                                    End If
                                    If fields(2).Contains("6") Then
                                        block = block & ",1"
                                    Else
                                        block = block & ",0"
                                    End If
                                    If fields(2).Contains("7") Then
                                        block = block & ",1"
                                    Else
                                        block = block & ",0"
                                    End If
                                    pref = True
                                    block = block & "," & fields(3) & "," & fields(4)
                                End If
                                ' "A" rows always add field 1 to BlockNumbers, and add the built
                                ' line to BlockNoInfo only when pref is set. "D" rows go to
                                ' AllowVoiceCall. Other values are counted but not written.
                                If fields(3) = "A" Then
                                    sw1.WriteLine(fields(1))
                                    If pref = True Then
                                        sw2.WriteLine(block)
                                    End If
                                ElseIf fields(3) = "D" Then
                                    voice = fields(0) & "," & fields(1) & "," & fields(3) & "," & fields(4)
                                    sw3.WriteLine(voice)
                                End If
                                count = count + 1
                                line = MyReader3.ReadLine
                            End If

                        End If
                    End While
                End Using
            Next
        End If

        ' The writers are closed here so the files are complete before any bulk-load step reads
        ' them.
        sw1.Close()
        sw2.Close()
        sw3.Close()
        Timer1.Enabled = False
        txtlog.Text = txtlog.Text & "Step1 Complete Successfully" & vbCrLf & vbCrLf
        Return True
    End Function
    Private Sub cmdstart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart1.Click
        If StartProcess() Then MsgBox("Process Complete", , "Process")
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Shows the current file name and the running row count in the first status strip item of
        ' MainForm.
        MainForm.StatusStrip1.Items(0).Text = filename & " Count --- " & count
    End Sub
    Private Sub TruncateTables()
        txtlog.Text = txtlog.Text & "Step2 Started.....Please Wait" & vbCrLf
        cmdtext = "truncate table allowvoicecall"

        ' 14400 seconds is a four-hour limit, repeated for every step. There is no error handling
        ' here, so a failed command stops the step and the rest of cmdFull.
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf

        cmdtext = "truncate table blocknoinfo"
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf

        cmdtext = "truncate table blocknumbers"
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf

        txtlog.Text = txtlog.Text & "Step2 Complete Successfully" & vbCrLf & vbCrLf
    End Sub
    Private Sub cmdtruncate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtruncate.Click
        TruncateTables()
        MsgBox("Truncate Complete", , "Truncate")
    End Sub

    ''' <summary>
    ''' The key is dropped so BlockNumbers can be loaded without a key check. Errors are caught and
    ''' logged, so cmdFull goes on even if the key is already gone.
    ''' </summary>
    Private Sub RemovePK()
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
        RemovePK()
        MsgBox("Remove Primary Key Complete", , "Primary Key")
    End Sub

    Private Sub AllowVoice()
        txtlog.Text = txtlog.Text & "Step4 Started.....Please Wait" & vbCrLf
        ' Single quotes in the folder path are doubled so it fits inside the quoted file literal.
        ' The load reads the file Step1 wrote into the destination folder.
        cmdtext = "BULK INSERT AllowVoiceCall FROM '" & txtdfile1.Text.Replace("'", "''") & "AllowVoiceCall.csv' WITH ( FIELDTERMINATOR = ',' ,ROWTERMINATOR = '\n',TABLOCK ) "
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf

        txtlog.Text = txtlog.Text & "Step4 Complete Successfully" & vbCrLf & vbCrLf
    End Sub
    Private Sub cmdallow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdallow.Click
        AllowVoice()
        MsgBox("Allowed Voice Calls Inserted", , "Allowed Voice Calls")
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
        MsgBox("BlockNo Info Inserted", , "BlockNo Info")
    End Sub

    Private Sub BlockNo()
        txtlog.Text = txtlog.Text & "Step6 Started.....Please Wait" & vbCrLf
        ' This load gives no field terminator, because BlockNumbers.csv has one value per line.
        cmdtext = "BULK INSERT BlockNumbers FROM '" & txtdfile1.Text.Replace("'", "''") & "BlockNumbers.csv' WITH (ROWTERMINATOR = '\n',TABLOCK ) "
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf

        txtlog.Text = txtlog.Text & "Step6 Complete Successfully" & vbCrLf & vbCrLf
    End Sub
    Private Sub cmdblock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdblock.Click
        BlockNo()
        MsgBox("BlockNos Inserted", , "BlockNos")
    End Sub

    Private Sub CreatePK()
        txtlog.Text = txtlog.Text & "Step7 Started.....Please Wait" & vbCrLf
        ' Adding the key fails if the loaded rows hold the same mobileno twice, because Step1
        ' writes field 1 of every "A" row without removing duplicates.
        cmdtext = "ALTER TABLE blocknumbers add CONSTRAINT PK_BlockNumbers PRIMARY KEY(mobileno)"
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf

        txtlog.Text = txtlog.Text & "Step7 Complete Successfully" & vbCrLf & vbCrLf
    End Sub
    Private Sub cmdcreatepk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcreatepk.Click
        CreatePK()
        MsgBox("Primary Key Created", , "Primary Key")
    End Sub

    Private Sub ShrinkLog()
        txtlog.Text = txtlog.Text & "Step8 Started.....Please Wait" & vbCrLf
        ' Shrinks the ndncdata_log file toward a 1 MB target.
        cmdtext = "dbcc shrinkfile(ndncdata_log,1)"
        com4 = New MySql.Data.MySqlClient.MySqlCommand(cmdtext, con)
        com4.CommandTimeout = 14400
        com4.ExecuteNonQuery()
        txtlog.Text = txtlog.Text & cmdtext & " Executed Successfully" & vbCrLf

        txtlog.Text = txtlog.Text & "Step8 Complete Successfully" & vbCrLf & vbCrLf
    End Sub
    Private Sub cmdshrinklog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshrinklog.Click
        ShrinkLog()
        MsgBox("Shrink Log File", , "Log File")
    End Sub

    Private Sub cmdFull_Click(sender As System.Object, e As System.EventArgs) Handles cmdFull.Click
        txtlog.Text = txtlog.Text & "Step1" & vbCrLf
        ' Steps 2 to 8 run only when Step1 returns True. A step other than Step3 that throws ends
        ' the sequence, and later steps do not run.
        If StartProcess() = False Then Exit Sub
        txtlog.Text = txtlog.Text & "Step2" & vbCrLf
        TruncateTables()
        txtlog.Text = txtlog.Text & "Step3" & vbCrLf
        RemovePK()
        txtlog.Text = txtlog.Text & "Step4" & vbCrLf
        AllowVoice()
        txtlog.Text = txtlog.Text & "Step5" & vbCrLf
        BlockInfo()
        txtlog.Text = txtlog.Text & "Step6" & vbCrLf
        BlockNo()
        txtlog.Text = txtlog.Text & "Step7" & vbCrLf
        CreatePK()
        txtlog.Text = txtlog.Text & "Step8" & vbCrLf
        ShrinkLog()
        MsgBox("Full Process Completed Successfully", , "Complete")
    End Sub

End Class
