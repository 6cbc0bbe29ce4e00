' Handles a contact-list form: it copies one group's mobile numbers into another group, fills a
' checklist with the series for a service area, and exports a numbered range of a group's numbers
' to a file, optionally deleting them afterward. The handlers share form-level fields: strsub
' filters by four-character number prefix, nquery holds the range query, str holds the chosen file
' path, and ptype decides on deletion. cmdexport1_Click must set nquery and str before
' WriteTextPartial runs, because WriteTextPartial reads both.
Imports System.IO
Imports MySql.Data.MySqlClient
Partial Public Class frmContactSearch
    Inherits System.Windows.Forms.Form

    Private Sub cmdstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart.Click
        If cmbtogroup.Text = "" Then
            MsgBox("Please Select To Group.", , "Group")
            cmbtogroup.Focus()
            Exit Sub
        End If
        ' When strsub is set, only numbers whose first four characters appear in that list are
        ' copied. MySQL substring is 1-based, so "9876543210" yields "9876".
        If strsub <> "" Then
            qstr = "select mobileno,@togroup from contacts where groupname=@group and  substring(mobileno,1,4) in (" & strsub & ") "
        Else
            qstr = "select mobileno,@togroup from contacts where groupname=@group "
        End If
        Try
            com1 = New MySqlCommand("insert into contacts " & qstr, con)
            com1.Parameters.AddWithValue("@togroup", cmbtogroup.Text)
            com1.Parameters.AddWithValue("@group", Trim(cmbgroup.Text))
            ' The timeout is in seconds, so 14400 allows four hours for large groups.
            com1.CommandTimeout = 14400
            com1.ExecuteNonQuery()
            MsgBox("Contacts Inserted into " & cmbtogroup.Text & " Successfully.", , "Copy")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub cmbarea_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbarea.LostFocus
        ' An empty area leaves the checklist as it was. Otherwise the list is cleared first, so
        ' leaving the box again does not add the same series twice.
        If cmbarea.Text <> "" Then
            chklstseries.Items.Clear()
            com = New MySqlCommand("select * from ServiceSeries where servicearea=@area ", con)
            com.Parameters.AddWithValue("@area", cmbarea.Text)
            dr = com.ExecuteReader
            While dr.Read
                chklstseries.Items.Add(dr!series)
            End While
            ' The reader is closed here, because the next command on con cannot run while it is
            ' open.
            dr.Close()
        End If
    End Sub

    Private Sub cmdchkall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdchkall.Click
        ' Checks every series in the list. chkunchkall_Click below clears them the same way.
        For i = 0 To chklstseries.Items.Count - 1
            chklstseries.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub chkunchkall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkunchkall.Click
        For i = 0 To chklstseries.Items.Count - 1
            chklstseries.SetItemChecked(i, False)
        Next

    End Sub

    Private Sub cmdexport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport1.Click
        If strsub <> "" Then
            ' The matching rows are counted first, so the To value can be checked against the
            ' group's real size.
            com = New MySqlCommand("select count(*) as rcount from contacts where groupname=@group and substring(mobileno,1,4) in (" & strsub & ") ", con)
        Else
            com = New MySqlCommand("select count(*) as rcount from contacts where groupname=@group ", con)
        End If
        com.Parameters.AddWithValue("@group", cmbgroup.Text)
        com.CommandTimeout = 14400
        reccount = com.ExecuteScalar
        ' Val turns non-numeric text into 0. For example, From 1, To 500 with 400 matching rows
        ' passes this check but fails the next one.
        If Val(txtfrom.Text) > Val(txtto.Text) Then
            MsgBox("Please Enter Valid From and To Rows.", , "Invalid")
            Exit Sub
        End If
        If Val(txtto.Text) > reccount Then
            MsgBox("Please Enter Valid To Rows.", , "Invalid")
            Exit Sub
        End If

        If strsub <> "" Then
            ' row_number numbers the matching rows 1..n in mobileno order. nquery keeps an
            ' inclusive range, so From 101 and To 200 selects 100 numbers.
            query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@group and substring(mobileno,1,4) in (" & strsub & ") "
        Else
            query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@group "
        End If
        nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
        SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        SaveFileDialog1.Filter = "CSV & Text (*.csv*;*.txt)|*.csv*;*.txt"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.ShowDialog()
        str = SaveFileDialog1.FileName
        ' A cancelled dialog leaves FileName empty, so nothing is written.
        If str = "" Then Exit Sub
        Try
            ' The extension is the text after the last dot. txt and csv both get the same
            ' one-column plain text.
            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                WriteTextPartial()
            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                WriteTextPartial()
            Else
                MsgBox("Invalid File Type", , "Invalid Type")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString + vbCrLf + ex.Message)
        End Try

    End Sub

    Private Sub WriteTextPartial()
        Dim sw As StreamWriter = New StreamWriter(str)
        Try
            ' The file holds a header line, then one number per line.
            sw.WriteLine("Mobile No")
            com = New MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@group", cmbgroup.Text)
            com.CommandTimeout = 14400
            dr = com.ExecuteReader
            While dr.Read
                sw.WriteLine(dr(0))
            End While
        Finally
            ' The reader is closed before the delete command runs, because a MySQL connection
            ' allows only one open reader at a time. A failed export closes it and the file too,
            ' and skips the delete.
            dr.Close()
            sw.Close()
        End Try
        ' The delete reuses nquery as a subquery, so its row numbering is recomputed against the
        ' table at delete time.
        If ptype = "Delete" Then
            com = New MySqlCommand("delete from contacts where groupname=@group and mobileno in(" & nquery & ")", con)
            com.Parameters.AddWithValue("@group", cmbgroup.Text)
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", , "Export")
        Else
            MsgBox("Export Complete", , "Export")
        End If

    End Sub

    Private Sub WriteExcelPartial()
        ' Copies a template workbook chosen by ext over the target path, then fills it in place
        ' through Excel automation.
        Dim oExcel As Object = New Microsoft.Office.Interop.Excel.Application
        Dim defaultfile As String
        If ext = "xlsx" Then
            defaultfile = AppPath & "\DummyFile.xlsx"
        Else
            defaultfile = AppPath & "\DummyFile.xls"
        End If
        Dim file As FileInfo = New FileInfo(defaultfile)
        file.CopyTo(str, True)
        Dim oBook As Object = oExcel.Workbooks.Open(str)
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = oBook.ActiveSheet()

        com = New MySqlCommand(nquery, con)
        com.Parameters.AddWithValue("@group", cmbgroup.Text)
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Writing starts at row 2. j = 65 is Chr "A", and the inner loop runs once, so only column
        ' A is filled.
        k = 2
        While dr.Read
            j = 65
            For i = 0 To 0
                oSheet.Range(Chr(j) & k).Value = dr!mobileno
                j = j + 1
            Next
            k = k + 1
        End While
        dr.Close()
        ' The workbook is saved before Close and Quit, so the written numbers are kept when Excel
        ' exits.
        oBook.Save()
        'release the objects
        oBook.Close()
        oExcel.Quit()
        oSheet = Nothing
        oBook = Nothing
        oExcel = Nothing
        If ptype = "Delete" Then
            com = New MySqlCommand("delete from contacts where groupname=@group and mobileno in(" & nquery & ")", con)
            com.Parameters.AddWithValue("@group", cmbgroup.Text)
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", , "Export")
        Else
            MsgBox("Export Complete", , "Export")
        End If
    End Sub

    Private Sub cmdreset1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset1.Click
        ' Clears only the range boxes. The group and prefix selection stay as they were.
        txtfrom.Clear()
        txtto.Clear()
    End Sub

    Private Sub cmdcancel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel1.Click
        ' Hides the export panel without exporting anything.
        Panel3.Hide()
    End Sub


End Class
