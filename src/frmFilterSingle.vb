' Sorts a list of mobile numbers into three outputs: numbers found in the blocknumbers table,
' numbers not found there, and entries that do not parse to a ten-character number. The browse and
' save handlers record the source and output types in form fields, and the save handler derives
' the Block_ and Error_ output paths from the chosen save path. Start then disables itself and
' runs ReadExcel or ReadText, chosen by source type. Each reader writes either to text files or to
' three Excel workbooks copied from a template, chosen by output type, and queries the database
' once per valid entry through com, con and dr. Both readers re-enable Start and report the three
' paths when they finish.
Imports MySql.Data.MySqlClient
Imports System.IO
Public Class frmFilterSingle

    ''' <summary>
    ''' str is reused for the last chosen path and, during a run, for the current entry, so it does
    ''' not keep the source path; the readers take their paths from the text boxes instead. stype
    ''' and dtype choose the branches, blockfile and errorfile follow the save path, and ext is set
    ''' only when an Excel output is chosen, where it picks the template.
    ''' </summary>
    Dim str, stype, dtype, blockfile, errorfile, ext As String

    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        OpenFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        OpenFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
        ' Clearing FileName first makes a cancelled dialog return an empty string, which skips the
        ' type check below.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        str = OpenFileDialog1.FileName
        txtfile.Text = str
        ' A cancelled dialog or an unknown type leaves no source type from an earlier choice.
        stype = ""
        If str <> "" Then
            Try
                ' The type is the text after the last dot, compared in lower case, so
                ' "Numbers.CSV" counts as Text; a path with no dot compares the whole path and is
                ' rejected.
                If str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                    stype = "Text"
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                    stype = "Excel"
                Else
                    MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                End If
            Catch ex As Exception
                MsgBox(ex.ToString & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error")
            End Try
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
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
                        ' The prefix goes after the last path separator, so "C:\out\list.txt"
                        ' gives "C:\out\Block_list.txt". All three outputs share one folder and
                        ' one extension.
                        blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                        errorfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Error_")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        dtype = "Excel"
                        ' ext keeps xls or xlsx so that the readers copy the matching template.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        blockfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Block_")
                        errorfile = str.Insert(str.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, "Error_")
                    Else
                        MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "FileType")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error")
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub cmdstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart.Click
        ' Only the source type picks the reader; with no source type nothing happens. The output
        ' branch inside each reader is chosen by dtype, and with no output type neither branch
        ' writes anything, but the completion message is still shown.
        If stype = "Excel" Then
            ' Start is disabled before the loop because the loops call DoEvents, which would
            ' otherwise let a second click start another run over the same files.
            DiasableButton()
            ReadExcel()

        ElseIf stype = "Text" Then
            DiasableButton()
            ReadText()


        End If
    End Sub
    Private Sub ReadExcel()

        ' Each workbook gets its own Excel instance: oExcel for the source and, for Excel output
        ' only, one for each output.
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim oExcel1 As Microsoft.Office.Interop.Excel.Application
        Dim oExcel2 As Microsoft.Office.Interop.Excel.Application
        Dim oExcel3 As Microsoft.Office.Interop.Excel.Application
        Dim oBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheets As Microsoft.Office.Interop.Excel.Worksheet
        Try
            ' The path comes from txtfile, so whatever is in the text box is opened, while the
            ' type still comes from the last dialog choice.
            oBooks = oExcel.Workbooks.Open(txtfile.Text)
            oSheets = oBooks.Worksheets("Sheet1")
        Catch ex As Exception
            ' A source that cannot be opened, or has no Sheet1, ends the run with its workbook
            ' closed and Excel quit.
            If ex.Message.Contains("Invalid index.") Then
                MsgBox("Sheet1 not found.", , "Sheet1")
            Else
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End If
            If oBooks IsNot Nothing Then oBooks.Close()
            oExcel.Quit()
            EnableButton()
            Return
        End Try

        Dim Chk As Double
        ' Row 1 is treated as a header, so reading starts at row 2 of column A.
        Dim srow As Integer = 2


        If dtype = "Text" Then

            Dim sw, swblock, swerror As StreamWriter
            ' All three text outputs are overwritten, since append is False, and each one starts
            ' with a Mobileno header line.
            sw = New StreamWriter(txtsavefile.Text, False)
            sw.WriteLine("Mobileno")
            swblock = New StreamWriter(blockfile, False)
            swblock.WriteLine("Mobileno")
            swerror = New StreamWriter(errorfile, False)
            swerror.WriteLine("Mobileno")
            ' The writers are closed after this Try even when a number fails, so lines already
            ' written are kept.
            Try
                ' The loop stops at the first empty cell in column A, so numbers after a blank row
                ' are not read.
                While oSheets.Range("A" & srow).Value() <> Nothing

                    ' DoEvents keeps the form painting and responsive during a long run.
                    Application.DoEvents()
                    str = oSheets.Range("A" & srow).Value()


                    ' Val reads the leading numeric part, ignoring spaces, and the check needs the
                    ' Double's text to be exactly ten characters. "9876543210" gives 9876543210,
                    ' which is ten characters, and is looked up. "098765432" gives 98765432, which
                    ' is eight characters, and goes to the error output. "abc" gives 0 and also
                    ' goes there. The text in str, not the parsed number, is what gets written.
                    Chk = Val(str)

                    If Chk.ToString.Length = 10 Then

                        ' A number counts as blocked when the query returns any row. The number is
                        ' passed as a parameter, and CommandTimeout is in seconds, so each lookup
                        ' may wait up to four hours.
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        com.CommandTimeout = 14400
                        dr = com.ExecuteReader()
                        If dr.Read() = False Then
                            sw.WriteLine(str)

                        Else
                            swblock.WriteLine(str)
                        End If
                        ' The reader is closed after every lookup, before the next one, because
                        ' the connection serves one open reader at a time.
                        dr.Close()
                    Else
                        swerror.WriteLine(str)
                    End If
                    srow += 1
                End While
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try

            ' Closing flushes the buffered lines to disk.
            sw.Close()
            swblock.Close()
            swerror.Close()
        ElseIf dtype = "Excel" Then
            Dim dummyfile As String
            ' The template is picked by the output extension, so the copied files match the format
            ' that the save name implies.
            If ext = "xlsx" Then dummyfile = AppPath & "\DummyFile.xlsx" Else dummyfile = AppPath & "\DummyFile.xls"


            Dim oBooks1 As Microsoft.Office.Interop.Excel.Workbook
            Dim oSheets1 As Microsoft.Office.Interop.Excel.Worksheet
            Dim oBooks2 As Microsoft.Office.Interop.Excel.Workbook
            Dim oSheets2 As Microsoft.Office.Interop.Excel.Worksheet
            Dim oBooks3 As Microsoft.Office.Interop.Excel.Workbook
            Dim oSheets3 As Microsoft.Office.Interop.Excel.Worksheet



            Dim rowcount1, rowcount2, rowcount3 As Integer
            ' Each output has its own row counter starting at 2, so every workbook fills column A
            ' without gaps, whatever the source row in rowcount is.
            Dim rowcount As Integer = 2

            Dim fi As New IO.FileInfo(dummyfile)
            ' If the template cannot be copied over an output, the error is shown and no output is
            ' opened or saved. The outputs are saved after this Try even when a number fails, so
            ' rows already written are kept.
            Try
                ' CopyTo with True overwrites any existing file at the three output paths.
                fi.CopyTo(txtsavefile.Text, True)
                fi.CopyTo(blockfile, True)
                fi.CopyTo(errorfile, True)

                oExcel1 = New Microsoft.Office.Interop.Excel.Application
                oBooks1 = oExcel1.Workbooks.Open(txtsavefile.Text)
                ' Numbers go to whichever sheet is active when each copied template opens.
                oSheets1 = oBooks1.ActiveSheet
                oExcel2 = New Microsoft.Office.Interop.Excel.Application
                oBooks2 = oExcel2.Workbooks.Open(blockfile)
                oSheets2 = oBooks2.ActiveSheet
                oExcel3 = New Microsoft.Office.Interop.Excel.Application
                oBooks3 = oExcel3.Workbooks.Open(errorfile)
                oSheets3 = oBooks3.ActiveSheet
                rowcount1 = 2
                rowcount2 = 2
                rowcount3 = 2
                rowcount = 2

                While oSheets.Range("A" & rowcount).Value() <> Nothing

                    Application.DoEvents()
                    str = oSheets.Range("A" & rowcount).Value()
                    Chk = Val(str)
                    If Chk.ToString.Length = 10 Then
                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        com.CommandTimeout = 14400
                        dr = com.ExecuteReader
                        If dr.Read() = False Then


                            oSheets1.Range("A" & rowcount1).Value = str
                            rowcount1 += 1


                        Else

                            oSheets2.Range("A" & rowcount2).Value = str
                            rowcount2 += 1
                        End If

                        dr.Close()


                    Else

                        oSheets3.Range("A" & rowcount3).Value = str
                        rowcount3 += 1
                    End If
                    rowcount += 1
                End While
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
            ' oBooks3 is assigned only after the other two workbooks are open, so when it is set,
            ' all three can be saved and their instances quit.
            If oBooks3 IsNot Nothing Then
                oBooks1.Save()
                oBooks1.Close()


                oExcel1.Quit()
                ' Clearing the references after Quit lets the COM objects be released.
                oSheets1 = Nothing
                oBooks1 = Nothing
                oExcel1 = Nothing

                oBooks2.Save()
                oBooks2.Close()


                oExcel2.Quit()
                oSheets2 = Nothing
                oBooks2 = Nothing
                oExcel2 = Nothing

                oBooks3.Save()
                oBooks3.Close()


                oExcel3.Quit()
                oSheets3 = Nothing
                oBooks3 = Nothing
                oExcel3 = Nothing
            End If
        End If

        ' The source workbook is closed only after the outputs are finished, on every path that
        ' got past the open.
        oBooks.Close()

        oExcel.Quit()
        oSheets = Nothing
        oBooks = Nothing
        oExcel = Nothing


        EnableButton()

        ' The message lists the three paths even if the loop stopped on an error, since that error
        ' was already shown and the partial outputs were kept.
        MsgBox("Filter Complete." & vbCrLf & "Filter File = " & txtsavefile.Text & vbCrLf & "BlockNo File = " & blockfile & vbCrLf & "ErrorNo File = " & errorfile, MsgBoxStyle.OkOnly, "Filter")
    End Sub

    Private Sub ReadText()
        ' The output Excel instances are started only for Excel output.
        Dim oExcel1 As Microsoft.Office.Interop.Excel.Application
        Dim oExcel2 As Microsoft.Office.Interop.Excel.Application
        Dim oExcel3 As Microsoft.Office.Interop.Excel.Application

        Dim oBooks1 As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheets1 As Microsoft.Office.Interop.Excel.Worksheet
        Dim oBooks2 As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheets2 As Microsoft.Office.Interop.Excel.Worksheet
        Dim oBooks3 As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheets3 As Microsoft.Office.Interop.Excel.Worksheet


        ' Every line of the source is read, including the first one. A header such as "Mobileno"
        ' parses to 0, which is one character long, so it lands in the error output.
        Dim sr As StreamReader = New StreamReader(txtfile.Text)


        Dim rowcount1, rowcount2, rowcount3 As Integer
        Dim rowcount As Integer = 2
        If dtype = "Text" Then

            Dim wop, wor, ween As StreamWriter

            ' The layout matches the Excel source with text output: each file is overwritten, gets
            ' a header line and then holds one entry per line.
            wop = New StreamWriter(txtsavefile.Text, False)
            wop.WriteLine("Mobileno")

            wor = New StreamWriter(blockfile, False)
            wor.WriteLine("Mobileno")

            ween = New StreamWriter(errorfile, False)
            ween.WriteLine("Mobileno")
            Try
                Dim Chk As Double
                ' The loop runs until the end of the stream. A blank line reads as an empty
                ' string, Val gives 0 and the line goes to the error output rather than stopping
                ' the run.
                While sr.EndOfStream = False
                    Application.DoEvents()
                    str = sr.ReadLine
                    Chk = Val(str)

                    ' This is the same ten-character test as in ReadExcel.
                    If Chk.ToString.Length = 10 Then


                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        com.CommandTimeout = 14400
                        dr = com.ExecuteReader
                        If dr.Read() = False Then

                            wop.WriteLine(str)

                        Else

                            wor.WriteLine(str)
                        End If


                        dr.Close()
                    Else

                        ween.WriteLine(str)
                    End If
                End While
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try

            wop.Close()
            wor.Close()
            ween.Close()
        ElseIf dtype = "Excel" Then
            Dim dummyfile As String

            If ext = "xlsx" Then dummyfile = AppPath & "\DummyFile.xlsx" Else dummyfile = AppPath & "\DummyFile.xls"


            Dim fi As New IO.FileInfo(dummyfile)
            ' If the template cannot be copied over an output, the error is shown and no output is
            ' opened or saved. The outputs are saved after this Try even when a line fails, so rows
            ' already written are kept.
            Try
                fi.CopyTo(txtsavefile.Text, True)
                fi.CopyTo(blockfile, True)
                fi.CopyTo(errorfile, True)

                oExcel1 = New Microsoft.Office.Interop.Excel.Application
                oBooks1 = oExcel1.Workbooks.Open(txtsavefile.Text)
                oSheets1 = oBooks1.ActiveSheet
                oExcel2 = New Microsoft.Office.Interop.Excel.Application
                oBooks2 = oExcel2.Workbooks.Open(blockfile)
                oSheets2 = oBooks2.ActiveSheet
                oExcel3 = New Microsoft.Office.Interop.Excel.Application
                oBooks3 = oExcel3.Workbooks.Open(errorfile)
                oSheets3 = oBooks3.ActiveSheet

                rowcount1 = 2
                rowcount2 = 2
                rowcount3 = 2
                rowcount = 2

                Dim Chk As Double
                ' Unlike the Excel source, this loop reads to the end of the file and writes into
                ' the three sheets from row 2.
                While sr.EndOfStream = False

                    Application.DoEvents()
                    str = sr.ReadLine

                    Chk = Val(str)

                    If Chk.ToString.Length = 10 Then

                        com = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        com.CommandTimeout = 14400
                        dr = com.ExecuteReader
                        If dr.Read() = False Then


                            oSheets1.Range("A" & rowcount1).Value = str
                            rowcount1 += 1


                        Else

                            oSheets2.Range("A" & rowcount2).Value = str
                            rowcount2 += 1
                        End If

                        dr.Close()


                    Else

                        oSheets3.Range("A" & rowcount3).Value = str
                        rowcount3 += 1
                    End If
                    rowcount += 1
                End While
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
            ' As in ReadExcel, a set oBooks3 means all three outputs were opened.
            If oBooks3 IsNot Nothing Then
                oBooks1.Save()
                oBooks1.Close()


                oExcel1.Quit()
                oSheets1 = Nothing
                oBooks1 = Nothing
                oExcel1 = Nothing

                oBooks2.Save()
                oBooks2.Close()


                oExcel2.Quit()
                oSheets2 = Nothing
                oBooks2 = Nothing
                oExcel2 = Nothing

                oBooks3.Save()
                oBooks3.Close()


                oExcel3.Quit()
                oSheets3 = Nothing
                oBooks3 = Nothing
                oExcel3 = Nothing
            End If
        End If
        ' The source file stays open for the whole run and is closed only after the outputs are
        ' done.
        sr.Close()

        EnableButton()
        MsgBox("Filter Complete." & vbCrLf & "Filter File = " & txtsavefile.Text & vbCrLf & "BlockNo File = " & blockfile & vbCrLf & "ErrorNo File = " & errorfile, MsgBoxStyle.OkOnly, "Filter")
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reverses DiasableButton by making Start clickable and hiding PictureBox1. Each reader calls
    ''' it as it ends, including ReadExcel's early return when the source cannot be opened.
    ''' </summary>
    Private Sub EnableButton()

        cmdstart.Enabled = True
        PictureBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Called by cmdstart before a reader runs; PictureBox1 stays visible until EnableButton.
    ''' </summary>
    Private Sub DiasableButton()

        cmdstart.Enabled = False
        PictureBox1.Visible = True
    End Sub
End Class
