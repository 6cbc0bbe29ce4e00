Imports MySql.Data.MySqlClient
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class frmContactSearch
    Inherits System.Windows.Forms.Form

    Private Sub WriteNDNCDeleteExcel()
        Dim objApp As New Excel.Application
        Dim strxls As String
        ' Any ext other than "xlsx" picks the .xls template, so the format of the output file
        ' follows ext.
        If ext = "xlsx" Then
            strxls = AppPath + "\DummyFile.xlsx"
        Else
            strxls = AppPath + "\DummyFile.xls"

        End If

        Dim objFileInfo As New FileInfo(strxls)

        ' Copies the template to the output path held in str, overwriting any existing file
        ' because the second argument is True. The workbook is then opened from that copy, so the
        ' template itself is never written.
        objFileInfo.CopyTo(str, True)

        Dim Xls As Excel.Workbook = objApp.Workbooks.Open(str)
        Dim sht As Excel.Worksheet = Xls.ActiveSheet
        ' strsub is spliced into the IN list as it stands, so it must already be a comma-separated
        ' list of SQL values. Each value is compared with the first four characters of mobileno.
        ' When strsub is empty, no prefix filter applies and the whole group is considered.
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)

        End If
        ' A new command is built each time, so the parameter is added once per command. The group
        ' name is trimmed so that stray spaces in the combo box do not prevent a match.
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        ' CommandTimeout is in seconds, so 14400 lets the query run for up to four hours.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Row 1 is left to the template, and numbers start at row 2.
        k = 2
        Do While (dr.Read = True)
            ' 65 is the character code of "A" and is reset for every record, while the inner loop
            ' runs exactly once. So every number lands in column A: the first record goes to A2,
            ' the second to A3, and so on.
            j = 65
            For i = 0 To 0
                data = dr.Item("mobileno")
                sht.Range(Chr(j) & k).Value = data
                k += 1
                j += 1
            Next
        Loop
        ' The reader must be closed before the delete runs, because the MySQL connector allows
        ' only one open reader per connection and the delete reuses con.
        dr.Close()
        ' Save writes to the copy at str, since that is the path the workbook was opened from.
        Xls.Save()
        Xls.Close()
        ' Quitting and then dropping the references lets the Excel process end instead of staying
        ' behind after each export.
        objApp.Quit()
        sht = Nothing
        Xls = Nothing
        objApp = Nothing
        If strsub <> "" Then
            ' The delete repeats the select's filters exactly, so the rows removed are the rows
            ' just exported. Any change to one query must be mirrored in the other.
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))

        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub
    Private Sub WritenonNDNCDeleteText()
        ' The local StreamWriter named str shadows the field, so Me.str is needed to reach the
        ' file path. This constructor creates the file or overwrites an existing one.
        Dim str As StreamWriter = New StreamWriter(Me.str)
        str.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno not in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While (dr.Read = True)
            ' Only mobileno is selected, so column 0 holds the same value that the Excel methods
            ' read by name.
            data = dr.Item(0)
            str.WriteLine(data)
        Loop
        dr.Close()
        ' Closing the writer flushes the buffered lines. It happens before the delete, so the file
        ' is complete even if the delete fails.
        str.Close()
        If strsub <> "" Then
            ' "not in" makes this the complement of the set handled by WriteNDNCDeleteExcel.
            ' Between them they cover every contact of the group that passes the prefix filter.
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno not in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Follows the same export-then-delete sequence as WriteNDNCDeleteExcel, writing to column A
    ''' from row 2, but for contacts whose numbers are absent from blocknumbers.
    ''' </summary>
    Private Sub WritenonNDNCDeleteExcel()
        Dim objApp As New Excel.Application
        Dim strxls As String
        If ext = "xlsx" Then
            strxls = AppPath + "\DummyFile.xlsx"
        Else
            strxls = AppPath + "\DummyFile.xls"

        End If
        Dim objFileInfo As New FileInfo(strxls)

        ' Any file already at str is replaced by a fresh template copy, so earlier exports to the
        ' same path are lost.
        objFileInfo.CopyTo(str, True)
        Dim Xls As Excel.Workbook = objApp.Workbooks.Open(str)
        Dim sht As Excel.Worksheet = Xls.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno not in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While (dr.Read = True)
            j = 65
            ' A single-pass loop, so each record fills one cell: A2 for the first, A3 for the
            ' second, and so on.
            For i = 0 To 0
                data = dr.Item("mobileno")
                sht.Range(Chr(j) & k).Value = data
                k += 1
                j += 1
            Next
        Loop
        dr.Close()
        Xls.Save()
        Xls.Close()
        objApp.Quit()
        sht = Nothing
        Xls = Nothing
        objApp = Nothing
        ' Must stay identical in its filters to the select above; otherwise contacts would be
        ' deleted that never reached the workbook.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno not in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Writes a text export and then deletes, like WritenonNDNCDeleteText, but matches numbers
    ''' found in blocknoinfo rather than blocknumbers.
    ''' </summary>
    Private Sub WriteNDNCCatDeleteText()
        Dim str As StreamWriter = New StreamWriter(Me.str)
        str.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo)", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While (dr.Read = True)
            data = dr.Item(0)
            str.WriteLine(data)
        Loop
        dr.Close()
        ' The file is closed before the delete, so it holds the full list even if the delete times
        ' out.
        str.Close()
        If strsub <> "" Then
            ' Deletes the contacts just written, using the same group, prefix and blocknoinfo
            ' conditions as the select.
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' The Excel counterpart of WriteNDNCCatDeleteText: it copies the template, fills column A from
    ''' row 2 with group numbers present in blocknoinfo, and then deletes them.
    ''' </summary>
    Private Sub WriteNDNCCatDeleteExcel()
        Dim objApp As New Excel.Application
        Dim strxls As String
        If ext = "xlsx" Then
            strxls = AppPath + "\DummyFile.xlsx"
        Else
            strxls = AppPath + "\DummyFile.xls"

        End If
        Dim objFileInfo As New FileInfo(strxls)

        objFileInfo.CopyTo(str, True)
        Dim Xls As Excel.Workbook = objApp.Workbooks.Open(str)
        Dim sht As Excel.Worksheet = Xls.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo)", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        ' The reader stays open while cells are written one at a time, so the query's connection
        ' is held for the whole export.
        dr = com.ExecuteReader
        k = 2
        Do While (dr.Read = True)
            j = 65
            For i = 0 To 0
                data = dr.Item("mobileno")
                sht.Range(Chr(j) & k).Value = data
                k += 1
                j += 1
            Next
        Loop
        dr.Close()
        Xls.Save()
        Xls.Close()
        ' Excel is shut down before the delete, so the saved file is already complete on disk if
        ' the delete fails.
        objApp.Quit()
        sht = Nothing
        Xls = Nothing
        objApp = Nothing
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Exports to text, then removes from the group every contact whose number appears in
    ''' allowvoicecall.
    ''' </summary>
    Private Sub WriteVoiceDeleteText()
        Dim str As StreamWriter = New StreamWriter(Me.str)
        str.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While (dr.Read = True)
            data = dr.Item(0)
            str.WriteLine(data)
        Loop
        dr.Close()
        ' After Close the file holds the "Mobile No" header and then one line per matching number,
        ' or just the header when nothing matches.
        str.Close()
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        ' The number of deleted rows returned by ExecuteNonQuery is not used, so callers cannot
        ' tell whether anything was removed.
        com.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' The Excel counterpart of WriteVoiceDeleteText, selecting and then deleting group contacts
    ''' whose numbers are in allowvoicecall.
    ''' </summary>
    Private Sub WriteVoiceDeleteExcel()
        Dim objApp As New Excel.Application
        Dim strxls As String
        If ext = "xlsx" Then
            strxls = AppPath + "\DummyFile.xlsx"
        Else
            strxls = AppPath + "\DummyFile.xls"

        End If
        Dim objFileInfo As New FileInfo(strxls)

        objFileInfo.CopyTo(str, True)
        Dim Xls As Excel.Workbook = objApp.Workbooks.Open(str)
        Dim sht As Excel.Worksheet = Xls.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While (dr.Read = True)
            j = 65
            For i = 0 To 0
                ' Reading by column name and reading by index 0 give the same value here, because
                ' mobileno is the only column selected.
                data = dr.Item("mobileno")
                sht.Range(Chr(j) & k).Value = data
                k += 1
                j += 1
            Next
        Loop
        dr.Close()
        Xls.Save()
        Xls.Close()
        objApp.Quit()
        sht = Nothing
        Xls = Nothing
        objApp = Nothing
        If strsub <> "" Then
            ' Must keep the allowvoicecall condition and prefix filter matching the select, so the
            ' deleted set equals the exported set.
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Exports to text, then deletes every group contact whose number appears in any of
    ''' blocknumbers, blocknoinfo or allowvoicecall, combining the three lists used separately by
    ''' the other methods.
    ''' </summary>
    Private Sub WriteRegisterDeleteText()
        Dim str As StreamWriter = New StreamWriter(Me.str)
        str.WriteLine("Mobile No")

        If strsub <> "" Then
            ' The parentheses keep the three OR tests inside the group and prefix conditions.
            ' Without them, AND would bind tighter, and any contact in blocknoinfo or
            ' allowvoicecall would match regardless of its group. Each contacts row is returned
            ' once, even when its number appears in several lists.
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While (dr.Read = True)
            data = dr.Item(0)
            str.WriteLine(data)
        Loop
        dr.Close()
        str.Close()
        If strsub <> "" Then
            ' Uses the same parenthesised OR group as the select, so the deletion is confined to
            ' the selected group and prefixes.
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)

        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        ' Runs last, after the file is closed. At this point all three lists are applied in one
        ' statement rather than three separate deletes.
        com.ExecuteNonQuery()

    End Sub

End Class
