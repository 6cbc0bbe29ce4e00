' Sorts a list of records by checking one column's mobile number against a MySQL table named
' blocknumbers. The browse handler sets the source path and type, and the save handler sets the
' output type, the extension and the paths of the Block_ and Error_ files. The start handler then
' runs ReadExcel or ReadText, chosen by the source type. Each data row goes to one of three
' outputs. A 10-digit number not found in the table goes to the chosen file, one found there goes
' to the Block_ file, and any other value goes to the Error_ file. The output type decides whether
' rows are written as text lines or as cells in workbooks copied from a template. Every running
' process named Excel is ended when the form loads and after each run.
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports MySql.Data.MySqlClient

Public Class frmFilter
    ''' <summary>
    ''' Fields shared by the handlers. str holds the path last chosen in either dialog, and ReadText
    ''' then reuses it for the current input line. stype and dtype hold "Text", "Excel" or "". ext
    ''' holds the lower-case extension of the chosen output, which picks the Excel template.
    ''' </summary>
    Dim str, stype, dtype, strsub, ext As String
    ''' <summary>
    ''' mobcol is copied from cmbto at start. mobno holds the current row's number. blockfile and
    ''' errorfile are the output path with a Block_ or Error_ prefix on the file name.
    ''' </summary>
    Dim mobcol, mobno, blockfile, errorfile As String

    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        OpenFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
        ' Clearing FileName first means a cancelled dialog returns "", which the check below
        ' treats as no choice.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        str = OpenFileDialog1.FileName
        txtfile.Text = str
        ' A cancelled dialog or an unknown type leaves no source type from an earlier choice.
        stype = ""
        If str = "" Then Exit Sub
        Try
            ' The extension is the text after the last dot, compared in lower case, so "List.XLSX"
            ' gives "xlsx" and counts as Excel. A name with no dot makes LastIndexOf return -1, so
            ' Substring(0) returns the whole path, no match is found and the invalid type message
            ' appears.
            If str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                stype = "Text"
            ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                stype = "Excel"
            Else
                MsgBox("Invalid File Type", , "Invalid Type")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString & vbNewLine & ex.Message, , "Error")
        End Try
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            txtsavefile.Text = str
            ' A cancelled dialog or an unknown type leaves no output type from an earlier choice.
            dtype = ""
            If str = "" Then Exit Sub
            Try
                If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                    dtype = "Text"
                    ' The prefix is inserted just after the last directory separator, so
                    ' "C:\out\list.csv" gives "C:\out\Block_list.csv". With no separator, -1 + 1 =
                    ' 0 and the prefix goes at the very start.
                    blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                    errorfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Error_")
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                    dtype = "Excel"
                    ' ext is set only in this branch, so a text output keeps whatever ext an
                    ' earlier Excel choice left.
                    ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                    blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                    errorfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Error_")
                Else
                    MsgBox("Invalid File Type", , "FileType")
                End If
            Catch ex As Exception
                MsgBox(ex.ToString & vbNewLine & ex.Message, , "Error")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub cmdstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart.Click
        ' Nothing runs unless browsing has set a source type. The start button is disabled first,
        ' and each reader turns it back on when it finishes or fails.
        mobcol = cmbto.Text
        If stype = "Excel" Then
            DisableButton()
            ReadExcel()
        ElseIf stype = "Text" Then
            DisableButton()
            ReadText()
        End If
        ' Every process named Excel is ended after the run, including instances this form did not
        ' start. This also ends any instance a reader left open after an error.
        Dim processCollection As Process() = Process.GetProcessesByName("Excel")
        Dim p As Process
        For Each p In processCollection
            p.Kill()
        Next p
    End Sub

    ''' <summary>
    ''' Reads Sheet1 of the source workbook. The header row decides how many columns are read, and
    ''' each data row is then sent to the main, Block_ or Error_ output in the format set by dtype.
    ''' If dtype is neither type, only the header is read before the source closes.
    ''' </summary>
    Private Sub ReadExcel()
        Try
            Dim mobval, cslno As String
            Dim temp(50) As String
            Dim xlapp1 As New Excel.Application
            Dim xlapp2 As New Excel.Application
            Dim xlapp3 As New Excel.Application
            Dim xlapp4 As New Excel.Application
            Dim xlbook1 As Excel.Workbook
            Dim xlbook2 As Excel.Workbook
            Dim xlbook3 As Excel.Workbook
            Dim xlbook4 As Excel.Workbook
            Dim xlsheet1 As Excel.Worksheet
            Dim xlsheet2 As Excel.Worksheet
            Dim xlsheet3 As Excel.Worksheet
            Dim xlsheet4 As Excel.Worksheet
            Try
                xlbook1 = xlapp1.Workbooks.Open(txtfile.Text)
                xlsheet1 = xlbook1.Worksheets("Sheet1")
            Catch ex As Exception
                ' Only an error whose message contains "Invalid index." is reported here, which is
                ' the case of a missing Sheet1. It closes the workbook, quits Excel, turns the
                ' button back on and returns.
                If ex.Message.Contains("Invalid index.") = True Then
                    MsgBox("Sheet1 not found.", , "Sheet1")
                    xlbook1.Close()
                    xlapp1.Quit()
                    EnableButton()
                    Exit Sub
                End If
            End Try
            Dim sinno, col As Integer
            ' 65 is the character code of "A", so Chr(sinno) walks the column letters A, B, C and
            ' so on. Only single-letter columns can be reached this way.
            sinno = 65
            col = 0
            cslno = ""
            Dim j As Integer = 0
            ' Row 1 is scanned left to right until the first empty cell. j counts the header cells
            ' and temp keeps their values. For example, headers Name, Mobile and City give j = 3
            ' and fill temp(0) to temp(2).
            While xlsheet1.Range(Chr(sinno) & "1").Value <> Nothing
                temp(col) = xlsheet1.Range(Chr(sinno) & "1").Value
                j = j + 1
                If col = 0 Then
                    cslno = temp(col)
                Else
                    cslno = cslno & ", " & temp(col)
                End If
                sinno = sinno + 1
                col = col + 1
            End While
            ' From here col holds a row number. Data starts at row 2 and stops at the first row
            ' whose column A is empty.
            col = 2
            If dtype = "Text" Then
                Dim swobko, swerefo, swerrorfo As StreamWriter
                swobko = New StreamWriter(txtsavefile.Text, False)
                swerefo = New StreamWriter(blockfile, False)
                swerrorfo = New StreamWriter(errorfile, False)
                While xlsheet1.Range("A" & col).Value <> Nothing
                    Dim temp1(50) As String
                    sinno = 65
                    System.Windows.Forms.Application.DoEvents()
                    ' Reads the row's j cells and joins them with ", " into mobval, the line
                    ' written to the text outputs.
                    For i = 1 To j
                        temp1(i - 1) = xlsheet1.Range(Chr(sinno) & col).Value
                        If i = 1 Then
                            mobval = temp1(i - 1)
                        Else
                            mobval = mobval & ", " & temp1(i - 1)
                        End If
                        sinno = sinno + 1
                    Next
                    ' The first character of cmbto, minus 65, gives the zero-based column index.
                    ' "B" gives 66 - 65 = 1, so the number is read from temp1(1).
                    mobno = temp1(Asc(cmbto.Text) - 65)
                    Dim test As Double
                    test = Val(mobno)
                    ' Val reads the leading numeric part. The row counts as valid only if the
                    ' printed number is 10 characters long. "9876543210" passes, "098765432"
                    ' becomes 98765432 (8 characters) and goes to the error output, and an empty
                    ' cell becomes "0" and goes there too.
                    If test.ToString.Length = 10 Then
                        ' The number is passed as a parameter. If any row comes back, the number
                        ' is treated as blocked.
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            swobko.WriteLine(mobval)
                        Else
                            swerefo.WriteLine(mobval)
                        End If
                        ' The reader is closed before the next row so that a new command can run
                        ' on the same connection.
                        dr.Close()
                    Else
                        swerrorfo.WriteLine(mobval)
                    End If
                    col = col + 1
                End While
                swobko.Close()
                swerefo.Close()
                swerrorfo.Close()
            ElseIf dtype = "Excel" Then
                Dim fin As FileInfo
                Dim path As String
                ' The template matching the output extension is copied over all three output
                ' paths, replacing any existing files. Each copy is then opened in its own Excel
                ' instance and written through its active sheet.
                If ext = "xlsx" Then
                    path = AppPath & "\DummyFile.xlsx"
                Else
                    path = AppPath & "\DummyFile.xls"
                End If
                fin = New System.IO.FileInfo(path)
                fin.CopyTo(txtsavefile.Text, True)
                fin.CopyTo(blockfile, True)
                fin.CopyTo(errorfile, True)
                Dim row, irow, erow As Integer
                xlbook2 = xlapp2.Workbooks.Open(txtsavefile.Text)
                xlsheet2 = xlbook2.ActiveSheet
                xlbook3 = xlapp3.Workbooks.Open(blockfile)
                xlsheet3 = xlbook3.ActiveSheet
                xlbook4 = xlapp4.Workbooks.Open(errorfile)
                xlsheet4 = xlbook4.ActiveSheet
                sinno = 65
                ' The header row is written only to the main output. The Block_ and Error_
                ' workbooks start their data at row 2 with no header.
                For i = 0 To j
                    xlsheet2.Range(Chr(sinno) & 1).Value = temp(i)
                    sinno = sinno + 1
                Next
                col = 2
                ' row, irow and erow are the next free rows in the main, Block_ and Error_ sheets.
                ' Each moves down only when a row is written there.
                row = 2
                irow = 2
                erow = 2
                While xlsheet1.Range("A" & col).Value <> Nothing
                    Dim temp1(50) As String
                    sinno = 65
                    System.Windows.Forms.Application.DoEvents()
                    For i = 1 To j
                        temp1(i - 1) = xlsheet1.Range(Chr(sinno) & col).Value
                        sinno = sinno + 1
                    Next
                    mobno = temp1(Asc(cmbto.Text) - 65)
                    Dim test As Double
                    test = Val(mobno)
                    If test.ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            sinno = 65
                            For i = 0 To j
                                xlsheet2.Range(Chr(sinno) & row).Value = temp1(i)
                                sinno = sinno + 1
                            Next
                            row = row + 1
                        Else
                            sinno = 65
                            For i = 0 To j
                                xlsheet3.Range(Chr(sinno) & irow).Value = temp1(i)
                                sinno = sinno + 1
                            Next
                            irow = irow + 1
                        End If
                        dr.Close()
                    Else
                        sinno = 65
                        For i = 0 To j
                            xlsheet4.Range(Chr(sinno) & erow).Value = temp1(i)
                            sinno = sinno + 1
                        Next
                        erow = erow + 1
                    End If
                    col = col + 1
                End While
                ' Each output is saved and closed, and its instance is quit, before the source
                ' workbook is closed below.
                xlbook2.Save()
                xlbook2.Close()
                xlapp2.Quit()
                xlsheet2 = Nothing
                xlbook2 = Nothing
                xlapp2 = Nothing
                xlbook3.Save()
                xlbook3.Close()
                xlapp3.Quit()
                xlsheet3 = Nothing
                xlbook3 = Nothing
                xlapp3 = Nothing
                xlbook4.Save()
                xlbook4.Close()
                xlapp4.Quit()
                xlsheet4 = Nothing
                xlbook4 = Nothing
                xlapp4 = Nothing
            End If
            xlbook1.Close()
            xlapp1.Quit()
            xlsheet1 = Nothing
            xlbook1 = Nothing
            xlapp1 = Nothing
            EnableButton()
            MsgBox("Filter Complete.", , "Filter")
        Catch ex As Exception
            ' Any failure in the run shows the error and turns the button back on, without a
            ' completion message.
            MsgBox(ex.ToString & vbNewLine & ex.Message, , "Error")
            EnableButton()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the source as comma-separated lines. The first line is the header and each later line
    ''' is sorted like a row of ReadExcel. Text output copies each line as it is read. Excel output
    ''' writes split fields to the main sheet and the whole line into column A of the Block_ and
    ''' Error_ sheets.
    ''' </summary>
    Private Sub ReadText()
        Dim temp(50) As String
        Dim strrow, mobval, cslno As String
        Dim xlapp1 As New Excel.Application
        Dim xlapp2 As New Excel.Application
        Dim xlapp3 As New Excel.Application
        Dim xlapp4 As New Excel.Application
        Dim xlbook1 As Excel.Workbook
        Dim xlbook2 As Excel.Workbook
        Dim xlbook3 As Excel.Workbook
        Dim xlbook4 As Excel.Workbook
        Dim xlsheet1 As Excel.Worksheet
        Dim xlsheet2 As Excel.Worksheet
        Dim xlsheet3 As Excel.Worksheet
        Dim xlsheet4 As Excel.Worksheet
        ' The reader stays open across both branches and is closed only at the end.
        Dim fs As New StreamReader(txtfile.Text)
        Dim col, irow, erow As Integer
        strrow = fs.ReadLine()
        temp = strrow.Split(",")
        ' col is the last index of the split header, not its count. "Name,Mobile,City" gives col =
        ' 2.
        col = UBound(temp, 1)
        If dtype = "Text" Then
            Dim swobko, swerefo, swerrorfo As StreamWriter
            swobko = New StreamWriter(txtsavefile.Text, False)
            swerefo = New StreamWriter(blockfile, False)
            swerrorfo = New StreamWriter(errorfile, False)
            Try
                ' Lines are split on every comma, so quoted fields that contain commas are not
                ' kept together. A line with too few fields for the chosen column throws an error.
                ' The Catch below then ends the whole loop, but the writers are still closed.
                Do While fs.EndOfStream = False
                    str = fs.ReadLine
                    Dim temp1(50) As String
                    temp1 = str.Split(",")
                    mobno = temp1(Asc(cmbto.Text) - 65)
                    Dim test As Double
                    test = Val(mobno)
                    If test.ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            swobko.WriteLine(str)
                        Else
                            swerefo.WriteLine(str)
                        End If
                        dr.Close()
                    Else
                        swerrorfo.WriteLine(str)
                    End If
                Loop
            Catch ex As Exception
                MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
            End Try
            swobko.Close()
            swerefo.Close()
            swerrorfo.Close()
        ElseIf dtype = "Excel" Then
            Dim fin As FileInfo
            Dim path As String
            If ext = "xlsx" Then
                path = AppPath & "\DummyFile.xlsx"
            Else
                path = AppPath & "\DummyFile.xls"
            End If
            fin = New System.IO.FileInfo(path)
            ' If the template cannot be copied over an output, the error is shown and no output is
            ' opened or saved. The outputs are saved after this Try even when a line fails, so rows
            ' already written are kept.
            Try
                fin.CopyTo(txtsavefile.Text, True)
                fin.CopyTo(blockfile, True)
                fin.CopyTo(errorfile, True)
                xlbook1 = xlapp1.Workbooks.Open(txtsavefile.Text)
                xlsheet1 = xlbook1.ActiveSheet
                xlbook3 = xlapp3.Workbooks.Open(blockfile)
                xlsheet3 = xlbook3.ActiveSheet
                xlbook4 = xlapp4.Workbooks.Open(errorfile)
                xlsheet4 = xlbook4.ActiveSheet
                Dim i, j As Integer
                Dim sinno As Integer
                ' Here j is the column letter code, starting at "A". It is not a column count as
                ' in ReadExcel.
                j = 65
                For i = 0 To col
                    xlsheet1.Range(Chr(j) & 1).Value = temp(i)
                    j = j + 1
                Next
                Dim row, rowno As Integer
                rowno = 2
                row = 2
                irow = 2
                erow = 2
                Do While fs.EndOfStream = False
                    str = fs.ReadLine
                    Dim temp1(50) As String
                    temp1 = str.Split(",")
                    mobno = temp1(Asc(cmbto.Text) - 65)
                    Dim test As Double
                    test = Val(mobno)
                    If test.ToString.Length = 10 Then
                        sinno = 65
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            ' Fields 0 to col are written, one per column, matching the width of
                            ' the header.
                            For i = 0 To col
                                xlsheet1.Range(Chr(sinno) & row).Value = temp1(i)
                                sinno = sinno + 1
                            Next
                            row = row + 1
                        Else
                            ' Blocked lines are kept whole in column A rather than split into
                            ' cells. Lines that fail the 10-digit check are stored the same way in
                            ' the Error_ sheet.
                            xlsheet3.Range("A" & irow).Value = str
                            irow = irow + 1
                        End If
                        dr.Close()
                    Else
                        xlsheet4.Range("A" & erow).Value = str
                        erow = erow + 1
                    End If
                    rowno = rowno + 1
                Loop
            Catch ex As Exception
                MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
            End Try
            ' xlbook4 is set only after all three outputs have opened, so it shows whether there
            ' is anything to save and close.
            If xlbook4 IsNot Nothing Then
                xlbook1.Save()
                xlbook1.Close()
                xlapp1.Quit()
                xlsheet1 = Nothing
                xlbook1 = Nothing
                xlapp1 = Nothing
                xlbook3.Save()
                xlbook3.Close()
                xlapp3.Quit()
                xlsheet3 = Nothing
                xlbook3 = Nothing
                xlapp3 = Nothing
                xlbook4.Save()
                xlbook4.Close()
                xlapp4.Quit()
                xlsheet4 = Nothing
                xlbook4 = Nothing
                xlapp4 = Nothing
            End If
        End If
        ' This runs for both output types, so "Filter Complete." is shown even after an error was
        ' reported inside a branch.
        fs.Close()
        EnableButton()
        MsgBox("Filter Complete.", , "Filter")
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' PictureBox1 acts as a busy sign. It is shown while the start button is disabled and hidden
    ''' again when the button is turned back on.
    ''' </summary>
    Private Sub EnableButton()
        cmdstart.Enabled = True
        PictureBox1.Visible = False
    End Sub
    Private Sub DisableButton()
        cmdstart.Enabled = False
        PictureBox1.Visible = True
    End Sub
    ''' <summary>
    ''' ReleaseComObject releases the reference held by the passed object. Setting obj to Nothing
    ''' changes only this ByVal parameter, not the caller's variable. A garbage collection is forced
    ''' whether or not the release throws.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub frmFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim p As Process
        ' Ends every running process named Excel before the form is used, including instances left
        ' over from earlier runs.
        Dim processCollection As Process() = Process.GetProcessesByName("Excel")
        For Each p In processCollection
            p.Kill()
        Next p
    End Sub
End Class
