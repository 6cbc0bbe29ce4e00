' Exports the mobile numbers of one contact group to an Excel workbook or a text file, and can
' then delete those contacts. Every routine reads the same form-level state: str is the output
' path, ext picks the workbook template, qtype "Partial" selects a numbered slice of the ordered
' result while any other value takes every match, strsub holds an optional prefix list, and
' cmdtype "Delete" adds the removal step. Each routine builds a select on con, streams it through
' dr into the file, closes the reader and the output, and only then runs the matching delete. So
' the delete never starts until the export has finished. The routines differ only in which
' membership tables decide whether a number qualifies.
Imports MySql.Data.MySqlClient

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.IO


Partial Public Class frmContactSearch1
    Inherits System.Windows.Forms.Form

#Region "Excel Based Voice"
    ''' <summary>
    ''' Voice export keeps only numbers listed in allowvoicecall. The workbook is made by copying a
    ''' template from AppPath to str, so any file already at str is overwritten before Excel opens
    ''' it.
    ''' </summary>
    Private Sub WriteVoiceExcel()
        Dim xlApp As Excel.Application
        Dim xlWrkBook As Excel.Workbook
        Dim xlWrkSheet As Excel.Worksheet
        xlApp = New Excel.ApplicationClass
        Dim DummyFile As String
        ' Only the exact lowercase value "xlsx" picks the .xlsx template. Any other ext, including
        ' an empty one, falls back to the .xls template.
        If ext = "xlsx" Then
            DummyFile = AppPath & "\DummyFile.xlsx"
        Else
            DummyFile = AppPath & "\DummyFile.xls"
        End If

        Dim f As New System.IO.FileInfo(DummyFile)
        f.CopyTo(str, True)
        xlWrkBook = xlApp.Workbooks.Open(str)

        xlWrkSheet = xlWrkBook.ActiveSheet
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' row_number numbers the matches by ascending mobileno, so a slice can be cut out
                ' by position, and nquery filters on the alias a. The prefix list is spliced
                ' verbatim into the IN clause, so strsub must already be a valid SQL value list
                ' compared against the first four characters of each number.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and substring(mobileno,1,4) in (" & strsub & ")  and mobileno in (select mobileno from allowvoicecall)"

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and mobileno in (select mobileno from allowvoicecall)"
            End If

            ' Val turns the From and To boxes into numbers, and both bounds are inclusive. For
            ' example, From 101 and To 200 keeps the 101st to 200th numbers in mobileno order.
            ' Text that is not numeric reads as 0, and a range of 0 to 0 returns no rows because
            ' row_number starts at 1. nquery is kept so the delete step can reuse the same slice.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and mobileno in (select mobileno from allowvoicecall) ", con)
            End If
        End If
        ' The single @grp parameter also fills the @grp nested inside nquery. Partial mode binds
        ' the combo text as typed, while full mode trims surrounding spaces, so a padded group
        ' name can match in one mode and not in the other.
        If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))

        ' 14400 seconds gives the command up to four hours before it times out.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Writing starts on row 2, which leaves row 1 of the copied template as it was.
        k = 2

        Do While dr.Read
            ' j is reset to 65, the code for A, on every record, and the inner loop runs once. So
            ' every number lands in column A, and only k advances, by one row per record.
            j = 65
            For i = 0 To 0
                data = dr.Item("mobileno")
                xlWrkSheet.Range(Chr(j) & k).Value = data

                k = k + 1
                j = j + 1

            Next i

        Loop

        ' The reader must be closed before another command runs on con, because a MySQL connection
        ' allows only one open reader at a time. The delete below depends on this.
        dr.Close()

        ' Saving before Quit writes the numbers into the copy at str. The template at AppPath is
        ' only read.
        xlWrkBook.Save()
        xlWrkBook.Close()
        xlApp.Quit()
        xlWrkSheet = Nothing
        xlWrkBook = Nothing
        xlApp = Nothing
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' In partial mode the delete nests nquery, so the row numbers are computed
                    ' again and the same From–To slice that was exported is removed. The prefix
                    ' and allowvoicecall filters are repeated alongside it.
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and mobileno in (select mobileno from allowvoicecall) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and mobileno in(" & nquery & ") and mobileno in (select mobileno from allowvoicecall)", con)
                End If
            Else
                If strsub <> "" Then
                    ' Full mode deletes every contact in the group that matches the export filter,
                    ' rather than a stored list of the rows that were written.
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from allowvoicecall) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and mobileno in (select mobileno from allowvoicecall) ", con)
                End If
            End If
            ' com has been replaced by a new command, so @grp must be bound again, with the same
            ' trimming rule as the export used.
            If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))
            com.CommandTimeout = 14400

            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub
#End Region

#Region "Text Based"

    ''' <summary>
    ''' Register text export keeps numbers found in any of blocknumbers, blocknoinfo or
    ''' allowvoicecall. It writes one number per line under a "Mobile No" header, and the
    ''' StreamWriter creates or overwrites str.
    ''' </summary>
    Private Sub WriteRegisterText()
        Dim FILE_NAME As String = str
        Dim objWriter As New System.IO.StreamWriter(FILE_NAME)
        objWriter.WriteLine("Mobile No")
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' The three membership tests are joined with OR, so appearing in a single table is
                ' enough to qualify.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and substring(mobileno,1,4) in (" & strsub & ")  and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall))"

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall))"
            End If

            ' Uses the same inclusive From–To slicing as the voice export, applied over the
            ' register filter.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
            End If
        End If
        If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))

        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            ' The select returns only mobileno, so column 0 is that value.
            data = dr.Item(0)
            objWriter.WriteLine(data)

        Loop

        dr.Close()
        ' Closing the writer flushes buffered lines to disk. Because this happens before the
        ' delete, the file is complete even if the delete throws.
        objWriter.Close()
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' Reuses nquery, so the rows removed are the same numbered slice that was
                    ' written to the file.
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall))", con)
                End If
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
                End If
            End If
            If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))

            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If


    End Sub

#End Region

#Region "Excel Based"

    ''' <summary>
    ''' Register Excel export uses the same filter as the register text export. It writes the
    ''' numbers down column A of a copy of the workbook template, with the layout the voice export
    ''' uses.
    ''' </summary>
    Private Sub WriteRegisterExcel()
        Dim xlApp As Excel.Application
        Dim xlWrkBook As Excel.Workbook
        Dim xlWrkSheet As Excel.Worksheet
        xlApp = New Excel.ApplicationClass
        Dim DummyFile As String
        If ext = "xlsx" Then
            DummyFile = AppPath & "\DummyFile.xlsx"
        Else
            DummyFile = AppPath & "\DummyFile.xls"
        End If

        Dim f As New System.IO.FileInfo(DummyFile)
        ' Passing True to CopyTo lets it overwrite any existing file at str instead of throwing.
        f.CopyTo(str, True)
        xlWrkBook = xlApp.Workbooks.Open(str)

        xlWrkSheet = xlWrkBook.ActiveSheet
        If qtype = "Partial" Then
            If strsub <> "" Then
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and substring(mobileno,1,4) in (" & strsub & ")  and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall))"

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall))"
            End If

            ' The slice bounds come from the same From and To boxes and are read again here, so
            ' they must not change between export and delete within one call.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)

            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
            End If
        End If
        If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))

        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2

        Do While dr.Read
            j = 65
            For i = 0 To 0
                data = dr.Item("mobileno")
                ' Chr(j) & k builds the cell address, for example A2 for the first record and A3
                ' for the second.
                xlWrkSheet.Range(Chr(j) & k).Value = data

                k = k + 1
                j = j + 1

            Next i

        Loop

        dr.Close()

        ' The workbook is saved and Excel is shut down before the delete runs, so the spreadsheet
        ' already holds every exported number.
        xlWrkBook.Save()
        xlWrkBook.Close()
        xlApp.Quit()
        xlWrkSheet = Nothing
        xlWrkBook = Nothing
        xlApp = Nothing
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' As in the other partial deletes, nested nquery restricts removal to the
                    ' exported From–To slice within the register filter.
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and mobileno in(" & nquery & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall))", con)
                End If
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
                End If
            End If
            If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))

            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If

    End Sub

#End Region

#Region "NON Register Text Based"

    ''' <summary>
    ''' Non-register text export keeps numbers absent from all three membership tables. Within the
    ''' group, this is the exact complement of the register filter.
    ''' </summary>
    Private Sub WriteNONRegisterText()
        Dim FILE_NAME As String = str
        Dim objWriter As New System.IO.StreamWriter(FILE_NAME)
        objWriter.WriteLine("Mobile No")
        If qtype = "Partial" Then
            If strsub <> "" Then
                ' The three tests are NOT IN joined with AND. Under SQL rules, a NULL mobileno in
                ' any of those tables makes NOT IN unknown for every row, so nothing would be
                ' selected.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and substring(mobileno,1,4) in (" & strsub & ")  and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall))"

            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@grp and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall))"
            End If

            ' The slice is numbered over the non-register matches only, so position 1 is the
            ' lowest such number, not the lowest in the group.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
        Else
            If strsub <> "" Then
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@grp and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
            End If
        End If
        If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))

        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr.Item(0)
            objWriter.WriteLine(data)

        Loop

        dr.Close()
        objWriter.Close()
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' The delete repeats the NOT IN filter and nests nquery, so only the
                    ' non-register numbers in the exported slice are removed.
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and mobileno in(" & nquery & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
                End If
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@grp and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)

                Else
                    com = New MySqlCommand("delete from contacts where groupname=@grp and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
                End If
            End If
            If qtype = "Partial" Then com.Parameters.AddWithValue("@grp", cmbgroup.Text) Else com.Parameters.AddWithValue("@grp", Trim(cmbgroup.Text))

            com.CommandTimeout = 14400
            ' The row count returned by ExecuteNonQuery is discarded, so the message reports
            ' completion without saying how many contacts were removed.
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export & Delete")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If


    End Sub

#End Region

End Class
