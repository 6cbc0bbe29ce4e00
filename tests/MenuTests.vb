Imports System.Threading
Imports WellaNo
''' <summary>
''' The main window's menu items that open the windows of the group, search, series, TRAI CSV and
''' folder jobs, and the folder filter's window.
''' </summary>
Public Class MenuTests
    <Fact>
    Public Sub EachItemOpensItsWindow()
        Dim opened As New List(Of String)
        ' The first action answers the startup Dialog through its demo button. Single requires
        ' exactly one such Dialog to be open. The second action then drives the main window's
        ' menu.
        StartTests.Start(Sub() Application.OpenForms.OfType(Of Dialog)().Single().cmddemo.PerformClick(),
                         Sub()
                             For Each item In {MainForm.mnuprocessservice, MainForm.mnuFilBlockNoCat, MainForm.mnublocknoinfo, MainForm.mnuFilFilter,
                                               MainForm.mnusearchBlockno, MainForm.mnumobseries, MainForm.grouptool, MainForm.mnucontactinfo,
                                               MainForm.mnuservicecontacts, MainForm.mnusercontactpart}
                                 item.PerformClick()
                                 ' The window an item opens is taken to be the last one in
                                 ' OpenForms, so each item must open exactly one window and leave
                                 ' it open.
                                 Dim window = Application.OpenForms(Application.OpenForms.Count - 1)
                                 ' Records the menu text, window title and class together, so a
                                 ' wrong window or a changed title shows up in one compare.
                                 opened.Add(item.Text & " = " & window.Text & " " & window.GetType().Name)
                                 window.Close()
                             Next
                             ' Exit ends the main window's run, so Start can return and the list
                             ' can be asserted.
                             MainForm.mnuexit.PerformClick()
                         End Sub)
        ' The last item's window shares the title of the one before it and is told apart only by
        ' its class.
        Assert.Equal({"Process TRAI CSV according to Service Area Code = Process TRAI CSV according to Service Area Code frmReadTraiCSVService",
                      "Filter with Category = Filter with Category frmFilterwithCat",
                      "Filter Block Numbers with Series Info = Filter Block Numbers with Series Info frmFilterSingleWithInfo",
                      "Filter Folder = Filter Folder frmFilterFiles",
                      "Search -- Block Numbers With Category = Search -- Block Numbers With Category frmSearch",
                      "Mobile Series = Mobile Series frmMobileSeries",
                      "Group Master = Group Master frmGroup",
                      "Contacts Information = Contacts Information frmCheckGroup",
                      "Contacts - Service Area = Contacts - Service Area frmContactSearch",
                      "Contacts - Service Area - Part = Contacts - Service Area frmContactSearch1"}, opened)
    End Sub

    <Fact>
    Public Sub FolderFilterSortsFilesWhileItRunsAndStopsOnStop()
        ' Only 9876543210 is blocked, so of the two files only its file should go to the blocked
        ' folder.
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210')")
        Dim source = NewFolder(), delivery = NewFolder(), blocked = NewFolder()
        File.WriteAllText(Path.Combine(source, "9876543210.txt"), "")
        File.WriteAllText(Path.Combine(source, "9123456789.txt"), "")
        Run(Sub()
                Dim form As New frmFilterFiles
                form.Show()
                ' Start with no folders chosen must refuse with the only message the test expects.
                form.cmdstart.PerformClick()
                form.txtsource.Text = source
                form.txtdelivery.Text = delivery
                form.txtblocked.Text = blocked
                form.cmbbatch.SelectedIndex = 2
                form.cmdstart.PerformClick()
                ' Waits up to 10 seconds for the running filter to empty the source folder, and
                ' fails the test if it doesn't.
                Assert.True(SpinWait.SpinUntil(Function() Directory.GetFiles(source).Length = 0, 10000))
                form.cmdstop.PerformClick()
                ' After Stop, a new file is written and left for a second. It must still be in the
                ' source folder, which shows the filter no longer moves files.
                Thread.Sleep(500)
                File.WriteAllText(Path.Combine(source, "9000000000.txt"), "")
                Thread.Sleep(1000)
                form.Close()
            End Sub)
        ' The unblocked number's file goes to delivery and the blocked one to the blocked folder.
        Assert.Equal({"9123456789.txt"}, Directory.GetFiles(delivery).Select(AddressOf Path.GetFileName))
        Assert.Equal({"9876543210.txt"}, Directory.GetFiles(blocked).Select(AddressOf Path.GetFileName))
        Assert.Equal({"9000000000.txt"}, Directory.GetFiles(source).Select(AddressOf Path.GetFileName))
        Assert.True(flg(3))
        Assert.Equal({"Please Select Source, Delivery and Blocked Folders"}, Messages)
    End Sub
End Class
