Imports Microsoft.Win32

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub FirstStartWritesDefaultsAndShowsTheTrayIcon()
        ' The constructor deleted settings.xml, so this is a first start, which writes the
        ' defaults checked below.
        Start()
        Dim s As WindowSlider.GeneralSettings = Saved()
        Assert.Equal("1.0.6", s.FileVersion)
        Assert.True(s.UpLeft.Checked And s.UpRight.Checked)
        Assert.False(s.DownLeft.Checked Or s.DownRight.Checked)
        Assert.Equal(15, s.X_Size)
        Assert.Equal(15, s.Y_Size)
        Assert.Equal(0.0!, s.DelayTime)
        Assert.All(s.JoyStickSettings.CustomButtons, Sub(b) Assert.Equal(-1S, b.Button))
        Assert.True(Form.NotifyIcon1.Visible)
        Assert.Equal("Window Hideman", Form.NotifyIcon1.Text)
        ' Only the tray icon shows; the form stays hidden and no message box appears.
        Assert.False(Form.Visible)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SettingsOfAnotherVersionAreDeletedWhenTheUserAgrees()
        Dim old As WindowSlider.GeneralSettings = Defaults()
        ' An older FileVersion is paired with a non-default width, so the rewrite back to X_Size
        ' 15 can be seen.
        old.FileVersion = "1.0.5"
        old.X_Size = 40
        Save(old)
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Profiles"))
        IO.File.WriteAllText(IO.Path.Combine(Folder, "Profiles", "pad.xml"), "")
        ' Answering Yes to the version question deletes Profiles and writes fresh defaults.
        Answer(DialogResult.Yes)
        Start()
        Assert.StartsWith("既存の設定ファイルのファイルバージョンが違います。", Messages(0))
        Assert.False(IO.Directory.Exists(IO.Path.Combine(Folder, "Profiles")))
        Assert.Equal("1.0.6", Saved().FileVersion)
        Assert.Equal(15, Saved().X_Size)
    End Sub

    ''' <summary>
    ''' Declining ends the process, so the program runs on its own and the answer is clicked.
    ''' </summary>
    <Fact>
    Public Sub SettingsOfAnotherVersionAreKeptWhenTheUserDeclines()
        Dim old As WindowSlider.GeneralSettings = Defaults()
        old.FileVersion = "1.0.5"
        Save(old)
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Profiles"))
        Using program As Process = Process.Start(New ProcessStartInfo("mono", "WindowSlider.exe") With {.UseShellExecute = False, .WorkingDirectory = Folder})
            Dim no As String = ""
            WaitFor(Function()
                        ' The No button of the version question is found as a visible window with
                        ' exactly that name.
                        no = Command("xdotool search --onlyvisible --name '^No$' | head -1")
                        Return no <> ""
                    End Function)
            Command("xdotool mousemove --window " & no & " 10 10; sleep 0.3; xdotool click 1")
            Assert.True(program.WaitForExit(10000))
        End Using
        ' Declining leaves both the file and Profiles untouched.
        Assert.Equal("1.0.5", Saved().FileVersion)
        Assert.True(IO.Directory.Exists(IO.Path.Combine(Folder, "Profiles")))
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheIconTogglesDisabledAndSavesIt()
        Start(Defaults())
        ' Each double-click flips Disabled, saves it at once, and adds or removes the suffix of
        ' the icon text.
        DoubleClickIcon()
        Assert.True(Saved().Disabled)
        Assert.Equal("Window Hideman - 無効", Form.NotifyIcon1.Text)
        DoubleClickIcon()
        Assert.False(Saved().Disabled)
        Assert.Equal("Window Hideman", Form.NotifyIcon1.Text)
    End Sub

    <Fact>
    Public Sub StartupMenuAddsAndRemovesTheRunValue()
        Dim run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
        Start(Defaults())
        Form.startupmenu.PerformClick()
        ' The Run value holds the quoted executable path.
        Assert.Equal("""" & Application.ExecutablePath & """", Registry.CurrentUser.OpenSubKey(run).GetValue("WindowHideman"))
        Assert.True(Form.startupmenu.Checked)
        ' A fresh form reads the value back, so the menu item starts checked.
        Start()
        Assert.True(Form.startupmenu.Checked)
        Form.startupmenu.PerformClick()
        Assert.Null(Registry.CurrentUser.OpenSubKey(run).GetValue("WindowHideman"))
        Assert.False(Form.startupmenu.Checked)
    End Sub

    <Fact>
    Public Sub PriorityAndACoreBeyondTheProcessorsAreApplied()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.ApplicationPriority = 1
        s.SingleCoreMode = True
        ' A SelectedCore equal to ProcessorCount is refused with a message, and the affinity stays
        ' as it was read before.
        s.SelectedCore = Environment.ProcessorCount
        Dim affinity As IntPtr = Process.GetCurrentProcess.ProcessorAffinity
        Try
            Start(s)
            Assert.Equal(ProcessPriorityClass.BelowNormal, Process.GetCurrentProcess.PriorityClass)
            Assert.StartsWith("このコンピュータに実装されているプロセッサ数よりも大きい値", Messages(0))
            Assert.Equal(affinity, Process.GetCurrentProcess.ProcessorAffinity)
        Finally
            ' The form runs inside the test process, so its priority is reset for the tests that
            ' follow.
            Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.Normal
        End Try
    End Sub

    <Fact>
    Public Sub SessionLockDisablesAndUnlockEnables()
        Start(Defaults())
        ' Form1 keeps its settings in a private Shared field, which is read here by reflection.
        Dim setting As Reflection.FieldInfo = GetType(WindowSlider.Form1).GetField("setting", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Run(Form, "changesession", Nothing, New SessionSwitchEventArgs(SessionSwitchReason.SessionLock))
        Assert.True(DirectCast(setting.GetValue(Nothing), WindowSlider.GeneralSettings).Disabled)
        Run(Form, "changesession", Nothing, New SessionSwitchEventArgs(SessionSwitchReason.SessionUnlock))
        Assert.False(DirectCast(setting.GetValue(Nothing), WindowSlider.GeneralSettings).Disabled)
    End Sub

    ''' <summary>
    ''' 終了 ends the process, so the program runs on its own here and a person's clicks reach its
    ''' tray menu through xdotool.
    ''' </summary>
    <Fact>
    Public Sub ExitMenuItemEndsTheProgram()
        ' The separate program starts from known settings, with the version check off.
        Save(Defaults())
        ' Visible windows as "id widthxheight", and those that were not there before.
        Const windows As String = "for w in $(xdotool search --onlyvisible --name ''); do echo $w $(xwininfo -id $w | grep -o 'geometry [0-9]*x[0-9]*' | cut -c10-); done | sort"
        Dim before As String = Command(windows)
        ' comm -23 keeps only the windows that were not in the snapshot; each caller appends its
        ' own grep pattern.
        Dim added As String = windows & " | comm -23 - <(echo '" & before & "') | grep "
        Using program As Process = Process.Start(New ProcessStartInfo("mono", "WindowSlider.exe") With {.UseShellExecute = False, .WorkingDirectory = Folder})
            Dim icon As String = ""
            WaitFor(Function()
                        ' The tray icon is the new window that is 24x24.
                        icon = Command(added & "' 24x24$' | head -1 | cut -d' ' -f1")
                        Return icon <> ""
                    End Function)
            Dim menu() As String = {}
            WaitFor(Function()
                        ' This right-clicks the icon's centre. The menu is the new window with a
                        ' three-digit width and height, and the split gives its id, width and
                        ' height.
                        menu = Command("xdotool mousemove --window " & icon & " 12 12 click 3; sleep 1; " & added & "' [0-9][0-9][0-9]x[0-9][0-9][0-9]$' | head -1").Split(" "c, "x"c)
                        Return menu.Length = 3
                    End Function)
            ' 終了 is the menu's last item.
            Command("sleep 0.5; xdotool mousemove --window " & menu(0) & " 60 " & (CInt(menu(2)) - 15) & "; sleep 0.3; xdotool click 1")
            Assert.True(program.WaitForExit(10000))
            ' After exit, the icon window is gone.
            Assert.DoesNotContain(icon & " ", Command(windows))
        End Using
    End Sub
End Class
