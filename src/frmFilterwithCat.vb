''' <summary>
''' Filters a list of mobile numbers from a CSV or text file against MySQL tables and writes the
''' numbers it keeps to a second file. The browse and save buttons put the chosen paths into txtfile
''' and txtsavefile, and the start button reads those paths. Start first turns the checked category
''' items into an OR condition over the columns Pref1 to Pref7. It then checks each input line on
''' the shared connection con, which must already be open. A number is kept if it matches a selected
''' category in blocknoinfo, or otherwise if it is absent from blocknumbers.
''' </summary>
Public Class frmFilterwithCat
    Private valid As Boolean
    ''' <summary>
    ''' Becomes True once a clause has been added, so " or " goes only between clauses and never
    ''' before the first.
    ''' </summary>
    Private flag As Boolean
    ''' <summary>
    ''' One-based position of the checked item being handled.
    ''' </summary>
    Dim n As Integer
    ''' <summary>
    ''' OR-joined condition over the Pref columns; it stays empty when no item is checked.
    ''' </summary>
    Dim subquery As String
#Region "OTHER"
    ''' <summary>
    ''' Shared by the browse, save and start handlers; during filtering it holds the current input
    ''' line.
    ''' </summary>
    Dim str As String
    Private Sub cmdbrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdbrowse.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        OpenFileDialog1.Filter = "CSV & Text (*.csv*;*.txt)|*.csv*;*.txt"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        str = OpenFileDialog1.FileName
        txtfile.Text = str
        ' A cancelled dialog leaves FileName empty, so nothing further is checked.
        If (str = "") Then
            Exit Sub
        End If
        Try
            ' The extension is the text after the last dot, compared in lower case, so "list.CSV"
            ' gives "csv"; a name with no dot has LastIndexOf -1, so the whole name is compared.
            If ((str.Substring(str.LastIndexOf(".") + 1)).ToLower = "csv") Or ((str.Substring(str.LastIndexOf(".") + 1)).ToLower = "txt") Then
            Else
                MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.ToString & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub cmdsave_Click(sender As System.Object, e As System.EventArgs) Handles cmdsave.Click
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "CSV & Text (*.csv*;*.txt)|*.csv*;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            txtsavefile.Text = str
            ' An empty name means the dialog was cancelled.
            If (str = "") Then
                Exit Sub
            End If
            Try
                ' Same extension test as the input file, but with the order of the two comparisons
                ' reversed.
                If ((str.Substring(str.LastIndexOf(".") + 1)).ToLower = "txt") Or ((str.Substring(str.LastIndexOf(".") + 1)).ToLower = "csv") Then

                Else
                    MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "FileType")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.ToString & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub cmdclose_Click(sender As System.Object, e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
#End Region

    Private Sub cmdstart_Click(sender As System.Object, e As System.EventArgs) Handles cmdstart.Click
        ' Both values are reset so clauses from an earlier run do not carry over.
        flag = False
        subquery = ""
        Dim a As Object
        For Each a In chkListbox.CheckedIndices
            ' CheckedIndices gives zero-based positions in ascending order, so with items 0 and 2
            ' checked the result is " Pref1='True'  or  Pref3='True' ". A position above 6 matches
            ' no case and adds nothing.
            n = CInt(a) + 1
            Select Case n
                Case 1
                    If flag = True Then
                        subquery = subquery & " or "
                    End If
                    flag = True
                    subquery = subquery & " Pref1='True' "
                Case 2
                    If flag = True Then
                        subquery = subquery & " or "
                    End If
                    flag = True
                    subquery = subquery & " Pref2='True' "
                Case 3
                    If flag = True Then
                        subquery = subquery & " or "
                    End If
                    flag = True
                    subquery = subquery & " Pref3='True' "
                Case 4
                    If flag = True Then
                        subquery = subquery & " or "
                    End If
                    flag = True
                    subquery = subquery & " Pref4='True' "
                Case 5
                    If flag = True Then
                        subquery = subquery & " or "
                    End If
                    flag = True
                    subquery = subquery & " Pref5='True' "
                Case 6
                    If flag = True Then
                        subquery = subquery & " or "
                    End If
                    flag = True
                    subquery = subquery & " Pref6='True' "
                Case 7
                    If flag = True Then
                        subquery = subquery & " or "
                    End If
                    flag = True
                    subquery = subquery & " Pref7='True' "
            End Select
        Next
        Dim r As System.IO.StreamReader = Nothing
        Dim w As System.IO.StreamWriter = Nothing
        ' Opening the files is inside the Try, so a missing or empty path is reported.
        Try
            r = New System.IO.StreamReader(txtfile.Text)
            ' The first line is discarded as a header.
            r.ReadLine()
            w = New System.IO.StreamWriter(txtsavefile.Text)
            ' The output gets its own header line.
            w.WriteLine("Mobile No")
            Do While r.EndOfStream = False
                ' Lets the form keep handling events during a long file.
                Application.DoEvents()
                ' The whole line is used as the number; it is not split into columns.
                str = r.ReadLine

                valid = False
                ' With categories selected, a number found in blocknoinfo with any selected Pref
                ' is kept. Otherwise it falls back to the blocknumbers check.
                If subquery <> "" Then
                    ' Only the fixed column names are put into the SQL text; the number itself
                    ' goes in as a parameter.
                    com1 = New MySql.Data.MySqlClient.MySqlCommand("select * from blocknoinfo where mobileno = @mobileno and (" & subquery & ")", con)
                    com1.Parameters.AddWithValue("@mobileno", str)
                    dr1 = com1.ExecuteReader
                    If dr1.Read Then
                        w.WriteLine(str)
                        ' Each reader is closed before the next command runs, because a MySQL
                        ' connection allows only one open reader at a time.
                        dr1.Close()
                    Else
                        dr1.Close()
                        com = New MySql.Data.MySqlClient.MySqlCommand("select * from blocknumbers where mobileno = @mobileno ", con)
                        com.Parameters.AddWithValue("@mobileno", str)
                        dr = com.ExecuteReader
                        If dr.Read = False Then
                            w.WriteLine(str)
                        End If
                        dr.Close()
                    End If
                Else
                    ' With no categories selected, a number is kept only when blocknumbers has no
                    ' row for it.
                    com = New MySql.Data.MySqlClient.MySqlCommand("select * from blocknumbers where mobileno = @mobileno ", con)
                    com.Parameters.AddWithValue("@mobileno", str)
                    dr = com.ExecuteReader
                    If dr.Read = False Then
                        w.WriteLine(str)
                    End If
                    dr.Close()
                End If
            Loop
            ' Closing the writer flushes the buffered lines to the save file.
            r.Close()
            w.Close()
            MsgBox("Filter Complete.", MsgBoxStyle.OkOnly, "Filter")
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            ' A failed run still closes the files, so the lines already written are kept.
            If r IsNot Nothing Then r.Close()
            If w IsNot Nothing Then w.Close()
        End Try
    End Sub

End Class
