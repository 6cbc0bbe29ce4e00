Imports MySql.Data.MySqlClient
''' <summary>
''' Looks one number up in the three lists that frmCheckGroup's Verify BlockNo checks a group
''' against, and names each list that holds it.
''' </summary>
Public Class frmCheck
    ''' <summary>
    ''' Runs the three lookups in turn with the trimmed number, on the module's shared command,
    ''' reader and connection, which must already be open; each table with at least one matching row
    ''' adds its caption.
    ''' </summary>
    Private Sub cmdcheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcheck.Click
        If txtmobile.Text = "" Then
            MsgBox("Please Enter Mobile No.", MsgBoxStyle.OkOnly, "Mobile No")
            txtmobile.Focus()
            Exit Sub
        End If
        ' Each hit adds a line break and then its caption, so a number in the first and third
        ' tables gives "is in:" followed by Block Numbers and Allow Voice Calls on lines of their
        ' own.
        Dim lists As String = ""
        Dim queries(,) As String = {{"select * from blocknumbers where mobileno=@mobileno ", "Block Numbers"},
                                    {"select * from blocknoinfo where mobileno=@mobileno ", "Block Numbers with Category"},
                                    {"select * from allowvoicecall where mobileno=@mobileno ", "Allow Voice Calls"}}
        For i = 0 To 2
            com = New MySqlCommand(queries(i, 0), con)
            com.Parameters.AddWithValue("@mobileno", Trim(txtmobile.Text))
            dr = com.ExecuteReader
            If dr.Read = True Then
                lists = lists & vbCrLf & queries(i, 1)
            End If
            ' The connection allows only one open reader, so each reader must be closed before the
            ' next query runs.
            dr.Close()
        Next
        If lists = "" Then
            MsgBox(txtmobile.Text & " is in none of the lists.", MsgBoxStyle.OkOnly, "Check")
        Else
            MsgBox(txtmobile.Text & " is in:" & lists, MsgBoxStyle.OkOnly, "Check")
        End If
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
