Imports WellaNo
''' <summary>
''' The windows that read the regulator's CSV exports: Process TRAI CSV and Incremental - Fast.
''' </summary>
Public Class TraiCsvTests
    ''' <summary>
    ''' Header row written first in each CSV; none of the output files asserted below contains it.
    ''' </summary>
    Private Const Header As String = """Service Area Code"",""Phone Number"",""Preferences"",""Opstype"",""Phone Type"""

    <Fact>
    Public Sub FullProcessSplitsTheCsvFilesAndReloadsBlockNumbers()
        ' The table starts with a number absent from the CSV; it is gone afterwards, so the full
        ' process replaces the table rather than adding to it.
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9000000000')")
        ' Both folders end in a slash, because the output paths below are built by appending a
        ' file name directly.
        Dim source = NewFolder() & "/", destination = NewFolder() & "/"
        ' Preferences "13" becomes 1,0,1,0,0,0,0 in BlockNoInfo; the A row with "0" appears only
        ' in BlockNumbers, and the D row goes only to AllowVoiceCall.
        File.WriteAllLines(source & "DL.csv", {Header, """DL"",""9876543210"",""13"",""A"",""Mobile""", """DL"",""9812345678"",""0"",""A"",""Mobile""", """DL"",""9123456789"",""0"",""D"",""Landline"""})
        Run(Sub()
                Dim form As New frmReadTraiCSV
                form.Show()
                form.txtsfile1.Text = source
                form.txtdfile1.Text = destination
                form.cmdFull.PerformClick()
                form.Close()
            End Sub)
        ' BlockNumbers keeps the order of the source rows.
        Assert.Equal({"9876543210", "9812345678"}, File.ReadAllLines(destination & "BlockNumbers.csv"))
        Assert.Equal({"DL,9876543210,1,0,1,0,0,0,0,A,Mobile"}, File.ReadAllLines(destination & "BlockNoInfo.csv"))
        Assert.Equal({"DL,9123456789,D,Landline"}, File.ReadAllLines(destination & "AllowVoiceCall.csv"))
        Assert.Equal({"9812345678", "9876543210"}, Rows("select mobileno from blocknumbers order by mobileno"))
        Assert.Equal({"Full Process Completed Successfully"}, Messages)
    End Sub

    <Fact>
    Public Sub IncrementalFastAddsNewANumbersDeletesDNumbersAndRefusesAnEmptyFolder()
        ' 9876543210 is already present and 9123456789 is the one the D row removes.
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210'), ('9123456789')")
        Dim source = NewFolder()
        ' Two files in one folder: the run reads rows from both, three in total.
        File.WriteAllLines(Path.Combine(source, "DL.csv"), {Header, """DL"",""9876543210"",""0"",""A"",""Mobile""", """DL"",""9812345678"",""13"",""A"",""Mobile"""})
        File.WriteAllLines(Path.Combine(source, "MB.csv"), {Header, """MB"",""9123456789"",""0"",""D"",""Mobile"""})
        Dim log = ""
        Run(Sub()
                Dim form As New frmIncrementalFast
                form.Show()
                ' With no source folder set, the first click only shows the message and touches
                ' nothing.
                form.cmdstart1.PerformClick()
                form.txtsfile1.Text = source
                form.cmdstart1.PerformClick()
                log = form.txtlog.Text
                form.Close()
            End Sub)
        Assert.Equal({"9812345678", "9876543210"}, Rows("select mobileno from blocknumbers order by mobileno"))
        ' The A number that was already in the table counts as read but not as added.
        Assert.Contains("3 Rows Read" & vbCrLf & "1 BlockNos Added" & vbCrLf & "1 BlockNos Deleted", log)
        Assert.Equal({"Please Select Source Folder", "Incremental Complete"}, Messages)
    End Sub

    <Fact>
    Public Sub ServiceAreaProcessKeepsOnlyTheRowsOfTheCheckedAreaCodes()
        Dim source = NewFolder() & "/", destination = NewFolder() & "/"
        ' Area codes 1, 3 and 12 give one row each.
        File.WriteAllLines(source & "all.csv", {Header, """1"",""9876543210"",""0"",""A"",""Mobile""", """3"",""9812345678"",""2"",""A"",""Mobile""", """12"",""9123456789"",""0"",""D"",""Landline"""})
        Run(Sub()
                Dim form As New frmReadTraiCSVService
                form.Show()
                form.txtsfile1.Text = source
                form.txtdfile1.Text = destination
                ' Checking items 2 and 11 keeps codes 3 and 12 and drops code 1, so item n stands
                ' for code n+1 here.
                form.chklstservicecode.SetItemChecked(2, True)
                form.chklstservicecode.SetItemChecked(11, True)
                form.cmdstart1.PerformClick()
                form.Close()
            End Sub)
        Assert.Equal({"9812345678"}, File.ReadAllLines(destination & "BlockNumbers.csv"))
        ' Preferences "2" sets only the second of the seven flags.
        Assert.Equal({"3,9812345678,0,1,0,0,0,0,0,A,Mobile"}, File.ReadAllLines(destination & "BlockNoInfo.csv"))
        Assert.Equal({"12,9123456789,D,Landline"}, File.ReadAllLines(destination & "AllowVoiceCall.csv"))
    End Sub

    <Fact>
    Public Sub FullProcessAndProcessStopOnAnEmptyFolderWithTheTablesUntouched()
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210')")
        Run(Sub()
                Dim plain As New frmReadTraiCSV
                plain.Show()
                ' Neither folder is set, so Full and Process each give the source message.
                plain.cmdFull.PerformClick()
                plain.cmdstart1.PerformClick()
                plain.Close()
                Dim service As New frmReadTraiCSVService
                service.Show()
                ' Source is set and destination empty, so both buttons give the destination
                ' message instead.
                service.txtsfile1.Text = NewFolder() & "/"
                service.txtdfile1.Text = ""
                service.cmdFull.PerformClick()
                service.cmdstart1.PerformClick()
                service.Close()
            End Sub)
        ' The single row put in before the run is all that remains after the four refused clicks.
        Assert.Equal({"9876543210"}, Rows("select mobileno from blocknumbers order by mobileno"))
        Assert.Equal({"Please Select Source Folder", "Please Select Source Folder", "Please Select Destination Folder", "Please Select Destination Folder"}, Messages)
    End Sub
End Class
