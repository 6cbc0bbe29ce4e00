Imports System.Threading
Public Class CheckFolderTests
    <Fact>
    Public Sub SortsTextFilesNamedAfterNumbersIntoDeliveryAndBlockedFolders()
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210')")
        Dim source = NewFolder() & "/", delivery = NewFolder() & "/", blocked = NewFolder() & "/"
        File.WriteAllText(source & "9876543210_1.txt", "")
        File.WriteAllText(source & "+919123456789.txt", "")
        File.WriteAllText(source & "note.csv", "")
        WellaNo.flg(1) = False
        Dim worker As New Thread(AddressOf New WellaNo.CheckFolder(1, source, delivery, blocked).ReadSourceFiles)
        worker.Start()
        SpinWait.SpinUntil(Function() Directory.GetFiles(source, "*.txt").Length = 0, 10000)
        WellaNo.flg(1) = True
        Assert.True(worker.Join(10000))
        Assert.Equal({"+919123456789.txt"}, Directory.GetFiles(delivery).Select(AddressOf Path.GetFileName))
        Assert.Equal({"9876543210_1.txt"}, Directory.GetFiles(blocked).Select(AddressOf Path.GetFileName))
        Assert.True(File.Exists(source & "note.csv"))
    End Sub
End Class
