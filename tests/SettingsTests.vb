''' <summary>
''' Drives the settings dialog the way a person would and checks what it writes to settings.xml.
''' Edit queues an action with Expect and then clicks the tray menu's settings item. The Scanner
''' timer in ProgramTest hands the shown dialog to that action on the dialog's thread, and the tests
''' read Saved() once the click returns. Button1 saves and closes, and Button6 closes without
''' saving. A message box opened on the way is closed with its first button unless Answer queued
''' something else, and its text goes into Messages in order. JoystickTabTests works the controller
''' tab, feeding controller state through Hold and letting the dialog's timers run with Pump.
''' </summary>
Public Class SettingsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Opens the settings dialog from the tray menu and hands it to act while it is shown.
    ''' </summary>
    Private Sub Edit(ByVal act As Action(Of WindowSlider.setting))
        ' The action is queued before the click because the click returns only after the dialog is
        ' gone, which the reads of Saved() right after Edit rely on; an action added afterwards
        ' would find no dialog.
        Expect(Of WindowSlider.setting)(act)
        Form.設定ToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub DialogShowsTheSavedValuesAndOkSavesEveryTab()
        ' These values differ from Defaults(), so the dialog's controls must show them; the string
        ' read back is expected to be True 3 editor 4 3.
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.DownLeft.Checked = True
        s.DownLeft.Setting = 3
        s.Exception(0) = "editor"
        s.JoyStickSettings.Margin = 4
        s.ApplicationPriority = 3
        Start(s)
        Dim shown As String = Nothing
        Edit(Sub(d)
                 ' The values are collected into a string and asserted outside the action, because
                 ' an exception inside it is only kept in Failures, the dialog is closed, and the
                 ' exception is rethrown at Dispose.
                 shown = d.downleft.Checked & " " & d.DownLeftSet.SelectedIndex & " " & d.jogai.Items(0).ToString() & " " & d.Margin.SelectedIndex & " " & d.AppPriority.SelectedIndex
                 d.UpRightSet.SelectedIndex = 1
                 ' With SyncBoth checked, the single width value 30 is saved as both X_Size and
                 ' Y_Size.
                 d.SyncBoth.Checked = True
                 d.xsize.Value = 30
                 ' The up-down control takes a Decimal, and it is saved as the Single 0.5.
                 d.DelayTime.Value = 0.5D
                 d.reverse.Checked = True
                 ' The trackbar value 200 is saved as the Short Collection, 200S.
                 d.TrackBar1.Value = 200
                 d.CheckNew.Checked = False
                 d.MousePriority.SelectedIndex = 1
                 d.Button1.PerformClick()
             End Sub)
        Assert.Equal("True 3 editor 4 3", shown)
        Dim stored As WindowSlider.GeneralSettings = Saved()
        Assert.Equal(1, stored.UpRight.Setting)
        Assert.Equal(30, stored.X_Size)
        Assert.Equal(30, stored.Y_Size)
        Assert.Equal(0.5!, stored.DelayTime)
        Assert.Equal("editor", stored.Exception(0))
        Assert.True(stored.JoyStickSettings.Reverse)
        Assert.Equal(200S, stored.JoyStickSettings.Collection)
        Assert.False(stored.AutoCheckVersion)
        Assert.Equal(1, stored.MouseActionPriority)
        ' Form1 reloads the settings, so the changed corner acts at once.
        Cursor.Position = New Point(1277, 3)
        ' The cursor waits 1.2 s at (1277, 3). The corner now set to index 1 must act at once from
        ' the reloaded settings, logging exactly one Shell call, CascadeWindows.
        Pump(1200)
        Cursor.Position = New Point(640, 512)
        Assert.Equal({"Shell.CascadeWindows"}, Logged("Shell."))
    End Sub

    <Fact>
    Public Sub CancelSavesNothing()
        Start(Defaults())
        Edit(Sub(d)
                 d.upleft.Checked = False
                 ' Button6 closes without saving, so settings.xml still has UpLeft checked, as
                 ' Defaults() wrote it.
                 d.Button6.PerformClick()
             End Sub)
        Assert.True(Saved().UpLeft.Checked)
    End Sub

    <Fact>
    Public Sub ProgramCornerNeedsAPathAndKeepsItsRunOption()
        Start(Defaults())
        Dim stillOpen As Boolean
        Edit(Sub(d)
                 ' The last entry of the corner's list is the program choice, which needs a path.
                 d.UpLeftSet.SelectedIndex = d.UpLeftSet.Items.Count - 1
                 ' This is queued for the sub-dialog that Button27 opens; its run option and
                 ' working folder must survive the refused OK below.
                 Expect(Of WindowSlider.MouseSetting)(Sub(m)
                                                          m.RunOption.SelectedIndex = 1
                                                          m.WorkingFolder.Text = "/tmp"
                                                          m.OK_Button.PerformClick()
                                                      End Sub)
                 d.Button27.PerformClick()
                 ' With no path set, OK only shows the missing-program message and leaves the
                 ' dialog open, which stillOpen records.
                 d.Button1.PerformClick()
                 stillOpen = d.Visible
                 d.UpLeftprog.Text = "/usr/bin/true"
                 d.Button1.PerformClick()
             End Sub)
        Assert.True(stillOpen)
        Assert.Equal({"左上のプログラムが指定されていません。"}, Messages)
        Dim stored As WindowSlider.PositionSetting = Saved().UpLeft
        Assert.Equal("/usr/bin/true", stored.ProgPath)
        Assert.Equal(1, stored.RunOption)
        Assert.Equal("/tmp", stored.WorkingFolder)
    End Sub

    <Fact>
    Public Sub ExceptionListTakesRunningProgramsUpTo32()
        Start(Defaults())
        Dim picked As String = Nothing
        Dim afterDelete As Integer
        Edit(Sub(d)
                 ' Tab 2 holds the exception list, jogai.
                 d.TabControl1.SelectedIndex = 2
                 Expect(Of WindowSlider.processList)(Sub(p)
                                                         ' OK with nothing selected brings the
                                                         ' select-a-process message, and the list stays open
                                                         ' for the second try.
                                                         p.OK_Button.PerformClick()
                                                         p.ListView1.Items(0).Selected = True
                                                         picked = p.ListView1.Items(0).Text
                                                         p.OK_Button.PerformClick()
                                                     End Sub)
                 ' Button23 opens the process list queued above, and its pick becomes the only
                 ' entry of jogai.
                 d.Button23.PerformClick()
                 d.jogai.SelectedIndex = 0
                 ' The key handler is called directly with Delete; an afterDelete of 0 shows that
                 ' the selected entry was removed.
                 Run(d, "jogai_KeyDown", d.jogai, New KeyEventArgs(Keys.Delete))
                 afterDelete = d.jogai.Items.Count
                 ' Thirty-two entries go straight into Items, so Button7 meets a full list and
                 ' answers with the 32-entry limit message.
                 For i As Integer = 1 To 32
                     d.jogai.Items.Add("program" & i)
                 Next
                 d.Button7.PerformClick()
                 d.Button1.PerformClick()
             End Sub)
        Assert.NotNull(picked)
        Assert.Equal(0, afterDelete)
        Assert.Equal({"プロセスを選択してください。", "32個以上登録できません。"}, Messages)
        ' Indexes 0 to 31 hold the 32 entries, and index 32 stays Nothing.
        Assert.Equal("program32", Saved().Exception(31))
        Assert.Null(Saved().Exception(32))
    End Sub

    <Fact>
    Public Sub SoundTestOfAMissingFileSaysSo()
        Start(Defaults())
        Edit(Sub(d)
                 d.EnableSE.Checked = True
                 d.SEPath.Text = "/nonexistent.wav"
                 ' Button32 tries the sound; the missing file only brings a message and does not
                 ' stop OK from saving the flag and the path.
                 d.Button32.PerformClick()
                 d.Button1.PerformClick()
             End Sub)
        Assert.Equal({"指定されたファイルが見つかりません。"}, Messages)
        Assert.True(Saved().EnableSoundEffect)
        Assert.Equal("/nonexistent.wav", Saved().SoundEffect)
    End Sub

    <Fact>
    Public Sub ProfilesAreAddedLoadedAndDeleted()
        Start(Defaults())
        Dim reverseAfterLoad As Boolean
        Dim listed As Boolean
        Edit(Sub(d)
                 d.TabControl1.SelectedIndex = 1
                 d.reverse.Checked = True
                 Expect(Of WindowSlider.ProfileAddtion)(Sub(p)
                                                            ' An empty name is refused with the first message,
                                                            ' and the dialog stays open for the named try.
                                                            p.OK_Button.PerformClick()
                                                            p.TextBox1.Text = "pad"
                                                            p.OK_Button.PerformClick()
                                                        End Sub)
                 ' Button24 opens the profile dialog queued above, which saves the current values
                 ' as pad, with reverse on.
                 d.Button24.PerformClick()
                 Expect(Of WindowSlider.ProfileAddtion)(Sub(p)
                                                            p.TextBox1.Text = "pad"
                                                            p.OK_Button.PerformClick()
                                                            ' The duplicate name is refused with the second
                                                            ' message, so Cancel is what closes this dialog.
                                                            p.Cancel_Button.PerformClick()
                                                        End Sub)
                 d.Button24.PerformClick()
                 d.reverse.Checked = False
                 ' Button26 loads the selected profile back into the controls, so reverse returns
                 ' to checked.
                 d.Button26.PerformClick()
                 reverseAfterLoad = d.reverse.Checked
                 d.Button1.PerformClick()
             End Sub)
        Assert.True(reverseAfterLoad)
        ' Each profile is a file named after it in Profiles, beside the program.
        Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "Profiles", "pad.xml")))
        Assert.Equal("pad", Saved().SelectedProfile)
        ' Yes is queued for the delete question, which is the third message.
        Answer(DialogResult.Yes)
        Edit(Sub(d)
                 d.TabControl1.SelectedIndex = 1
                 d.ProfileList.SelectedItem = "pad"
                 d.Button25.PerformClick()
                 listed = d.ProfileList.Items.Contains("pad")
                 ' Deleting takes effect at once: the file is gone even though the dialog is
                 ' closed with Button6, which saves nothing.
                 d.Button6.PerformClick()
             End Sub)
        Assert.False(listed)
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "Profiles", "pad.xml")))
        Assert.Equal({"名前を入力してください。", "同じ名前のプロファイルが存在しています。別の名前を指定してください。", "本当にこのプロファイルを削除しますか？"}, Messages)
    End Sub
End Class

''' <summary>
''' Tests of the controller tab. No controller state file exists, since the ProgramTest constructor
''' deletes it, until Hold writes one.
''' </summary>
Public Class JoystickTabTests
    Inherits ProgramTest

    ''' <summary>
    ''' This works like SettingsTests.Edit, except the action first switches to tab 1, the
    ''' controller tab.
    ''' </summary>
    Private Sub Edit(ByVal act As Action(Of WindowSlider.setting))
        Expect(Of WindowSlider.setting)(Sub(d)
                                            d.TabControl1.SelectedIndex = 1
                                            act(d)
                                        End Sub)
        Form.設定ToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Presses a controller button and lets it go, giving the dialog's capture timer time to see it.
    ''' </summary>
    Private Sub Press(ByVal button As Integer)
        Hold(0, 0, button)
        ' Pumping messages for 400 ms lets the capture timer read the held button before Hold(0,
        ' 0) releases it.
        Pump(400)
        Hold(0, 0)
    End Sub

    <Fact>
    Public Sub EnablingListsTheControllerOrSaysDirectInputFailed()
        Start(Defaults())
        Dim refused As Boolean
        Dim listed As String = Nothing
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Edit(Sub(d)
                 ' No state file exists yet, so enabling fails with the DirectInput message and
                 ' the box unchecks itself.
                 d.EnabledJoy.Checked = True
                 refused = Not d.EnabledJoy.Checked
                 ' Writing a state file makes a controller available for the second try.
                 Hold(0, 0)
                 d.EnabledJoy.Checked = True
                 d.Button18.PerformClick()
                 listed = d.DeviceList.SelectedItem.ToString()
                 ' Button17's first press is later seen as a joy.cpl line in the log.
                 d.Button17.PerformClick()
                 ' With PATH cut down, the same button fails with a message that starts with エラー:
                 ' . PATH is restored before OK.
                 Environment.SetEnvironmentVariable("PATH", "/usr/bin:/bin")
                 d.Button17.PerformClick()
                 Environment.SetEnvironmentVariable("PATH", path)
                 d.Button1.PerformClick()
             End Sub)
        Assert.True(refused)
        Assert.Equal("Virtual Game Controller", listed)
        Assert.Equal("directinputが初期化できませんでした。", Messages(0))
        Assert.StartsWith("エラー: ", Messages(1))
        ' The log is polled because the joy.cpl line may be written after the click has returned.
        WaitFor(Function() Logged("joy.cpl").Count > 0)
        Assert.True(Saved().JoyStickSettings.Enabled)
        Assert.NotEqual(Guid.Empty, Saved().JoyStickSettings.Device)
    End Sub

    <Fact>
    Public Sub CaptureTakesTheHeldButtonAndRefusesOneInUse()
        ' The idle controller is held before Start so that it is present when the form starts.
        Hold(0, 0)
        Start(Defaults())
        Dim left As String = Nothing
        Dim othersBack As Boolean
        Edit(Sub(d)
                 d.EnabledJoy.Checked = True
                 ' Button10 captures the left-click button. Press(9) chooses index 9, which is
                 ' shown as 10 and saved as 9S.
                 d.Button10.PerformClick()
                 Press(9)
                 left = d.LeftClick.Text
                 ' While a capture runs, the other capture buttons and GroupBox6 are off; they
                 ' must be back once a button is taken.
                 othersBack = d.Button11.Enabled And d.GroupBox6.Enabled
                 d.Button11.PerformClick()
                 ' Button 9 is already in use, so capturing it for the right click brings the
                 ' conflict message, and RightButton keeps 2.
                 Press(9)
                 d.Button1.PerformClick()
             End Sub)
        Assert.Equal("ボタン: 10", left)
        Assert.True(othersBack)
        Assert.Equal({"競合するキーがあるため設定できません。"}, Messages)
        Assert.Equal(9S, Saved().JoyStickSettings.LeftButton)
        Assert.Equal(2S, Saved().JoyStickSettings.RightButton)
        Edit(Sub(d)
                 ' Button22 clears assignments: the left-click label reads なし and WheelToggle is
                 ' saved as -1.
                 d.Button22.PerformClick()
                 left = d.LeftClick.Text
                 d.Button1.PerformClick()
             End Sub)
        Assert.Equal("ボタン: なし", left)
        Assert.Equal(-1S, Saved().JoyStickSettings.WheelToggle)
    End Sub

    <Fact>
    Public Sub CustomButtonsAreCapturedEditedAndDeleted()
        Hold(0, 0)
        Start(Defaults())
        Dim listed As String = Nothing
        Edit(Sub(d)
                 d.EnabledJoy.Checked = True
                 d.CusBtList.SelectedIndex = 0
                 d.Button19.PerformClick()
                 Press(7)
                 ' Running a program without a program is refused with a message; key simulation,
                 ' with the keys that Button3 fills in, is then accepted.
                 Expect(Of WindowSlider.CustomButtonSetting)(Sub(c)
                                                                 c.RunProg.Checked = True
                                                                 c.OK_Button.PerformClick()
                                                                 c.KeySim.Checked = True
                                                                 c.Button3.PerformClick()
                                                                 c.OK_Button.PerformClick()
                                                             End Sub)
                 ' Button20 opens the dialog queued above for the selected slot.
                 d.Button20.PerformClick()
                 d.Mode.SelectedIndex = 1
                 ' The list shows the button as its index plus one, 8 for 7, followed by the three
                 ' keys.
                 listed = d.CusBtList.Items(0).ToString()
                 d.CusBtList.SelectedIndex = 1
                 d.Button19.PerformClick()
                 Press(8)
                 Expect(Of WindowSlider.CustomButtonSetting)(Sub(c)
                                                                 ' Window action 4 with kakunin checked is saved as
                                                                 ' Flag 0, Data1 4 and Data2 True.
                                                                 c.WindowModList.SelectedIndex = 4
                                                                 c.kakunin.Checked = True
                                                                 c.OK_Button.PerformClick()
                                                             End Sub)
                 d.Button20.PerformClick()
                 d.CusBtList.SelectedIndex = 2
                 d.Button19.PerformClick()
                 Press(10)
                 ' Button21 deletes slot 2's captured button 10, so that slot is saved as -1.
                 d.Button21.PerformClick()
                 d.Button1.PerformClick()
             End Sub)
        Assert.Equal("ボタン: 8 : LControlKey + C + なし", listed)
        Assert.Equal({"プログラムが指定されていません。"}, Messages)
        Dim buttons() As WindowSlider.CustomButton = Saved().JoyStickSettings.CustomButtons
        ' Key simulation is saved as Flag 1, with the keys in Data1 to Data3 and the chosen Mode
        ' 1.
        Assert.Equal("7 1 LControlKey C なし 1", String.Join(" ", buttons(0).Button, buttons(0).Flag, buttons(0).Data1, buttons(0).Data2, buttons(0).Data3, buttons(0).Mode))
        Assert.Equal("8 0 4 True", String.Join(" ", buttons(1).Button, buttons(1).Flag, buttons(1).Data1, buttons(1).Data2))
        Assert.Equal(-1S, buttons(2).Button)
    End Sub
End Class
