' Manages one contact group picked from a combo box. It counts the group's rows, classifies its
' numbers against the blocknumbers, blocknoinfo and allowvoicecall tables, and exports chosen
' subsets to a text, CSV or Excel file, optionally deleting them afterwards. Each export button
' checks the group, asks for a path through SaveFileDialog1, stores it in str and the lowercase
' extension in ext, then calls a writer whose query uses the same condition as the delete that may
' follow. The writers and handlers share the class fields str, ext, data, i, j and k and the
' command and reader objects com, com1, com2, dr, dr1 and dr2, so a writer may run only after str,
' and for Excel also ext, has been set. Partial exports build a row-numbered query in nquery and
' let ptype decide whether WriteTextPartial also deletes.
Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports MySql.Data.MySqlClient.MySqlException
''' <summary>
''' Form whose buttons each act on the group named in cmbgroup. For the full-set export buttons,
''' rdoexport and rdoexportdelete choose between export only and export followed by delete. The
''' partial-range buttons record that choice in ptype instead.
''' </summary>
Public Class frmCheckGroup
    ''' <summary>
    ''' Row count from the latest count query. cmdexport1_Click uses it as the upper bound for the
    ''' To row.
    ''' </summary>
    Dim reccount As Integer
    ''' <summary>
    ''' query holds the row-numbered select, and nquery wraps it with the From and To bounds for
    ''' WriteTextPartial to run and reuse inside its delete. ptype is "Export" or "Delete", set by
    ''' the partial buttons.
    ''' </summary>
    Dim query, tquery, nquery, ptype As String
    ''' <summary>
    ''' Full path chosen in SaveFileDialog1. Every writer creates or overwrites the file at this
    ''' path, so it must be assigned before the writer is called.
    ''' </summary>
    Dim str As String
    ''' <summary>
    ''' Holds the current mobile number while a writer copies rows out. It is also the loop variable
    ''' of the For Each in cmdverify_Click.
    ''' </summary>
    Dim data As String

    ''' <summary>
    ''' Lowercase extension of str, assigned only on the Excel branches. The Excel writers copy the
    ''' .xlsx template when it equals "xlsx" and the .xls template for anything else.
    ''' </summary>
    Dim ext As String
    ''' <summary>
    ''' Counters shared by all Excel writers: k is the sheet row, j the character code of the column
    ''' letter and i the index of the single-pass inner loop.
    ''' </summary>
    Dim i, j, k As Integer

    ''' <summary>
    ''' Refills cmbgroup with every groupname from groupmaster in alphabetical order. The list is
    ''' cleared first, so a second call does not add each name twice.
    ''' </summary>
    Sub FillGroup()
        cmbgroup.Items.Clear()
        com = New MySql.Data.MySqlClient.MySqlCommand("select * from groupmaster order by groupname", con)
        dr = com.ExecuteReader
        Do While dr.Read
            cmbgroup.Items.Add(dr("groupname"))
        Loop
        ' The reader must be closed before any later command can run on con.
        dr.Close()
    End Sub

    ''' <summary>
    ''' Shows how many contacts rows carry the selected group name. The server does the counting, so
    ''' no rows are read into the form.
    ''' </summary>
    Private Sub cmdcount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcount.Click
        ' An empty selection stops the handler here, because an empty name would match only rows
        ' whose groupname is empty.
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        com = New MySql.Data.MySqlClient.MySqlCommand("select count(*) as rcount from contacts where groupname=@groupname ", con)
        com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        ' CommandTimeout is in seconds, so 14400 allows four hours for the statement. Every
        ' command in this form uses the same limit.
        com.CommandTimeout = 14400
        ' ExecuteScalar returns count(*) as a 64-bit value, which is narrowed into the Integer
        ' field reccount.
        reccount = com.ExecuteScalar
        MsgBox(reccount & " Records", MsgBoxStyle.OkOnly, "Count")
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides the partial-range panel until a partial button opens it, then loads the group list.
    ''' </summary>
    Private Sub frmCheckGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel1.Hide()
        FillGroup()
    End Sub

    ''' <summary>
    ''' Exports every contacts row of the selected group. In export-and-delete mode it also removes
    ''' those rows once the file is written. If neither radio button is checked, nothing happens
    ''' after the group check.
    ''' </summary>
    Private Sub cmdexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If

        If rdoexport.Checked = True Then
            Try
                ' The dialog opens on the desktop with an empty file name each time, so an earlier
                ' choice is not offered again.
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                ' One filter entry covers all four extensions, so the dialog itself does not pick
                ' a format. The extension in the chosen name decides which writer runs.
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                ' The dialog's return value is not read. A cancelled dialog leaves FileName empty,
                ' and the check below treats that as no file.
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        ' The extension is the text after the last dot, lowercased. For example,
                        ' "list.CSV" gives "csv" and goes to the text writer. A path with no dot
                        ' is compared whole and falls through to Invalid File Type.
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ' ext is set before the call because WriteExcel reads it to choose its
                            ' template.
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        ' An exception thrown inside a writer ends up here, and the Export
                        ' Complete message is skipped.
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            ' A Yes here only lets the export start. The delete still depends on the file being
            ' written first.
            btnresult = MessageBox.Show("Really  want to Delete All Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    ' The file choice comes after the confirmation, so answering No never shows
                    ' the dialog.
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                ' Only a written export goes on to the delete below. An invalid
                                ' type, a cancelled dialog or a failed write leaves before it.
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        ' A cancelled dialog returns here with the group's rows untouched.
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' The delete binds the trimmed group name, while WriteText binds cmbgroup.Text as
                ' typed. The two match the same rows only when the name has no leading or trailing
                ' spaces.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname ", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                ' The delete sits outside both Try blocks, so an error from it leaves the handler
                ' without showing any of its messages.
                MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export and Delete")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes a "Mobile No" header and then the first column of every contacts row of the selected
    ''' group, one value per line, to the file at str. StreamWriter creates the file or overwrites
    ''' it. The same layout serves .txt and .csv, since each line holds a single value.
    ''' </summary>
    Private Sub WriteText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select * from contacts where groupname=@groupname ", con)
        com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            ' dr(0) is the first column of select *, taken by position rather than by the mobileno
            ' name that WriteExcel uses.
            data = dr(0)
            fs.WriteLine(data)
        Loop

        ' The reader is closed before the file, which frees the connection for the delete that may
        ' follow in the caller.
        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Builds the Excel file in five steps: copy a template workbook from AppPath over the chosen
    ''' path, open that copy in a new Excel instance, write each mobileno into column A from row 2
    ''' down, save, then close and quit Excel. Workbook.Save keeps the format of the opened file, so
    ''' copying the matching template is what gives the output the format of its .xls or .xlsx
    ''' extension.
    ''' </summary>
    Private Sub WriteExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        ' With overwrite set to True, CopyTo replaces any file already at str, so that file's old
        ' contents are gone before Excel opens the copy.
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        ' Values go to whichever sheet is active in the template.
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select * from contacts where groupname=@groupname ", con)
        com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        ' Data starts at row 2, so row 1 keeps whatever the template holds.
        k = 2
        Do While dr.Read
            ' 65 is the character code of "A", so Chr(j) + k.ToString gives cell names such as A2
            ' and A3.
            j = 65
            ' The range 0 To 0 runs the body once per record, so only column A is written. For
            ' three records the cells are A2, A3 and A4.
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = dr("mobileno")
                j = j + 1
            Next
            k = k + 1
        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        ' Quit ends the Excel instance created at the top. The three assignments after it clear
        ' the local references to its workbook objects.
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Reads the selected group's numbers into a list, then checks each one against blocknumbers,
    ''' blocknoinfo and allowvoicecall, and shows all totals in one message box. Each number costs
    ''' two or three round trips to the server, so the run time grows with the size of the group.
    ''' </summary>
    Private Sub cmdverify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdverify.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        ' Integer locals start at zero in Visual Basic, so the resets below only restate the
        ' starting value.
        Dim totalno, excludenos, includenos, blocknos, nonblocknos, allowcalls, registered, nonregistered As Integer
        ' Numbers found both in blocknumbers and in allowvoicecall, counted once as registered.
        Dim both As Integer
        totalno = 0
        excludenos = 0
        blocknos = 0
        includenos = 0
        com = New MySql.Data.MySqlClient.MySqlCommand("select * from contacts where groupname=@groupname ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Dim numbers As New List(Of String)
        Do While dr.Read = True
            ' A number that occurs twice in the group is added twice here and counted twice in
            ' every total.
            numbers.Add(dr(0))
        Loop
        ' The group's reader is closed before the lookups, because the connection holds one open
        ' reader at a time.
        dr.Close()
        ' For Each reuses the class field data as its loop variable, so after the loop the field
        ' holds the last number checked.
        For Each data In numbers
            totalno = totalno + 1
            Dim blocked As Boolean = False
            ' Only whether a matching row exists matters. The whole row is fetched but none of its
            ' columns is read.
            com1 = New MySql.Data.MySqlClient.MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
            com1.Parameters.AddWithValue("@mobileno", data)
            dr1 = com1.ExecuteReader
            If dr1.Read = True Then
                dr1.Close()
                blocked = True
                excludenos = excludenos + 1
                ' blocknoinfo is checked only for numbers already found in blocknumbers. A number
                ' present only in blocknoinfo therefore adds to no total except totalno.
                com2 = New MySql.Data.MySqlClient.MySqlCommand("select * from blocknoinfo where mobileno=@mobileno ", con)
                com2.Parameters.AddWithValue("@mobileno", data)
                dr2 = com2.ExecuteReader
                If dr2.Read = True Then
                    includenos = includenos + 1
                End If
                dr2.Close()
            End If
            dr1.Close()

            ' The allowvoicecall lookup runs for every number, whether or not it was in
            ' blocknumbers. A number in both tables adds to excludenos, to blocknos and to both.
            com2 = New MySql.Data.MySqlClient.MySqlCommand("select * from allowvoicecall where mobileno=@mobileno ", con)
            com2.Parameters.AddWithValue("@mobileno", data)
            dr2 = com2.ExecuteReader
            If dr2.Read = True Then
                blocknos = blocknos + 1
                If blocked Then both = both + 1
            End If
            dr2.Close()
        Next
        ' Worked example: 10 numbers, 4 of them in blocknumbers with 1 of those also in
        ' blocknoinfo, and 3 in allowvoicecall with 1 of those also in blocknumbers. That gives
        ' excludenos 4, includenos 1, blocknos 3 and both 1, so nonblocknos, the blocked numbers
        ' without a blocknoinfo row, is 3.
        nonblocknos = excludenos - includenos
        ' nonregistered counts the numbers absent from blocknumbers, whatever allowvoicecall
        ' holds. In the example it is 10 - 4 = 6.
        nonregistered = totalno - excludenos
        ' This value appears in the message as "Non Registered". A number in both blocknumbers and
        ' allowvoicecall is subtracted once.
        registered = totalno - (excludenos + blocknos - both)
        ' This value appears in the message as "Registered": the numbers in blocknumbers or in
        ' allowvoicecall, each counted once.
        allowcalls = excludenos + blocknos - both
        ' Continuing the example, allowcalls is 4 + 3 - 1 = 6 and registered is 10 - 6 = 4. The
        ' labels differ from the variable names: nonblocknos is shown as Block Numbers,
        ' nonregistered as Non Block Numbers, and blocknos as Allow Voice Calls.
        MsgBox(totalno & " Total Contacts" & vbCrLf & nonblocknos & " Block Numbers" & vbCrLf & includenos & " Block Numbers with Category" & vbCrLf & nonregistered & " Non Block Numbers" & vbCrLf & blocknos & " Allow Voice Calls" & vbCrLf & vbCrLf & allowcalls & " Registered" & vbCrLf & registered & " Non Registered", MsgBoxStyle.OkOnly, "Information")
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, deletes every row of the selected group whose mobileno appears in
    ''' blocknumbers. No file is written first.
    ''' </summary>
    Private Sub cmddeletendnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddeletendnc.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If

        Dim btnresult As String

        btnresult = MessageBox.Show("Really  want to Delete NDNC Clients?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' MessageBox.Show returns a DialogResult, held here in a String. The comparison works
        ' because Yes carries the same numeric value as vbYes.
        If btnresult = vbYes Then
            ' The subquery reads the whole blocknumbers table, so only the selected group loses
            ' rows, but a number listed anywhere in that table matches.
            com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("NDNC Records Deleted Successfully", MsgBoxStyle.OkOnly, "Delete")
        End If
    End Sub

    ''' <summary>
    ''' Uses the same dialog and branching as cmdexport_Click, limited to group rows whose mobileno
    ''' is in blocknumbers. The delete in the second branch uses that same condition.
    ''' </summary>
    Private Sub cmdexportndnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexportndnc.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                ' As in cmdexport_Click, an empty FileName after the dialog means nothing is
                ' written.
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteNDNCText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteNDNCExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            ' This prompt names the block numbers, but the rows removed are those of the selected
            ' group only.
            btnresult = MessageBox.Show("Really  want to Delete Block Nos?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteNDNCText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteNDNCExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' This point is reached only when WriteNDNCText or WriteNDNCExcel returned
                ' normally. An invalid type, a cancelled dialog or a write failure has already
                ' left through an Exit Sub.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Block Nos Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and the selected group's numbers that appear in blocknumbers, one per
    ''' line. Unlike WriteText, it selects mobileno by name and trims the group name, the same way
    ''' the delete in its caller does.
    ''' </summary>
    Private Sub WriteNDNCText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)
            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Follows the same template-copy flow as WriteExcel, writing the group's blocked numbers into
    ''' column A from row 2.
    ''' </summary>
    Private Sub WriteNDNCExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknumbers) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                ' Here k advances inside the single-pass inner loop rather than after it. Because
                ' that loop runs once, each record still lands one row below the previous one.
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Exports, and optionally deletes, the group rows whose mobileno is not in blocknumbers. This
    ''' is the complement of the set handled by cmdexportndnc_Click.
    ''' </summary>
    Private Sub cmdexportnonndnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexportnonndnc.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WritenonNDNCText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WritenonNDNCExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            ' Only the group's unblocked rows are removed. The blocked ones stay for the other
            ' buttons.
            btnresult = MessageBox.Show("Really  want to Delete Non Block Nos?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WritenonNDNCText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WritenonNDNCExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' In SQL, not in against a subquery that returns a null mobileno is never true. If
                ' blocknumbers held a null, this delete would match no row at all.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Non Block Nos Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and the group's numbers absent from blocknumbers. No order by is given, so
    ''' the lines follow the order in which the server returns rows.
    ''' </summary>
    Private Sub WritenonNDNCText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)
            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Excel counterpart of WritenonNDNCText. Records fill column A one row at a time, starting at
    ''' A2, in the same template-copy flow as WriteExcel.
    ''' </summary>
    Private Sub WritenonNDNCExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Exports, and optionally deletes, the group rows whose mobileno appears in AllowVoiceCall.
    ''' </summary>
    Private Sub cmdexportvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexportvoice.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteVoiceText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteVoiceExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            ' A No here leaves the group untouched and writes no file.
            btnresult = MessageBox.Show("Really  want to Delete Allowed Voice Calls?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteVoiceText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteVoiceExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' The condition is the same as in WriteVoiceText, so the rows deleted are the ones
                ' exported, unless rows changed between the two statements.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from AllowVoiceCall) ", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Allowed Voice Calls Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and one line for each group number present in AllowVoiceCall, selecting
    ''' mobileno by name.
    ''' </summary>
    Private Sub WriteVoiceText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from AllowVoiceCall)", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)
            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Puts the group's AllowVoiceCall numbers into column A of a copy of the template, from row 2
    ''' down, then saves the copy in place and quits Excel.
    ''' </summary>
    Private Sub WriteVoiceExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from AllowVoiceCall)", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Opens the partial-range panel and records in ptype whether the range will only be exported,
    ''' or exported and then deleted. Delete mode asks for confirmation first and hides the panel on
    ''' No. If neither radio button is checked, ptype keeps its previous value and the panel still
    ''' opens.
    ''' </summary>
    Private Sub cmdexportpart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexportpart.Click
        If rdoexport.Checked = True Then
            ptype = "Export"
            cmdexport1.Text = "Export"
        ElseIf rdoexportdelete.Checked = True Then
            ptype = "Delete"
            ' The doubled ampersand shows as one "&" on the button, because a single one marks an
            ' access key.
            cmdexport1.Text = "Export && Delete"
            Dim btnresult As String
            btnresult = MessageBox.Show("Really  want to Delete Partial Rows?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbNo Then
                Panel1.Hide()
                Exit Sub
            End If
        End If
        Panel1.Show()
        ' The From and To boxes are cleared on every opening, so an earlier range is not reused.
        txtfrom.Clear()
        txtto.Clear()
    End Sub

    ''' <summary>
    ''' Hides the panel. ptype and the text boxes keep their values until the panel is opened again.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Clears only the range boxes and leaves the panel open.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        txtfrom.Clear()
        txtto.Clear()
    End Sub

    ''' <summary>
    ''' Checks the From and To rows against a fresh count, builds nquery for that range, and sends
    ''' the chosen text or CSV path to WriteTextPartial. cmbgroup is not checked here, so an empty
    ''' selection counts and selects only rows whose groupname is empty.
    ''' </summary>
    Private Sub cmdexport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport1.Click
        com = New MySql.Data.MySqlClient.MySqlCommand("select count(*) as rcount from contacts where groupname=@groupname ", con)
        com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        com.CommandTimeout = 14400
        reccount = com.ExecuteScalar
        ' Val reads the leading number in each box and gives 0 when the text does not start with
        ' one. Two empty boxes give 0 to 0, which passes both checks and then selects no row,
        ' because row numbers start at 1.
        If Val(txtfrom.Text) > Val(txtto.Text) Then
            MsgBox("Please Enter Valid From and To Rows.", MsgBoxStyle.OkOnly, "Invalid")
        ElseIf Val(txtto.Text) > reccount Then
            MsgBox("Please Enter Valid To Rows.", MsgBoxStyle.OkOnly, "Invalid")
        Else
            ' row_number gives the group's rows positions 1, 2, 3 and so on in mobileno order. The
            ' From and To boxes refer to those positions.
            query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname "
            ' The bounds are inserted as digits taken from Val, and only @groupname stays a
            ' parameter. From 101 and To 200 selects positions 101 through 200, both ends
            ' included.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            ' This dialog offers only text and CSV, so partial ranges are never written to Excel.
            SaveFileDialog1.Filter = "CSV & Text (*.csv*;*.txt)|*.csv*;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            If str <> "" Then
                Try
                    ' Both extensions go to the same writer. Anything else only shows the
                    ' invalid-type message.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteTextPartial()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteTextPartial()
                    Else
                        MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString & vbCrLf & ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub WriteTextPartial()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand(nquery, con)
        com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            ' dr(0) is mobileno, the only column that nquery selects.
            fs.WriteLine(dr(0))
        Loop
        dr.Close()
        fs.Close()

        ' ptype comes from the partial buttons. cmdexportpartdel_Click sets "Delete" without the
        ' confirmation prompt that cmdexportpart_Click shows.
        If ptype = "Delete" Then
            ' The delete matches by number, so a row of the group whose mobileno equals one in the
            ' range is removed even when it sits outside the range. Row positions are computed
            ' again when the delete runs, on the rows as they are at that moment.
            com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ")", con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Export")
        Else
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
        End If
    End Sub

    ''' <summary>
    ''' Opens the panel straight into delete mode. cmdexport1 keeps whatever caption it had before.
    ''' </summary>
    Private Sub cmdexportpartdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexportpartdel.Click
        ptype = "Delete"
        Panel1.Show()
        txtfrom.Clear()
        txtto.Clear()
    End Sub

    ''' <summary>
    ''' Reports how many rows of the selected group have a number that also occurs in any group
    ''' whose grouptype is Used, how many do not, and the group's total, using three separate count
    ''' queries. The selected group is not excluded from the Used check, so if it is itself Used,
    ''' every row counts as Used and Unused is 0.
    ''' </summary>
    Private Sub cmdused_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdused.Click
        Dim v, msg As String
        v = ""
        com1 = New MySql.Data.MySqlClient.MySqlCommand("select * from groupmaster where grouptype='Used' ", con)
        com1.CommandTimeout = 14400
        dr1 = com1.ExecuteReader
        Do While dr1.Read
            ' The loop builds a list of quoted names, but only whether it ends up empty is tested
            ' below. The count queries select the Used groups again inside SQL.
            If v = "" Then
                v = "'" & dr1("groupname") & "'"
            Else
                v = v & ",'" & dr1("groupname") & "'"
            End If
        Loop
        dr1.Close()
        If v <> "" Then
            com = New MySql.Data.MySqlClient.MySqlCommand("select count(*) from contacts where groupname=@groupname and mobileno in (select mobileno from contacts where groupname in(select groupname from groupmaster where grouptype='Used')) ", con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            com.CommandTimeout = 14400
            reccount = com.ExecuteScalar
            ' Example: a group of 100 rows, 30 of whose numbers also sit in a Used group, gives 30
            ' Used and 70 Unused, which add up to the total of 100.
            msg = reccount & " Used" & vbCrLf
            com = New MySql.Data.MySqlClient.MySqlCommand("select count(*) from contacts where groupname=@groupname and mobileno not in (select mobileno from contacts where groupname in(select groupname from groupmaster where grouptype='Used')) ", con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            com.CommandTimeout = 14400
            reccount = com.ExecuteScalar
            msg = msg & reccount & " Unused" & vbCrLf
            com = New MySql.Data.MySqlClient.MySqlCommand("select count(*) from contacts where groupname=@groupname  ", con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            com.CommandTimeout = 14400
            reccount = com.ExecuteScalar
            msg = msg & reccount & " Total Count" & vbCrLf
            MsgBox(msg, MsgBoxStyle.OkOnly, "Count")
        Else
            MsgBox("All Groups are Unused.", MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub

    ''' <summary>
    ''' Deletes every row of the selected group whose number occurs in a Used group, then shows how
    ''' many rows remain. It asks for no confirmation and does not check the selection first. If the
    ''' selected group is itself Used, every one of its rows meets the delete condition.
    ''' </summary>
    Private Sub cmduseddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmduseddelete.Click
        Dim v, msg As String
        v = ""
        com1 = New MySql.Data.MySqlClient.MySqlCommand("select * from groupmaster where grouptype='Used' ", con)
        com1.CommandTimeout = 14400
        dr1 = com1.ExecuteReader
        Do While dr1.Read
            If v = "" Then
                v = "'" & dr1("groupname") & "'"
            Else
                v = v & ",'" & dr1("groupname") & "'"
            End If
        Loop
        dr1.Close()
        If v <> "" Then
            ' The subquery reads contacts, the table being deleted from, and looks at every group
            ' rather than only the selected one.
            com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from contacts where groupname in(select groupname from groupmaster where grouptype='Used')) ", con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            com.CommandTimeout = 14400
            com.ExecuteNonQuery()
            com = New MySql.Data.MySqlClient.MySqlCommand("select count(*) from contacts where groupname=@groupname  ", con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            com.CommandTimeout = 14400
            reccount = com.ExecuteScalar
            ' The count is read after the delete, so it shows what is left, not how many rows were
            ' removed.
            msg = "" & reccount & " Total Count After Delete Used Records" & vbCrLf
            MsgBox(msg, MsgBoxStyle.OkOnly, "Count")
        Else
            MsgBox("All Groups are Unused.", MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub

    ''' <summary>
    ''' Exports, and optionally deletes, the group rows whose mobileno is in blocknoinfo, whether or
    ''' not it is also in blocknumbers.
    ''' </summary>
    Private Sub cmdexportndnccat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexportndnccat.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteNDNCCatText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteNDNCCatExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            btnresult = MessageBox.Show("Really  want to Delete Block Nos with Category?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteNDNCCatText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteNDNCCatExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' The same blocknoinfo condition as WriteNDNCCatText, so exactly the exported set
                ' is removed.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo) ", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Block Nos with Category Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and the group's numbers that have a blocknoinfo row, one per line.
    ''' </summary>
    Private Sub WriteNDNCCatText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)
            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Excel version of WriteNDNCCatText, using the template copy at str and column A from row 2.
    ''' </summary>
    Private Sub WriteNDNCCatExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno in (select mobileno from blocknoinfo) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Exports, and optionally deletes, the group rows whose mobileno is in at least one of
    ''' blocknumbers, blocknoinfo or allowvoicecall. This set includes numbers found only in
    ''' blocknoinfo, which the Registered total in cmdverify_Click leaves out.
    ''' </summary>
    Private Sub cmdregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdregister.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteRegisterText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteRegisterExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            btnresult = MessageBox.Show("Really  want to Delete Registered Nos?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteRegisterText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteRegisterExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' The three membership tests are joined by or in one where clause, so a number
                ' listed in several tables is still one row and is deleted once.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Registered Nos Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes each matching group row once, because the three tests filter contacts rows rather
    ''' than combining separate result sets.
    ''' </summary>
    Private Sub WriteRegisterText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)
            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Puts the registered numbers of the group into column A from row 2 of the template copy, then
    ''' saves it and quits Excel.
    ''' </summary>
    Private Sub WriteRegisterExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) or mobileno in (select mobileno from blocknoinfo) or mobileno in (select mobileno from allowvoicecall)) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Exports, and optionally deletes, the group rows whose mobileno is in none of the three
    ''' tables. When no table holds a null mobileno, this is the exact complement of the set handled
    ''' by cmdregister_Click.
    ''' </summary>
    Private Sub cmdnonregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnonregister.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteNonRegisterText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteNonRegisterExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            btnresult = MessageBox.Show("Really  want to Delete Non Registered Nos?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteNonRegisterText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteNonRegisterExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' The three not in tests are joined by and. A null mobileno in any of the three
                ' tables makes its test unknown, so that test excludes every row.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall) ", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Non Registered Nos Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and the group's numbers that appear in none of blocknumbers, blocknoinfo
    ''' or allowvoicecall.
    ''' </summary>
    Private Sub WriteNonRegisterText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)
            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Excel counterpart of WriteNonRegisterText. The first record goes to A2, and each later one
    ''' goes one row lower.
    ''' </summary>
    Private Sub WriteNonRegisterExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and mobileno not in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo) and mobileno not in (select mobileno from allowvoicecall) ", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Exports, and optionally deletes, the group rows that are in blocknumbers but not in
    ''' blocknoinfo. These are the numbers counted under Block Numbers in cmdverify_Click.
    ''' </summary>
    Private Sub cmdblocknonotcat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdblocknonotcat.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteBlockNoNotInCatText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteBlockNoNotInCatExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            btnresult = MessageBox.Show("Really  want to Delete Block No but not in Block No with Category?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteBlockNoNotInCatText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteBlockNoNotInCatExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' The parenthesised and keeps both conditions together, so a row must be blocked
                ' and also lack a blocknoinfo row to be deleted.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Block No but not in Block No with Category Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and the group's blocked numbers that have no blocknoinfo row, one per
    ''' line.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)

            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Writes the same set as WriteBlockNoNotInCatText into column A of the template copy from row
    ''' 2, then saves it and quits Excel.
    ''' </summary>
    Private Sub WriteBlockNoNotInCatExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno in (select mobileno from blocknumbers) and mobileno not in (select mobileno from blocknoinfo))", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub

    ''' <summary>
    ''' Exports, and optionally deletes, the group rows that are in blocknoinfo but not in
    ''' blocknumbers. cmdverify_Click never looks these numbers up in blocknoinfo, since it checks
    ''' that table only for blocked numbers.
    ''' </summary>
    Private Sub cmdnonblocknowithcat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnonblocknowithcat.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
            Exit Sub
        End If
        If rdoexport.Checked = True Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            WriteNONBlockNoWithCatText()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            WriteNONBlockNoWithCatExcel()
                            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
                        Else
                            MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        ElseIf rdoexportdelete.Checked = True Then
            Dim btnresult As String
            btnresult = MessageBox.Show("Really  want to Delete Non-Block No with Category?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If btnresult = vbYes Then
                Try
                    SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                    SaveFileDialog1.FileName = ""
                    SaveFileDialog1.ShowDialog()
                    str = SaveFileDialog1.FileName
                    If str <> "" Then
                        Try
                            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                                WriteNONBlockNoWithCatText()
                            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                                ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                                WriteNONBlockNoWithCatExcel()
                            Else
                                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString & vbCrLf & ex.Message)
                            Exit Sub
                        End Try
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End Try
                ' The condition mirrors the one in cmdblocknonotcat_Click with the two tables
                ' swapped, so the two buttons never remove the same row.
                com = New MySql.Data.MySqlClient.MySqlCommand("delete from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
                com.CommandTimeout = 14400
                com.ExecuteNonQuery()
                MsgBox("Non-Block No with Category Export and Delete Completed Successfully", MsgBoxStyle.OkOnly, "Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and the group's numbers that have a blocknoinfo row but no blocknumbers
    ''' row.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatText()
        Dim fs As StreamWriter
        fs = New StreamWriter(str)
        fs.WriteLine("Mobile No")
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            data = dr(0)

            fs.WriteLine(data)
        Loop

        dr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Excel counterpart of WriteNONBlockNoWithCatText. It follows the same copy, open, fill, save
    ''' and quit sequence as the other Excel writers.
    ''' </summary>
    Private Sub WriteNONBlockNoWithCatExcel()
        Dim XLapp As New Application
        Dim File As String
        If ext = "xlsx" Then
            File = AppPath & "\DummyFile.xlsx"
        Else
            File = AppPath & "\DummyFile.xls"
        End If
        Dim FI As New System.IO.FileInfo(File)
        FI.CopyTo(str, True)
        Dim wb As Workbook = XLapp.Workbooks.Open(str)
        Dim ws As Worksheet = wb.ActiveSheet
        com = New MySql.Data.MySqlClient.MySqlCommand("select mobileno from contacts where groupname=@groupname and (mobileno not in (select mobileno from blocknumbers) and mobileno in (select mobileno from blocknoinfo))", con)
        com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        k = 2
        Do While dr.Read
            data = dr("mobileno")
            j = 65
            For i = 0 To 0
                ws.Range(Chr(j) + k.ToString).Value = data
                k = k + 1
                j = j + 1
            Next

        Loop
        dr.Close()
        wb.Save()
        wb.Close()
        ' As in every Excel writer, Quit runs only after the workbook has been saved and closed,
        ' so the file at str is complete when Excel ends.
        XLapp.Quit()
        ws = Nothing
        wb = Nothing
        XLapp = Nothing
    End Sub
End Class
