Imports WellaNo
''' <summary>
''' The group, contact and series windows, against a group "Sales" of four numbers: two blocked
''' (one with a category), one allowed voice calls, one in no list but with a category.
''' </summary>
Public Class GroupTests
    ''' <summary>
    ''' Service area name seeded into ServiceSeries and typed into every area box, so the series a
    ''' window loads for it are the four seeded prefixes.
    ''' </summary>
    Private Const Delhi As String = "DL - Delhi Metro Telecom Circle"

    ''' <summary>
    ''' Clears six tables, then seeds Sales with four contacts and an empty Leads group: 9876543210
    ''' is in blocknumbers and blocknoinfo, 9812345678 only in blocknumbers, 9123456789 only in
    ''' allowvoicecall, and 9000000001 only in blocknoinfo. Each number's first four digits are a
    ''' Delhi series, so any one contact can be picked by checking its series.
    ''' </summary>
    Private Shared Sub FillGroups()
        Sql("truncate table groupmaster", "truncate table contacts", "truncate table blocknumbers", "truncate table blocknoinfo",
            "truncate table allowvoicecall", "truncate table ServiceSeries",
            "insert into groupmaster values ('Sales','Unused'), ('Leads','Unused')",
            "insert into contacts values ('9876543210','Sales'), ('9812345678','Sales'), ('9123456789','Sales'), ('9000000001','Sales')",
            "insert into blocknumbers values ('9876543210'), ('9812345678')",
            "insert into blocknoinfo values ('DL','9876543210','True','False','False','False','False','False','False','A','Mobile'), ('DL','9000000001','True','False','False','False','False','False','False','A','Mobile')",
            "insert into allowvoicecall values ('DL','9123456789','D','Mobile')",
            "insert into ServiceSeries values ('" & Delhi & "','9876'), ('" & Delhi & "','9812'), ('" & Delhi & "','9123'), ('" & Delhi & "','9000')")
    End Sub

    ''' <summary>
    ''' Builds a path in a fresh folder and queues it for the next file dialog Modal answers. Calls
    ''' must therefore be made in the order the job opens its save dialogs.
    ''' </summary>
    Private Shared Function Saved(ByVal ext As String) As String
        Dim file = Path.Combine(NewFolder(), "out." & ext)
        Files.Enqueue(file)
        Return file
    End Function

    ''' <summary>
    ''' Picks the area, which loads its series when the box loses focus, and checks the given series.
    ''' </summary>
    Private Shared Sub ChooseSeries(ByVal area As ComboBox, ByVal series As CheckedListBox, ParamArray checked As String())
        ' Setting the text and then moving focus from the area box to the list makes the area box
        ' lose focus, which fills the list before the loop reads its items.
        area.Text = Delhi
        area.Focus()
        series.Focus()
        For i = 0 To series.Items.Count - 1
            ' Sets every item, so unlisted series are unchecked too. With no series given, all are
            ' unchecked.
            series.SetItemChecked(i, checked.Contains(CStr(series.Items(i))))
        Next
    End Sub

    ''' <summary>
    ''' Clicks a grid on its current row, which the window then loads into its fields.
    ''' </summary>
    Private Shared Sub Click(ByVal grid As DataGrid)
        ' OnClick is protected on Control, so it is reached by reflection to raise the grid's
        ' Click handler as a user's click would.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub GroupMasterAddsMarksAndDeletesAGroup()
        ' The contact's group "Trade" has no groupmaster row yet, so the last assert shows that
        ' deleting the group also removes its contacts.
        Sql("truncate table groupmaster", "truncate table contacts", "insert into contacts values ('9000000001','Trade')")
        Dim added(), marked() As String
        Run(Sub()
                Dim form As New frmGroup
                form.Show()
                form.cmdadd.PerformClick()
                form.txtgroup.Text = "Trade"
                form.rdoused.Checked = True
                form.cmdsave.PerformClick()
                added = Rows("select concat(groupname,' ',grouptype) from groupmaster")
                ' Loads the single saved row into the fields, so the edit that follows changes
                ' that group's type.
                Click(form.dggroup)
                form.cmdedit.PerformClick()
                form.rdounused.Checked = True
                form.cmdsave.PerformClick()
                marked = Rows("select concat(groupname,' ',grouptype) from groupmaster")
                ' The delete works from the name in the box, not from a selected row.
                form.txtgroup.Text = "Trade"
                form.cmddelete.PerformClick()
                ' The grid is clicked again after its rows are gone, and the job must not fail on
                ' that.
                Click(form.dggroup)
                form.Close()
            End Sub)
        Assert.Equal({"Trade Used"}, added)
        Assert.Equal({"Trade Unused"}, marked)
        ' union all checks both tables in one query, so a row left in either fails the test.
        Assert.Empty(Rows("select groupname from groupmaster union all select groupname from contacts"))
    End Sub

    <Fact>
    Public Sub ContactsInformationCountsAndVerifiesAGroup()
        FillGroups()
        ' Makes 9876543210 both blocked and allowed, so the verify summary has to handle a number
        ' that sits in more than one list.
        Sql("insert into allowvoicecall values ('DL','9876543210','D','Mobile')")
        Run(Sub()
                Dim form As New frmCheckGroup
                form.Show()
                form.cmbgroup.Text = "Sales"
                form.cmdcount.PerformClick()
                form.cmdverify.PerformClick()
                form.Close()
            End Sub)
        ' The first message comes from Count. The second is Verify's summary, with a blank line
        ' between the list counts and the registration counts.
        Assert.Equal({"4 Records",
                      String.Join(vbCrLf, "4 Total Contacts", "1 Block Numbers", "1 Block Numbers with Category", "2 Non Block Numbers", "2 Allow Voice Calls", "", "3 Registered", "1 Non Registered")}, Messages)
    End Sub

    <Fact>
    Public Sub ContactsInformationExportsASubsetOrARangeAndExportAndDeleteRemovesIt()
        FillGroups()
        ' Queued in dialog order: the block-number export, then the row-range export, then the
        ' export-and-delete workbook.
        Dim blocked = Saved("txt"), range = Saved("csv"), deleted = Saved("xlsx")
        Run(Sub()
                Dim form As New frmCheckGroup
                form.Show()
                form.cmbgroup.Text = "Sales"
                form.cmdexportndnc.PerformClick()
                ' Opens the row-range entry. cmdexport1 then writes only rows 2 to 3 of the group.
                form.cmdexportpart.PerformClick()
                form.txtfrom.Text = "2"
                form.txtto.Text = "3"
                form.cmdexport1.PerformClick()
                ' With this option the same block-number button also deletes what it exported,
                ' once Modal answers Yes to the prompt.
                form.rdoexportdelete.Checked = True
                form.cmdexportndnc.PerformClick()
                form.Close()
            End Sub)
        Assert.Equal({"Mobile No", "9876543210", "9812345678"}, File.ReadAllLines(blocked))
        Assert.Equal({"Mobile No", "9123456789", "9812345678"}, File.ReadAllLines(range))
        Assert.Equal({"Mobile No", "9876543210", "9812345678"}, ReadSheet(deleted))
        ' Only the two numbers not in blocknumbers are left in Sales.
        Assert.Equal({"9123456789", "9000000001"}, Rows("select mobileno from contacts where groupname='Sales'"))
        Assert.Equal({"Export Complete", "Export Complete", "Really  want to Delete Block Nos?", "Block Nos Export and Delete Completed Successfully"}, Messages)
    End Sub

    <Fact>
    Public Sub ContactsInformationDeletePromptsNameTheirSetAndNoOrAFailedExportDeletesNothing()
        FillGroups()
        Dim panelAfterNo As Boolean
        ' Four No answers go to the first four Yes/No prompts (partial, registered,
        ' non-registered, NDNC), so none of those deletes runs.
        For Each answer In Enumerable.Repeat(DialogResult.No, 4)
            Answers.Enqueue(answer)
        Next
        Run(Sub()
                Dim form As New frmCheckGroup
                form.Show()
                form.cmbgroup.Text = "Sales"
                form.cmdexportpart.PerformClick()
                form.rdoexportdelete.Checked = True
                form.cmdexportpart.PerformClick()
                ' After a No to the partial prompt, the range panel must stay hidden.
                panelAfterNo = form.Panel1.Visible
                form.cmdregister.PerformClick()
                form.cmdnonregister.PerformClick()
                ' PerformClick does nothing on a control that can't be selected, so the button is
                ' made visible before it is clicked.
                form.cmddeletendnc.Visible = True
                form.cmddeletendnc.PerformClick()
                ' An empty path makes Modal cancel the dialog. After its prompt is answered Yes,
                ' the delete-all job then has no file and must delete nothing.
                Files.Enqueue("")
                form.cmdexport.PerformClick()
                ' A path inside a folder that doesn't exist makes the write throw, and the
                ' block-number delete must not run after that failure.
                Files.Enqueue(Path.Combine(NewFolder(), "missing", "out.txt"))
                form.cmdexportndnc.PerformClick()
                form.Close()
            End Sub)
        Assert.False(panelAfterNo)
        Assert.Equal({"Really  want to Delete Partial Rows?", "Really  want to Delete Registered Nos?", "Really  want to Delete Non Registered Nos?", "Really  want to Delete NDNC Clients?",
                      "Really  want to Delete All Records?", "Really  want to Delete Block Nos?"}, Messages.Take(6))
        Assert.Contains("DirectoryNotFoundException", Messages(6))
        ' Six prompts plus the exception text. The cancelled dialog adds no message of its own.
        Assert.Equal(7, Messages.Count)
        ' All four contacts survive every No, the cancel and the failed write.
        Assert.Equal(4, Rows("select mobileno from contacts").Length)
    End Sub

    <Fact>
    Public Sub ServiceAreaContactsExportsBySeriesAndFilterARangeAndCopiesToAGroup()
        FillGroups()
        ' Six paths in the order the exports below open their dialogs. The partial and copy clicks
        ' open no dialog, so they take none.
        Dim series = Saved("txt"), again = Saved("txt"), range = Saved("txt"), withCat = Saved("txt"), none = Saved("txt"), blocked = Saved("txt")
        Dim panelOnTop As Boolean, panels = ""
        Run(Sub()
                Dim form As New frmContactSearch
                form.Show()
                form.cmbgroup.Text = "Sales"
                ' 9876 and 9123 are checked under the NDNC filter, yet only the blocked 9876543210
                ' reaches the file, because 9123456789 is only allowed.
                ChooseSeries(form.cmbarea, form.chklstseries, "9876", "9123")
                form.rdondnc.Checked = True
                form.cmdexport.PerformClick()
                ChooseSeries(form.cmbarea, form.chklstseries, "9812")
                form.cmdexport.PerformClick()
                ChooseSeries(form.cmbarea, form.chklstseries)
                form.cmdcopy.PerformClick()
                form.rdopartial.Checked = True
                form.cmdexport.PerformClick()
                ' Looks at a point 5 pixels inside Panel3 and checks that Panel3 is the visible
                ' control there, not a panel lying over it.
                panelOnTop = form.GetChildAtPoint(form.Panel3.Location + New Drawing.Size(5, 5), GetChildAtPointSkip.Invisible) Is form.Panel3
                form.txtfrom.Text = "2"
                form.txtto.Text = "3"
                form.cmdexport1.PerformClick()
                ' Series 9000 under the category-only filter exports 9000000001 and removes it
                ' from Sales.
                ChooseSeries(form.cmbarea, form.chklstseries, "9000")
                form.rdononblocknowithcat.Checked = True
                form.cmdexportdelete.PerformClick()
                ' With no series checked, the copy takes every contact still in Sales, so Leads
                ' gets 9123456789, 9812345678 and 9876543210.
                ChooseSeries(form.cmbarea, form.chklstseries)
                form.cmdcopy.PerformClick()
                form.cmbtogroup.Text = "Leads"
                form.cmdstart.PerformClick()
                ' A 60-character group name is too long to insert, so the failure comes back as a
                ' message instead of a copy.
                form.cmbtogroup.Text = New String("x"c, 60)
                form.cmdstart.PerformClick()
                ' 9812345678 is not in allowvoicecall, so this file holds only its header and
                ' nothing is deleted.
                ChooseSeries(form.cmbarea, form.chklstseries, "9812")
                form.rdoallowed.Checked = True
                form.cmdexportdelete.PerformClick()
                ChooseSeries(form.cmbarea, form.chklstseries, "9876")
                form.rdondnc.Checked = True
                form.cmdexportdelete.PerformClick()
                ' Partial export-and-delete shows the range panel, Panel3, and hides Panel1. Copy
                ' then reverses that, which gives "False True, True False".
                form.rdopartial.Checked = True
                form.cmdexportdelete.PerformClick()
                panels = $"{form.Panel1.Visible} {form.Panel3.Visible}"
                form.cmdcopy.PerformClick()
                panels &= $", {form.Panel1.Visible} {form.Panel3.Visible}"
                form.Close()
            End Sub)
        Assert.Equal({"Mobile No", "9876543210"}, File.ReadAllLines(series))
        Assert.Equal({"Mobile No", "9812345678"}, File.ReadAllLines(again))
        Assert.Equal({"Mobile No"}, File.ReadAllLines(none))
        Assert.Equal({"Mobile No", "9876543210"}, File.ReadAllLines(blocked))
        ' 9876543210 and 9000000001 were deleted by the two export-and-delete runs that matched
        ' numbers.
        Assert.Equal({"9123456789", "9812345678"}, Rows("select mobileno from contacts where groupname='Sales' order by mobileno"))
        Assert.True(panelOnTop)
        Assert.Equal("False True, True False", panels)
        Assert.Equal({"Mobile No", "9123456789", "9812345678"}, File.ReadAllLines(range))
        Assert.Equal({"Mobile No", "9000000001"}, File.ReadAllLines(withCat))
        Assert.Equal({"9123456789", "9812345678", "9876543210"}, Rows("select mobileno from contacts where groupname='Leads' order by mobileno"))
        ' Three exports come first, then the category delete, then the copy. The over-long name's
        ' error sits at index 5, and the last two export-and-delete runs follow it.
        Assert.Equal({"Export Complete", "Export Complete", "Export Complete", "Export and Delete Complete", "Contacts Inserted into Leads Successfully."}, Messages.Take(5))
        Assert.StartsWith("Data too long", Messages(5))
        Assert.Equal({"Export and Delete Complete", "Export and Delete Complete"}, Messages.Skip(6))
    End Sub

    <Fact>
    Public Sub ServiceAreaContactsPartExportsBySeriesAndFilterARangeAndCopiesARangeToAGroup()
        FillGroups()
        ' Series export first, then the category export as a workbook, then the row-range export.
        Dim series = Saved("txt"), withCat = Saved("xlsx"), range = Saved("txt")
        Run(Sub()
                Dim form As New frmContactSearch1
                form.Show()
                form.cmbgroup.Text = "Sales"
                ChooseSeries(form.cmbarea, form.chklstseries, "9876", "9123")
                form.rdondnc.Checked = True
                form.cmdexport.PerformClick()
                ' In this window the export button only chooses the job. OK runs it and opens the
                ' save dialog.
                form.cmdok.PerformClick()
                ChooseSeries(form.cmbarea, form.chklstseries)
                form.rdononblocknowithcat.Checked = True
                form.cmdexport.PerformClick()
                form.cmdok.PerformClick()
                ' All rows, then partial with rows 2 to 3, so OK exports 9123456789 and
                ' 9812345678.
                form.rdoall.Checked = True
                form.cmdexport.PerformClick()
                form.rdopartial.Checked = True
                form.txtfrom.Text = "2"
                form.txtto.Text = "3"
                form.cmdok.PerformClick()
                form.cmdcopy.PerformClick()
                form.cmbtogroup.Text = "Leads"
                ' The copy takes the same from/to range, and rows 1 to 2 put 9000000001 and
                ' 9123456789 into Leads with a single message.
                form.rdopartial.Checked = True
                form.txtfrom.Text = "1"
                form.txtto.Text = "2"
                form.cmdok.PerformClick()
                form.Close()
            End Sub)
        Assert.Equal({"Mobile No", "9876543210"}, File.ReadAllLines(series))
        Assert.Equal({"Mobile No", "9000000001"}, ReadSheet(withCat))
        Assert.Equal({"Mobile No", "9123456789", "9812345678"}, File.ReadAllLines(range))
        Assert.Equal({"9000000001", "9123456789"}, Rows("select mobileno from contacts where groupname='Leads' order by mobileno"))
        Assert.Equal({"Export Complete", "Export Complete", "Export Complete", "Contacts Inserted into Leads Successfully."}, Messages)
    End Sub

    <Fact>
    Public Sub MobileSeriesSavesEachSeriesOnceAndDeletesOne()
        ' Starts from an empty series table, so the first click lands on an empty grid.
        Sql("truncate table ServiceSeries")
        Run(Sub()
                Dim form As New frmMobileSeries
                form.Show()
                Click(form.dgarea)
                ' "9876, 9812" is saved as two series, so the lone "9812" after it is refused as a
                ' duplicate. The five-digit "98765" fails as too long for the column.
                For Each series In {"9876, 9812", "9812", "9123", "98765"}
                    form.cmdadd.PerformClick()
                    form.cmbarea.Text = Delhi
                    form.txtseries.Text = series
                    form.cmdsave.PerformClick()
                Next
                ' Cancel leaves the add mode. The click then loads the grid's current row, and the
                ' final rows show that the row deleted was 9123.
                form.cmdcancel.PerformClick()
                Click(form.dgarea)
                form.cmddelete.PerformClick()
                form.Close()
            End Sub)
        ' Sorting by Series fixes the order, so 9812 comes before 9876.
        Assert.Equal({Delhi & " 9812", Delhi & " 9876"}, Rows("select concat(ServiceArea,' ',Series) from ServiceSeries order by Series"))
        Assert.Equal({"Record Saved", "Series Already Exist.", "Record Saved"}, Messages.Take(3))
        Assert.Contains("Data too long", Messages(3))
        Assert.Equal("Record Deleted", Messages(4))
    End Sub
End Class
