Imports MySql.Data.MySqlClient
''' <summary>
''' The data objects and windows that every form shares, the connection they all use, and the start.
''' </summary>
Module MainModule
    Public ConStr As String = Configuration.ConfigurationManager.ConnectionStrings("ndncdata").ConnectionString
    Public con As New MySqlConnection(ConStr)
    Public com, com1, com2, com4 As MySqlCommand
    Public dr, dr1, dr2 As MySqlDataReader
    Public da As MySqlDataAdapter
    Public AppPath As String = My.Application.Info.DirectoryPath
    Public isRegisteredUser As Boolean
    ''' <summary>
    ''' Stop flags and workers of the folder filter's batches 1 to 8.
    ''' </summary>
    Public flg(8) As Boolean
    Public objRead(8) As CheckFolder

    Public MainForm As frmMain
    Public Dia1 As Dialog1
    Public Dia2 As Dialog2
    Public AboutUs As frmAboutUs1
    Public FilterSingle As frmFilterSingle
    Public FilterFolder As frmFilterFiles
    Public CheckNo As frmCheck
    Public RecCount As frmCount
    Public FilterCat As frmFilterwithCat
    Public Group As frmGroup
    Public CheckGr As frmCheckGroup
    Public SearchInfo As frmSearch
    Public Filter As frmFilter
    Public MobileSeries As frmMobileSeries
    Public ServiceAreaContacts As frmContactSearch
    Public ProcessCSV As frmReadTraiCSV
    Public ProcessCSVService As frmReadTraiCSVService
    Public ServiceAreaContactsPart As frmContactSearch1
    Public UpdateEntryFast As frmIncrementalFast
    Public FilterMulti2Col As frmFilterMulti2Columns
    Public FilterSingleInfo As frmFilterSingleWithInfo

    ''' <summary>
    ''' The start. The licence control on Dialog counts it; a registered copy opens the main window
    ''' at once, any other opens Dialog, whose Demo opens the main window.
    ''' </summary>
    Public Sub Main()
        isRegisteredUser = Dialog.AxActiveLock1.RegisteredUser
        If isRegisteredUser Then
            MainForm = New frmMain
            Application.Run(MainForm)
        Else
            Application.Run(Dialog)
        End If
    End Sub

    Public Sub Connect()
        If con.State <> ConnectionState.Open Then con.Open()
    End Sub
End Module
