' Manages the groupmaster table through a form where each group has a name and a Used or Unused
' status. The grid lists the groups, and clicking a row loads it into the inputs. Add or Edit
' unlock the inputs and Save. Save then inserts or updates the row and returns the form to browse
' mode. The context field, set by Add or Edit, decides which of those two Save does, and all
' queries share the connection con and the da, com and dr objects.
Imports MySql.Data.MySqlClient
Public Class frmGroup
    ''' <summary>
    ''' Only CheckAlready sets this to True, so Save resets it to False before each check.
    ''' </summary>
    Dim exist As Boolean
    Dim pos As Integer
    Dim s As String
    ''' <summary>
    ''' Holds "Add" or "Edit" from the last of those clicks, and Save inserts only when it is "Add".
    ''' </summary>
    Dim context As String

    Private Sub EnableText()
        txtgroup.Enabled = True
        GroupBox1.Enabled = True
    End Sub
    Private Sub DisableText()
        txtgroup.Enabled = False
        GroupBox1.Enabled = False
    End Sub
    Private Sub ClearFields()
        txtgroup.Clear()
        rdounused.Checked = True
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    Private Sub EnableButton()
        cmdadd.Enabled = True
        cmdedit.Enabled = True
        ' Browse mode: Save is off while the other buttons are on, and dggroup_Click reads
        ' cmdsave.Enabled to tell the two modes apart.
        cmdsave.Enabled = False
        cmddelete.Enabled = True
    End Sub
    Private Sub DisableButton()
        cmdadd.Enabled = False
        cmdedit.Enabled = False
        cmdsave.Enabled = True
        cmddelete.Enabled = False
    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        EnableText()
        DisableButton()
        ClearFields()
        context = "Add"
        txtgroup.Focus()
    End Sub
    Private Sub ShowGrid()
        Try
            ' Reloads the whole table on each call, so lblcount and the grid always reflect the
            ' latest query.
            da = New MySqlDataAdapter("select * from groupmaster order by groupname", con)
            Dim dt As New DataTable
            da.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dggroup.DataSource = dt
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub CheckAlready()
        com = New MySqlCommand("select * from groupmaster where groupname=@groupname ", con)
        com.Parameters.AddWithValue("@groupname", txtgroup.Text)
        ' The reader must be closed before any other command runs on con, which is why it is
        ' closed right after the single Read.
        dr = com.ExecuteReader
        If dr.Read = True Then
            MsgBox("Group already Exist.", , "Exist")
            exist = True
        End If
        dr.Close()
    End Sub
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            If txtgroup.Text = "" Then
                MsgBox("Please Enter Group Name.", MsgBoxStyle.Information, "Cann't Empty")
                txtgroup.Focus()
                Exit Sub
            End If
            ' Any state other than Unused checked is saved as "Used".
            If rdounused.Checked = True Then
                s = "Unused"
            Else
                s = "Used"
            End If
            If context = "Add" Then
                exist = False
                CheckAlready()
                If exist = False Then
                    ' The insert names no columns, so it depends on the table having exactly
                    ' groupname then grouptype in that order.
                    com = New MySqlCommand("insert into groupmaster values(@groupname,@grouptype)", con)
                    com.Parameters.AddWithValue("@groupname", txtgroup.Text)
                    com.Parameters.AddWithValue("@grouptype", s)
                    com.ExecuteNonQuery()
                Else
                    txtgroup.Focus()
                    Exit Sub
                End If
            Else
                ' Edit locks the name box, so the update keys on the unchanged name and changes
                ' only grouptype.
                com = New MySqlCommand("update groupmaster set grouptype=@grouptype where groupname=@groupname ", con)
                com.Parameters.AddWithValue("@grouptype", s)
                com.Parameters.AddWithValue("@groupname", txtgroup.Text)
                com.ExecuteNonQuery()
            End If
            ' Reached only after a successful insert or update; a duplicate exits earlier and
            ' stays in edit mode.
            ClearFields()
            EnableButton()
            DisableText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim response As String
        Try
            If txtgroup.Text <> "" Then
                response = MessageBox.Show("Really  want to Delete this Group and Contacts from Group?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If response = vbYes Then
                    ' Deletes the group row first, then every contact carrying the same group
                    ' name.
                    com = New MySqlCommand("delete from groupmaster where groupname=@groupname  ", con)
                    com.Parameters.AddWithValue("@groupname", txtgroup.Text)
                    com.ExecuteNonQuery()
                    com = New MySqlCommand("delete from contacts where groupname=@groupname ", con)
                    com.Parameters.AddWithValue("@groupname", txtgroup.Text)
                    com.ExecuteNonQuery()
                    ClearFields()
                End If
            End If
            ' Runs even when the user answers No or the name is empty.
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    Private Sub frmGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowGrid()
        DisableText()
        EnableButton()
    End Sub
    Private Sub dggroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dggroup.Click
        ' Loading is skipped in edit mode so a stray grid click can't overwrite unsaved input.
        If cmdsave.Enabled = False Then
            pos = dggroup.CurrentRowIndex
            ' The grid's empty new row, the only one while the table has no rows, holds no group.
            If pos < 0 Or pos >= CType(dggroup.DataSource, DataTable).Rows.Count Then Exit Sub
            ' Column 0 is the group name and column 1 its status, matching the column order of the
            ' grid's select.
            txtgroup.Text = dggroup.Item(pos, 0)
            s = dggroup.Item(pos, 1)
            If s = "Used" Then
                rdoused.Checked = True
            Else
                rdounused.Checked = True
            End If
        End If
    End Sub
    Private Sub txtgroup_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtgroup.Validated
        ' Turns, for example, "close friends" into "Close Friends" when focus leaves the box, so
        ' the duplicate check and the saved name use that form.
        txtgroup.Text = StrConv(txtgroup.Text, VbStrConv.ProperCase)
    End Sub
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If txtgroup.Text <> "" Then
            context = "Edit"
            EnableText()
            DisableButton()
            ' The name is locked because it identifies the row in the update, leaving only the
            ' status editable.
            txtgroup.Enabled = False
        End If
    End Sub

    Private Sub dggroup_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dggroup.Navigate

    End Sub
End Class
