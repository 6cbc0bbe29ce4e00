' Form that exports the mobile numbers of one contact group to a text, CSV or Excel file,
' optionally limited to numbers whose first four characters match the checked series. On load it
' hides Panel1 and fills both group lists. The export button checks that a group is chosen and
' builds a quoted prefix list in strsub. It then either switches to a from/to range panel for a
' partial export, or asks for a file name and sets filetype and ext from the extension. ExportNow
' then picks a writer from the checked radio button, and each writer reads through the shared com,
' dr and con objects and writes to the path in str.
Partial Public Class frmContactSearch
    Inherits System.Windows.Forms.Form

    Private WithEvents Label2 As System.Windows.Forms.Label
    Public Sub FillGroup()
        ' Both lists are cleared first so that calling this again does not add each group twice;
        ' one query fills both lists with the same names in group-name order.
        cmbgroup.Items.Clear()
        cmbtogroup.Items.Clear()
        com = New MySql.Data.MySqlClient.MySqlCommand("select * from groupmaster order by groupname", con)
        dr = com.ExecuteReader
        While dr.Read = True
            cmbgroup.Items.Add(dr.Item("groupname"))
            cmbtogroup.Items.Add(dr.Item("groupname"))
        End While
        ' The reader is closed here because com and dr are shared by other methods on the same
        ' connection, and MySQL allows only one open reader per connection.
        dr.Close()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub frmContactSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel1.Hide()
        FillGroup()
    End Sub

    Private Sub cmdexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", , "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        ' strsub is rebuilt on every click. For example, checked items 9876 and 9988 give
        ' '9876','9988'. If nothing is checked it stays empty, and the writers then skip the
        ' prefix filter.
        strsub = ""
        For Each o In chklstseries.CheckedIndices
            If strsub = "" Then
                strsub = "'" & chklstseries.Items(o) & "'"
            Else
                strsub = strsub & ",'" & chklstseries.Items(o) & "'"
            End If
        Next
        ' A partial export stops here without a file dialog. It sets ptype to "Export", shows
        ' Panel3 and clears the from/to boxes. strsub keeps the value built above.
        If rdopartial.Checked = True Then
            ptype = "Export"
            cmdexport1.Text = "Export"
            Panel3.Show()
            Panel1.Hide()
            txtfrom.Clear()
            txtto.Clear()
            Exit Sub
        End If

        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            ' The dialog result is not checked. Cancelling leaves FileName as the empty string set
            ' just above, and the str <> "" test then exits.
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            If str <> "" Then
                Try
                    ' The extension is taken from after the last dot and lowercased, so "list.CSV"
                    ' gives "csv" and takes the Text path. A name with no dot gives LastIndexOf
                    ' -1, so the whole name is compared and the file is rejected as an invalid
                    ' type.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        filetype = "Text"
                        ExportNow()
                        MsgBox("Export Complete", , "Export")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        filetype = "Excel"
                        ' ext is only set on the Excel path; WriteExcel uses it to choose which
                        ' template file to copy.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        ExportNow()
                        MsgBox("Export Complete", , "Export")
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString & vbNewLine & ex.Message)
                End Try

            Else
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace, , "Error")
        End Try

    End Sub
    ''' <summary>
    ''' If no radio button is checked, no branch runs and nothing is written, but the caller still
    ''' shows "Export Complete".
    ''' </summary>
    Private Sub ExportNow()
        If rdoall.Checked = True Then
            If filetype = "Text" Then
                WriteText()
            Else
                WriteExcel()
            End If
        ElseIf rdondnc.Checked = True Then
            If filetype = "Text" Then
                WriteNDNCText()
            Else
                WriteNDNCExcel()
            End If
        ElseIf rdononndnc.Checked = True Then
            If filetype = "Text" Then
                WritenonNDNCText()
            Else
                WritenonNDNCExcel()
            End If
        ElseIf rdondnccat.Checked = True Then
            If filetype = "Text" Then
                WriteNDNCCatText()
            Else
                WriteNDNCCatExcel()
            End If
        ElseIf rdoallowed.Checked = True Then
            If filetype = "Text" Then
                WriteVoiceText()
            Else
                WriteVoiceExcel()
            End If
        ElseIf rdoregister.Checked = True Then
            If filetype = "Text" Then
                WriteRegisterText()
            Else
                WriteRegisterExcel()
            End If
        ElseIf rdononregister.Checked = True Then
            If filetype = "Text" Then
                WriteNONRegisterText()
            Else
                WriteNONRegisterExcel()
            End If
        ElseIf rdoblocknonotcat.Checked = True Then
            If filetype = "Text" Then
                WriteBlockNoNotInCatText()
            Else
                WriteBlockNoNotInCatExcel()
            End If
        ElseIf rdononblocknowithcat.Checked = True Then
            If filetype = "Text" Then
                WriteNONBlockNoWithCatText()
            Else
                WriteNONBlockNoWithCatExcel()
            End If
        End If
    End Sub
    Private Sub WriteText()
        ' The StreamWriter overwrites any existing file. It writes a header line followed by one
        ' number per line, and CSV files get the same content as text files.
        Dim ts As New System.IO.StreamWriter(str)
        ts.WriteLine("Mobile No")
        If strsub <> "" Then
            ' The prefix filter compares the first four characters of mobileno with the quoted
            ' list in strsub. The group name is trimmed and passed as a parameter.
            com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
        Else
            com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        ' The timeout of 14400 seconds is four hours, allowing for very large groups.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read = True
            data = dr.Item(0)
            ts.WriteLine(data)
        End While
        dr.Close()
        ts.Close()
    End Sub
    Private Sub WriteExcel()
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim oBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheets As Microsoft.Office.Interop.Excel.Worksheet
        Dim p As String
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        ' The template is chosen by ext and copied over the chosen path, overwriting it, so that
        ' Excel opens a file whose format matches the extension.
        If ext = "xlsx" Then
            p = AppPath & "\DummyFile.xlsx"
        Else
            p = AppPath & "\DummyFile.xls"
        End If
        Dim fl As New System.IO.FileInfo(p)
        fl.CopyTo(str, True)
        oBooks = oExcel.Workbooks.Open(str)
        oSheets = oBooks.ActiveSheet
        If strsub <> "" Then
            com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
        Else
            com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Rows start at 2, so row 1 is left untouched. y = 65 is Chr "A", and the inner loop runs
        ' once, so every number goes into column A. The third record, for example, lands in A4.
        x = 2
        While dr.Read = True
            y = 65
            For z = 0 To 0
                oSheets.Range(Chr(y) & x).Value = dr.Item("mobileno")
                y = y + 1
            Next
            x = x + 1
        End While
        dr.Close()
        ' Save writes back to the copied file. Excel is then quit and the references are released
        ' so the Excel process can exit.
        oBooks.Save()
        oBooks.Close()
        oExcel.Quit()
        oSheets = Nothing
        oBooks = Nothing
        oExcel = Nothing
    End Sub
    Private Sub WriteNDNCText()
        Dim ts As New System.IO.StreamWriter(str)
        ts.WriteLine("Mobile No")
        If strsub <> "" Then
            ' This variant keeps only numbers that also appear in the blocknumbers table;
            ' otherwise it matches WriteText.
            com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in (select mobileno from blocknumbers) ", con)
        Else
            com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
        End If
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read = True
            data = dr.Item(0)
            ts.WriteLine(data)
        End While
        dr.Close()
        ts.Close()
    End Sub
End Class
