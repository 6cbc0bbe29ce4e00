''' <summary>
''' Opens the program's connection once and runs the SQL that sets up a test's rows.
''' </summary>
Public Module Db
    Public Sub Sql(ParamArray statements As String())
        WellaNo.Connect()
        For Each statement In statements
            Using command As New MySql.Data.MySqlClient.MySqlCommand(statement, WellaNo.con)
                command.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The first column of each row that the query returns.
    ''' </summary>
    Public Function Rows(ByVal query As String) As String()
        Dim found As New List(Of String)
        Using command As New MySql.Data.MySqlClient.MySqlCommand(query, WellaNo.con), reader = command.ExecuteReader()
            While reader.Read()
                found.Add(reader.GetString(0))
            End While
        End Using
        Return found.ToArray()
    End Function

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "wellano-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
