Imports MySql.Data.MySqlClient
''' <summary>
''' The data objects that every window shares, and the connection they all use.
''' </summary>
Module MainModule
    Public ConStr As String = Configuration.ConfigurationManager.ConnectionStrings("ndncdata").ConnectionString
    Public con As New MySqlConnection(ConStr)
    Public com, com1, com2, com4 As MySqlCommand
    Public dr, dr1, dr2 As MySqlDataReader
    Public da As MySqlDataAdapter
    Public AppPath As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Stop flags and workers of the folder filter's batches 1 to 8.
    ''' </summary>
    Public flg(8) As Boolean
    Public objRead(8) As CheckFolder

    Public Sub Connect()
        If con.State <> ConnectionState.Open Then con.Open()
    End Sub
End Module
