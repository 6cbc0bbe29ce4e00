Imports System.IO
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop

Partial Public Class frmContactSearch1
    Inherits System.Windows.Forms.Form

#Region "Functions DTO Excel"
    ''' <summary>
    ''' Exports mobile numbers of the selected group to an Excel file at the path held in str, then
    ''' optionally deletes the exported rows. It relies on form-level fields set elsewhere: ext,
    ''' AppPath, str, qtype, strsub, cmdtype, and the open connection con. Export always finishes
    ''' and Excel is shut down before any delete runs, so the file is saved even if the delete
    ''' fails.
    ''' </summary>
    Private Sub WriteExcel()
        Dim appl As New Excel.ApplicationClass

        Dim wb As Excel.Workbook
        Dim ws As Excel.Worksheet
        Dim dummyfilepath As String
        ' Only the exact value "xlsx" picks the .xlsx template; any other ext, including empty,
        ' falls back to the .xls template.
        If ext = "xlsx" Then
            dummyfilepath = AppPath & "\DummyFile.xlsx"
        Else
            dummyfilepath = AppPath & "\DummyFile.xls"
        End If
        Dim dfile As New FileInfo(dummyfilepath)
        ' The template is copied over str with overwrite on, so an existing file at that path is
        ' replaced rather than appended to.
        dfile.CopyTo(str, True)
        wb = appl.Workbooks.Open(str)
        ws = wb.ActiveSheet
        ' Partial numbers the group's rows by mobileno with row_number and keeps a numbered slice.
        ' Full takes every matching row. For any other qtype no command is built here, and the
        ' reader runs whatever com already holds.
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' strsub is pasted into the IN list as-is and matched against the first four
                ' characters of mobileno. It must already be a comma-separated list of quoted
                ' prefixes.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" + strsub + ") "

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname "
            End If


            ' Val turns the textbox text into a number, and text that does not start with digits
            ' gives 0. Both bounds are inclusive and row_number starts at 1. For example, from 11
            ' and to 20 selects the 11th through 20th numbers in mobileno order. nquery is kept in
            ' a field so the delete step can reuse the same slice.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
            ' The Partial branch binds the group text untrimmed, while the Full branch trims it.
            ' Surrounding spaces therefore only match in the Full case.
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)

        ElseIf qtype = "Full" Then

            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname ", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))

        End If

        ' CommandTimeout is in seconds, so 14400 allows up to four hours for large groups.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Writing starts at row 2 and leaves row 1 as the template has it.
        k = 2
        Do While (dr.Read())
            ' 65 is the character code of "A". Chr(65) & 2 gives the cell address "A2".
            j = 65
            ' The loop runs once, so only column A is filled. Each record moves down one row
            ' through k.
            For i = 0 To 0
                ws.Range(Chr(j) & k).Value = dr("mobileno")
                j = j + 1
            Next
            k = k + 1
        Loop
        dr.Close()
        ' Save, Close and Quit must run in this order so the workbook is written before the Excel
        ' process exits. Clearing the references afterwards drops the form's hold on the Excel
        ' objects.
        wb.Save()
        wb.Close()
        appl.Quit()
        ws = Nothing
        wb = Nothing
        appl = Nothing
        ' Any cmdtype other than "Delete" only reports the export.
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' The rows removed are those whose mobileno appears in nquery, which
                    ' recomputes the same ranked slice at delete time. The prefix filter is
                    ' repeated alongside it.
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in(" + nquery + ")", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" + nquery + ")", con)

                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") ", con)
                Else
                    ' With Full and no prefixes, every contact in the group is deleted.
                    com = New MySqlCommand("delete from contacts where groupname=@groupname ", con)
                End If
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))

            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
#End Region
#Region "Functions DTO Text"
    ''' <summary>
    ''' Writes numbers that also appear in blocknumbers to a plain text file: a "Mobile No" header,
    ''' then one number per line. It uses the same Partial/Full selection and optional delete as the
    ''' Excel export, with the extra blocknumbers condition on every query.
    ''' </summary>
    Private Sub WriteNDNCText()
        ' This StreamWriter constructor overwrites any existing file at str.
        Dim sw As New IO.StreamWriter(str)
        sw.WriteLine("Mobile No")
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' The blocknumbers condition sits inside the ranked query. Numbering is therefore
                ' applied only to blocked numbers, and the from/to bounds count positions within
                ' that subset.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" + strsub + ")  and mobileno in (select mobileno from blocknumbers)"

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers)"
            End If


            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)

        Else
            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in (select mobileno from blocknumbers) ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        End If

        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While (dr.Read())
            ' Column 0 is mobileno, the only column the select returns.
            data = dr(0)
            sw.WriteLine(data)
        Loop
        dr.Close()
        ' The writer is closed before the delete runs, so the file is complete even if the delete
        ' throws.
        sw.Close()
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' Deletes are limited to rows still listed in blocknumbers and inside the
                    ' recomputed slice, matching what was exported.
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in(" + nquery + ") and mobileno in (select mobileno from blocknumbers) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ") and mobileno in (select mobileno from blocknumbers) ", con)

                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in (select mobileno from blocknumbers)  ", con)
                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
                End If
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
    ''' <summary>
    ''' Excel form of WriteNDNCText. It copies the template to str, writes the blocked numbers of
    ''' the group into column A from row 2, and then applies the same optional delete.
    ''' </summary>
    Private Sub WriteNDNCExcel()
        Dim appl As New Excel.ApplicationClass

        Dim wb As Excel.Workbook
        Dim ws As Excel.Worksheet
        Dim dummyfilepath As String
        If ext = "xlsx" Then
            dummyfilepath = AppPath & "\DummyFile.xlsx"
        Else
            dummyfilepath = AppPath & "\DummyFile.xls"
        End If
        Dim dfile As New FileInfo(dummyfilepath)
        dfile.CopyTo(str, True)
        wb = appl.Workbooks.Open(str)
        ws = wb.ActiveSheet
        If qtype = "Partial" Then
            If strsub <> "" Then
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" + strsub + ")  and mobileno in (select mobileno from blocknumbers)"

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers)"
            End If


            ' Slice bounds count only blocked numbers, in mobileno order. For example, from 1 to 5
            ' takes the five lowest blocked numbers.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)

        Else
            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in (select mobileno from blocknumbers) ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))

        End If

        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While (dr.Read())
            data = dr("mobileno")
            j = 65
            ' k is advanced inside the single-pass loop rather than after it. With one iteration,
            ' each record still lands one row lower: A2, A3, and so on.
            For i = 0 To 0
                ws.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        Loop
        dr.Close()
        ' The workbook is saved and Excel quit before the delete, the same order WriteExcel uses.
        wb.Save()
        wb.Close()
        appl.Quit()
        ws = Nothing
        wb = Nothing
        appl = Nothing
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' Both the slice in nquery and the outer condition require membership in
                    ' blocknumbers. Only exported blocked numbers are removed.
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in(" + nquery + ") and mobileno in (select mobileno from blocknumbers) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ") and mobileno in (select mobileno from blocknumbers) ", con)

                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in (select mobileno from blocknumbers)  ", con)
                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
                End If
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
    ''' <summary>
    ''' Writes to a text file only the numbers absent from blocknumbers, the complement of
    ''' WriteNDNCText. It shares the same header line, Partial/Full selection and optional delete.
    ''' </summary>
    Private Sub WritenonNDNCText()
        Dim sw As New IO.StreamWriter(str)
        sw.WriteLine("Mobile No")
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' Ranking covers only numbers not in blocknumbers, so from/to positions count
                ' within that subset.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" + strsub + ")  and mobileno not in (select mobileno from blocknumbers)"

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers)"
            End If


            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)

        Else
            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno not in (select mobileno from blocknumbers) ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        End If

        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While (dr.Read())
            data = dr(0)
            ' One number per line after the header. A group with no matching rows leaves a file
            ' holding only the header.
            sw.WriteLine(data)
        Loop
        dr.Close()
        sw.Close()
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' The delete mirrors the export: the same prefixes, the recomputed slice, and
                    ' the not-in-blocknumbers condition.
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno in(" + nquery + ") and mobileno not in (select mobileno from blocknumbers) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ") and mobileno not in (select mobileno from blocknumbers) ", con)

                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" + strsub + ") and mobileno not in (select mobileno from blocknumbers)  ", con)
                Else
                    ' With Full and no prefixes, every number in the group that is absent from
                    ' blocknumbers is deleted.
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
                End If
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
            End If
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub

#End Region
End Class
