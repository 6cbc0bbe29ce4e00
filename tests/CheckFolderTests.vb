Imports System.Threading
''' <summary>
''' Runs CheckFolder on its own thread over fresh temporary folders and the test database, stopping
''' it through flg.
''' </summary>
Public Class CheckFolderTests
    <Fact>
    Public Sub SortsTextFilesNamedAfterNumbersIntoDeliveryAndBlockedFolders()
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210')")
        Dim source = NewFolder() & "/", delivery = NewFolder() & "/", blocked = NewFolder() & "/"
        ' The expected results send a name that starts with the blocked number and carries a
        ' suffix to blocked, a +91 name with an unblocked number to delivery, and leave the .csv
        ' in place.
        File.WriteAllText(source & "9876543210_1.txt", "")
        File.WriteAllText(source & "+919123456789.txt", "")
        File.WriteAllText(source & "note.csv", "")
        WellaNo.flg(1) = False
        Dim worker As New Thread(AddressOf New WellaNo.CheckFolder(1, source, delivery, blocked).ReadSourceFiles)
        worker.Start()
        ' The worker stops only when its flag is set, so the test waits up to 10 seconds for the
        ' .txt files to leave, then sets flg(1) and needs the thread to end within another 10.
        SpinWait.SpinUntil(Function() Directory.GetFiles(source, "*.txt").Length = 0, 10000)
        WellaNo.flg(1) = True
        Assert.True(worker.Join(10000))
        Assert.Equal({"+919123456789.txt"}, Directory.GetFiles(delivery).Select(AddressOf Path.GetFileName))
        Assert.Equal({"9876543210_1.txt"}, Directory.GetFiles(blocked).Select(AddressOf Path.GetFileName))
        Assert.True(File.Exists(source & "note.csv"))
    End Sub

    <Fact>
    Public Sub AFailedMoveLeavesTheLookupsWorking()
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210')")
        Dim source = NewFolder() & "/", delivery = NewFolder() & "/", blocked = NewFolder() & "/"
        File.WriteAllText(source & "9123456789.txt", "new")
        ' A same-named file already in delivery makes the first move fail; the test needs that
        ' reported as a message, and once the blocker is deleted a later pass must still move the
        ' new file and sort the blocked one.
        File.WriteAllText(delivery & "9123456789.txt", "old")
        File.WriteAllText(source & "9876543210.txt", "")
        Messages.Clear()
        WellaNo.flg(2) = False
        Dim worker As New Thread(Sub() Run(AddressOf New WellaNo.CheckFolder(2, source, delivery, blocked).ReadSourceFiles))
        worker.Start()
        Assert.True(SpinWait.SpinUntil(Function() Messages.Count > 0, 10000))
        File.Delete(delivery & "9123456789.txt")
        Dim emptied = SpinWait.SpinUntil(Function() Directory.GetFiles(source).Length = 0, 10000)
        WellaNo.flg(2) = True
        Assert.True(worker.Join(10000))
        Assert.True(emptied)
        Assert.Equal("new", File.ReadAllText(delivery & "9123456789.txt"))
        Assert.True(File.Exists(blocked & "9876543210.txt"))
    End Sub
End Class
