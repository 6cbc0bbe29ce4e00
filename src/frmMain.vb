''' <summary>
''' Main menu window of the application. It toggles the register and unregister menu entries from a
''' registration check, calls Connect on load, and opens a fresh tool form for each menu item. The
''' flag field gates the quit prompt: only the Exit menu sets it, CloseApplication clears it before
''' confirming, and FormClosing prompts only while it is set. A timer keeps two status strip panels
''' showing the current date and time.
''' </summary>
Public Class frmMain
    'Variable Declaration
    Dim flag As Boolean
    ''' <summary>
    ''' Form-level counter reused by the loop in CloseApplication.
    ''' </summary>
    Dim i As Integer

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When Me.Close() inside CloseApplication raises this event, flag has already been reset,
        ' so the Else branch runs and the user is not asked a second time.
        If flag = True Then
            CloseApplication()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exactly one of the two registration menu entries is visible, chosen by the shared
        ' registration state.
        If isRegisteredUser = True Then
            mnuregister.Visible = False
            mnuunregister.Visible = True
        Else
            mnuregister.Visible = True
            mnuunregister.Visible = False
        End If

        ' Connect runs after the menus are set up and before flag is reset, on every load of this
        ' form.
        Connect()
        flag = False
    End Sub
    Private Sub CloseApplication()
        Dim close As String
        If flag = True Then
            ' Cleared before the prompt, so a No answer leaves flag False and the next quit
            ' attempt must set it again.
            flag = False
            close = MessageBox.Show("Are You Sure Want To Quit From This Application ?", "SMS Manager", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' A No answer returns with the form still open and the shared arrays untouched.
            If close = vbNo Then
                Exit Sub
            End If

            ' Resets the shared flg and objRead entries for indexes 1 to 8 before exiting, so
            ' these arrays must allow index 8.
            For i = 1 To 8
                flg(i) = True
                objRead(i) = Nothing
            Next
            ' Closing here re-enters FormClosing with flag False, then the application and its
            ' message loop are ended.
            Me.Close()
            Application.Exit()
            Application.ExitThread()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub mnuaboutus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuaboutus.Click
        AboutUs = New frmAboutUs1
        AboutUs.Show()
    End Sub

    Private Sub mnuregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuregister.Click
        ' The main form is hidden rather than closed, so it stays loaded while the dialog is open.
        Dia1 = New Dialog1
        Dia1.Show()
        Me.Hide()
    End Sub

    Private Sub mnuunregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuunregister.Click
        Dia2 = New Dialog2
        Dia2.Show()
        Me.Hide()
    End Sub
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        ' Setting flag first is what makes CloseApplication show the confirmation instead of
        ' returning at once.
        flag = True
        CloseApplication()
    End Sub

    Private Sub mnuFilBlockno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilBlockno.Click
        ' Each click creates a new instance and overwrites the shared reference, so repeated
        ' clicks open further windows.
        FilterSingle = New frmFilterSingle
        FilterSingle.Show()
    End Sub
    Private Sub mnuFilFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilFilter.Click
        FilterFolder = New frmFilterFiles
        FilterFolder.Show()
    End Sub
    Private Sub mnucheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucheck.Click
        CheckNo = New frmCheck
        CheckNo.Show()
    End Sub
    Private Sub mnucount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucount.Click
        RecCount = New frmCount
        RecCount.Show()
    End Sub

    Private Sub mnuFilBlockNoCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilBlockNoCat.Click
        FilterCat = New frmFilterwithCat
        FilterCat.Show()
    End Sub

    Private Sub grouptool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grouptool.Click
        Group = New frmGroup
        Group.Show()
    End Sub
    Private Sub mnucontactinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucontactinfo.Click
        CheckGr = New frmCheckGroup
        CheckGr.Show()
    End Sub

    Private Sub mnusearchBlockno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusearchBlockno.Click
        SearchInfo = New frmSearch
        SearchInfo.Show()
    End Sub

    Private Sub mnuFilBlockNoMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilBlockNoMulti.Click
        Filter = New frmFilter
        Filter.Show()
    End Sub

    Private Sub mnumobseries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnumobseries.Click
        MobileSeries = New frmMobileSeries
        MobileSeries.Show()
    End Sub

    Private Sub mnuservicecontacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuservicecontacts.Click
        ServiceAreaContacts = New frmContactSearch
        ServiceAreaContacts.Show()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Status strip items 2 and 3 must exist. Time parts are not zero padded: 9 hours, 5
        ' minutes and 3 seconds show as "9:5:3".
        StatusStrip1.Items(2).Text = "Date --- " & Now.Date
        StatusStrip1.Items(3).Text = "Time --- " & Now.Hour & ":" & Now.Minute & ":" & Now.Second
    End Sub

    Private Sub mnuprocess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuprocess.Click
        ProcessCSV = New frmReadTraiCSV
        ProcessCSV.Show()
    End Sub

    Private Sub mnuprocessservice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuprocessservice.Click
        ProcessCSVService = New frmReadTraiCSVService
        ProcessCSVService.Show()
    End Sub

    Private Sub mnusercontactpart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusercontactpart.Click
        ServiceAreaContactsPart = New frmContactSearch1
        ServiceAreaContactsPart.Show()
    End Sub

    Private Sub frmIncrFast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frmIncrFast.Click
        UpdateEntryFast = New frmIncrementalFast
        UpdateEntryFast.Show()
    End Sub

    Private Sub mnublockmob_land_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnublockmob_land.Click
        FilterMulti2Col = New frmFilterMulti2Columns
        FilterMulti2Col.Show()
    End Sub

    Private Sub mnublocknoinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnublocknoinfo.Click
        FilterSingleInfo = New frmFilterSingleWithInfo
        FilterSingleInfo.Show()
    End Sub

End Class
