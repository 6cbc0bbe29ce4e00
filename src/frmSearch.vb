' Provides a search screen over the BlockNoInfo table. The combo boxes and the checked list build
' a filtered select, ShowGrid loads it into the grid and counts every match, and the export
' handler writes each matching mobile number to a text, CSV or Excel file. The query field is the
' shared state: the load, clear and search paths set it, and ShowGrid, WriteText and WriteExcel
' each derive their own SQL from it by plain string replacement. Commands and readers live in
' shared fields, so each method closes its reader on its normal path before another command runs.
Imports MySql.Data.MySqlClient
Public Class frmSearch
    ''' <summary>
    ''' These are loop and cell counters shared across methods. n is the one-based position of a
    ''' checked preference.
    ''' </summary>
    Private i, j, k, n As Integer
    Private query As String
    Private tquery As String
    Private filename As String
    Private str As String
    Private ext As String
    Private flag As Boolean
    ''' <summary>
    ''' Holds the total count of matching rows, while the grid shows only the limited result.
    ''' </summary>
    Private rcount As Integer

#Region "Methods"

    ''' <summary>
    ''' Fills the combo with a leading "Select" entry and then each distinct code in ascending
    ''' order. The search handler treats "Select" as no filter, and Clear expects it at index 0.
    ''' </summary>
    Sub FillServiceCode()
        Me.cmbservicecode.Items.Clear()
        Me.cmbservicecode.Items.Add("Select")
        com = New MySqlCommand("select distinct(ServiceAreaCode) from blocknoinfo order by serviceareacode", con)
        ' The timeout is 14400 seconds, which is four hours.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            Me.cmbservicecode.Items.Add(dr.Item(0))
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Uses the same pattern as FillServiceCode, with "Select" kept at index 0 for Clear and the
    ''' search handler.
    ''' </summary>
    Sub FillPhoneType()
        Me.cmbphone.Items.Clear()
        Me.cmbphone.Items.Add("Select")
        com = New MySqlCommand("select distinct(PhoneType) from blocknoinfo order by phonetype", con)
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        While dr.Read
            Me.cmbphone.Items.Add(dr.Item(0))
        End While
        dr.Close()
    End Sub

    Private Sub ShowGrid()

        ' Binds the result of query to the grid, then rewrites query into a count. For example,
        ' "select TOP 1000 * from BlockNoInfo order by mobileno" becomes "select count(*) as cnt
        ' from BlockNoInfo ", so the total ignores both the row limit and the ordering.
        Try
            Dim dt As New DataTable
            da = New MySqlDataAdapter(query, con)
            da.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgclient.DataSource = dt
            tquery = query
            ' These replacements only work if the text matches exactly what the other methods put
            ' into query.
            tquery = tquery.Replace("TOP 1000 *", "count(*) as cnt")
            tquery = tquery.Replace("order by mobileno", "")
            com1 = New MySqlCommand(tquery, con)
            com1.CommandTimeout = 1800
            rcount = CInt(com1.ExecuteScalar())
            lblcounttotal.Text = "Total Records = " & rcount
        Catch ex As Exception
            ' On failure the error is only shown, so the grid and labels may still show the
            ' previous result.
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

#End Region

#Region "Form Events"

#Region "Form Related Events"


    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        query = "select TOP 1000 * from BlockNoInfo order by mobileno"
        Clear()
        ShowGrid()
    End Sub

#End Region

#Region "Button Events"

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub Clear()
        ' This needs at least one item in each combo, or Items(0) throws.
        Me.cmbservicecode.Text = CStr(Me.cmbservicecode.Items(0))
        Me.cmbphone.Text = CStr(Me.cmbphone.Items(0))
        For i = 0 To Me.chkListbox.Items.Count - 1
            Me.chkListbox.SetItemChecked(i, False)
        Next
        query = "select TOP 1000 * from BlockNoInfo order by mobileno"

        ShowGrid()
    End Sub

    Private Sub cmdclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclear.Click
        Clear()
    End Sub

    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click

        ' flag records whether a condition was already added, so " and " goes only between
        ' conditions. Choosing code A and checking items 0 and 2 gives "... where ServiceAreaCode
        ' ='A' and Pref1='True' and Pref3='True' order by mobileno".
        query = "select TOP 1000 * from BlockNoInfo where"
        flag = False
        If Not cmbservicecode.Text = "Select" Then
            If flag = True Then
                query &= " and "
            End If
            flag = True
            ' EscapeString escapes quotes in the chosen text before it is placed inside the SQL
            ' literal.
            query &= " ServiceAreaCode ='" & MySqlHelper.EscapeString(Me.cmbservicecode.Text) & "'"
        End If
        If Not cmbphone.Text = "Select" Then
            If flag = True Then
                query &= " and "
            End If
            flag = True
            query &= " PhoneType ='" & MySqlHelper.EscapeString(Me.cmbphone.Text) & "'"
        End If

        For Each index As Object In Me.chkListbox.CheckedIndices
            ' Checked indexes 0 to 6 map to Pref1 through Pref7. Any later index matches no Case
            ' and adds nothing.
            n = CInt(index) + 1
            Select Case n
                Case 1
                    If flag = True Then
                        query &= " and "
                    End If
                    flag = True
                    query &= " Pref1='True' "
                Case 2
                    If flag = True Then
                        query &= " and "
                    End If
                    flag = True
                    query &= " Pref2='True' "
                Case 3
                    If flag = True Then
                        query &= " and "
                    End If
                    flag = True
                    query &= " Pref3='True' "
                Case 4
                    If flag = True Then
                        query &= " and "
                    End If
                    flag = True
                    query &= " Pref4='True' "
                Case 5
                    If flag = True Then
                        query &= " and "
                    End If
                    flag = True
                    query &= " Pref5='True' "
                Case 6
                    If flag = True Then
                        query &= " and "
                    End If
                    flag = True
                    query &= " Pref6='True' "
                Case 7
                    If flag = True Then
                        query &= " and "
                    End If
                    flag = True
                    query &= " Pref7='True' "
            End Select


        Next

        ' If nothing was chosen, the query would end in a bare "where", so it falls back to the
        ' default query.
        If flag = False Then
            query = "select TOP 1000 * from BlockNoInfo order by mobileno"
        Else
            query &= " order by mobileno"
        End If
        ShowGrid()
    End Sub
    Private Sub cmdexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport.Click
        Try


            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then
                Try 'must have this to catch error if target file is still open
                    ' The extension is the text after the last dot. A name with no dot yields the
                    ' whole name, which matches nothing and leads to the invalid-type message.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or _
                        str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ' ext is set only for Excel targets, and WriteExcel uses it to pick the
                        ' template.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteText()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteText()
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString & vbCrLf & ex.Message)
                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub


    ''' <summary>
    ''' Drops the row limit so every match is exported, with one mobile number per line under a
    ''' header. CSV and text files get identical output.
    ''' </summary>
    Private Sub WriteText()
        Dim file As New IO.StreamWriter(filename)

        file.WriteLine("Mobile No")
        tquery = query
        tquery = tquery.Replace("TOP 1000 *", "*")
        com = New MySqlCommand(tquery, con)
        dr = com.ExecuteReader()
        While dr.Read
            str = dr.Item("mobileno")
            file.WriteLine(str)

        End While
        dr.Close()
        file.Close()

    End Sub

    ''' <summary>
    ''' Copies a template workbook from AppPath over the chosen file, then fills column A from row 2
    ''' down with every matching mobile number.
    ''' </summary>
    Private Sub WriteExcel()
        'Creates a new Excel Application
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim s As String
        If ext = "xlsx" Then
            s = AppPath & "\DummyFile.xlsx"
        Else
            s = AppPath & "\DummyFile.xls"

        End If
        Dim orig As New IO.FileInfo(s)

        orig.CopyTo(filename, True)
        'Opens the copied workbook and uses its active sheet
        Dim xlWb As Microsoft.Office.Interop.Excel.Workbook = xlApp.Workbooks.Open(filename)
        Dim xlSht As Microsoft.Office.Interop.Excel.Worksheet = xlWb.ActiveSheet

        tquery = query
        tquery = tquery.Replace("TOP 1000 *", "*")
        com = New MySqlCommand(tquery, con)
        dr = com.ExecuteReader()
        k = 2
        While dr.Read
            ' Column letters come from character codes, so 65 is "A". The first row goes to A2,
            ' the next to A3.
            j = 65
            ' The loop runs once, so only one column is written. Widening its range would fill B,
            ' C and so on from the same row.
            For i = 0 To 0
                xlSht.Range(Chr(j) & k).Value = dr.Item("mobileno")
                j = j + 1
            Next
            k = k + 1
        End While
        dr.Close()
        ' Saving, closing and quitting in this order writes the file and ends the Excel instance
        ' started above.
        xlWb.Save()
        xlWb.Close()
        xlApp.Quit()

        xlSht = Nothing
        xlWb = Nothing
        xlApp = Nothing
    End Sub

#End Region


#End Region



End Class
