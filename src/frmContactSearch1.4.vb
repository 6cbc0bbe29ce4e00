Imports MySql.Data.MySqlClient
Imports System.IO
Partial Public Class frmContactSearch1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports the selected group's mobile numbers that are not in blocknumbers into a fresh copy
    ''' of a template workbook at the path in str, then either reports completion or deletes the
    ''' same contacts when cmdtype is "Delete". It relies on the form-level fields ext, str, qtype,
    ''' strsub, cmdtype, con, com, dr and nquery being set before the call.
    ''' </summary>
    Private Sub WritenonNDNCExcel()
        Dim xlk As New Microsoft.Office.Interop.Excel.Application
        Dim _excel As String
        ' ext picks the template. "xlsx" selects DummyFile.xlsx, and any other value selects
        ' DummyFile.xls, so str should carry a matching extension for Excel to open the copy
        ' without complaint.
        If ext = "xlsx" Then
            _excel = AppPath & "\DummyFile.xlsx"
        Else
            _excel = AppPath & "\DummyFile.xls"
        End If

        Dim wfile As System.IO.FileInfo
        Dim destfile As System.IO.FileInfo


        wfile = New FileInfo(_excel)

        ' Overwrite is True, so an existing file at str is replaced. Each export starts from the
        ' blank template rather than adding to an earlier run.
        wfile.CopyTo(str, True)
        destfile = New FileInfo(str)

        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        ' Only the copy is opened and saved, so the template in AppPath stays untouched. Values go
        ' to whichever sheet was active when the template was last saved.
        wb = xlk.Workbooks.Open(str)
        ws = wb.ActiveSheet

        ' Partial numbers the matching contacts by ascending mobileno with row_number and keeps
        ' positions txtfrom to txtto inclusive. For example, 101 and 200 export the 101st through
        ' 200th numbers. A non-empty strsub is placed inside an IN list that is matched against
        ' the first four characters of mobileno.
        If qtype = "Partial" Then
            If strsub <> "" Then
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" & strsub & ")  and mobileno not in (select mobileno from blocknumbers)"
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers)"
            End If
            ' nquery is kept in a shared field because the delete step below reuses it as a
            ' subquery. Val yields 0 for non-numeric text, and row numbers start at 1. So an empty
            ' "to" box gives x.a <= 0 and selects nothing.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
            ' This Partial branch binds cmbgroup.Text as typed, while the full-group branch below
            ' trims it first.
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno not in (select mobileno from blocknumbers) ", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        End If
        ' 14400 seconds is four hours, which leaves room for very large groups to be read before
        ' the command is abandoned.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Rows start at 2, so row 1 of the template stays available for a header. j = 65 is the
        ' character code of "A", so Chr(j) yields the column letter.
        k = 2
        While dr.Read
            j = 65
            ' The inner loop runs once per record, so every number lands in column A and k moves
            ' down one row each time. For example, the third record goes to A4.
            For i = 0 To 0
                data = dr.Item("mobileno")
                ws.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        ' The reader is closed before the workbook is saved and before any delete command runs. A
        ' MySQL connection allows only one open reader at a time.
        dr.Close()
        ' Save writes the filled copy back to str. Quit ends the Excel instance started by this
        ' method, and clearing the references lets the interop objects be released.
        wb.Save()
        wb.Close()
        xlk.Quit()

        ws = Nothing
        wb = Nothing
        xlk = Nothing
        ' The delete runs only after the file has been saved, so the exported numbers are on disk
        ' before the rows are removed. Its conditions repeat the export's group, prefix and
        ' blocknumbers filters.
        If cmdtype = "Delete" Then
            ' For Partial, the delete embeds nquery, so the range is recomputed at delete time. It
            ' matches the exported rows only if contacts has not changed in between.
            If qtype = "Partial" Then
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and mobileno not in (select mobileno from blocknumbers) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ") and mobileno not in (select mobileno from blocknumbers) ", con)
                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno not in (select mobileno from blocknumbers)  ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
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
    ''' Writes the group's mobile numbers that do appear in blocknoinfo to a plain text file at str.
    ''' The file has a "Mobile No" heading line followed by one number per line, and it can
    ''' optionally be followed by deleting those contacts.
    ''' </summary>
    Private Sub WriteNDNCCatText()
        ' A StreamWriter opened this way replaces any existing file at str rather than appending
        ' to it.
        Dim wfile As New StreamWriter(str)
        wfile.WriteLine("Mobile No")
        ' This uses the same Partial range and prefix logic as the Excel exports, but it selects
        ' numbers present in blocknoinfo instead of numbers absent from blocknumbers.
        If qtype = "Partial" Then
            If strsub <> "" Then
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" & strsub & ")  and mobileno in (select mobileno from blocknoinfo)"
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)"
            End If
            ' Partial keeps row positions txtfrom to txtto inclusive, ordered by mobileno. nquery
            ' is stored for reuse by the delete below.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo)", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        End If
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            ' Column 0 is the only column either query returns, which is mobileno.
            data = dr.Item(0)
            wfile.WriteLine(data)
        End While
        dr.Close()
        ' Both the reader and the writer are closed before the delete. That frees the connection
        ' for the next command and makes sure the text file is fully written first.
        wfile.Close()
        ' Only the "Delete" command removes rows. Any other cmdtype value leaves contacts
        ' untouched and just reports that the export is complete.
        If cmdtype = "Delete" Then
            ' The Partial delete limits removal to the numbers returned by nquery, re-evaluated
            ' now. The full-group delete removes every blocknoinfo match in the group, optionally
            ' narrowed by strsub.
            If qtype = "Partial" Then
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and mobileno in (select mobileno from blocknoinfo) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ") and mobileno in (select mobileno from blocknoinfo)", con)
                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo) ", con)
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
    ''' Follows the same workbook steps as WritenonNDNCExcel, copying the template to str, writing
    ''' column A from row 2 and saving. It selects the group's numbers that appear in blocknoinfo,
    ''' and it deletes them afterwards when cmdtype is "Delete".
    ''' </summary>
    Private Sub WriteNDNCCatExcel()
        Dim xlk As New Microsoft.Office.Interop.Excel.Application
        Dim _excel As String
        ' Any ext value other than "xlsx" falls back to the .xls template.
        If ext = "xlsx" Then
            _excel = AppPath & "\DummyFile.xlsx"
        Else
            _excel = AppPath & "\DummyFile.xls"
        End If

        Dim wfile As System.IO.FileInfo
        Dim destfile As System.IO.FileInfo


        wfile = New FileInfo(_excel)

        wfile.CopyTo(str, True)
        destfile = New FileInfo(str)

        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        wb = xlk.Workbooks.Open(str)
        ws = wb.ActiveSheet

        ' Partial ranks the matches by mobileno and exports only positions txtfrom to txtto. For
        ' example, 1 and 500 take the first 500 numbers.
        If qtype = "Partial" Then
            If strsub <> "" Then
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" & strsub & ")  and mobileno in (select mobileno from blocknoinfo)"
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)"
            End If
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo)", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        End If
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Output starts at A2, and each record advances k by one. The n-th number therefore lands
        ' in row n + 1.
        k = 2
        While dr.Read
            j = 65
            For i = 0 To 0
                data = dr.Item("mobileno")
                ws.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While
        ' The reader closes before the save and the delete, because the shared connection cannot
        ' run another command while a reader is open.
        dr.Close()
        wb.Save()
        wb.Close()
        xlk.Quit()

        ws = Nothing
        wb = Nothing
        xlk = Nothing
        ' The delete happens after Excel has saved and quit. Its filters mirror the select,
        ' including blocknoinfo membership and the strsub prefixes.
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and mobileno in (select mobileno from blocknoinfo) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ") and mobileno in (select mobileno from blocknoinfo)", con)
                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknoinfo) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo) ", con)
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
    ''' Writes the group's mobile numbers that appear in allowvoicecall to a text file at str, with
    ''' a "Mobile No" heading line. It then either reports completion or deletes those same
    ''' contacts, depending on cmdtype.
    ''' </summary>
    Private Sub WriteVoiceText()
        Dim wfile As New StreamWriter(str)
        wfile.WriteLine("Mobile No")
        ' In Partial mode only the row positions from txtfrom through txtto, ordered by mobileno,
        ' are exported. nquery keeps that ranged query for the delete step.
        If qtype = "Partial" Then
            If strsub <> "" Then
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" & strsub & ")  and mobileno in (select mobileno from allowvoicecall)"
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall)"
            End If
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        Else
            If strsub <> "" Then
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)
            Else
                com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)
            End If
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        End If
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            ' Each row contributes its single mobileno column as one line of the file.
            data = dr.Item(0)
            wfile.WriteLine(data)
        End While
        dr.Close()
        ' The writer is closed here so the file is complete on disk before any contacts are
        ' removed.
        wfile.Close()
        ' With "Delete", the same group, prefix and allowvoicecall conditions are applied to
        ' remove the rows. In Partial mode, the re-evaluated nquery range is applied as well.
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and mobileno in (select mobileno from allowvoicecall) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ") and mobileno in (select mobileno from allowvoicecall)", con)
                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)
                End If
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
            End If
            ' The delete uses the same four-hour timeout as the select, because removing a whole
            ' group can take as long as reading it.
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If

    End Sub
End Class
