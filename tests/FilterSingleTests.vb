Public Class FilterSingleTests
    Private Sub Filter(ByVal source As String, ByVal output As String)
        Files.Enqueue(source)
        Files.Enqueue(output)
        Run(Sub()
                Dim form As New WellaNo.frmFilterSingle
                form.Show()
                form.cmdbrowse.PerformClick()
                form.cmdsave.PerformClick()
                form.cmdstart.PerformClick()
                form.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub FiltersATextFileIntoAllowedBlockedAndErrorFiles()
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210')")
        Dim folder = NewFolder()
        File.WriteAllLines(Path.Combine(folder, "in.txt"), {"9876543210", "9123456789", "12345"})
        Filter(Path.Combine(folder, "in.txt"), Path.Combine(folder, "out.txt"))
        Assert.Equal({"Mobileno", "9123456789"}, File.ReadAllLines(Path.Combine(folder, "out.txt")))
        Assert.Equal({"Mobileno", "9876543210"}, File.ReadAllLines(Path.Combine(folder, "Block_out.txt")))
        Assert.Equal({"Mobileno", "12345"}, File.ReadAllLines(Path.Combine(folder, "Error_out.txt")))
        Assert.StartsWith("Filter Complete.", Messages.Single())
    End Sub

    <Fact>
    Public Sub FiltersAnExcelFileIntoAllowedBlockedAndErrorWorkbooks()
        Sql("truncate table blocknumbers", "insert into blocknumbers values ('9876543210')")
        Dim folder = NewFolder()
        WriteSheet(Path.Combine(folder, "in.xlsx"), {"Mobile"}, {9876543210.0}, {9123456789.0}, {"98765abc"})
        Filter(Path.Combine(folder, "in.xlsx"), Path.Combine(folder, "out.xlsx"))
        Assert.Equal({"Mobile No", "9123456789"}, ReadSheet(Path.Combine(folder, "out.xlsx")))
        Assert.Equal({"Mobile No", "9876543210"}, ReadSheet(Path.Combine(folder, "Block_out.xlsx")))
        Assert.Equal({"Mobile No", "98765abc"}, ReadSheet(Path.Combine(folder, "Error_out.xlsx")))
    End Sub
End Class
