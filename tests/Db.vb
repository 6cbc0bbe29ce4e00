''' <summary>
''' Opens the program's connection once and runs the SQL that sets up a test's rows.
''' </summary>
Public Module Db
    Public Sub Sql(ParamArray statements As String())
        If WellaNo.con.State <> ConnectionState.Open Then WellaNo.Connect()
        For Each statement In statements
            Using command As New MySql.Data.MySqlClient.MySqlCommand(statement, WellaNo.con)
                command.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "wellano-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
