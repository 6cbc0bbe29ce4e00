' Filters a list of rows by checking two user-chosen columns of mobile numbers against the
' blocknumbers table through MySQL, then splits the rows between output files. The Browse and Save
' handlers set the source and output types from file extensions and derive the Block_ and All_
' paths. Start then dispatches to ReadExcel or ReadText by source type, and each of these branches
' again on output type. A number is flagged when the table holds it or when it does not form a
' 10-digit value. A row with neither number flagged is kept whole, a row with both flagged goes to
' the Block_ file, and a row with one flagged is kept with that column blanked; for Excel output
' an All_ workbook also receives every row with the two number cells coloured. Browse and Save
' must both be done before Start, because the shared fields stype, dtype, blockfile, allfile and
' ext carry their results.
Imports MySql.Data.MySqlClient

Public Class frmFilterMulti2Columns
    ''' <summary>
    ''' str holds the last path chosen in either dialog, and ReadText also reuses it for each input
    ''' line. stype and dtype are "Text", "Excel" or empty and steer cmdstart_Click and both
    ''' readers. blockfile and allfile are the derived output paths.
    ''' </summary>
    Dim str, stype, dtype, strsub, blockfile, allfile As String
    ''' <summary>
    ''' mobno1 and mobno2 hold the current row's values from the two chosen columns. mobcol1 and
    ''' mobcol2 copy the combo letters when Start is clicked, while the readers read cmbto1.Text and
    ''' cmbto2.Text directly.
    ''' </summary>
    Dim mobcol1, mobcol2, mobno1, mobno2 As String
    ''' <summary>
    ''' Lower-case output extension, set only for Excel output; "xlsx" selects the .xlsx template
    ''' and any other value selects the .xls one.
    ''' </summary>
    Dim ext As String
    ''' <summary>
    ''' first and second are reset for every row and become True when the number from the first or
    ''' second chosen column is flagged; together they pick one of four routes for the row.
    ''' </summary>
    Dim first As Boolean
    Dim second As Boolean

    ''' <summary>
    ''' Picks the input file and sets stype from its extension. Only cmdstart_Click reads the
    ''' result, so a later browse replaces the earlier choice.
    ''' </summary>
    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        OpenFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        OpenFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
        OpenFileDialog1.FileName = "" ' Must reset it 
        OpenFileDialog1.ShowDialog()
        str = OpenFileDialog1.FileName
        txtfile.Text = str
        ' A cancelled dialog or an unknown type leaves no source type from an earlier choice.
        stype = ""
        ''File type checking 
        If str <> "" Then
            Try
                ' The extension is the text after the last dot, compared in lower case, so
                ' List.CSV gives "csv" and the Text type. A name with no dot compares the whole
                ' path and ends at the invalid-type message.
                If str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Or _
                 str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                    stype = "Text"
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or _
                str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                    stype = "Excel"
                Else
                    MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                End If
            Catch ex As Exception
                ' Shows both the full exception text and its message; stype stays empty because it
                ' is only set after a successful match.
                MsgBox(ex.ToString + vbNewLine + ex.Message, MsgBoxStyle.OkOnly, "Error")
            End Try
        End If
    End Sub

    
    ''' <summary>
    ''' Picks the output path, sets dtype and derives the companion paths the readers write to.
    ''' </summary>
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = "" ' Must reset it 
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            txtsavefile.Text = str
            ' A cancelled dialog or an unknown type leaves no output type from an earlier choice.
            dtype = ""
            ''File type checking 
            If str <> "" Then
                Try


                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or _
               str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        ' "Block_" goes right after the last path separator, so C:\out\list.csv
                        ' gives C:\out\Block_list.csv. Text output gets no All_ file.
                        blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                        dtype = "Text"
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or _
                    str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ' Excel output gets both a Block_ and an All_ path in the same folder, so
                        ' C:\out\list.xlsx gives C:\out\Block_list.xlsx and C:\out\All_list.xlsx.
                        blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                        allfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "All_")
                        ' Kept so both readers can pick the template whose format matches the
                        ' chosen output.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        dtype = "Excel"
                    Else
                        MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "FileType")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString + vbNewLine + ex.Message, MsgBoxStyle.OkOnly, "Error")
                End Try
            End If
        Catch ex As Exception
            ' The outer Catch covers the dialog setup and display; errors while parsing the chosen
            ' name are reported by the inner Catch instead.
            MsgBox(ex.Message + vbNewLine + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the filter only when Browse produced a known source type; with stype empty nothing
    ''' happens and Start stays enabled. dtype is not checked here, and with an empty dtype each
    ''' reader writes nothing but still reports completion.
    ''' </summary>
    Private Sub cmdstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart.Click
        mobcol1 = cmbto1.Text
        mobcol2 = cmbto2.Text
        If stype = "Excel" Then
            ' Start is disabled before the long read so a second run cannot begin; ReadExcel
            ' re-enables it on each of its exits, including errors.
            Call DiasableButton()
            ReadExcel()
        ElseIf stype = "Text" Then
            Call DiasableButton()
            ReadText()
        End If
    End Sub

    ''' <summary>
    ''' Reads Sheet1 of the input workbook through Excel automation. Row 1 is the header, and data
    ''' start at row 2 and end at the first row whose column A is empty. Each row is read cell by
    ''' cell across colcount columns and sent to text or Excel output according to dtype.
    ''' </summary>
    Private Sub ReadExcel()
        Try
            ' The output Excel instances are started only for Excel output.
            Dim xlapp As New Microsoft.Office.Interop.Excel.Application
            Dim xldummy As Microsoft.Office.Interop.Excel.Application
            Dim xlapp1 As Microsoft.Office.Interop.Excel.Application
            Dim xlapp2 As Microsoft.Office.Interop.Excel.Application
            Dim xlbook, xldummybook, xlblockbook, xlallbook As Microsoft.Office.Interop.Excel.Workbook
            Dim xlactivesheet, xldummysheet, xlblocksheet, xlallsheet As Microsoft.Office.Interop.Excel.Worksheet
            Dim str, strsub, dummyfilename As String
            Dim colbase, rowbase, colcount As Integer
            ' Header texts by zero-based column. The array has 51 slots, but addresses are built
            ' from a single letter starting at Chr(65), so only columns A to Z can be reached.
            Dim tarr(50) As String

            ''IO variables
            Dim fis As System.IO.FileInfo
            ' swl receives rows that keep at least one usable number, and swl1 receives rows in
            ' which both numbers are flagged.
            Dim swl, swl1 As System.IO.StreamWriter

            ''To read excel from up to xx
            Try
                ' Opens the path shown in txtfile, which cmdbrowse_Click filled; the worksheet
                ' must be named Sheet1.
                xlbook = xlapp.Workbooks.Open(txtfile.Text)
                xlactivesheet = xlbook.Worksheets("Sheet1")
            Catch ex As Exception
                ' A missing Sheet1 shows up as an error whose message contains "Invalid index.";
                ' that case closes the workbook, quits Excel and returns with Start re-enabled.
                If ex.Message.Contains("Invalid index.") Then
                    MsgBox("Sheet1 not found.", MsgBoxStyle.OkOnly, "Sheet1")
                    xlbook.Close()
                    xlapp.Quit()
                    Call EnableButton()
                    Exit Sub
                End If
                
            End Try
            ''starting from column A
            '65 (Decimal) = A (String)
            ''Header
            colbase = 65
            ' This str is a local that hides the form field, so the header text built here does
            ' not overwrite the chosen path.
            str = ""
            rowbase = 0
            colcount = 0
            ' Walks row 1 from column A rightward until it meets an empty cell, storing each
            ' header in tarr and appending it to str with ", ". With headers Name, Mob1 and Mob2
            ' the loop stops at D with colcount 3 and str "Name, Mob1, Mob2".
            Do While (xlactivesheet.Range(Chr(colbase) + "1").Value <> Nothing)
                tarr(rowbase) = xlactivesheet.Range(Chr(colbase) + "1").Value
                colcount = colcount + 1
                If rowbase = 0 Then
                    str = tarr(rowbase)
                Else
                    str = str + ", " + tarr(rowbase)
                End If

                colbase = colbase + 1
                rowbase = rowbase + 1
            Loop

            ' rowbase served as the header index above; from here on it is the sheet row number,
            ' starting at the first data row.
            rowbase = 2

            If dtype = "Text" Then
                ' Both text files are overwritten, since append is False, and both begin with the
                ' same comma-and-space header.
                swl = New System.IO.StreamWriter(txtsavefile.Text, False)
                swl.WriteLine(str)
                swl1 = New System.IO.StreamWriter(blockfile, False)
                swl1.WriteLine(str)
                ' The read stops at the first row with an empty column A, so a blank first cell
                ' ends the run even if later rows hold data.
                Do While (xlactivesheet.Range("A" & rowbase).Value <> Nothing)
                    Dim row(50) As String
                    colbase = 65
                    ' DoEvents keeps the form painting during the row loop; Start is disabled, but
                    ' the other buttons can still be clicked.
                    System.Windows.Forms.Application.DoEvents()
                    first = False
                    second = False
                    ' Copies colcount cells of the row into row() and joins them into strsub with
                    ' ", ", which is the form a row takes when it is written whole.
                    For index = 1 To colcount
                        row(index - 1) = xlactivesheet.Range(Chr(colbase) & rowbase).Value
                        If index = 1 Then
                            strsub = row(index - 1)
                        Else
                            strsub = strsub + ", " + row(index - 1)
                        End If
                        colbase = colbase + 1
                    Next

                    ' The combo letter selects the column by its offset from "A": Asc("C") - 65 =
                    ' 2, the third cell read.
                    mobno1 = row(Asc(cmbto1.Text) - 65)
                    mobno2 = row(Asc(cmbto2.Text) - 65)
                    ' A value is looked up only when Val of it prints as exactly 10 digits.
                    ' "9876543210" passes, while "" (Val 0, printed "0") or "919876543210" (12
                    ' digits) is flagged at once without a query. The query uses the raw cell
                    ' text, so "09876543210" passes the check but is searched with its leading
                    ' zero.
                    If Val(mobno1).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno1)
                        dr = com.ExecuteReader
                        ' Any row returned for the number sets first; the result is closed before
                        ' the second lookup runs.
                        If dr.Read Then
                            first = True
                        End If
                        dr.Close()
                    Else
                        first = True
                    End If

                    If Val(mobno2).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno2)
                        dr = com.ExecuteReader
                        If dr.Read Then
                            second = True
                        End If
                        dr.Close()
                    Else
                        second = True
                    End If

                    ' Neither number flagged writes the whole row to the output, and both flagged
                    ' sends it to the Block_ file. Exactly one flagged writes the row to the
                    ' output with that number's column left empty.
                    If first = False And second = False Then
                        swl.WriteLine(strsub)
                    ElseIf first = True And second = True Then
                        swl1.WriteLine(strsub)
                    ElseIf first = False And second = True Then
                        ' Rewrites the row with plain commas and leaves the cmbto2 column empty.
                        ' With four columns and cmbto2 "B" the line is "a,,c,d"; with cmbto2 "D"
                        ' the last index writes nothing, so the line is "a,b,c,".
                        For index = 1 To colcount
                            If Asc(cmbto2.Text) - 65 <> index - 1 Then
                                If index = colcount Then
                                    swl.Write(row(index - 1))
                                Else
                                    swl.Write(row(index - 1) + ",")
                                End If
                            ElseIf index <> colcount Then
                                swl.Write(",")
                            End If
                        Next
                        swl.Write(vbNewLine)
                    ElseIf first = True And second = False Then
                        ' Same rebuild as the branch above, with the cmbto1 column emptied
                        ' instead.
                        For index = 1 To colcount
                            If Asc(cmbto1.Text) - 65 <> index - 1 Then
                                If index = colcount Then
                                    swl.Write(row(index - 1))
                                Else
                                    swl.Write(row(index - 1) + ",")
                                End If
                            ElseIf index <> colcount Then
                                swl.Write(",")
                            End If
                        Next
                        swl.Write(vbNewLine)
                    End If

                    rowbase = rowbase + 1
                Loop
                ' Closing the writers flushes their rows to the two files.
                swl.Close()
                swl1.Close()
            ElseIf dtype = "Excel" Then
                ' Picks the blank template in AppPath that matches the output extension. It is
                ' copied over the output, Block_ and All_ paths, replacing any existing files
                ' there.
                If ext = "xlsx" Then
                    dummyfilename = AppPath + "\DummyFile.xlsx"
                Else
                    dummyfilename = AppPath + "\DummyFile.xls"
                End If
                fis = New System.IO.FileInfo(dummyfilename)
                fis.CopyTo(txtsavefile.Text, True)
                fis.CopyTo(blockfile, True)
                fis.CopyTo(allfile, True)

                ' Each of the three outputs is opened in its own Excel instance, and each is
                ' saved, closed and quit after the row loop.
                xldummy = New Microsoft.Office.Interop.Excel.Application
                xldummybook = xldummy.Workbooks.Open(txtsavefile.Text)
                ' Rows go to the ActiveSheet of each copy, that is, whichever sheet is active in
                ' the template.
                xldummysheet = xldummybook.ActiveSheet

                xlapp1 = New Microsoft.Office.Interop.Excel.Application
                xlblockbook = xlapp1.Workbooks.Open(blockfile)
                xlblocksheet = xlblockbook.ActiveSheet
                xlapp2 = New Microsoft.Office.Interop.Excel.Application
                xlallbook = xlapp2.Workbooks.Open(allfile)
                xlallsheet = xlallbook.ActiveSheet

                colbase = 65
                For index = 0 To colcount
                    xldummysheet.Range(Chr(colbase) & 1).Value = tarr(index)
                    xlblocksheet.Range(Chr(colbase) & 1).Value = tarr(index)
                    xlallsheet.Range(Chr(colbase) & 1).Value = tarr(index)
                    colbase = colbase + 1
                Next

                rowbase = 2

                ' allrow is the next row in the main output (xldummysheet), dummrow is the next
                ' row in the All_ sheet and blockrow is the next row in the Block_ sheet. Each
                ' starts below the header and advances only when its own sheet receives a row.
                Dim dummrow, allrow, blockrow As Integer
                dummrow = 2
                allrow = 2
                blockrow = 2
                ' Repeats the text branch's row walk and lookups, but keeps the cells in row()
                ' instead of a joined string.
                Do While (xlactivesheet.Range("A" & rowbase).Value <> Nothing)
                    Dim row(50) As String
                    colbase = 65
                    System.Windows.Forms.Application.DoEvents()
                    first = False
                    second = False
                    For index = 1 To colcount
                        row(index - 1) = xlactivesheet.Range(Chr(colbase) & rowbase).Value
                        colbase = colbase + 1
                    Next

                    mobno1 = row(Asc(cmbto1.Text) - 65)
                    mobno2 = row(Asc(cmbto2.Text) - 65)
                    If Val(mobno1).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno1)
                        dr = com.ExecuteReader
                        If dr.Read Then
                            first = True
                        End If
                        dr.Close()
                    Else
                        first = True
                    End If

                    If Val(mobno2).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno2)
                        dr = com.ExecuteReader
                        If dr.Read Then
                            second = True
                        End If
                        dr.Close()
                    Else
                        second = True
                    End If

                    ' Neither number flagged: the row goes to the main output and to All_, with
                    ' both number cells coloured green in All_.
                    If first = False And second = False Then
                        colbase = 65
                        For index = 0 To colcount
                            ' The main sheet is addressed with allrow and All_ with dummrow,
                            ' matching the counter roles set above.
                            xldummysheet.Range(Chr(colbase) & allrow).Value = row(index)
                            xlallsheet.Range(Chr(colbase) & dummrow).Value = row(index)
                            ' ColorTranslator.ToOle turns the .NET colour into the OLE colour
                            ' number that Excel's Font.Color takes.
                            If Asc(cmbto2.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                            End If
                            If Asc(cmbto1.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                            End If
                            colbase = colbase + 1
                        Next
                        allrow = allrow + 1
                        dummrow = dummrow + 1
                    ElseIf first = True And second = True Then
                        colbase = 65
                        For index = 0 To colcount
                            xlblocksheet.Range(Chr(colbase) & blockrow).Value = row(index)
                            xlallsheet.Range(Chr(colbase) & dummrow).Value = row(index)
                            If Asc(cmbto2.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                            End If
                            If Asc(cmbto1.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                            End If
                            colbase = colbase + 1
                        Next
                        blockrow = blockrow + 1
                        dummrow = dummrow + 1
                    ElseIf first = False And second = True Then
                        colbase = 65
                        For index = 0 To colcount
                            If Asc(cmbto2.Text) - 65 <> index Then
                                xldummysheet.Range(Chr(colbase) & allrow).Value = row(index)
                            End If
                            xlallsheet.Range(Chr(colbase) & dummrow).Value = row(index)
                            If Asc(cmbto2.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                            End If
                            If Asc(cmbto1.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                            End If
                            colbase = colbase + 1
                        Next
                        allrow = allrow + 1
                        dummrow = dummrow + 1
                    ElseIf first = True And second = False Then
                        colbase = 65
                        For index = 0 To colcount
                            If Asc(cmbto1.Text) - 65 <> index Then
                                xldummysheet.Range(Chr(colbase) & allrow).Value = row(index)
                            End If
                            xlallsheet.Range(Chr(colbase) & dummrow).Value = row(index)
                            If Asc(cmbto1.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                            End If
                            If Asc(cmbto2.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(colbase) & dummrow)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                            End If
                            colbase = colbase + 1
                        Next
                        allrow = allrow + 1
                        dummrow = dummrow + 1
                    End If
                    rowbase = rowbase + 1
                Loop

                ' Each workbook is saved before it is closed so the written rows persist, and each
                ' instance is quit only after its workbook is closed.
                xldummybook.Save()
                xldummybook.Close()
                xldummy.Quit()

                xlblockbook.Save()
                xlblockbook.Close()
                xlapp1.Quit()

                xlallbook.Save()
                xlallbook.Close()
                xlapp2.Quit()

                ' Clearing the references lets the Excel COM objects be released.
                xldummysheet = Nothing
                xldummybook = Nothing
                xldummy = Nothing
                xlblocksheet = Nothing
                xlblockbook = Nothing
                xlapp1 = Nothing
                xlallsheet = Nothing
                xlallbook = Nothing
                xlapp2 = Nothing

            End If
            ' The input workbook is closed and its instance quit after either output type, and
            ' also after an empty dtype, which writes nothing.
            xlbook.Close()
            xlapp.Quit()
            xlactivesheet = Nothing
            xlbook = Nothing
            xlapp = Nothing
            Call EnableButton()
            MsgBox("Filter Complete.", MsgBoxStyle.OkOnly, "Filter")
        Catch ex As Exception
            ' Any failure in the read is shown, and Start is re-enabled so another run can be
            ' tried.
            MsgBox(ex.ToString + vbNewLine + ex.Message, MsgBoxStyle.OkOnly, "Error")
            Call EnableButton()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the input as comma-separated lines, with the first line as the header. Each later line
    ''' is split on every comma, with no quote handling, and its two number fields are checked as in
    ''' ReadExcel.
    ''' </summary>
    Private Sub ReadText()
        Dim tarr(50) As String
        Dim row As Integer
        ' The output Excel instances are started only for Excel output.
        Dim xlapp As Microsoft.Office.Interop.Excel.Application
        Dim xlapp1 As Microsoft.Office.Interop.Excel.Application
        Dim xlapp2 As Microsoft.Office.Interop.Excel.Application
        Dim dummyfilename As String
        Dim fis As System.IO.FileInfo
        ' The reader opens txtfile immediately and is closed at the end of the method after either
        ' output branch.
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(txtfile.Text)
        Dim swt, swt1 As System.IO.StreamWriter
        Dim str1, strsub As String
        Dim xlbook, xlblockbook, xlallbook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlactivesheet, xlblocksheet, xlallsheet As Microsoft.Office.Interop.Excel.Worksheet
        ''Header
        str1 = sr.ReadLine()
        ' tarr becomes the header fields and row the last field index, so the header
        ' "Name,Mob1,Mob2" gives row 2, meaning three columns.
        tarr = str1.Split(",")
        row = UBound(tarr)

        If dtype = "Text" Then
            swt = New System.IO.StreamWriter(txtsavefile.Text, False)
            ' Text output copies the header line and every kept whole line exactly as read, so the
            ' input's own separators pass through unchanged.
            swt.WriteLine(str1)
            swt1 = New System.IO.StreamWriter(blockfile, False)
            swt1.WriteLine(str1)
            Try
                Do While sr.EndOfStream <> True
                    ' The form field str receives each line, so after a run it holds the last
                    ' input line instead of the chosen path.
                    str = sr.ReadLine
                    strsub = str
                    Dim buffer(50) As String
                    ' The chosen columns must exist in every line, and a blanked line also needs
                    ' at least as many fields as the header; a shorter line raises an error that
                    ' ends the loop.
                    buffer = str.Split(",")
                    first = False
                    second = False
                    ' Column letter to field index works as in ReadExcel, so "B" gives buffer(1).
                    mobno1 = buffer(Asc(cmbto1.Text) - 65)
                    mobno2 = buffer(Asc(cmbto2.Text) - 65)
                    ' Same 10-digit test and lookup as ReadExcel: a field that is empty or does
                    ' not form 10 digits counts as flagged.
                    If Val(mobno1).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno1)
                        dr = com.ExecuteReader
                        If dr.Read Then
                            first = True
                        End If
                        dr.Close()
                    Else
                        first = True
                    End If

                    If Val(mobno2).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno2)
                        dr = com.ExecuteReader
                        If dr.Read Then
                            second = True
                        End If
                        dr.Close()
                    Else
                        second = True
                    End If

                    If first = False And second = False Then
                        swt.WriteLine(strsub)
                    ElseIf first = True And second = True Then
                        swt1.WriteLine(strsub)
                    ElseIf first = False And second = True Then
                        ' Rebuilds the line over row + 1 fields with the cmbto2 field empty; with
                        ' a four-field header and cmbto2 "A" the line is ",b,c,d".
                        For index = 1 To row + 1
                            If Asc(cmbto2.Text) - 65 <> index - 1 Then
                                If index = row + 1 Then
                                    swt.Write(buffer(index - 1))
                                Else
                                    swt.Write(buffer(index - 1) + ",")
                                End If
                            ElseIf index <> row + 1 Then
                                swt.Write(",")
                            End If
                        Next
                        swt.Write(vbNewLine)
                    ElseIf first = True And second = False Then
                        ' Same rebuild with the cmbto1 field emptied.
                        For index = 1 To row + 1
                            If Asc(cmbto1.Text) - 65 <> index - 1 Then
                                If index = row + 1 Then
                                    swt.Write(buffer(index - 1))
                                Else
                                    swt.Write(buffer(index - 1) + ",")
                                End If
                            ElseIf index <> row + 1 Then
                                swt.Write(",")
                            End If
                        Next
                        swt.Write(vbNewLine)
                    End If
                Loop
            Catch ex As Exception
                ' An error on any line stops the loop, but the writers are still closed below, so
                ' the lines already written are kept.
                MsgBox(ex.Message + vbNewLine + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
            swt.Close()
            swt1.Close()
        ElseIf dtype = "Excel" Then
            If ext = "xlsx" Then
                dummyfilename = AppPath + "\DummyFile.xlsx"
            Else
                dummyfilename = AppPath + "\DummyFile.xls"
            End If
            fis = New System.IO.FileInfo(dummyfilename)
            ' If the template cannot be copied over an output, the error is shown and no output is
            ' opened or saved. The outputs are saved after this Try even when a line fails, so rows
            ' already written are kept.
            Try
                fis.CopyTo(txtsavefile.Text, True)
                fis.CopyTo(blockfile, True)
                fis.CopyTo(allfile, True)

                ' Here xlapp and xlbook hold the main output rather than the input, because the
                ' input is read as text.
                xlapp = New Microsoft.Office.Interop.Excel.Application
                xlbook = xlapp.Workbooks.Open(txtsavefile.Text)
                xlactivesheet = xlbook.ActiveSheet
                xlapp1 = New Microsoft.Office.Interop.Excel.Application
                xlblockbook = xlapp1.Workbooks.Open(blockfile)
                xlblocksheet = xlblockbook.ActiveSheet
                xlapp2 = New Microsoft.Office.Interop.Excel.Application
                xlallbook = xlapp2.Workbooks.Open(allfile)
                xlallsheet = xlallbook.ActiveSheet
                'Header
                Dim col1 As Integer
                col1 = 65
                ' Header fields go into row 1, from column A to the letter for index row.
                For index = 0 To row
                    xlactivesheet.Range(Chr(col1) & 1).Value = tarr(index)
                    xlblocksheet.Range(Chr(col1) & 1).Value = tarr(index)
                    xlallsheet.Range(Chr(col1) & 1).Value = tarr(index)
                    col1 = col1 + 1
                Next

                ' row4 is the next main-output row, row2 the next All_ row and row3 the next
                ' Block_ row; each advances only when its own sheet receives a line.
                Dim row1, row2, row3, row4 As Integer
                row1 = 2
                row2 = 2
                row3 = 2
                row4 = 2
                Do While sr.EndOfStream <> True
                    str = sr.ReadLine
                    Dim buffer(50) As String
                    buffer = str.Split(",")
                    first = False
                    second = False
                    mobno1 = buffer(Asc(cmbto1.Text) - 65)
                    mobno2 = buffer(Asc(cmbto2.Text) - 65)
                    If Val(mobno1).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno1)
                        dr = com.ExecuteReader
                        If dr.Read Then
                            first = True
                        End If
                        dr.Close()
                    Else
                        first = True
                    End If

                    If Val(mobno2).ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno", con)
                        com.Parameters.AddWithValue("@mobileno", mobno2)
                        dr = com.ExecuteReader
                        If dr.Read Then
                            second = True
                        End If
                        dr.Close()
                    Else
                        second = True
                    End If
                    ' Same four routes and colours as ReadExcel, written as nested Ifs. Every line
                    ' goes to All_, kept lines go to the main sheet and doubly flagged lines go to
                    ' Block_.
                    If first = False And second = False Then
                        col1 = 65
                        For index = 0 To row
                            xlactivesheet.Range(Chr(col1) & row4).Value = buffer(index)
                            xlallsheet.Range(Chr(col1) & row2).Value = buffer(index)
                            If Asc(cmbto2.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(col1) & row2)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                            End If
                            If Asc(cmbto1.Text) - 65 = index Then
                                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                rng1 = xlallsheet.Range(Chr(col1) & row2)
                                rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                            End If
                            col1 = col1 + 1
                        Next
                        row4 = row4 + 1
                        row2 = row2 + 1
                    Else
                        If first = True And second = True Then
                            col1 = 65
                            For index = 0 To row
                                xlblocksheet.Range(Chr(col1) & row3).Value = buffer(index)
                                xlallsheet.Range(Chr(col1) & row2).Value = buffer(index)
                                If Asc(cmbto2.Text) - 65 = index Then
                                    Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                    rng1 = xlallsheet.Range(Chr(col1) & row2)
                                    rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                                End If
                                If Asc(cmbto1.Text) - 65 = index Then
                                    Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                    rng1 = xlallsheet.Range(Chr(col1) & row2)
                                    rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                                End If
                                col1 = col1 + 1
                            Next
                            row3 = row3 + 1
                            row2 = row2 + 1
                        Else
                            ' Only the second field flagged: it is left out of the main sheet and
                            ' shown red in All_, and the first field is shown green.
                            If first = False And second = True Then
                                col1 = 65
                                For index = 0 To row
                                    If Asc(cmbto2.Text) - 65 <> index Then
                                        xlactivesheet.Range(Chr(col1) & row4).Value = buffer(index)
                                    End If
                                    xlallsheet.Range(Chr(col1) & row2).Value = buffer(index)
                                    If Asc(cmbto2.Text) - 65 = index Then
                                        Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                        rng1 = xlallsheet.Range(Chr(col1) & row2)
                                        rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                                    End If
                                    If Asc(cmbto1.Text) - 65 = index Then
                                        Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                        rng1 = xlallsheet.Range(Chr(col1) & row2)
                                        rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                                    End If
                                    col1 = col1 + 1
                                Next
                                row4 = row4 + 1
                                row2 = row2 + 1
                            Else
                                ' Only the first field flagged: it is left out of the main sheet
                                ' and shown red in All_, and the second field is shown green.
                                If first = True And second = False Then
                                    col1 = 65
                                    For index = 0 To row
                                        If Asc(cmbto1.Text) - 65 <> index Then
                                            xlactivesheet.Range(Chr(col1) & row4).Value = buffer(index)
                                        End If
                                        xlallsheet.Range(Chr(col1) & row2).Value = buffer(index)
                                        If Asc(cmbto1.Text) - 65 = index Then
                                            Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                            rng1 = xlallsheet.Range(Chr(col1) & row2)
                                            rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Red)
                                        End If
                                        If Asc(cmbto2.Text) - 65 = index Then
                                            Dim rng1 As Microsoft.Office.Interop.Excel.Range
                                            rng1 = xlallsheet.Range(Chr(col1) & row2)
                                            rng1.Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Green)
                                        End If
                                        col1 = col1 + 1
                                    Next
                                    row4 = row4 + 1
                                    row2 = row2 + 1
                                End If
                            End If
                        End If
                    End If
                Loop
            Catch ex As Exception
                MsgBox(ex.Message + vbNewLine + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
            ' The outputs are opened in order with xlallbook last, so a set xlallbook means all
            ' three are open and can be saved. If copying or opening failed earlier, nothing is
            ' saved.
            If xlallbook IsNot Nothing Then
                xlbook.Save()
                xlbook.Close()
                xlapp.Quit()

                xlblockbook.Save()
                xlblockbook.Close()
                xlapp1.Quit()

                xlallbook.Save()
                xlallbook.Close()
                xlapp2.Quit()
                xlactivesheet = Nothing
                xlbook = Nothing
                xlapp = Nothing

                xlblocksheet = Nothing
                xlblockbook = Nothing
                xlapp1 = Nothing
                xlallsheet = Nothing
                xlallbook = Nothing
                xlapp2 = Nothing
            End If
        End If

        ' Reached for every output type, including an empty dtype; afterwards Start is re-enabled
        ' and completion is reported even if a line error was shown.
        sr.Close()
        Call EnableButton()
        MsgBox("Filter Complete.", MsgBoxStyle.OkOnly, "Filter")
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the idle state: Start can be clicked again and the busy picture is hidden.
    ''' </summary>
    Private Sub EnableButton()
        cmdstart.Enabled = True
        PictureBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the busy state while a reader runs; cmdstart_Click calls it by this spelling.
    ''' </summary>
    Private Sub DiasableButton()
        cmdstart.Enabled = False
        PictureBox1.Visible = True
    End Sub
End Class
