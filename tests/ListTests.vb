Imports WellaNo
''' <summary>
''' MobileNo > Check and Count, the windows that read the three lists.
''' </summary>
Public Class ListTests
    ''' <summary>
    ''' 9876543210 is in both block lists, 9812345678 only in blocknumbers, and 9123456789 only in
    ''' allowvoicecall.
    ''' </summary>
    Private Shared Sub FillLists()
        Sql("truncate table blocknumbers", "truncate table blocknoinfo", "truncate table allowvoicecall",
            "insert into blocknumbers values ('9876543210'), ('9812345678')",
            "insert into blocknoinfo values ('DL','9876543210','True','False','False','False','False','False','False','A','Mobile')",
            "insert into allowvoicecall values ('DL','9123456789','D','Mobile')")
    End Sub

    <Fact>
    Public Sub CheckNamesEachListThatHoldsTheNumberAndRefusesAnEmptyBox()
        FillLists()
        Run(Sub()
                Dim form As New frmCheck
                form.Show()
                ' The empty box comes first and must be refused. Then come a number in two lists,
                ' one in a single list and one in none.
                For Each number In {"", "9876543210", "9123456789", "9000000000"}
                    form.txtmobile.Text = number
                    form.cmdcheck.PerformClick()
                Next
                form.Close()
            End Sub)
        Assert.Equal({"Please Enter Mobile No.",
                      "9876543210 is in:" & vbCrLf & "Block Numbers" & vbCrLf & "Block Numbers with Category",
                      "9123456789 is in:" & vbCrLf & "Allow Voice Calls",
                      "9000000000 is in none of the lists."}, Messages)
    End Sub

    <Fact>
    Public Sub CountShowsTheRecordsOfEachList()
        FillLists()
        Dim form As New frmCount
        form.Show()
        ' The labels are filled when the window opens, with no click: two block numbers, one with
        ' category, and one allowed.
        Assert.Equal({"2 Records", "1 Records", "1 Records"}, {form.lblblock.Text, form.lblinfo.Text, form.lblallow.Text})
        form.Close()
    End Sub
End Class
