' Exports the mobile numbers of the group chosen in cmbgroup to a plain-text list or an Excel
' workbook, filtered by whether each number appears in the blocknumbers, blocknoinfo and
' allowvoicecall tables. Each filter has a Text writer and an Excel writer. They share the
' form-level fields str (output path), ext, strsub, com, dr, k, j and data, and every call
' overwrites them. When strsub holds a comma-separated list, a writer first passes its command to
' PrefixParams, so only numbers whose first four characters match a listed prefix are kept. Text
' writers stream rows straight to str, while Excel writers copy a blank workbook to str and fill
' column A from row 2.
Imports System.IO
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class frmContactSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the group's numbers that also appear in blocknumbers to a workbook at str, using the
    ''' template-copy and fill steps that every Excel writer below repeats.
    ''' </summary>
    Private Sub WriteNDNCExcel()
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim dum As String
        ' ext chooses the blank workbook so the saved file's format matches its extension; any
        ' value other than "xlsx" falls back to the .xls file.
        If ext = "xlsx" Then
            dum = AppPath & "\DummyFile.xlsx"
        Else
            dum = AppPath & "\DummyFile.xls"
        End If
        Dim fl As New FileInfo(dum)
        ' Overwrite is True, so an existing file at str is replaced, and a missing DummyFile makes
        ' CopyTo throw before any workbook is opened.
        fl.CopyTo(str, True)
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Open(str)
        ' Numbers go to whichever sheet was active when DummyFile was saved.
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
        If strsub <> "" Then
            ' The command is created with empty text so PrefixParams can attach its @prefix
            ' parameters before the SQL that names them is assigned.
            com = New MySqlCommand(String.Empty, con)
            ' MySQL substring is 1-based, so substring(mobileno,1,4) is the first four characters;
            ' for strsub "9198,9199" the clause becomes in (@prefix0,@prefix1).
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and mobileno in (select mobileno from blocknumbers) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
        End If
        ' Trim stops leading or trailing spaces in the combo box text from defeating the exact
        ' groupname match.
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        ' CommandTimeout is in seconds, so 14400 allows the query up to four hours.
        com.CommandTimeout = 14400

        ' dr is a shared field, and it is closed before the method returns because the MySQL
        ' connector allows only one open reader per connection.
        dr = com.ExecuteReader
        ' k is the sheet row, and starting at 2 leaves row 1 as DummyFile has it.
        k = 2
        While dr.Read
            ' The inner loop runs exactly once per record and j is reset to 65 each time, so every
            ' number lands in column A: the first record goes to A2, the third to A4, and only k
            ' advances.
            j = AscW("A")
            For i = 0 To 0
                data = dr("mobileno")
                ' Chr(j) & k builds an A1-style address, so j=65 and k=5 give "A5".
                worksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While

        dr.Close()
        ' Save writes back to str in the copied file's format, because the workbook was opened
        ' from that path.
        book.Save()
        book.Close()
        app.Quit()



        ' Dropping the references after Quit lets the runtime release the COM wrappers when it
        ' next collects.
        worksheet = Nothing
        book = Nothing
        app = Nothing
    End Sub

    ''' <summary>
    ''' Writes the group's numbers that are absent from blocknumbers to a text file at str, one per
    ''' line under a "Mobile No" header.
    ''' </summary>
    Private Sub WritenonNDNCText()
        ' A StreamWriter built from only a path replaces any existing file instead of appending to
        ' it.
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and mobileno not in (select mobileno from blocknumbers) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            ' dr(0) is mobileno, the only column selected.
            data = dr(0)
            sw.WriteLine(data)
        End While
        dr.Close()
        ' Buffered lines reach the file only when the writer is closed here.
        sw.Close()
    End Sub

    ''' <summary>
    ''' Excel counterpart of WritenonNDNCText, using the same not-in-blocknumbers filter and writing
    ''' to column A from row 2 of a fresh copy of DummyFile.
    ''' </summary>
    Private Sub WritenonNDNCExcel()
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim dum As String
        If ext = "xlsx" Then
            dum = AppPath & "\DummyFile.xlsx"
        Else
            dum = AppPath & "\DummyFile.xls"
        End If
        Dim fl As New FileInfo(dum)
        fl.CopyTo(str, True)
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Open(str)
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and mobileno not in (select mobileno from blocknumbers) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400

        dr = com.ExecuteReader
        k = 2
        While dr.Read
            j = AscW("A")
            For i = 0 To 0
                data = dr("mobileno")
                worksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While

        dr.Close()
        book.Save()
        book.Close()
        app.Quit()



        worksheet = Nothing
        book = Nothing
        app = Nothing
    End Sub

    ''' <summary>
    ''' Text export of the group's numbers listed in blocknoinfo instead of blocknumbers.
    ''' </summary>
    Private Sub WriteNDNCCatText()
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            ' Prefix handling matches the other writers; only the table tested differs.
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and mobileno in (select mobileno from blocknoinfo)"
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            data = dr(0)
            sw.WriteLine(data)
        End While
        dr.Close()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Excel export of the blocknoinfo matches, filled the same way as WriteNDNCExcel.
    ''' </summary>
    Private Sub WriteNDNCCatExcel()
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim dum As String
        If ext = "xlsx" Then
            dum = AppPath & "\DummyFile.xlsx"
        Else
            dum = AppPath & "\DummyFile.xls"
        End If
        Dim fl As New FileInfo(dum)
        fl.CopyTo(str, True)
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Open(str)
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and mobileno in (select mobileno from blocknoinfo)"
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo)", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400

        dr = com.ExecuteReader
        k = 2
        While dr.Read
            j = AscW("A")
            For i = 0 To 0
                data = dr("mobileno")
                worksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While

        dr.Close()
        book.Save()
        book.Close()
        app.Quit()



        worksheet = Nothing
        book = Nothing
        app = Nothing
    End Sub

    ''' <summary>
    ''' Text export of the group's numbers present in allowvoicecall.
    ''' </summary>
    Private Sub WriteVoiceText()
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and mobileno in (select mobileno from allowvoicecall) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            data = dr(0)
            sw.WriteLine(data)
        End While
        dr.Close()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Excel export of the allowvoicecall matches.
    ''' </summary>
    Private Sub WriteVoiceExcel()
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim dum As String
        If ext = "xlsx" Then
            dum = AppPath & "\DummyFile.xlsx"
        Else
            dum = AppPath & "\DummyFile.xls"
        End If
        Dim fl As New FileInfo(dum)
        fl.CopyTo(str, True)
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Open(str)
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and mobileno in (select mobileno from allowvoicecall) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from allowvoicecall) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400

        dr = com.ExecuteReader
        k = 2
        While dr.Read
            j = AscW("A")
            For i = 0 To 0
                data = dr("mobileno")
                worksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While

        dr.Close()
        book.Save()
        book.Close()
        app.Quit()

        worksheet = Nothing
        book = Nothing
        app = Nothing
    End Sub

    ''' <summary>
    ''' Text export of numbers found in at least one of blocknumbers, blocknoinfo or allowvoicecall;
    ''' a number listed in several tables is still written once for each matching contacts row.
    ''' </summary>
    Private Sub WriteRegisterText()
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            ' The parentheses around the three ORed tests keep the groupname and prefix conditions
            ' applying to all of them; without them AND would bind tighter, and the later tests
            ' would ignore the group.
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            data = dr(0)
            sw.WriteLine(data)
        End While
        dr.Close()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Excel version of WriteRegisterText, with the same three-table OR filter.
    ''' </summary>
    Private Sub WriteRegisterExcel()
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim dum As String
        If ext = "xlsx" Then
            dum = AppPath & "\DummyFile.xlsx"
        Else
            dum = AppPath & "\DummyFile.xls"
        End If
        Dim fl As New FileInfo(dum)
        fl.CopyTo(str, True)
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Open(str)
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400

        dr = com.ExecuteReader
        k = 2
        While dr.Read
            j = AscW("A")
            For i = 0 To 0
                data = dr("mobileno")
                worksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While

        dr.Close()
        book.Save()
        book.Close()
        app.Quit()

        worksheet = Nothing
        book = Nothing
        app = Nothing
    End Sub

    ''' <summary>
    ''' Text export of numbers found in none of the three tables.
    ''' </summary>
    Private Sub WriteNONRegisterText()
        Dim sw As New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            ' Three NOT IN tests joined by AND keep a number only when every table lacks it.
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            data = dr(0)
            sw.WriteLine(data)
        End While
        dr.Close()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Excel version of WriteNONRegisterText.
    ''' </summary>
    Private Sub WriteNONRegisterExcel()
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim dum As String
        If ext = "xlsx" Then
            dum = AppPath & "\DummyFile.xlsx"
        Else
            dum = AppPath & "\DummyFile.xls"
        End If
        Dim fl As New FileInfo(dum)
        fl.CopyTo(str, True)
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Open(str)
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
        If strsub <> "" Then
            com = New MySqlCommand(String.Empty, con)
            com.CommandText = "select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & PrefixParams(com) & ") and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) "
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400

        dr = com.ExecuteReader
        k = 2
        While dr.Read
            j = AscW("A")
            For i = 0 To 0
                data = dr("mobileno")
                worksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        End While

        dr.Close()
        book.Save()
        book.Close()
        app.Quit()

        worksheet = Nothing
        book = Nothing
        app = Nothing
    End Sub

    Private Function PrefixParams(ByVal cmd As MySqlCommand) As String
        Dim parts() As String = strsub.Split(","c)
        ' Split always returns at least one element, so names has at least one slot and the IN
        ' list is never empty.
        Dim names(parts.Length - 1) As String
        For n As Integer = 0 To parts.Length - 1
            names(n) = "@prefix" & n
            ' The quotes are stripped because bound parameters supply their own quoting, and a
            ' quoted value would never match a four-character prefix.
            cmd.Parameters.AddWithValue(names(n), parts(n).Trim().Trim("'"c).Trim())
        Next
        Return String.Join(",", names)
    End Function
End Class
