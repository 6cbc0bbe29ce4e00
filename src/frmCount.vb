Imports MySql.Data.MySqlClient
''' <summary>
''' Shows how many records each of the three lists holds.
''' </summary>
Public Class frmCount
    ''' <summary>
    ''' Each count runs on the module's shared command over the shared connection, which must
    ''' already be open; the scalar is joined to the text, so an empty table shows 0 Records.
    ''' </summary>
    Private Sub frmCount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        com = New MySqlCommand("select count(*) from blocknumbers", con)
        ' Each count may run up to four hours before timing out.
        com.CommandTimeout = 14400
        lblblock.Text = com.ExecuteScalar & " Records"
        com = New MySqlCommand("select count(*) from blocknoinfo", con)
        com.CommandTimeout = 14400
        lblinfo.Text = com.ExecuteScalar & " Records"
        com = New MySqlCommand("select count(*) from allowvoicecall", con)
        com.CommandTimeout = 14400
        lblallow.Text = com.ExecuteScalar & " Records"
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
