' Lets the user pick a contact group, optionally narrow it to checked four-character mobile-number
' prefixes (series) of a service area, and then export, export-and-delete, or copy those contacts.
' Each of the three action buttons builds the same quoted prefix list in strsub, records its
' action in cmdtype and reveals Panel3. cmdok then records full or partial range in qtype and
' either asks for an output file and dispatches through ExportNow, or calls CopyNow. All of this
' state, plus the command, reader and connection, lives in class-level fields, so cmdok depends on
' an action button having run first.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Microsoft.Office.Interop
Partial Public Class frmContactSearch1
    Inherits System.Windows.Forms.Form

    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Loads every group name, sorted, into both the source and copy-target combos. The reader is
    ''' closed before returning because the shared connection cannot run another command while a
    ''' reader is open on it.
    ''' </summary>
    Public Sub FillGroup()
        cmbgroup.Items.Clear()
        cmbtogroup.Items.Clear()
        com = New MySqlCommand("select * from groupmaster order by groupname", con)
        dr = com.ExecuteReader
        Do While dr.Read
            cmbgroup.Items.Add(dr.Item("groupname"))
            cmbtogroup.Items.Add(dr.Item("groupname"))
        Loop
        dr.Close()
    End Sub
    Private Sub frmContactSearch1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Panel3 holds the range choice and OK button and stays hidden until an action button is
        ' pressed.
        Panel3.Hide()
        FillGroup()
    End Sub

    Private Sub cmdclose_Click(sender As System.Object, e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub cmdexport_Click(sender As System.Object, e As System.EventArgs) Handles cmdexport.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
        Else
            ' Builds a SQL IN list from the checked series. For example, checking 9876 and 9123
            ' gives '9876','9123'. Each value is escaped because the list is concatenated into SQL
            ' text rather than passed as a parameter. With nothing checked, strsub stays empty and
            ' the writers drop the prefix filter.
            strsub = ""
            For Each o In Me.chklstseries.CheckedIndices
                If strsub = "" Then
                    strsub = "'" & MySqlHelper.EscapeString(CStr(Me.chklstseries.Items(o))) & "'"
                Else
                    strsub = strsub & ",'" & MySqlHelper.EscapeString(CStr(Me.chklstseries.Items(o))) & "'"
                End If
            Next
            cmdtype = "Export"

            Panel3.Show()
            ' Setting this fires rdofull_CheckedChanged, which hides Panel4, so each action starts
            ' in full-range mode.
            rdofull.Checked = True
            Panel1.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Both radio handlers share CheckFOrP, so either change of selection re-evaluates Panel4's
    ''' visibility.
    ''' </summary>
    Private Sub rdopartial_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdopartial.CheckedChanged
        CheckFOrP()
    End Sub
    Private Sub CheckFOrP()
        If rdopartial.Checked Then
            Panel4.Show()
            ' The range boxes are cleared each time partial is chosen, so stale bounds are not
            ' reused.
            txtfrom.Clear()
            txtto.Clear()
        Else
            Panel4.Hide()
        End If
    End Sub
    Private Sub rdofull_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdofull.CheckedChanged
        CheckFOrP()
    End Sub

    ''' <summary>
    ''' The series list is rebuilt whenever the area box loses focus with text in it, which discards
    ''' any earlier checks.
    ''' </summary>
    Private Sub cmbarea_LostFocus(sender As Object, e As System.EventArgs) Handles cmbarea.LostFocus
        If cmbarea.Text <> "" Then
            chklstseries.Items.Clear()
            com = New MySqlCommand("select * from ServiceSeries where servicearea=@servicearea ", con)
            com.Parameters.AddWithValue("@servicearea", cmbarea.Text)
            dr = com.ExecuteReader
            Do While dr.Read
                Me.chklstseries.Items.Add(dr.Item("series"))
            Loop
            dr.Close()
        End If
    End Sub

    Private Sub cmdchkall_Click(sender As System.Object, e As System.EventArgs) Handles cmdchkall.Click
        For i = 0 To chklstseries.Items.Count - 1
            chklstseries.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub chkunchkall_Click(sender As System.Object, e As System.EventArgs) Handles chkunchkall.Click
        For i = 0 To chklstseries.Items.Count - 1
            chklstseries.SetItemChecked(i, False)
        Next
    End Sub

    ''' <summary>
    ''' Same as export except for cmdtype, which makes WriteText delete the exported rows
    ''' afterwards.
    ''' </summary>
    Private Sub cmdexportdelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdexportdelete.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
        Else
            strsub = ""
            For Each o In Me.chklstseries.CheckedIndices
                If strsub = "" Then
                    strsub = "'" & MySqlHelper.EscapeString(CStr(Me.chklstseries.Items(o))) & "'"
                Else
                    strsub = strsub & ",'" & MySqlHelper.EscapeString(CStr(Me.chklstseries.Items(o))) & "'"
                End If
            Next
            cmdtype = "Delete"

            Panel3.Show()
            rdofull.Checked = True
            Panel1.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Unlike export and delete, this shows Panel1 and clears the target group, so cmdok's copy
    ''' branch demands a fresh choice.
    ''' </summary>
    Private Sub cmdcopy_Click(sender As System.Object, e As System.EventArgs) Handles cmdcopy.Click
        If cmbgroup.Text = "" Then
            MsgBox("Please Select Group.", MsgBoxStyle.OkOnly, "Group")
            cmbgroup.Focus()
        Else
            strsub = ""
            For Each o In Me.chklstseries.CheckedIndices
                If strsub = "" Then
                    strsub = "'" & MySqlHelper.EscapeString(CStr(Me.chklstseries.Items(o))) & "'"
                Else
                    strsub = strsub & ",'" & MySqlHelper.EscapeString(CStr(Me.chklstseries.Items(o))) & "'"
                End If
            Next
            cmdtype = "Copy"

            Panel3.Show()
            rdofull.Checked = True
            Panel1.Show()
            cmbtogroup.Text = ""
        End If
    End Sub

    Private Sub cmdok_Click(sender As System.Object, e As System.EventArgs) Handles cmdok.Click
        ' Partial mode needs both bounds. Their numeric content is not checked here; the writers
        ' use Val on them.
        If rdopartial.Checked = True Then
            If txtfrom.Text = "" Then
                MsgBox("Please Enter From.", MsgBoxStyle.OkOnly, "From")
                txtfrom.Focus()
                Exit Sub
            ElseIf txtto.Text = "" Then
                MsgBox("Please Enter To.", MsgBoxStyle.OkOnly, "From")
                txtto.Focus()
                Exit Sub
            End If
        End If
        If rdofull.Checked Then
            qtype = "Full"
        Else
            qtype = "Partial"
        End If

        If cmdtype <> "Copy" Then
            Try
                SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
                ' Resetting the name matters because the dialog's result is ignored: a cancelled
                ' dialog leaves FileName empty, and the empty check below then skips the export.
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.ShowDialog()
                str = SaveFileDialog1.FileName
                If str <> "" Then
                    Try
                        ' The extension is the text after the last dot, lower-cased. For example,
                        ' list.CSV gives csv and so Text. A name with no dot gives LastIndexOf -1
                        ' and compares the whole path, which ends in Invalid File Type.
                        If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                            filetype = "Text"
                            ExportNow()
                        ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                            filetype = "Excel"
                            ' ext is stored only for Excel output, for use by the Excel writers.
                            ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                            ExportNow()
                        Else
                            MsgBox("Invalid File Type", , "Invalid Type")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString & vbCrLf & ex.Message)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        Else
            If cmbtogroup.Text = "" Then
                MsgBox("Please Select Copy To Group.", MsgBoxStyle.OkOnly, "Group")
                cmbtogroup.Focus()
                Exit Sub
            Else
                ' Copy needs no file; it goes straight to CopyNow once a target group is chosen.
                CopyNow()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Chooses a writer from the export-filter radio button and filetype. If none of the nine
    ''' filter buttons is checked, nothing is written and no message appears.
    ''' </summary>
    Private Sub ExportNow()
        If rdoall.Checked Then
            If filetype = "Text" Then
                WriteText()
            Else
                WriteExcel()
            End If
        ElseIf rdondnc.Checked Then
            If filetype = "Text" Then
                WriteNDNCText()
            Else
                WriteNDNCExcel()
            End If
        ElseIf rdononndnc.Checked Then
            If filetype = "Text" Then
                WritenonNDNCText()
            Else
                WritenonNDNCExcel()
            End If
        ElseIf rdondnccat.Checked Then
            If filetype = "Text" Then
                WriteNDNCCatText()
            Else
                WriteNDNCCatExcel()
            End If
        ElseIf rdoallowed.Checked Then
            If filetype = "Text" Then
                WriteVoiceText()
            Else
                WriteVoiceExcel()
            End If
        ElseIf rdoregister.Checked Then
            If filetype = "Text" Then
                WriteRegisterText()
            Else
                WriteRegisterExcel()
            End If
        ElseIf rdononregister.Checked Then
            If filetype = "Text" Then
                WriteNONRegisterText()
            Else
                WriteNONRegisterExcel()
            End If
        ElseIf rdoblocknonotcat.Checked Then
            If filetype = "Text" Then
                WriteBlockNoNotInCatText()
            Else
                WriteBlockNoNotInCatExcel()
            End If
        ElseIf rdononblocknowithcat.Checked Then
            If filetype = "Text" Then
                WriteNONBlockNoWithCatText()
            Else
                WriteNONBlockNoWithCatExcel()
            End If
        End If
    End Sub
    Private Sub WriteText()
        Dim ts As New StreamWriter(str)
        ' Writes a header line before the numbers, so the file has one more line than rows
        ' returned.
        ts.WriteLine("Mobile No")

        If qtype = "Partial" Then
            If strsub <> "" Then
                ' row_number numbers the group's rows by mobile number so that the from/to bounds
                ' can select a slice. This needs a MySQL server that supports window functions.
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname and substring(mobileno,1,4) in (" & strsub & ") "
            Else
                query = "select *, row_number() OVER (ORDER BY mobileno) a from contacts where groupname=@groupname "
            End If
            ' The bounds are inclusive row positions. For example, from 101 to 200 keeps rows 101
            ' through 200, which is 100 numbers. Val turns non-numeric text into 0.
            nquery = "select mobileno  from (" & query & ")x where x.a >= " & Val(txtfrom.Text) & " and x.a <= " & Val(txtto.Text)
            com = New MySqlCommand(nquery, con)
            com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
        ElseIf qtype = "Full" Then

            If strsub <> "" Then
                ' substring(mobileno,1,4) takes the first four characters, which are matched
                ' against the checked series.
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
            Else
                com = New MySqlCommand("select mobileno from contacts where groupname=@groupname ", con)
            End If
            ' The full-range branch trims the group name and the partial branch does not, so
            ' surrounding spaces change which rows match only in partial mode.
            com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))

        End If
        ' 14400 seconds is four hours, allowing very large groups.
        com.CommandTimeout = 14400
        dr = com.ExecuteReader
        Do While dr.Read
            ' Column 0 is mobileno in both the full and the partial queries.
            data = dr.Item(0)
            ts.WriteLine(data)
        Loop
        dr.Close()
        ' The file is closed before any delete, so the export is complete on disk even if the
        ' delete then fails.
        ts.Close()
        If cmdtype = "Delete" Then
            If qtype = "Partial" Then
                If strsub <> "" Then
                    ' The partial delete embeds nquery as a subquery, so it targets the same
                    ' row-number slice that was written. Its @groupname is bound by the single
                    ' parameter added below.
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") and mobileno in(" & nquery & ")", con)
                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and mobileno in(" & nquery & ")", con)
                End If
                com.Parameters.AddWithValue("@groupname", cmbgroup.Text)
            Else
                If strsub <> "" Then
                    com = New MySqlCommand("delete from contacts where groupname=@groupname and  substring(mobileno,1,4) in (" & strsub & ") ", con)
                Else
                    com = New MySqlCommand("delete from contacts where groupname=@groupname ", con)
                End If
                com.Parameters.AddWithValue("@groupname", Trim(cmbgroup.Text))
            End If
            com.CommandTimeout = 14400
            ' Runs with the same four-hour timeout. The success message appears only if this
            ' returns without an exception.
            com.ExecuteNonQuery()
            MsgBox("Export and Delete Completed Successfully", , "Export & Delete")
        Else
            MsgBox("Export Complete", , "Export")
        End If
    End Sub

End Class
