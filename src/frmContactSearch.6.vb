' Moves mobile numbers out of the contacts table for the group named in cmbgroup. Each export
' method selects the numbers that pass a membership test against the blocknumbers, blocknoinfo and
' allowvoicecall tables, writes them to the file path held in str, then deletes those same rows
' using an identical WHERE clause. The Text methods write a plain list under a "Mobile No" header,
' while the Excel methods copy a DummyFile template chosen by ext and fill column A from row 2.
' When strsub is non-empty, only numbers whose first four characters appear in that quoted list
' are touched; cmdcopy_Click builds strsub from the checked series. All methods share the
' form-level com, dr, con, data, i, j and k, so each reader is closed before the delete runs on
' the same connection.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmContactSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports, then deletes, the group's contacts whose mobileno appears in at least one of
    ''' blocknumbers, blocknoinfo or allowvoicecall. The workbook is saved before the delete runs,
    ''' so an exception while writing leaves the rows in the table.
    ''' </summary>
    Private Sub WriteRegisterDeleteExcel()
        Dim appExcel As New Excel.Application
        Dim BaseFileName As String
        ' Any ext other than exactly "xlsx", including "XLSX" or an empty string, falls back to
        ' the .xls template. The template format therefore comes from ext, while the output name
        ' comes from str.
        If ext = "xlsx" Then
            BaseFileName = AppPath & "\DummyFile.xlsx"
        Else
            BaseFileName = AppPath & "\DummyFile.xls"
        End If
        Dim fixfilepath As New IO.FileInfo(BaseFileName)

        ' CopyTo with overwrite set to True replaces any existing file at str. Only the copy is
        ' opened and filled, so the template itself stays unchanged for later exports.
        fixfilepath.CopyTo(str, True)
        Dim book As Excel.Workbook = appExcel.Workbooks.Open(str)
        ' Numbers go into whichever sheet is active when the copy opens.
        Dim sheet As Excel.Worksheet = CType(book.ActiveSheet, Excel.Worksheet)

        If strsub <> "" Then
            ' A single @ parameter would bind the whole list as one string, so strsub is
            ' concatenated into the IN list; cmdcopy_Click escapes and quotes each item. For
            ' example, checked series 9876 and 9123 give substring(mobileno,1,4) in
            ' ('9876','9123'), which compares the first four characters because MySQL substring is
            ' 1-based.
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        ' CommandTimeout is in seconds, so 14400 lets the statement run for up to four hours.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader

        ' k is the sheet row. Starting at 2 leaves row 1 as the template has it.
        k = 2
        While dr.Read
            j = Asc("A")
            ' The inner loop runs exactly once per record, and j is reset to column A for each
            ' row. Three records therefore land in A2, A3 and A4, leaving k at 5.
            For i = 0 To 0
                data = dr.Item("mobileno")
                sheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        ' The reader has to be closed before the delete below, because the connection cannot run
        ' another command while a reader is open on it.
        dr.Close()

        book.Save()
        book.Close()
        ' Quit ends the Excel instance this method started with New Excel.Application; the
        ' references are cleared afterwards.
        appExcel.Quit()

        sheet = Nothing
        book = Nothing
        appExcel = Nothing


        If strsub <> "" Then
            ' Uses the same conditions as the select above, so the deleted set matches the
            ' exported set as long as no rows change between the two statements.
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Text export for contacts whose mobileno is in none of blocknumbers, blocknoinfo or
    ''' allowvoicecall. It writes one number per line after a header, then deletes those rows.
    ''' </summary>
    Private Sub WriteNONRegisterDeleteText()
        ' This StreamWriter constructor overwrites any file at str rather than appending to it.
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader

        While dr.Read
            ' Item(0) is the only selected column, mobileno, and WriteLine writes its value as
            ' text.
            data = dr.Item(0)
            sw.WriteLine(data)
        End While
        dr.Close()

        ' The writer is closed before the delete, so the file is complete on disk before any rows
        ' are removed.
        sw.Close()

        ' Repeats the select's NOT IN conditions exactly, so the deleted rows are the ones just
        ' written.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Excel version of WriteNONRegisterDeleteText. It runs the same select and delete, with the
    ''' template copy and column-A filling used in WriteRegisterDeleteExcel.
    ''' </summary>
    Private Sub WriteNONRegisterDeleteExcel()
        Dim appExcel As New Excel.Application
        Dim BaseFileName As String
        If ext = "xlsx" Then
            BaseFileName = AppPath & "\DummyFile.xlsx"
        Else
            BaseFileName = AppPath & "\DummyFile.xls"
        End If
        Dim fixfilepath As New IO.FileInfo(BaseFileName)

        fixfilepath.CopyTo(str, True)
        Dim book As Excel.Workbook = appExcel.Workbooks.Open(str)
        Dim sheet As Excel.Worksheet = CType(book.ActiveSheet, Excel.Worksheet)

        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader

        ' Rows start at 2 here as well, and each record advances k by one.
        k = 2
        While dr.Read
            j = Asc("A")
            For i = 0 To 0
                data = dr.Item("mobileno")
                sheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        dr.Close()

        book.Save()
        book.Close()
        appExcel.Quit()

        sheet = Nothing
        book = Nothing
        appExcel = Nothing


        ' The delete waits until Excel has quit, so the saved workbook already holds every
        ' exported number.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Targets numbers that are in blocknumbers but not in blocknoinfo; allowvoicecall plays no
    ''' part in this test.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatDeleteText()
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        ' With strsub empty, the prefix filter is dropped and every matching number of the group
        ' is exported.
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader

        While dr.Read
            data = dr.Item(0)
            sw.WriteLine(data)
        End While
        dr.Close()

        sw.Close()

        ' The delete repeats the select's conditions, so the file lists exactly what is removed.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Excel version of WriteBlockNoNotInCatDeleteText, filling the copied template the same way as
    ''' the other Excel exports.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatDeleteExcel()
        Dim appExcel As New Excel.Application
        Dim BaseFileName As String
        If ext = "xlsx" Then
            BaseFileName = AppPath & "\DummyFile.xlsx"
        Else
            BaseFileName = AppPath & "\DummyFile.xls"
        End If
        Dim fixfilepath As New IO.FileInfo(BaseFileName)

        fixfilepath.CopyTo(str, True)
        Dim book As Excel.Workbook = appExcel.Workbooks.Open(str)
        Dim sheet As Excel.Worksheet = CType(book.ActiveSheet, Excel.Worksheet)

        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader

        ' Row 1 stays as in the template, and numbers fill A2 downward.
        k = 2
        While dr.Read
            j = Asc("A")
            For i = 0 To 0
                data = dr.Item("mobileno")
                sheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        dr.Close()

        book.Save()
        book.Close()
        appExcel.Quit()

        sheet = Nothing
        book = Nothing
        appExcel = Nothing


        ' The delete runs only after the workbook has been saved and closed.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Reverse of the WriteBlockNoNotInCatDeleteText test: numbers in blocknoinfo but not in
    ''' blocknumbers, again ignoring allowvoicecall.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatDeleteText()
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader

        While dr.Read
            data = dr.Item(0)
            sw.WriteLine(data)
        End While
        dr.Close()

        sw.Close()

        ' Matches the select's conditions, so the rows deleted are the ones listed in the file.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Excel version of WriteNONBlockNoWithCatDeleteText.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatDeleteExcel()
        Dim appExcel As New Excel.Application
        Dim BaseFileName As String
        If ext = "xlsx" Then
            BaseFileName = AppPath & "\DummyFile.xlsx"
        Else
            BaseFileName = AppPath & "\DummyFile.xls"
        End If
        Dim fixfilepath As New IO.FileInfo(BaseFileName)

        fixfilepath.CopyTo(str, True)
        Dim book As Excel.Workbook = appExcel.Workbooks.Open(str)
        Dim sheet As Excel.Worksheet = CType(book.ActiveSheet, Excel.Worksheet)

        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader

        ' Numbers fill column A from row 2, one row per record.
        k = 2
        While dr.Read
            j = Asc("A")
            For i = 0 To 0
                data = dr.Item("mobileno")
                sheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        dr.Close()

        book.Save()
        book.Close()
        appExcel.Quit()

        sheet = Nothing
        book = Nothing
        appExcel = Nothing


        ' Runs after the workbook is saved and Excel has quit, with the same prefix and table
        ' conditions as the export.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Checks the source group and builds strsub; it only opens Panel1 and copies nothing itself.
    ''' </summary>
    Private Sub cmdcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcopy.Click
        ' An empty group text stops here with a prompt, leaving strsub as it was.
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        Else
            ' Each checked series is escaped and quoted, then joined into strsub. With nothing
            ' checked, strsub stays empty and the whole group is copied.
            strsub = ""
            ' CheckedIndices are visited in ascending index order, so strsub lists the series in
            ' the order they appear in the list.
            For Each o In chklstseries.CheckedIndices
                If strsub = "" Then
                    strsub = "'" & MySqlHelper.EscapeString(CStr(chklstseries.Items.Item(o))) & "'"
                Else
                    strsub = strsub & ",'" & MySqlHelper.EscapeString(CStr(chklstseries.Items.Item(o))) & "'"
                End If
            Next
            ' Panel1 replaces Panel3, and the target group box is cleared for a fresh choice.
            Panel1.Show()
            Panel3.Hide()
            cmbtogroup.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Only hides Panel1; strsub keeps the list built by the last cmdcopy click.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Hide()
    End Sub

    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        ' Clears only the target group text; the source group and the checked series stay as they
        ' are.
        cmbtogroup.Text = ""
    End Sub


End Class
