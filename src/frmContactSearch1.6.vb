' Exports the mobile numbers of one contact group to an Excel workbook or a plain text file, and
' on request deletes the exported rows from contacts. Each method reads its settings from
' form-level fields. str is the output path, ext picks the template, qtype chooses "Partial" (a
' row-number window from txtfrom to txtto) or the whole group, strsub can restrict by the first
' four digits, and cmdtype decides whether a delete follows. The methods differ in output format
' and in how membership in blocknumbers, blocknoinfo and allowvoicecall filters the rows. Each one
' runs the select, writes and closes the file, closes the reader, and only then issues the
' matching delete on the shared connection con.
Partial Public Class frmContactSearch1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the group's numbers that appear in none of blocknumbers, blocknoinfo or
    ''' allowvoicecall into a copy of the Excel template, then optionally deletes those same
    ''' contacts.
    ''' </summary>
    Private Sub WriteNONRegisterExcel()
        Dim xla As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim filename As String
        ' The group name is escaped before it is placed between single quotes in every statement
        ' below. The full-group branches also Trim it and the partial branches do not, so a name
        ' with surrounding spaces matches differently in the two modes.
        Dim grp As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(cmbgroup.Text)
        ' Only the exact value "xlsx" selects the .xlsx template; any other ext, including an
        ' empty one, falls back to the .xls template.
        If ext = "xlsx" Then
            filename = AppPath + "\DummyFile.xlsx"
        Else
            filename = AppPath + "\DummyFile.xls"
        End If
        Dim fi As New IO.FileInfo(filename)
        ' The template is copied over str with overwrite set, so an existing file at the output
        ' path is replaced and the workbook opened below always starts from the template content.
        fi.CopyTo(str, True)
        Dim xls As Microsoft.Office.Interop.Excel.Workbook = xla.Workbooks.Open(str)
        ' Numbers are written to whichever sheet is active when the copied workbook opens.
        Dim xlsht As Microsoft.Office.Interop.Excel.Worksheet = xls.ActiveSheet
        ' In partial mode the matching rows are numbered by ascending mobileno and only a window
        ' of that ranking is exported; otherwise every matching row is exported.
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' strsub is spliced in as the raw contents of an IN list, so it must already be
                ' SQL list syntax such as '9876','9123'. Each value is compared with the first
                ' four characters of mobileno.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and substring(mobileno,1,4) in (" & strsub & ") " & _
                " and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall))"
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall))"
            End If
            ' The ranked query is wrapped as derived table x so that its alias a can be filtered.
            ' Val turns the textbox text into a number, and non-numeric text becomes 0. For
            ' example, from 11 and to 20 keep ranks 11 through 20, which is ten numbers. An empty
            ' from box keeps everything from rank 1, while an empty to box keeps nothing. nquery
            ' is stored because the delete below reuses it.
            nquery = "select mobileno  from (" + query + ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
            End If
        End If
        ' The timeout is in seconds, so 14400 allows four hours for large groups.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Row 1 of the sheet is left as the template has it, so numbers start at row 2.
        k = 2
        While dr.Read
            ' 65 is the character code of "A", so Chr(j) gives the column letter. The inner loop
            ' runs exactly once per record, so each number lands in column A and k moves down one
            ' row; for example, the third record goes to A4.
            j = 65
            For i = 0 To 0
                data = dr.Item("mobileno")
                xlsht.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        ' The reader is closed before another command uses the same connection. The workbook is
        ' saved and Excel quit before any rows are removed, so the file already holds the numbers
        ' when the delete runs.
        dr.Close()
        xls.Save()
        xls.Close()
        xla.Quit()
        ' The interop references are dropped after Quit so the sheet, workbook and application
        ' objects can be released.
        xlsht = Nothing
        xls = Nothing
        xla = Nothing
        ' Any cmdtype other than "Delete" only exports.
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' The delete repeats the export's filters and, in partial mode, nests nquery
                    ' in an IN clause, so the row-number window is recomputed at delete time. It
                    ' targets the exported numbers only while contacts is unchanged between the
                    ' export and this statement.
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and mobileno in(" & nquery & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
                End If
            Else
                If strsub <> "" Then
                    ' In full-group mode the delete simply repeats the export's conditions,
                    ' removing every matching contact of the group.
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
                End If
            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            ' Shown only after ExecuteNonQuery returns; an exception from the delete skips both
            ' messages.
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
    ''' <summary>
    ''' Writes the group's numbers that are in blocknumbers but not in blocknoinfo to a text file at
    ''' str, one per line, then optionally deletes them.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatText()
        ' A StreamWriter given only a path creates or overwrites the file, so earlier content at
        ' str is lost.
        Dim sr As New IO.StreamWriter(str)
        Dim grp As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(cmbgroup.Text)
        ' The header is written before the query runs, so a query with no rows still leaves a file
        ' holding only this line.
        sr.WriteLine("Mobile No")
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' Uses the same ranking and prefix logic as the Excel export above, with a
                ' different filter: a number must be listed in blocknumbers and absent from
                ' blocknoinfo, and allowvoicecall plays no part.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and substring(mobileno,1,4) in (" & strsub & ") " & _
                " and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) "
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) "
            End If
            nquery = "select mobileno  from (" + query + ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
            End If
        End If
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            ' Column 0 is mobileno, the only column each select here returns.
            data = dr.Item(0)
            sr.WriteLine(data)
        End While
        dr.Close()
        ' The writer is closed before the delete, so the file is flushed to disk before any
        ' contact is removed.
        sr.Close()
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' The partial-mode delete keeps the outer prefix test and also requires
                    ' membership in nquery. nquery already applies the same prefix, so the outer
                    ' test narrows nothing further.
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))  ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
                End If
            Else
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))  ", con)
                End If
            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
    ''' <summary>
    ''' Excel counterpart of the text export above. It uses the same
    ''' blocknumbers-but-not-blocknoinfo selection and delete, and writes the numbers into a copy of
    ''' the template from row 2 of column A.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatExcel()
        Dim xla As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim filename As String
        Dim grp As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(cmbgroup.Text)
        If ext = "xlsx" Then
            filename = AppPath + "\DummyFile.xlsx"
        Else
            filename = AppPath + "\DummyFile.xls"
        End If
        Dim fi As New IO.FileInfo(filename)
        ' As in the other Excel export, overwriting str with the template means the output never
        ' keeps rows from an earlier run.
        fi.CopyTo(str, True)
        Dim xls As Microsoft.Office.Interop.Excel.Workbook = xla.Workbooks.Open(str)
        Dim xlsht As Microsoft.Office.Interop.Excel.Worksheet = xls.ActiveSheet
        If qtype = "Partial" Then
            If strsub <> "" Then
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and substring(mobileno,1,4) in (" & strsub & ") " & _
                " and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) "
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) "
            End If
            nquery = "select mobileno  from (" + query + ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
            End If
        End If
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        While dr.Read
            j = 65
            For i = 0 To 0
                data = dr.Item("mobileno")
                ' The cell address is the column letter followed by the row; for example, j of 65
                ' and k of 5 give A5.
                xlsht.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        dr.Close()
        xls.Save()
        xls.Close()
        xla.Quit()
        xlsht = Nothing
        xls = Nothing
        xla = Nothing
        ' The delete runs only after Excel has quit and uses the same four filter variants as the
        ' select.
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))  ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
                End If
            Else
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo)) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))  ", con)
                End If
            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
    ''' <summary>
    ''' Writes the group's numbers that are absent from blocknumbers but present in blocknoinfo to a
    ''' text file, then optionally deletes them.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatText()
        Dim sr As New IO.StreamWriter(str)
        Dim grp As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(cmbgroup.Text)
        sr.WriteLine("Mobile No")
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' This filter mirrors the previous two methods: the number must not be in
                ' blocknumbers and must be in blocknoinfo.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and substring(mobileno,1,4) in (" & strsub & ") " & _
                " and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo)) "
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname='" & grp & "' and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo)) "
            End If
            ' For example, from 1 and to 100 export the first hundred matches by ascending
            ' mobileno. If to is less than from, no row qualifies and the file holds only the
            ' header.
            nquery = "select mobileno  from (" + query + ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname='" & Trim(grp) & "' and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
            End If
        End If
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            data = dr.Item(0)
            sr.WriteLine(data)
        End While
        dr.Close()
        sr.Close()
        ' The delete uses exactly the export's conditions, so the contacts removed are those just
        ' written, provided contacts has not changed in between.
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))  ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & grp & "' and mobileno in(" & nquery & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo)) ", con)
                End If
            Else
                If strsub <> "" Then
                    ' Rows are removed from contacts only; blocknumbers and blocknoinfo are left
                    ' as they are.
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo)) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname='" & Trim(grp) & "' and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo)) ", con)
                End If
            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
End Class
