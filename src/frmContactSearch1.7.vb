Imports MySql.Data.MySqlClient
Partial Public Class frmContactSearch1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the group's numbers, with the series filter and, in Partial, the row range, into the
    ''' chosen group.
    ''' </summary>
    Private Sub CopyNow()
        ' In Partial the group's rows are numbered in mobileno order and only rows from txtfrom to
        ' txtto inclusive are copied; Val reads non-numeric text as 0, and from 1 to 500 copies
        ' the first 500 numbers in that order.
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' strsub is spliced in as it stands as the IN list that the first four characters
                ' of each number are checked against.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@group and substring(mobileno,1,4) in (" & strsub & ") "
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@group "
            End If
            ' The insert names no columns, so contacts must take exactly these two values: the
            ' number, then the target group name bound to @togroup.
            qstr = "select mobileno,@togroup from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
        ElseIf strsub <> "" Then
            qstr = "select mobileno,@togroup from contacts where groupname=@group and  substring(mobileno,1,4) in (" & strsub & ") "
        Else
            qstr = "select mobileno,@togroup from contacts where groupname=@group "
        End If
        Try
            com1 = New MySqlCommand("insert into contacts " & qstr, con)
            com1.Parameters.AddWithValue("@togroup", cmbtogroup.Text)
            com1.Parameters.AddWithValue("@group", Trim(cmbgroup.Text))
            ' 14400 seconds is four hours.
            com1.CommandTimeout = 14400
            com1.ExecuteNonQuery()
            MsgBox("Contacts Inserted into " & cmbtogroup.Text & " Successfully.", MsgBoxStyle.OkOnly, "Copy")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Excel export of numbers that are in blocknoinfo but not in blocknumbers, the reverse of
    ''' WriteBlockNoNotInCatExcel.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatExcel()
        Dim xla As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim filename As String
        ' A blank template beside the program, chosen by ext, is copied over the path in str,
        ' replacing any file already there, and the numbers go into that copy.
        If ext = "xlsx" Then
            filename = AppPath + "\DummyFile.xlsx"
        Else
            filename = AppPath + "\DummyFile.xls"
        End If
        Dim fi As New IO.FileInfo(filename)
        fi.CopyTo(str, True)
        Dim xls As Microsoft.Office.Interop.Excel.Workbook = xla.Workbooks.Open(str)
        Dim xlsht As Microsoft.Office.Interop.Excel.Worksheet = xls.ActiveSheet
        ' The export and the delete share this filter; in Partial the delete also embeds nquery,
        ' whose @grp the same parameter binds. As in the sibling exports, only the full export
        ' trims the group name.
        Dim grp As String = If(qtype = "Partial", cmbgroup.Text, Trim(cmbgroup.Text))
        Dim filter As String = "groupname=@grp and mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo)"
        If strsub <> "" Then filter = filter & " and substring(mobileno,1,4) in (" & strsub & ")"
        If qtype = "Partial" Then
            ' row_number runs over rows that already pass the filter, so from 11 to 20 exports the
            ' 11th to 20th matching numbers by mobileno, not rows 11 to 20 of the whole group.
            nquery = "select mobileno from (select *, row_number() OVER (ORDER BY mobileno) a from contacts where " & filter & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
        Else
            com = New MySqlCommand("select mobileno from contacts where " & filter, con)
        End If
        com.Parameters.AddWithValue("@grp", grp)
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Writing starts at row 2, leaving row 1 of the template untouched.
        k = 2
        While dr.Read
            xlsht.Range("A" & k).Value = dr.Item("mobileno")
            k = k + 1
        End While
        dr.Close()
        ' The workbook is saved and closed before any delete, so the export file exists even if
        ' the delete then fails.
        xls.Save()
        xls.Close()
        xla.Quit()
        If cmdtype = "Delete" Then
            ' In Partial the delete is limited to the numbers the range query picked, by reusing
            ' nquery as a subquery; otherwise it removes every row of the group that passes the
            ' filter.
            If qtype = "Partial" Then filter = filter & " and mobileno in(" & nquery & ")"
            com = New MySqlCommand("delete from contacts where " & filter, con)
            com.Parameters.AddWithValue("@grp", grp)
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
End Class
