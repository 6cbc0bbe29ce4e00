' Exports one group's mobile numbers to a text or Excel file, and for the export-and-delete path
' then removes the exported rows from the contacts table. The click handler checks that a group is
' chosen and builds the shared series filter `strsub`. It then either switches to the partial
' panel or asks for an output path in `str`, setting `filetype` and, for Excel, `ext`.
' `ExportDeleteNow` picks a writer from the checked radio button and that file type. Each writer
' reuses the form-level `com`, `dr`, `con`, `data`, `i`, `j` and `k`, so only one writer may run
' at a time.
Imports MySql.Data.MySqlClient
Imports System.IO
Partial Public Class frmContactSearch
    Inherits System.Windows.Forms.Form

#Region "BlockNo not in Category"
    ''' <summary>
    ''' Writes a "Mobile No" header line and then one number per line for contacts in the chosen
    ''' group that appear in blocknumbers but not in blocknoinfo. Creating the StreamWriter this way
    ''' overwrites any existing file at `str` rather than appending to it.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatText()
        Dim sw As StreamWriter = New StreamWriter(str)
        sw.WriteLine("Mobile No")
        ' An empty `strsub` means no series is checked, so the prefix filter is dropped and the
        ' whole group is exported. Otherwise `substring(mobileno,1,4)` compares the first four
        ' characters, so 9810123456 matches a '9810' entry.
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in " & _
                                            "(select mobileno from blocknumbers) and mobileno not in " & _
                                            "(select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in " & _
                                             "(select mobileno from blocknumbers) and mobileno not in " & _
                                             "(select mobileno from blocknoinfo)) ", con)
        End If
        ' The group name is trimmed and passed as a parameter. The series list is spliced into the
        ' SQL text because it is already escaped and quoted when it is built.
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        ' A timeout of 14400 seconds allows a single query to run for up to four hours on large
        ' groups.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read()
            data = dr.Item(0)
            sw.WriteLine(data)
        Loop
        dr.Close()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Same selection as the text writer, but the numbers are written into column A of a workbook
    ''' copied from the template beside the application.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatExcel()

        Dim oExcelApp As Microsoft.Office.Interop.Excel.Application
        Dim oBookLib As Microsoft.Office.Interop.Excel.Workbook
        Dim oWorksheet As Microsoft.Office.Interop.Excel.Worksheet


        oExcelApp = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim filePath As String
        ' Any extension other than "xlsx" uses the .xls template, so the copied file's format
        ' matches the name the user chose.
        If ext = "xlsx" Then
            filePath = AppPath & "\DummyFile.xlsx"
        Else
            filePath = AppPath & "\DummyFile.xls"
        End If
        Dim openfile As New System.IO.FileInfo(filePath)
        ' Passing True to CopyTo overwrites an existing file at `str`, and opening the copy leaves
        ' the template unchanged.
        openfile.CopyTo(str, True)

        oBookLib = oExcelApp.Workbooks.Open(str)
        oWorksheet = oBookLib.ActiveSheet

        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and (mobileno in " & _
                                            "(select mobileno from blocknumbers) and mobileno not in " & _
                                            "(select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in " & _
                                             "(select mobileno from blocknumbers) and mobileno not in " & _
                                             "(select mobileno from blocknoinfo)) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Data starts at row 2, so row 1 keeps whatever the template holds there.
        k = 2
        Do While dr.Read()
            j = 65 'ASCII value for A
            ' This loop runs exactly once per record. With `j` = 65, `Chr(j)` is "A", so the first
            ' record goes to A2, the next to A3, and so on.
            For i = 0 To 0
                data = dr.Item("mobileno")
                oWorksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        Loop
        dr.Close()
        ' The workbook is saved and closed before Excel quits. The references are then cleared so
        ' the COM objects can be released.
        oBookLib.Save()
        oBookLib.Close()
        oExcelApp.Quit()
        oWorksheet = Nothing
        oBookLib = Nothing
        oExcelApp = Nothing
    End Sub
#End Region

#Region "BlockNo not in Category with Category"
    ''' <summary>
    ''' Exports the reverse set: contacts in the group that are in blocknoinfo but not in
    ''' blocknumbers. The filtering and file handling are otherwise the same as the previous region.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatText()
        Dim sw As StreamWriter = New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & _
                                                ") and (mobileno not in " & _
                                            "(select mobileno from blocknumbers) and mobileno in " & _
                                            "(select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in " & _
                                             "(select mobileno from blocknumbers) and mobileno in " & _
                                             "(select mobileno from blocknoinfo))", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read()
            data = dr.Item(0)
            sw.WriteLine(data)
        Loop
        dr.Close()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Excel form of the reverse set, using the same template copy, column A from row 2, and
    ''' save-then-quit sequence.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatExcel()
        Dim oExcelApp As Microsoft.Office.Interop.Excel.Application
        Dim oBookLib As Microsoft.Office.Interop.Excel.Workbook
        Dim oWorksheet As Microsoft.Office.Interop.Excel.Worksheet


        oExcelApp = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim filePath As String
        If ext = "xlsx" Then
            filePath = AppPath & "\DummyFile.xlsx"
        Else
            filePath = AppPath & "\DummyFile.xls"
        End If
        Dim openfile As New System.IO.FileInfo(filePath)
        openfile.CopyTo(str, True)

        oBookLib = oExcelApp.Workbooks.Open(str)
        oWorksheet = oBookLib.ActiveSheet

        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & _
                                                ") and (mobileno not in " & _
                                            "(select mobileno from blocknumbers) and mobileno in " & _
                                            "(select mobileno from blocknoinfo))", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in " & _
                                             "(select mobileno from blocknumbers) and mobileno in " & _
                                             "(select mobileno from blocknoinfo))", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read()
            j = 65 'ASCII value for A
            For i = 0 To 0
                data = dr.Item("mobileno")
                oWorksheet.Range(Chr(j) & k).Value = data
                k = k + 1
                j = j + 1
            Next
        Loop
        dr.Close()
        oBookLib.Save()
        oBookLib.Close()
        oExcelApp.Quit()
        oWorksheet = Nothing
        oBookLib = Nothing
        oExcelApp = Nothing
    End Sub
#End Region

#Region "Partial Export and Delete"
    'This partial data only copy to output path and delete from db
    Private Sub cmdexportdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexportdelete.Click
        ' Without a group, the `@groupname` parameter would be empty and no useful rows would be
        ' selected or deleted, so the handler stops here.
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        ' Each checked series is escaped, quoted and comma-joined for the SQL IN list. For
        ' example, checking 9810 and 9811 gives '9810','9811'.
        strsub = ""
        For Each o In chklstseries.CheckedIndices
            If strsub = "" Then
                strsub = "'" & MySqlHelper.EscapeString(CStr(chklstseries.Items(o))) & "'"
            Else
                strsub = strsub & ",'" & MySqlHelper.EscapeString(CStr(chklstseries.Items(o))) & "'"
            End If
        Next
        ' In partial mode nothing is exported here. The handler only sets `ptype` to "Delete",
        ' swaps Panel1 for Panel3 and clears the from/to boxes.
        If rdopartial.Checked = True Then
            ptype = "Delete"
            ' A doubled ampersand shows as a single literal "&" in WinForms button text, so the
            ' button reads "Export & Delete".
            cmdexport1.Text = "Export && Delete"
            Panel3.Show()
            Panel1.Hide()
            txtfrom.Clear()
            txtto.Clear()
        Else
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                ' Cancelling the dialog leaves FileName empty, so nothing is exported or deleted.
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        ' The extension is the text after the last dot, lower-cased: "Report.XLSX"
                        ' gives "xlsx". A name with no dot gives LastIndexOf = -1, so the whole
                        ' name is compared and normally falls through to "Invalid File Type". Both
                        ' .txt and .csv use the same one-column text writer.
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            filetype = "Text"
                            ExportDeleteNow()
                            MsgBox("Export and Delete Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            filetype = "Excel"
                            ' `ext` is only set on the Excel path, where the writers use it to
                            ' choose the matching template.
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            ExportDeleteNow()
                            MsgBox("Export and Delete Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        ' Errors raised while writing or deleting are reported here with the full
                        ' exception text. Because the writers select and write before they delete,
                        ' a failure during writing never reaches the delete.
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ee As Exception
                MsgBox(ee.Message & vbCrLf & ee.Source & vbCrLf & ee.StackTrace, , "Error")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Dispatches on the first checked option button, testing them in this order, to a Text or
    ''' Excel writer. The Excel writer is used whenever `filetype` is not "Text". If no listed
    ''' button is checked, nothing happens, yet the caller still shows its completion message.
    ''' </summary>
    Private Sub ExportDeleteNow()
        If rdoall.Checked = True Then
            If filetype = "Text" Then
                WriteDeleteText()
            Else
                WriteDeleteExcel()
            End If

        ElseIf rdondnc.Checked = True Then
            If filetype = "Text" Then
                WriteNDNCDeleteText()
            Else
                WriteNDNCDeleteExcel()
            End If

        ElseIf rdononndnc.Checked = True Then
            If filetype = "Text" Then
                WritenonNDNCDeleteText()
            Else
                WritenonNDNCDeleteExcel()
            End If


        ElseIf rdondnccat.Checked = True Then
            If filetype = "Text" Then
                WriteNDNCCatDeleteText()
            Else
                WriteNDNCCatDeleteExcel()
            End If

        ElseIf rdoallowed.Checked = True Then
            If filetype = "Text" Then
                WriteVoiceDeleteText()
            Else
                WriteVoiceDeleteExcel()
            End If


        ElseIf rdoregister.Checked = True Then
            If filetype = "Text" Then
                WriteRegisterDeleteText()
            Else
                WriteRegisterDeleteExcel()
            End If


        ElseIf rdononregister.Checked = True Then
            If filetype = "Text" Then
                WriteNONRegisterDeleteText()
            Else
                WriteNONRegisterDeleteExcel()
            End If

        ElseIf rdoblocknonotcat.Checked = True Then
            If filetype = "Text" Then
                WriteBlockNoNotInCatDeleteText()
            Else
                WriteBlockNoNotInCatDeleteExcel()
            End If

        ElseIf rdononblocknowithcat.Checked = True Then
            If filetype = "Text" Then
                WriteNONBlockNoWithCatDeleteText()
            Else
                WriteNONBlockNoWithCatDeleteExcel()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Exports every number in the group, or only those with a checked series prefix, and then
    ''' deletes exactly the rows the select matched.
    ''' </summary>
    Private Sub WriteDeleteText()
        Dim sw As StreamWriter = New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read()
            data = dr.Item(0)
            sw.WriteLine(data)
        Loop
        dr.Close()
        sw.Close()

        ' The delete repeats the select's WHERE clause with the same trimmed group parameter, so
        ' the rows removed are the rows just written. It runs only after the file is closed, so
        ' the data is on disk before it leaves the database.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Excel form of the full-group export followed by delete. The numbers go into column A from
    ''' row 2 of a copy of the template.
    ''' </summary>
    Private Sub WriteDeleteExcel()
        Dim oExcelApp As Microsoft.Office.Interop.Excel.Application
        Dim oBookLib As Microsoft.Office.Interop.Excel.Workbook
        Dim oWorksheet As Microsoft.Office.Interop.Excel.Worksheet


        oExcelApp = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim filePath As String
        If ext = "xlsx" Then
            filePath = AppPath & "\DummyFile.xlsx"
        Else
            filePath = AppPath & "\DummyFile.xls"
        End If
        Dim openfile As New System.IO.FileInfo(filePath)
        openfile.CopyTo(str, True)

        oBookLib = oExcelApp.Workbooks.Open(str)
        oWorksheet = oBookLib.ActiveSheet

        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read()
            j = 65 'ASCII value for A
            For i = 0 To 0
                oWorksheet.Range(Chr(j) & k).Value = dr.Item("mobileno")
                j = j + 1
            Next
            ' Unlike the earlier Excel writers, the row counter advances after the inner loop.
            ' Because the loop runs once, each record still lands one row below the previous one.
            k = k + 1
        Loop
        dr.Close()
        oBookLib.Save()
        oBookLib.Close()
        oExcelApp.Quit()
        oWorksheet = Nothing
        oBookLib = Nothing
        oExcelApp = Nothing
        ' The delete runs only after the workbook has been saved and Excel has quit. An error
        ' while writing the sheet therefore leaves the contacts untouched.
        If strsub <> "" Then
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Exports the group's numbers that also appear in blocknumbers, optionally limited by series
    ''' prefix, then deletes those same rows.
    ''' </summary>
    Private Sub WriteNDNCDeleteText()
        Dim sw As StreamWriter = New StreamWriter(str)
        sw.WriteLine("Mobile No")
        If strsub <> "" Then
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read()
            data = dr.Item(0)
            sw.WriteLine(data)
        Loop
        dr.Close()
        sw.Close()
        If strsub <> "" Then
            ' Both the `IN (select mobileno from blocknumbers)` condition and the prefix filter
            ' must match the preceding select, so only the exported numbers are removed from
            ' contacts.
            com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        com.ExecuteNonQuery()

    End Sub
#End Region
End Class
