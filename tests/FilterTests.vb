Imports WellaNo
''' <summary>
''' The filter windows: each splits a source file's numbers into allowed, blocked and malformed
''' outputs against the lists.
''' </summary>
Public Class FilterTests
    ''' <summary>
    ''' Runs the source into the output, then browses each later source in the same window and
    ''' starts again.
    ''' </summary>
    Private Shared Sub Filter(ByVal form As Form, ByVal browse As Button, ByVal save As Button, ByVal start As Button, ByVal source As String, ByVal output As String, ParamArray later As String())
        ' The browse dialog takes the first queued path and the save dialog the next, so the
        ' source is queued before the output; each later path is queued just before its own
        ' browse.
        Files.Enqueue(source)
        Files.Enqueue(output)
        ' All the clicks, later runs included, happen inside one Run call, with the window shown
        ' first and closed after the last start.
        Run(Sub()
                form.Show()
                browse.PerformClick()
                save.PerformClick()
                start.PerformClick()
                ' An empty later path, as the cancel test uses, leaves the browse dialog cancelled
                ' before start is clicked again.
                For Each again In later
                    Files.Enqueue(again)
                    browse.PerformClick()
                    start.PerformClick()
                Next
                form.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' A workbook whose only sheet is not named Sheet1.
    ''' </summary>
    Private Shared Function WithoutSheet1(ByVal folder As String) As String
        ' WriteSheet names the only sheet Data, which the Excel filters report as "Sheet1 not
        ' found."
        Dim file = Path.Combine(folder, "other.xls")
        WriteSheet(file, "Data")
        Return file
    End Function

    ''' <summary>
    ''' A file with a workbook's extension that holds no workbook.
    ''' </summary>
    Private Shared Function Corrupt(ByVal folder As String) As String
        Dim file = Path.Combine(folder, "bad.xls")
        System.IO.File.WriteAllText(file, "not a workbook")
        Return file
    End Function

    Private Shared Sub Block(ParamArray numbers As String())
        ' Block("a", "b") empties the table and then runs insert into blocknumbers values ('a'),
        ' ('b'); the numbers go into the SQL unescaped.
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('" & String.Join("'), ('", numbers) & "')")
    End Sub

    <Fact>
    Public Sub BlockNumbersFiltersATextFileIntoAllowedBlockedAndErrorFiles()
        Block("9876543210")
        Dim folder = NewFolder()
        ' 9876543210 is blocked, 9123456789 is allowed and the five-digit 12345 is malformed; each
        ' output gets a Mobileno header, and the blocked and malformed files are named after the
        ' output with Block_ and Error_ in front.
        File.WriteAllLines(Path.Combine(folder, "in.txt"), {"9876543210", "9123456789", "12345"})
        Dim form As New frmFilterSingle
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, Path.Combine(folder, "in.txt"), Path.Combine(folder, "out.txt"))
        Assert.Equal({"Mobileno", "9123456789"}, File.ReadAllLines(Path.Combine(folder, "out.txt")))
        Assert.Equal({"Mobileno", "9876543210"}, File.ReadAllLines(Path.Combine(folder, "Block_out.txt")))
        Assert.Equal({"Mobileno", "12345"}, File.ReadAllLines(Path.Combine(folder, "Error_out.txt")))
        Assert.StartsWith("Filter Complete.", Messages.Single())
    End Sub

    <Fact>
    Public Sub BlockNumbersFiltersAnExcelFileIntoAllowedBlockedAndErrorWorkbooks()
        Block("9876543210")
        Dim folder = NewFolder()
        ' The numbers are written as Doubles, and the outputs must hold them as plain digits,
        ' 9123456789 rather than 9123456789.0.
        WriteSheet(Path.Combine(folder, "in.xlsx"), {"Mobile"}, {9876543210.0}, {9123456789.0}, {"98765abc"})
        Dim form As New frmFilterSingle
        ' Three sources go through one window: the one without Sheet1 and the corrupt one must
        ' each give a message without stopping the window, and only in.xlsx fills the outputs, so
        ' Messages holds three entries.
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, WithoutSheet1(folder), Path.Combine(folder, "out.xlsx"), Corrupt(folder), Path.Combine(folder, "in.xlsx"))
        Assert.Equal({"Mobile No", "9123456789"}, ReadSheet(Path.Combine(folder, "out.xlsx")))
        Assert.Equal({"Mobile No", "9876543210"}, ReadSheet(Path.Combine(folder, "Block_out.xlsx")))
        Assert.Equal({"Mobile No", "98765abc"}, ReadSheet(Path.Combine(folder, "Error_out.xlsx")))
        Assert.Equal("Sheet1 not found.", Messages.First())
        Assert.Equal(3, Messages.Count)
    End Sub

    <Fact>
    Public Sub MultiColumnWritesWholeRowsIntoTheAllowedBlockedAndErrorWorkbooks()
        Block("9876543210")
        Dim folder = NewFolder()
        WriteSheet(Path.Combine(folder, "in.xls"), {"Name", "Mobile", "City"}, {"Ram", 9123456789.0, "Delhi"}, {"Sam", 9876543210.0, "Pune"}, {"Tom", "12345", "Agra"})
        Dim blank As New frmFilter
        ' With no number column chosen, the run must leave start enabled again.
        Filter(blank, blank.cmdbrowse, blank.cmdsave, blank.cmdstart, Path.Combine(folder, "in.xls"), Path.Combine(folder, "none.xls"))
        Assert.True(blank.cmdstart.Enabled)
        Dim form As New frmFilter
        form.cmbto.Text = "B"
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, WithoutSheet1(folder), Path.Combine(folder, "out.xls"), Path.Combine(folder, "in.xls"))
        ' The allowed output keeps the source's own header row, while the blocked and error
        ' outputs get a Mobile No header; all three keep whole rows.
        Assert.Equal({"Name,Mobile,City", "Ram,9123456789,Delhi"}, ReadSheet(Path.Combine(folder, "out.xls")))
        Assert.Equal({"Mobile No", "Sam,9876543210,Pune"}, ReadSheet(Path.Combine(folder, "Block_out.xls")))
        Assert.Equal({"Mobile No", "Tom,12345,Agra"}, ReadSheet(Path.Combine(folder, "Error_out.xls")))
        ' Bob has one field, so reading column B fails; the row before it must already be in
        ' short.xls, start re-enabled and the error's message shown.
        File.WriteAllLines(Path.Combine(folder, "short.csv"), {"Name,Mobile,City", "Ram,9123456789,Delhi", "Bob"})
        Dim text As New frmFilter
        text.cmbto.Text = "B"
        Filter(text, text.cmdbrowse, text.cmdsave, text.cmdstart, Path.Combine(folder, "short.csv"), Path.Combine(folder, "short.xls"))
        Assert.True(text.cmdstart.Enabled)
        Assert.Equal({"Name,Mobile,City", "Ram,9123456789,Delhi"}, ReadSheet(Path.Combine(folder, "short.xls")))
        Assert.StartsWith("Index was outside the bounds of the array.", Messages.First())
    End Sub

    <Fact>
    Public Sub MobileAndLandlineKeepsEveryFieldOfARowWithOneNumberBlocked()
        Block("9876543210", "9812345678")
        Dim folder = NewFolder()
        ' Ram has neither number blocked, Sam both, Tom only his mobile and Kim only his landline.
        File.WriteAllLines(Path.Combine(folder, "in.csv"), {"Name,Mobile,Landline", "Ram,9123456789,9000000001", "Sam,9876543210,9812345678", "Tom,9876543210,9000000002", "Kim,9000000003,9812345678"})
        WriteSheet(Path.Combine(folder, "in.xls"), {"Name", "Mobile", "Landline"}, {"Kim", 9000000003.0, 9812345678.0})
        Dim form As New frmFilterMulti2Columns
        form.cmbto1.Text = "B"
        form.cmbto2.Text = "C"
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, Path.Combine(folder, "in.xls"), Path.Combine(folder, "xls.csv"))
        ' From an .xls source the header comes back as Name, Mobile, Landline with spaces, and
        ' Kim's blocked landline is left empty.
        Assert.Equal({"Name, Mobile, Landline", "Kim,9000000003,"}, File.ReadAllLines(Path.Combine(folder, "xls.csv")))
        form = New frmFilterMulti2Columns
        form.cmbto1.Text = "B"
        form.cmbto2.Text = "C"
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, Path.Combine(folder, "in.csv"), Path.Combine(folder, "out.csv"))
        ' Only Sam, with both numbers blocked, goes to the blocked file; Tom and Kim stay in the
        ' allowed output with the blocked number blanked, and a .csv source keeps its header line
        ' as it was.
        Assert.Equal({"Name,Mobile,Landline", "Ram,9123456789,9000000001", "Tom,,9000000002", "Kim,9000000003,"}, File.ReadAllLines(Path.Combine(folder, "out.csv")))
        Assert.Equal({"Name,Mobile,Landline", "Sam,9876543210,9812345678"}, File.ReadAllLines(Path.Combine(folder, "Block_out.csv")))
        ' Bob has no landline field, so this run stops at his row with the index error after the
        ' rows before it are written.
        File.AppendAllLines(Path.Combine(folder, "in.csv"), {"Bob,9000000004"})
        form = New frmFilterMulti2Columns
        form.cmbto1.Text = "B"
        form.cmbto2.Text = "C"
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, Path.Combine(folder, "in.csv"), Path.Combine(folder, "short.xls"))
        Assert.True(form.cmdstart.Enabled)
        Assert.Equal({"Name,Mobile,Landline", "Ram,9123456789,9000000001", "Tom,,9000000002", "Kim,9000000003"}, ReadSheet(Path.Combine(folder, "short.xls")))
        Assert.StartsWith("Index was outside the bounds of the array.", Messages.First())
    End Sub

    <Fact>
    Public Sub SeriesInfoAddsTheOperatorAndAreaOfEachAllowedNumber()
        Block("9876543210")
        ' This series row gives operator AT and area DL to numbers whose first four digits are
        ' 9123.
        Sql("truncate table seriesinfo", "insert into seriesinfo values ('9123','AT','DL')")
        Dim folder = NewFolder()
        File.WriteAllLines(Path.Combine(folder, "in.txt"), {"9123456789", "9812345678", "9876543210", "12345"})
        WriteSheet(Path.Combine(folder, "in.xlsx"), {"Mobile"}, {9123456789.0}, {9812345678.0}, {9876543210.0}, {"12345"})
        Dim form As New frmFilterSingleWithInfo
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, Path.Combine(folder, "in.txt"), Path.Combine(folder, "out.txt"))
        form = New frmFilterSingleWithInfo
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, Corrupt(folder), Path.Combine(folder, "out.xlsx"), Path.Combine(folder, "in.xlsx"))
        Assert.Equal(2, Messages.Count)
        ' A number with no series row is still allowed and its two extra fields are left empty,
        ' while 9876543210 and 12345 go to the blocked and error files as in the plain filter.
        Assert.Equal({"Mobileno,Operator Code,Service Area Code", "9123456789,AT,DL", "9812345678,,"}, File.ReadAllLines(Path.Combine(folder, "out.txt")))
        Assert.Equal({"Mobileno", "9876543210"}, File.ReadAllLines(Path.Combine(folder, "Block_out.txt")))
        Assert.Equal({"Mobileno", "12345"}, File.ReadAllLines(Path.Combine(folder, "Error_out.txt")))
        ' In the Excel output the unmatched number's row holds only the number.
        Assert.Equal({"Mobile No,Operator Code,Service Area Code", "9123456789,AT,DL", "9812345678"}, ReadSheet(Path.Combine(folder, "out.xlsx")))
        Assert.Equal({"Mobile No", "9876543210"}, ReadSheet(Path.Combine(folder, "Block_out.xlsx")))
        Assert.Equal({"Mobile No", "12345"}, ReadSheet(Path.Combine(folder, "Error_out.xlsx")))
    End Sub

    <Fact>
    Public Sub CategoryKeepsBlockedNumbersOfTheChosenCategoriesAndUnblockedOnes()
        Block("9876543210", "9812345678")
        Sql("truncate table blocknoinfo", "insert into blocknoinfo values ('DL','9876543210','True','False','False','False','False','False','False','A','Mobile')")
        Dim folder = NewFolder()
        File.WriteAllLines(Path.Combine(folder, "in.txt"), {"Mobile", "9876543210", "9812345678", "9123456789"})
        Dim blank As New frmFilterwithCat
        Run(Sub()
                blank.Show()
                ' Start with no source or output chosen must report a message containing Empty
                ' path.
                blank.cmdstart.PerformClick()
                blank.Close()
            End Sub)
        Assert.Contains("Empty path", Messages.Single())
        Dim form As New frmFilterwithCat
        form.chkListbox.SetItemChecked(0, True)
        Filter(form, form.cmdbrowse, form.cmdsave, form.cmdstart, Path.Combine(folder, "in.txt"), Path.Combine(folder, "out.txt"))
        ' Only 9876543210 has a category row, and with list item 0 checked it is kept; 9812345678,
        ' blocked with no category row, is dropped, the unblocked 9123456789 is kept, and the
        ' source's Mobile header gives way to Mobile No.
        Assert.Equal({"Mobile No", "9876543210", "9123456789"}, File.ReadAllLines(Path.Combine(folder, "out.txt")))
        Assert.Equal({"Filter Complete."}, Messages)
    End Sub

    <Fact>
    Public Sub ACancelledSourceOrOutputLeavesNoEarlierChoiceForStart()
        Block("9876543210")
        Dim folder = NewFolder(), source = Path.Combine(folder, "in.csv")
        File.WriteAllLines(source, {"Mobile,Landline", "9123456789,9000000001"})
        Dim plain As New frmFilterSingle, info As New frmFilterSingleWithInfo, multi As New frmFilterMulti2Columns, again As New frmFilterSingle
        ' The source has only two columns, so the multi window is pointed at A and B.
        multi.cmbto1.Text = "A"
        multi.cmbto2.Text = "B"
        ' Each window runs once, then its source is browsed again and the dialog cancelled.
        Filter(plain, plain.cmdbrowse, plain.cmdsave, plain.cmdstart, source, Path.Combine(folder, "plain.csv"), "")
        ' A second message would mean start had run again on the source chosen before the cancel.
        Assert.Single(Messages)
        Filter(info, info.cmdbrowse, info.cmdsave, info.cmdstart, source, Path.Combine(folder, "info.csv"), "")
        Assert.Single(Messages)
        Filter(multi, multi.cmdbrowse, multi.cmdsave, multi.cmdstart, source, Path.Combine(folder, "multi.csv"), "")
        Assert.Single(Messages)
        ' Filter takes the save button first here, so it is the output that is cancelled.
        Filter(again, again.cmdsave, again.cmdbrowse, again.cmdstart, Path.Combine(folder, "again.csv"), source, "")
        ' With the output cancelled, the second start must leave start enabled.
        Assert.True(again.cmdstart.Enabled)
    End Sub
End Class
