''' <summary>
''' Drives the virtual controller: Hold sets the stick position and held buttons, and the tests
''' check pointer moves and the call log. StartPolled stops the polling thread so that each Poll is
''' exactly one GetJSData reading from the screen middle; the other tests let the thread run and
''' wait on its effects. Hold comes before Start where a test needs the controller attached from the
''' start.
''' </summary>
Public Class JoystickTests
    Inherits ProgramTest

    Private Shared Function Controller() As WindowSlider.GeneralSettings
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.JoyStickSettings.Enabled = True
        Return s
    End Function

    ''' <summary>
    ''' Starts with the controller attached and stops the polling thread, so that each poll is
    ''' one call of GetJSData, as the thread makes it.
    ''' </summary>
    Private Sub StartPolled(ByVal s As WindowSlider.GeneralSettings)
        Hold(0, 0)
        Start(s)
        ' Found by its field name; left running, its own polls would move the pointer between a
        ' test's steps.
        DirectCast(Field(Form, "getjoy"), Threading.Thread).Abort()
        Pump(100)
    End Sub

    ''' <summary>
    ''' One poll from the middle of the screen; returns how far the pointer moved.
    ''' </summary>
    Private Function Poll(ByVal x As Integer, ByVal y As Integer, ByVal ParamArray buttons() As Integer) As Point
        Hold(x, y, buttons)
        Cursor.Position = New Point(640, 512)
        Run(Form, "GetJSData")
        ' The result is relative to 640, 512, where each poll starts.
        Return New Point(Cursor.Position.X - 640, Cursor.Position.Y - 512)
    End Function

    <Fact>
    Public Sub PollingStartsWhenTheControllerIsAttachedAndMovesThePointer()
        Dim s As WindowSlider.GeneralSettings = Controller()
        s.JoyStickSettings.Reverse = True
        Start(s)
        Cursor.Position = New Point(640, 512)
        Pump(300)
        ' With nothing attached the pointer stays; after Hold, Reverse turns +300 on X into a move
        ' left.
        Assert.Equal(New Point(640, 512), Cursor.Position)
        Hold(300, 0)
        WaitFor(Function() Cursor.Position.X < 600)
        Assert.Equal(512, Cursor.Position.Y)
        ' More than two GetDevices calls means the program enumerated again while waiting.
        Assert.True(Logged("DirectInput.GetDevices").Count > 2)
    End Sub

    <Fact>
    Public Sub DeadZoneSpeedTurboAndSlowScaleTheMove()
        Dim s As WindowSlider.GeneralSettings = Controller()
        s.JoyStickSettings.Margin = 2
        s.JoyStickSettings.Collection = 200
        StartPolled(s)
        ' With Margin 2 and Collection 200, Y at -30 falls in the dead zone, X at 200 moves 3 and
        ' at 500 moves 9, not in proportion; 50 moves nothing.
        Assert.Equal(New Point(3, 0), Poll(200, -30))
        Assert.Equal(New Point(-9, 9), Poll(-500, 500))
        Assert.Equal(New Point(0, 0), Poll(50, 0))
        ' Holding button 3 doubles the step to 6; button 4 cuts it to 2.
        Assert.Equal(New Point(6, 0), Poll(200, 0, 3))
        Assert.Equal(New Point(2, 0), Poll(200, 0, 4))
    End Sub

    <Fact>
    Public Sub MouseButtonsPressOnceAndReleaseWhenLetGo()
        StartPolled(Controller())
        ' Button 1 held for two polls logs one entry, and its second entry comes only on the poll
        ' without it; buttons 2 and 0 follow the same pattern.
        Poll(0, 0, 1)
        Poll(0, 0, 1)
        Poll(0, 0)
        Poll(0, 0, 2)
        Poll(0, 0)
        Poll(0, 0, 0)
        Poll(0, 0)
        ' Button 6 with Y at -500 logs a single entry carrying 50.
        Poll(0, -500, 6)
        Assert.Equal({"user32.mouse_event 2 0 0 0 0", "user32.mouse_event 4 0 0 0 0", "user32.mouse_event 8 0 0 0 0", "user32.mouse_event 16 0 0 0 0",
                      "user32.mouse_event 32 0 0 0 0", "user32.mouse_event 64 0 0 0 0", "user32.mouse_event 2048 0 0 50 0"}, Logged("user32."))
        Hold(0, 0, 5)
        Cursor.Position = New Point(10, 10)
        Run(Form, "GetJSData")
        ' Button 5 returns the pointer to the screen middle from wherever it is.
        Assert.Equal(New Point(640, 512), Cursor.Position)
    End Sub

    <Fact>
    Public Sub CustomButtonsRunWindowActionsKeyChordsAndPrograms()
        Dim folder As String = ProgramFolder()
        Dim s As WindowSlider.GeneralSettings = Controller()
        Dim buttons() As WindowSlider.CustomButton = s.JoyStickSettings.CustomButtons
        ' Flag 0 runs the window action numbered by Data1, Flag 1 sends a key chord, Flag 2 starts
        ' Data1 in the folder in Data3.
        buttons(0) = New WindowSlider.CustomButton With {.Button = 7, .Flag = 0, .Data1 = "1", .Data2 = "False"}
        buttons(1) = New WindowSlider.CustomButton With {.Button = 8, .Flag = 1, .Data1 = "LControlKey", .Data2 = "C", .Data3 = "なし", .Mode = 1}
        buttons(2) = New WindowSlider.CustomButton With {.Button = 9, .Flag = 1, .Data1 = "A", .Data2 = "なし", .Data3 = "なし", .Mode = 0}
        buttons(3) = New WindowSlider.CustomButton With {.Button = 10, .Flag = 1, .Data1 = "B", .Data2 = "なし", .Data3 = "なし", .Mode = 2}
        buttons(4) = New WindowSlider.CustomButton With {.Button = 11, .Flag = 2, .Data1 = IO.Path.Combine(folder, "program.sh"), .Data2 = "0", .Data3 = folder}
        StartPolled(s)
        Poll(0, 0, 7)
        Poll(0, 0, 7)
        Poll(0, 0)
        Poll(0, 0, 7)
        ' Holding 7 across two polls acts once; a release and a new press act again.
        Assert.Equal({"Shell.CascadeWindows", "Shell.CascadeWindows"}, Logged("Shell."))
        Poll(0, 0, 8)
        Poll(0, 0, 8)
        ' Mode 1 logs the chord once across two held polls; its entries with flag 2 follow only
        ' after the poll with no buttons.
        Assert.Equal({"user32.keybd_event 162 0 1 0", "user32.keybd_event 67 0 1 0"}, Logged("user32."))
        Poll(0, 0)
        Poll(0, 0, 9)
        Poll(0, 0, 9)
        Poll(0, 0, 10)
        Poll(0, 0, 10)
        ' Mode 0 logs one pair per press, while Mode 2 repeats the pair on each poll the button
        ' stays held.
        Assert.Equal({"user32.keybd_event 162 0 1 0", "user32.keybd_event 67 0 1 0", "user32.keybd_event 162 0 2 0", "user32.keybd_event 67 0 2 0",
                      "user32.keybd_event 65 0 1 0", "user32.keybd_event 65 0 3 0",
                      "user32.keybd_event 66 0 1 0", "user32.keybd_event 66 0 3 0", "user32.keybd_event 66 0 1 0", "user32.keybd_event 66 0 3 0"}, Logged("user32."))
        Poll(0, 0, 11)
        Assert.Equal(folder, RanIn(folder))
    End Sub

    <Fact>
    Public Sub SlowCustomButtonActionRunsOncePerPress()
        Dim s As WindowSlider.GeneralSettings = Controller()
        s.JoyStickSettings.CustomButtons(0) = New WindowSlider.CustomButton With {.Button = 7, .Flag = 2, .Data1 = IO.Path.Combine(Folder, "missing"), .Data2 = "0", .Data3 = Folder}
        Hold(0, 0)
        Start(s)
        Hold(0, 0, 7)
        WaitFor(Function() Messages.Count > 0)
        ' Polling goes on for 800 ms with the button held, yet the failing program yields one
        ' message.
        Pump(800)
        Hold(0, 0)
        Pump(300)
        Assert.Equal(1, Messages.Count)
    End Sub

    <Fact>
    Public Sub ShutdownButtonAsksOnThePollingThread()
        Dim s As WindowSlider.GeneralSettings = Controller()
        s.JoyStickSettings.CustomButtons(0) = New WindowSlider.CustomButton With {.Button = 7, .Flag = 0, .Data1 = "4", .Data2 = "True"}
        Hold(0, 0)
        Start(s)
        Dim asked As String = Nothing
        Dim background As Boolean
        Expect(Of WindowSlider.ShutdownQuestion)(Sub(q)
                                                     asked = q.Label1.Text
                                                     ' The question comes from the polling thread, a
                                                     ' background thread; OK leads to one ExitWindowsEx
                                                     ' call.
                                                     background = Threading.Thread.CurrentThread.IsBackground
                                                     q.OK_Button.PerformClick()
                                                 End Sub)
        Hold(0, 0, 7)
        WaitFor(Function() Logged("user32.ExitWindowsEx").Count > 0)
        Hold(0, 0)
        Assert.Equal("コンピュータをシャットダウンしますか？", asked)
        Assert.True(background)
        Assert.Equal({"user32.ExitWindowsEx 8 0"}, Logged("user32.ExitWindowsEx"))
    End Sub

    <Fact>
    Public Sub ControllerRestsWhileAnExceptionProgramRuns()
        Dim s As WindowSlider.GeneralSettings = Controller()
        s.JoyStickSettings.ExceptionPrograms = True
        s.Exception(0) = "sleep"
        Hold(0, 0)
        Start(s)
        Using sleeper As Process = Process.Start("sleep", "30")
            Pump(500)
            Cursor.Position = New Point(640, 512)
            Hold(300, 0)
            Pump(500)
            ' While sleep runs the push does nothing; once it is killed, polling moves the pointer
            ' right.
            Assert.Equal(New Point(640, 512), Cursor.Position)
            sleeper.Kill()
        End Using
        WaitFor(Function() Cursor.Position.X > 680)
    End Sub
End Class
