' Splits a list of mobile numbers into three outputs: numbers that pass, with their series info;
' numbers found in the block list; and entries that are not ten digits. The browse and save
' handlers set the shared source type, output type and the Block_ and Error_ paths. The start
' handler reads those to run ReadExcel for a workbook source or ReadText for a csv or txt source.
' Both readers run a blocknumbers lookup and then a seriesinfo lookup for each number, writing CSV
' lines or Excel cells depending on the output type. Both dialogs must be used before start for
' any output to be written.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports excel = Microsoft.Office.Interop.Excel
Public Class frmFilterSingleWithInfo
    ''' <summary>
    ''' str is shared: each dialog leaves a path in it, and the readers then reuse it for every
    ''' number read. stype and dtype hold "Text", "Excel" or empty and are read only by the start
    ''' handler and the readers. blockfile and errorfile are built from the output path, and ext,
    ''' set only for Excel output, picks the template that is copied to all three outputs.
    ''' </summary>
    Dim str As String, stype As String, dtype As String, newstr As String, blockfile As String, errorfile As String, ext As String
    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        OpenFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
        OpenFileDialog1.FileName = ""
        ' On cancel FileName stays empty, so the type check below is skipped and stype stays empty,
        ' as it does for an unknown type.
        OpenFileDialog1.ShowDialog()
        str = OpenFileDialog1.FileName
        txtfile.Text = str
        stype = ""
        If str <> "" Then
            Try
                ' The extension is the text after the last dot, lowercased. With no dot,
                ' LastIndexOf gives -1, so Substring(0) returns the whole name: "numbers" matches
                ' nothing and is reported as invalid, while "Data.CSV" gives "csv" and selects the
                ' text reader.
                If str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                    stype = "Text"
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                    stype = "Excel"
                Else
                    MsgBox("Invalid File Type", vbOKOnly, "Invalid Type")
                End If
            Catch ex As Exception
                MsgBox(ex.ToString & vbCrLf & ex.Message, vbOKOnly, "Error")
            End Try
        End If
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
            If str <> "" Then
                Try
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        dtype = "Text"
                        ' The prefix goes right after the last directory separator, so
                        ' out\result.csv becomes out\Block_result.csv and out\Error_result.csv.
                        ' All three files share a folder and extension, and so a format.
                        blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                        errorfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Error_")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        dtype = "Excel"
                        ' ext lets the reader copy the template whose extension matches, xls or
                        ' xlsx.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                        errorfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Error_")
                    Else
                        MsgBox("Invalid File Type", vbOKOnly, "FileType")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString & vbCrLf & ex.Message, vbOKOnly, "Error")
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, vbOKOnly, "Error")
        End Try

    End Sub

    Private Sub cmdstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart.Click
        ' An empty stype, left by a cancelled or invalid browse, runs neither reader, so the click
        ' does nothing.
        If stype = "Excel" Then
            ReadExcel()
        ElseIf stype = "Text" Then
            ReadText()
        End If
    End Sub
    ''' <summary>
    ''' Reads numbers down column A of the source's Sheet1 and routes each one to the main, block or
    ''' error output. The source stays open in its own Excel instance for the whole run and is
    ''' closed at the end on both output paths.
    ''' </summary>
    Private Sub ReadExcel()
        ' The output Excel instances are started only for Excel output.
        Dim xlapp As New excel.Application
        Dim xlapp1 As excel.Application
        Dim xlapp2 As excel.Application
        Dim xlapp3 As excel.Application

        Dim xlwork As excel.Workbook
        Dim xlsheet As excel.Worksheet
        Dim xlwork1 As excel.Workbook
        Dim xlsheet1 As excel.Worksheet
        Dim xlwork2 As excel.Workbook
        Dim xlsheet2 As excel.Worksheet
        Dim xlwork3 As excel.Workbook
        Dim xlsheet3 As excel.Worksheet

        Dim xlfile As FileInfo
        Try
            ' The path is taken from txtfile rather than str, because the save dialog may have
            ' overwritten str.
            xlwork = xlapp.Workbooks.Open(txtfile.Text)
            xlsheet = xlwork.Worksheets.Item("Sheet1")
        Catch ex As Exception
            ' A source that cannot be opened, or has no Sheet1, ends the run with its workbook
            ' closed and Excel quit.
            If ex.Message.Contains("Invalid index.") Then
                MsgBox("Sheet1 not found.", vbOKOnly, "Sheet1")
            Else
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, vbOKOnly, "Error")
            End If
            If xlwork IsNot Nothing Then xlwork.Close()
            xlapp.Quit()
            Return
        End Try
        ' Row 1 is treated as a header, so reading starts at row 2.
        Dim row As Integer = 2
        If dtype = "Text" Then
            ' Each writer opens with append False, which overwrites an existing file, and gets its
            ' header line before any numbers.
            Dim writer As New StreamWriter(txtsavefile.Text, False)
            writer.WriteLine("Mobileno,Operator Code,Service Area Code")
            Dim writer1 As New StreamWriter(blockfile, False)
            writer1.WriteLine("Mobileno")
            Dim writer2 As New StreamWriter(errorfile, False)
            writer2.WriteLine("Mobileno")

            Try
                ' The loop ends at the first blank cell in column A, so numbers below a gap are
                ' not read.
                Do Until xlsheet.Range("A" & row).Value = Nothing
                    Windows.Forms.Application.DoEvents()
                    str = xlsheet.Range("A" & row).Value
                    newstr = ""
                    ' A number is valid when Val of the text prints as exactly ten digits. Val
                    ' drops a leading zero and stops at the first non-numeric character, so
                    ' "09876543210" passes as ten digits, while "98765abc" gives 98765, five
                    ' digits, and goes to the error file. The raw text, not the Val result, is
                    ' what gets queried and written.
                    If Val(str).ToString.Length = 10 Then
                        ' Any row in blocknumbers sends the number to the block file. The series
                        ' query runs only after this reader is closed, because MySqlClient allows
                        ' one open reader per connection and both commands use the same one.
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            dr.Close()
                            newstr = str
                            ' SeriesNo is matched against the first four characters of the raw
                            ' text, so 9876543210 looks up series 9876. Only the first matching
                            ' row is read. Its second and third columns by ordinal fill the
                            ' Operator Code and Service Area Code fields.
                            com1 = New MySqlCommand("select * from seriesinfo where substring(@mobileno,1,4) = SeriesNo", con)
                            com1.Parameters.AddWithValue("@mobileno", str)
                            dr1 = com1.ExecuteReader
                            If dr1.Read Then
                                ' An empty column still adds its comma, so every line keeps three
                                ' fields.
                                If dr1.Item(1).ToString <> "" Then
                                    newstr &= "," & dr1.Item(1)
                                Else
                                    newstr &= ","
                                End If
                                If dr1.Item(2).ToString <> "" Then
                                    newstr &= "," & dr1.Item(2)
                                Else
                                    newstr &= ","
                                End If
                            Else
                                ' With no series row, two empty fields are added, giving for
                                ' example "9876543210,,".
                                newstr &= ",,"
                            End If
                            dr1.Close()
                            writer.WriteLine(newstr)
                        Else
                            writer1.WriteLine(str)
                        End If
                        ' This closes the reader on the blocked path; on the other path it was
                        ' already closed before the series query.
                        dr.Close()
                    Else
                        writer2.WriteLine(str)
                    End If
                    row += 1
                Loop
            Catch ex As Exception
                ' An error stops the loop at the failing number and its message is shown. The
                ' writers below are still closed, so lines already written reach the files.
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, vbOKOnly, "Error")
            End Try

            writer.Close()
            writer1.Close()
            writer2.Close()
        ElseIf dtype = "Excel" Then
            Dim str1 As String
            If ext = "xlsx" Then
                str1 = AppPath & "\DummyFile.xlsx"
            Else
                str1 = AppPath & "\DummyFile.xls"
            End If
            xlfile = New FileInfo(str1)
            ' If the template cannot be copied over an output, the error is shown and no output is
            ' opened or saved. The outputs are saved after this Try even when a number fails, so
            ' rows already written are kept.
            Try
                ' Overwrite True replaces any existing file at each output path with a fresh copy
                ' of the template.
                xlfile.CopyTo(txtsavefile.Text, True)
                xlfile.CopyTo(blockfile, True)
                xlfile.CopyTo(errorfile, True)

                ' Each output gets its own Excel instance, so each one is quit separately after
                ' the loop.
                xlapp1 = New excel.Application
                xlwork1 = xlapp1.Workbooks.Open(txtsavefile.Text)
                xlsheet1 = xlwork1.ActiveSheet

                xlapp2 = New excel.Application
                xlwork2 = xlapp2.Workbooks.Open(blockfile)
                xlsheet2 = xlwork2.ActiveSheet

                xlapp3 = New excel.Application
                xlwork3 = xlapp3.Workbooks.Open(errorfile)
                xlsheet3 = xlwork3.ActiveSheet
                ' row walks the source. Each output sheet keeps its own next-row counter starting
                ' at 2: row1 for passed numbers, row3 for blocked ones and row4 for errors.
                Dim row1 As Integer = 2, row2 As Integer = 2, row3 As Integer = 2, row4 As Integer = 2
                ' Only the main output gets the B and C headings. The block and error sheets
                ' receive numbers from row 2 with no heading written here.
                xlsheet1.Range("B1").Value = "Operator Code"
                xlsheet1.Range("C1").Value = "Service Area Code"
                Do Until xlsheet.Range("A" & row).Value = Nothing
                    Windows.Forms.Application.DoEvents()
                    str = xlsheet.Range("A" & row).Value
                    If Val(str).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            dr.Close()
                            xlsheet1.Range("A" & row1).Value = str
                            com1 = New MySqlCommand("select * from seriesinfo where substring(@mobileno,1,4) = SeriesNo", con)
                            com1.Parameters.AddWithValue("@mobileno", str)
                            dr1 = com1.ExecuteReader
                            ' Unlike the text output, an empty series column, or a missing series
                            ' row, simply leaves column B or C blank.
                            If dr1.Read Then
                                If dr1.Item(1).ToString <> "" Then
                                    xlsheet1.Range("B" & row1).Value = dr1.Item(1)
                                End If
                                If dr1.Item(2).ToString <> "" Then
                                    xlsheet1.Range("C" & row1).Value = dr1.Item(2)
                                End If
                            End If
                            dr1.Close()
                            row1 += 1
                        Else
                            xlsheet2.Range("A" & row3).Value = str
                            row3 += 1
                        End If
                        dr.Close()
                    Else
                        xlsheet3.Range("A" & row4).Value = str
                        row4 += 1
                    End If
                    row += 1
                Loop
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, vbOKOnly, "Error")
            End Try
            ' xlwork3 is opened last, so it being set means all three output workbooks opened.
            ' Only then are they saved, closed and quit. If a copy or an open failed, none of them
            ' is saved.
            If xlwork3 IsNot Nothing Then
                xlwork1.Save()
                xlwork1.Close()
                xlapp1.Quit()
                xlsheet1 = Nothing
                xlwork1 = Nothing
                xlapp1 = Nothing
                xlwork2.Save()
                xlwork2.Close()
                xlapp2.Quit()
                xlsheet2 = Nothing
                xlwork2 = Nothing
                xlapp2 = Nothing
                xlwork3.Save()
                xlwork3.Close()
                xlapp3.Quit()
                xlsheet3 = Nothing
                xlwork3 = Nothing
                xlapp3 = Nothing
            End If
        End If
        ' The source workbook is closed and its instance quit here on both output paths. The
        ' completion message then lists all three paths.
        xlwork.Close()
        xlapp.Quit()
        xlsheet = Nothing
        xlwork = Nothing
        xlapp = Nothing
        MsgBox("Filter Complete." & vbCrLf & "Filter File = " & txtsavefile.Text & vbCrLf & "BlockNo File = " & blockfile & vbCrLf & "ErrorNo File = " & errorfile, vbOKOnly, "Filter")
    End Sub
    ''' <summary>
    ''' Treats every line of the source as one number, the first line included. A header such as
    ''' Mobileno has Val 0, so it lands in the error file. Routing and queries match ReadExcel; only
    ''' the source of the numbers differs, and the loop runs to the end of the stream instead of
    ''' stopping at a blank.
    ''' </summary>
    Private Sub ReadText()
        ' The output Excel instances are started only for Excel output.
        Dim xlapp1 As excel.Application
        Dim xlapp2 As excel.Application
        Dim xlapp3 As excel.Application

        Dim xlwork1 As excel.Workbook
        Dim xlsheet1 As excel.Worksheet
        Dim xlwork2 As excel.Workbook
        Dim xlsheet2 As excel.Worksheet
        Dim xlwork3 As excel.Workbook
        Dim xlsheet3 As excel.Worksheet

        Dim xlfile As FileInfo

        ' The reader stays open across both output paths and is closed after them.
        Dim reader As New StreamReader(txtfile.Text)
        If dtype = "Text" Then
            Dim writer As New StreamWriter(txtsavefile.Text, False)
            writer.WriteLine("Mobileno,Operator Code,Service Area Code")
            Dim writer1 As New StreamWriter(blockfile, False)
            writer1.WriteLine("Mobileno")
            Dim writer2 As New StreamWriter(errorfile, False)
            writer2.WriteLine("Mobileno")
            Try
                Do Until reader.EndOfStream
                    Windows.Forms.Application.DoEvents()
                    str = reader.ReadLine
                    ' Val skips spaces, so " 98765 43210" gives 9876543210 and passes. The line is
                    ' still queried and written with its spaces, exactly as read.
                    If Val(str).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            dr.Close()
                            newstr = str
                            com1 = New MySqlCommand("select * from seriesinfo where substring(@mobileno,1,4) = SeriesNo", con)
                            com1.Parameters.AddWithValue("@mobileno", str)
                            dr1 = com1.ExecuteReader
                            If dr1.Read Then
                                If dr1.Item(1).ToString <> "" Then
                                    newstr &= "," & dr1.Item(1)
                                Else
                                    newstr &= ","
                                End If
                                If dr1.Item(2).ToString <> "" Then
                                    newstr &= "," & dr1.Item(2)
                                Else
                                    newstr &= ","
                                End If
                            Else
                                newstr &= ",,"
                            End If
                            dr1.Close()
                            writer.WriteLine(newstr)
                        Else
                            writer1.WriteLine(str)
                        End If
                        dr.Close()
                    Else
                        writer2.WriteLine(str)
                    End If
                Loop
            Catch ex As Exception
                ' A failing line stops the loop and the rest of the file is not read. The writers
                ' are still closed afterwards, keeping the lines already written.
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, vbOKOnly, "Error")
            End Try

            writer.Close()
            writer1.Close()
            writer2.Close()
        ElseIf dtype = "Excel" Then
            Dim str1 As String
            If ext = "xlsx" Then
                str1 = AppPath & "\DummyFile.xlsx"
            Else
                str1 = AppPath & "\DummyFile.xls"
            End If
            xlfile = New FileInfo(str1)
            ' If the template cannot be copied over an output, the error is shown and no output is
            ' opened or saved. The outputs are saved after this Try even when a line fails, so rows
            ' already written are kept.
            Try
                ' Template copies replace all three outputs before any workbook is opened.
                xlfile.CopyTo(txtsavefile.Text, True)
                xlfile.CopyTo(blockfile, True)
                xlfile.CopyTo(errorfile, True)

                xlapp1 = New excel.Application
                xlwork1 = xlapp1.Workbooks.Open(txtsavefile.Text)
                xlsheet1 = xlwork1.ActiveSheet

                xlapp2 = New excel.Application
                xlwork2 = xlapp2.Workbooks.Open(blockfile)
                xlsheet2 = xlwork2.ActiveSheet

                xlapp3 = New excel.Application
                xlwork3 = xlapp3.Workbooks.Open(errorfile)
                xlsheet3 = xlwork3.ActiveSheet
                Dim row1 As Integer = 2, row2 As Integer = 2, row3 As Integer = 2, row4 As Integer = 2
                xlsheet1.Range("B1").Value = "Operator Code"
                xlsheet1.Range("C1").Value = "Service Area Code"
                Do Until reader.EndOfStream
                    Windows.Forms.Application.DoEvents()
                    str = reader.ReadLine
                    If Val(str).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            dr.Close()
                            ' In this method, row2 is the next free row on the main output sheet.
                            xlsheet1.Range("A" & row2).Value = str
                            com1 = New MySqlCommand("select * from seriesinfo where substring(@mobileno,1,4) = SeriesNo", con)
                            com1.Parameters.AddWithValue("@mobileno", str)
                            dr1 = com1.ExecuteReader
                            If dr1.Read Then
                                If dr1.Item(1).ToString <> "" Then
                                    xlsheet1.Range("B" & row2).Value = dr1.Item(1)
                                End If
                                If dr1.Item(2).ToString <> "" Then
                                    xlsheet1.Range("C" & row2).Value = dr1.Item(2)
                                End If
                            End If
                            dr1.Close()
                            row2 += 1
                        Else
                            xlsheet2.Range("A" & row3).Value = str
                            row3 += 1
                        End If
                        dr.Close()
                    Else
                        xlsheet3.Range("A" & row4).Value = str
                        row4 += 1
                    End If
                    row1 += 1
                Loop
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, vbOKOnly, "Error")
            End Try
            ' The three outputs are saved and their instances quit only if all three workbooks
            ' were opened.
            If xlwork3 IsNot Nothing Then
                xlwork1.Save()
                xlwork1.Close()
                xlapp1.Quit()
                xlsheet1 = Nothing
                xlwork1 = Nothing
                xlapp1 = Nothing
                xlwork2.Save()
                xlwork2.Close()
                xlapp2.Quit()
                xlsheet2 = Nothing
                xlwork2 = Nothing
                xlapp2 = Nothing
                xlwork3.Save()
                xlwork3.Close()
                xlapp3.Quit()
                xlsheet3 = Nothing
                xlwork3 = Nothing
                xlapp3 = Nothing
            End If
        End If
        ' The text reader is released on both output paths before the summary is shown.
        reader.Close()
        MsgBox("Filter Complete." & vbCrLf & "Filter File = " & txtsavefile.Text & vbCrLf & "BlockNo File = " & blockfile & vbCrLf & "ErrorNo File = " & errorfile, vbOKOnly, "Filter")
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

End Class
