''' <summary>
''' Drives the corner actions by placing the pointer in screen corners and reading the Shell and
''' user32 lines of the call log. Each test changes a few Defaults before Start; Visit pumps the
''' program's timers while the pointer stays, and the return to the middle makes the next visit a
''' new entry.
''' </summary>
Public Class CornerTests
    Inherits ProgramTest

    ''' <summary>
    ''' Moves the pointer into a corner as a person would, lets the program's timers run, and
    ''' moves it out to the middle of the screen again.
    ''' </summary>
    Private Sub Visit(ByVal x As Integer, ByVal y As Integer, Optional ByVal stay As Integer = 400)
        Cursor.Position = New Point(x, y)
        Pump(stay)
        Cursor.Position = New Point(640, 512)
        Pump(200)
    End Sub

    <Fact>
    Public Sub EachCornerRunsItsWindowActionOncePerVisit()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.UpRight.Setting = 1
        s.DownLeft.Checked = True
        s.DownLeft.Setting = 2
        s.DownRight.Checked = True
        s.DownRight.Setting = 3
        Start(s)
        ' The upper-left corner logs MinimizeAll on its first visit and UndoMinimizeALL on its
        ' second; Settings 1, 2 and 3 log CascadeWindows, TileHorizontally and TileVertically.
        Visit(2, 2, 1000)
        Visit(2, 2)
        Visit(1277, 3)
        Visit(3, 1020)
        Visit(1277, 1021)
        Assert.Equal({"Shell.MinimizeAll", "Shell.UndoMinimizeALL", "Shell.CascadeWindows", "Shell.TileHorizontally", "Shell.TileVertically"}, Logged("Shell."))
    End Sub

    <Fact>
    Public Sub DelayHoldsTheActionUntilThePointerStays()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.DelayTime = 1
        s.UpRight.Setting = 4
        s.DownLeft.Setting = 1
        Start(s)
        ' With DelayTime 1 a 300 ms stay is too short, and DownLeft keeps its default Checked
        ' value, unlike the test above, so even 1500 ms there logs nothing.
        Visit(1277, 3, 300)
        Visit(3, 1020, 1500)
        Assert.Empty(Logged("Shell."))
        Visit(1277, 3, 1500)
        Assert.Equal({"Shell.ShutdownWindows"}, Logged("Shell."))
    End Sub

    <Fact>
    Public Sub ProgramCornerStartsProgPathInItsWorkingFolder()
        Dim folder As String = ProgramFolder()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.UpLeft.Setting = 7
        s.UpLeft.ProgPath = IO.Path.Combine(folder, "program.sh")
        s.UpLeft.RunOption = 2
        s.UpLeft.WorkingFolder = folder
        s.UpRight.Setting = 7
        s.UpRight.ProgPath = IO.Path.Combine(folder, "missing")
        Start(s)
        Visit(2, 2)
        ' The script must have run in the WorkingFolder given above.
        Assert.Equal(folder, RanIn(folder))
        Visit(1277, 3)
        ' A ProgPath that doesn't exist ends in a message starting with エラー: instead of a run.
        WaitFor(Function() Messages.Count > 0)
        Assert.StartsWith("エラー: ", Messages(0))
    End Sub

    <Fact>
    Public Sub FlipCornerSendsItsKeyChord()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.UpLeft.Setting = 5
        Start(s)
        Visit(2, 2)
        ' The three keys are logged with flag 1 and then again with flag 2, in the same order.
        Assert.Equal({"user32.keybd_event 164 0 1 0", "user32.keybd_event 162 0 1 0", "user32.keybd_event 9 0 1 0",
                      "user32.keybd_event 164 0 2 0", "user32.keybd_event 162 0 2 0", "user32.keybd_event 9 0 2 0"}, Logged("user32."))
    End Sub

    <Fact>
    Public Sub CornerWithASoundThatCannotLoadStillRunsItsAction()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.EnableSoundEffect = True
        s.SoundEffect = IO.Path.Combine(Folder, "missing.wav")
        Start(s)
        Visit(2, 2, 1000)
        Visit(2, 2, 1000)
        ' Both visits still toggle, so the sound that can't load doesn't stop the action.
        Assert.Equal({"Shell.MinimizeAll", "Shell.UndoMinimizeALL"}, Logged("Shell."))
    End Sub

    <Fact>
    Public Sub CornersRestWhileDisabledFromTheTray()
        Start(Defaults())
        DoubleClickIcon()
        Visit(2, 2)
        Assert.Empty(Logged("Shell."))
        DoubleClickIcon()
        Visit(2, 2)
        Assert.Equal({"Shell.MinimizeAll"}, Logged("Shell."))
    End Sub

    <Fact>
    Public Sub CornersRestWhileAnExceptionProgramRuns()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.EnableException = True
        s.Exception(0) = "sleep"
        Start(s)
        Using sleeper As Process = Process.Start("sleep", "30")
            Pump(500)
            Visit(2, 2)
            Assert.Empty(Logged("Shell."))
            sleeper.Kill()
        End Using
        ' The pause lets the program see that sleep has ended before the next visit acts.
        Pump(500)
        Visit(2, 2)
        Assert.Equal({"Shell.MinimizeAll"}, Logged("Shell."))
    End Sub
End Class
