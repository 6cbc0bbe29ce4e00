Imports System.Threading
Imports WellaNo
''' <summary>
''' Starts the program as a user does, through its start and the demo window, and works it through
''' queued steps on the program's own thread.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Path of the trial file; Uses reads its third line as the use count, and
    ''' DemoIsDisabledPastFiftyUsesOrFifteenDays writes all three lines itself.
    ''' </summary>
    Private Shared ReadOnly Trial As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Axactivelock1884", "trial")

    ''' <summary>
    ''' Queues each step in the given order, then runs MainModule.Main on a new STA thread, which
    ''' Windows Forms needs, and waits up to sixty seconds; a step list that never ends the program
    ''' fails the Assert instead of hanging the test run.
    ''' </summary>
    Public Shared Sub Start(ParamArray work As Action())
        ' Clears any main window left over from an earlier start, so MainForm in a step belongs to
        ' this run.
        MainModule.MainForm = Nothing
        For Each [step] In work
            Steps.Enqueue([step])
        Next
        ' An exception on the program thread cannot reach the test framework by itself, so it is
        ' kept here and rethrown after the join.
        Dim failure As Exception = Nothing
        Dim program As New Thread(Sub()
                                      Try
                                          Run(AddressOf MainModule.Main)
                                      Catch ex As Exception
                                          failure = ex
                                      End Try
                                  End Sub)
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Assert.True(program.Join(60000), "the program did not end")
        ' Drops any steps the program never reached, so they cannot run inside the next test's
        ' start.
        Steps.Clear()
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>
    ''' Single throws unless exactly one visible form of type T is open, so a step fails at once if
    ''' the expected window is missing or open twice.
    ''' </summary>
    Private Shared Function Shown(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single(Function(f) f.Visible)
    End Function

    Private Shared Function Uses() As Integer
        ' With no file the count is 0; a file whose third line is "7" gives 7.
        Return If(File.Exists(Trial), CInt(File.ReadAllLines(Trial)(2)), 0)
    End Function

    <Fact>
    Public Sub AStartCountsAUseAndDemoOpensTheMainWindowThatExitEnds()
        ' The count is read before the start, so the assertions check that one start adds exactly
        ' one use, whatever earlier runs left behind.
        Dim before = Uses(), label = "", mainShown = False
        Start(Sub()
                  label = Shown(Of Dialog)().lblusedtimes.Text
                  Shown(Of Dialog)().cmddemo.PerformClick()
              End Sub,
              Sub()
                  mainShown = MainForm.Visible
                  MainForm.mnuexit.PerformClick()
              End Sub)
        Assert.Equal("Use " & (before + 1) & " of 50.", label)
        Assert.Equal(before + 1, Uses())
        Assert.True(mainShown)
        Assert.Equal({"Are You Sure Want To Quit From This Application ?"}, Messages)
        ' The first entry of flg is skipped; every later entry must be True once exit has run.
        Assert.True(flg.Skip(1).All(Function(stopped) stopped))
    End Sub

    <Fact>
    Public Sub DemoIsDisabledPastFiftyUsesOrFifteenDays()
        ' The real trial file is kept and put back in Finally, because the loop below overwrites
        ' it.
        Dim saved = If(File.Exists(Trial), File.ReadAllBytes(Trial), Nothing)
        Dim demo As New List(Of Boolean)
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(Trial))
            ' Each pair is the first line's ticks and the use count: today with 50 uses, then
            ' sixteen days back with 1 use, so each limit is reached without the other.
            For Each state In {New Long() {Now.Ticks, 50}, New Long() {Now.AddDays(-16).Ticks, 1}}
                ' The middle line is a day ago in both cases.
                File.WriteAllLines(Trial, {CStr(state(0)), CStr(Now.AddDays(-1).Ticks), CStr(state(1))})
                Start(Sub()
                          demo.Add(Shown(Of Dialog)().cmddemo.Enabled)
                          Shown(Of Dialog)().cmdcancel.PerformClick()
                      End Sub)
            Next
        Finally
            If saved Is Nothing Then File.Delete(Trial) Else File.WriteAllBytes(Trial, saved)
        End Try
        Assert.Equal({False, False}, demo)
    End Sub

    <Fact>
    Public Sub RegisterRefusesAnEmptyKeyAndEveryKeyThenCancelGoesBack()
        Dim backToDialog = False
        ' The first step opens registration from the dialog; the second runs once that window is
        ' up and works through Dia1.
        Start(Sub() Shown(Of Dialog)().cmdregister.PerformClick(),
              Sub()
                  ' An empty key is tried first, giving the first message, before a nonempty key
                  ' gives the second.
                  Dia1.cmdregister.PerformClick()
                  Dia1.txtkey.Text = "ABCDE-12345-FGHIJ"
                  Dia1.cmdregister.PerformClick()
                  Dia1.cmdcancel.PerformClick()
              End Sub,
              Sub()
                  ' After cancel the dialog must be the one visible Dialog again.
                  backToDialog = Shown(Of Dialog)() IsNot Nothing
                  Shown(Of Dialog)().cmdcancel.PerformClick()
              End Sub)
        ' The texts are compared exactly as written, spelling included.
        Assert.Equal({"Please Enter Liberation Key.", "Invalid Libration Key."}, Messages)
        Assert.True(backToDialog)
        Assert.False(isRegisteredUser)
    End Sub
End Class
