''' <summary>
''' Maintains a MySQL table of service-area and series pairs, shown in a DataGrid on this form. Load
''' builds the shared adapter from the shared connection, and ShowGrid reloads the grid and record
''' count from it after every change. EnableText and EnableButton switch the form between two
''' states. In browse state the inputs are locked and Add and both Delete buttons are on. In edit
''' state the inputs are open and Save and Cancel are on. Grid clicks fill the inputs only in browse
''' state, and both delete buttons act on whatever the inputs then hold.
''' </summary>
Public Class frmMobileSeries
    Dim flag As Boolean
    Dim pos As Integer
    Dim context As String
    Dim s As String
    Sub EnableText(ByVal enable As Boolean)
        cmbarea.Enabled = enable
        txtseries.Enabled = enable
    End Sub
    ''' <summary>
    ''' True gives the browse state and False the edit state; Save and Cancel are always the
    ''' opposite of the other three buttons.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdsave.Enabled = Not (enable)
        cmddelete.Enabled = enable
        cmddeletearea.Enabled = enable
        cmdcancel.Enabled = Not (enable)
    End Sub
    Sub ClearText()
        cmbarea.Text = ""
        txtseries.Clear()
    End Sub

    Private Sub frmMobileSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' ShowGrid reads through this adapter, so it must be set before the first ShowGrid
            ' call.
            da = New MySql.Data.MySqlClient.MySqlDataAdapter("select * from ServiceSeries order by Series", con)
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Each call fills a new DataTable, so the grid reflects the database as it is now. The style
    ''' is mapped to that table's name so the column headers and widths take effect.
    ''' </summary>
    Private Sub ShowGrid()
        Dim dt As DataTable
        dt = New DataTable
        da.Fill(dt)
        dgarea.DataSource = dt
        lblcount.Text = dt.Rows.Count & " Records"
        Dim ts As New DataGridTableStyle
        ts.MappingName = dt.TableName
        ts.RowHeaderWidth = 20

        Dim col As New DataGridTextBoxColumn
        col.HeaderText = "Service Area Code"
        col.MappingName = "ServiceArea"
        col.Width = 450
        Dim col1 As New DataGridTextBoxColumn
        col1.HeaderText = "Series"
        col1.MappingName = "Series"
        col1.Width = 150
        ts.GridColumnStyles.Add(col)
        ts.GridColumnStyles.Add(col1)
        ' Clearing first means the grid holds a single style for the table rather than gathering
        ' one per reload.
        dgarea.TableStyles.Clear()
        dgarea.TableStyles.Add(ts)

    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbarea.Focus()
    End Sub

    Private Sub dgarea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgarea.Click
        ' Save is disabled only in browse state, so a click while adding does not overwrite what
        ' is being typed.
        If cmdsave.Enabled = False Then
            pos = dgarea.CurrentRowIndex
            ' The grid's empty new row, the only one while the table has no rows, holds no series.
            If pos < 0 Or pos >= CType(dgarea.DataSource, DataTable).Rows.Count Then Exit Sub
            ' Column 0 is the service area and column 1 the series, in the order the table style
            ' adds them.
            cmbarea.Text = dgarea.Item(pos, 0)
            txtseries.Text = dgarea.Item(pos, 1)
        End If
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Try
            ' Removes every row whose area and series both equal the input text exactly, so the
            ' inputs should come from a grid click.
            com = New MySql.Data.MySqlClient.MySqlCommand("delete from ServiceSeries where servicearea=@area and series=@series ", con)
            com.Parameters.AddWithValue("@area", cmbarea.Text)
            com.Parameters.AddWithValue("@series", txtseries.Text)
            com.ExecuteNonQuery()
            MsgBox("Record Deleted", , "Delete Record")
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Dim x(200) As String
        Dim y As String
        Dim i As Integer
        Try
            ' A comma list such as "98, 99,97" is split and trimmed to "98", "99" and "97". Each
            ' value is inserted only if the pair is absent; existing pairs are skipped without
            ' notice and one message is shown at the end.
            If txtseries.Text.Contains(",") = True Then
                x = txtseries.Text.Split(",")
                For i = 0 To UBound(x)
                    y = Trim(x(i))
                    com = New MySql.Data.MySqlClient.MySqlCommand("select * from ServiceSeries where servicearea=@area and series=@series ", con)
                    com.Parameters.AddWithValue("@area", cmbarea.Text)
                    com.Parameters.AddWithValue("@series", y)
                    dr = com.ExecuteReader
                    If dr.HasRows = False Then
                        ' The reader is closed before the insert because the connection cannot run
                        ' another command while a reader is open on it.
                        dr.Close()
                        ' The values are positional, area then series, so they follow the table's
                        ' column order.
                        com = New MySql.Data.MySqlClient.MySqlCommand("insert into ServiceSeries values (@area,@series) ", con)
                        com.Parameters.AddWithValue("@area", cmbarea.Text)
                        com.Parameters.AddWithValue("@series", y)
                        com.ExecuteNonQuery()
                    End If
                    ' This Close covers the case where the pair was found; closing an already
                    ' closed reader has no effect.
                    dr.Close()
                Next
                MsgBox("Record Saved", , "Insert Record")
            Else
                ' A single value is not trimmed, so leading or trailing spaces are stored as
                ' typed.
                com = New MySql.Data.MySqlClient.MySqlCommand("select * from ServiceSeries where servicearea=@area and series=@series ", con)
                com.Parameters.AddWithValue("@area", cmbarea.Text)
                com.Parameters.AddWithValue("@series", txtseries.Text)
                dr = com.ExecuteReader
                If dr.HasRows = False Then
                    dr.Close()
                    com = New MySql.Data.MySqlClient.MySqlCommand("insert into ServiceSeries values (@area,@series) ", con)
                    com.Parameters.AddWithValue("@area", cmbarea.Text)
                    com.Parameters.AddWithValue("@series", txtseries.Text)
                    com.ExecuteNonQuery()
                    MsgBox("Record Saved", , "Insert Record")
                Else
                    MsgBox("Series Already Exist.")
                End If
                dr.Close()


            End If

            ' Reached after a save or a duplicate message; either way the form returns to browse
            ' state and the grid reloads.
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
        Catch ex As Exception
            ' A failed save, such as a series too long for its column, is shown and the entry is
            ' kept for correcting.
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        ' Focus goes to a label because the inputs have just been disabled.
        Label1.Focus()

    End Sub
    Private Sub cmbarea_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbarea.TextChanged
        AutoCompleteCombo(sender)
    End Sub
    ''' <summary>
    ''' The caret position i0 counts the characters typed so far. The first item whose first i0
    ''' characters match, ignoring case, replaces the text, and the caret stays at i0. For example,
    ''' typing "mu" with the item "Mumbai" shows "Mumbai" with the caret after "Mu".
    ''' </summary>
    Public Sub AutoCompleteCombo(ByVal sender As Object)
        Dim x As ComboBox = sender
        Dim i As Integer
        Dim i0 As Integer
        Dim s As String
        Dim flag As Boolean
        s = x.Text
        i0 = x.SelectionStart
        ' A caret at 0, as after ClearText, leaves the text alone.
        If i0 <> 0 Then
            flag = False
            For i = 0 To x.Items.Count - 1
                If UCase(Mid(x.Items(i), 1, i0)) = UCase(Mid(s, 1, i0)) Then
                    x.Text = x.Items(i)
                    x.SelectionStart = i0
                    flag = True
                    Exit For
                End If
            Next
            If flag = False Then
                ' With no match, the character just typed is dropped: with only "Delhi" listed,
                ' "Dx" becomes "D" with the caret at 1.
                x.Text = Mid(s, 1, i0 - 1) & Mid(s, i0 + 1)
                x.SelectionStart = i0 - 1
            End If
        End If

    End Sub

    Private Sub cmddeletearea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddeletearea.Click
        Dim ans As String
        Try
            ' An empty area widens both the question and the delete to every row in the table.
            If cmbarea.Text = "" Then
                ans = MessageBox.Show("Really  want to Delete All Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                ans = MessageBox.Show("Really  want to Delete All Records of " & cmbarea.Text & "?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If
            If ans = vbYes Then
                If cmbarea.Text <> "" Then
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from ServiceSeries where servicearea=@area ", con)
                    com.Parameters.AddWithValue("@area", cmbarea.Text)
                Else
                    com = New MySql.Data.MySqlClient.MySqlCommand("delete from ServiceSeries ", con)
                End If

                com.ExecuteNonQuery()
                MsgBox("Records Deleted", , "Delete Record")
                ClearText()
                ShowGrid()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
