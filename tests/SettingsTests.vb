Public Class SettingsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Opens the settings dialog from the tray menu and hands it to act while it is shown.
    ''' </summary>
    Private Sub Edit(ByVal act As Action(Of WindowSlider.setting))
        Expect(Of WindowSlider.setting)(act)
        Form.設定ToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub DialogShowsTheSavedValuesAndOkSavesEveryTab()
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.DownLeft.Checked = True
        s.DownLeft.Setting = 3
        s.Exception(0) = "editor"
        s.JoyStickSettings.Margin = 4
        s.ApplicationPriority = 3
        Start(s)
        Dim shown As String = Nothing
        Edit(Sub(d)
                 shown = d.downleft.Checked & " " & d.DownLeftSet.SelectedIndex & " " & d.jogai.Items(0).ToString() & " " & d.Margin.SelectedIndex & " " & d.AppPriority.SelectedIndex
                 d.UpRightSet.SelectedIndex = 1
                 d.SyncBoth.Checked = True
                 d.xsize.Value = 30
                 d.DelayTime.Value = 0.5D
                 d.reverse.Checked = True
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
        Pump(1200)
        Cursor.Position = New Point(640, 512)
        Assert.Equal({"Shell.CascadeWindows"}, Logged("Shell."))
    End Sub

    <Fact>
    Public Sub CancelSavesNothing()
        Start(Defaults())
        Edit(Sub(d)
                 d.upleft.Checked = False
                 d.Button6.PerformClick()
             End Sub)
        Assert.True(Saved().UpLeft.Checked)
    End Sub

    <Fact>
    Public Sub ProgramCornerNeedsAPathAndKeepsItsRunOption()
        Start(Defaults())
        Dim stillOpen As Boolean
        Edit(Sub(d)
                 d.UpLeftSet.SelectedIndex = d.UpLeftSet.Items.Count - 1
                 Expect(Of WindowSlider.MouseSetting)(Sub(m)
                                                          m.RunOption.SelectedIndex = 1
                                                          m.WorkingFolder.Text = "/tmp"
                                                          m.OK_Button.PerformClick()
                                                      End Sub)
                 d.Button27.PerformClick()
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
                 d.TabControl1.SelectedIndex = 2
                 Expect(Of WindowSlider.processList)(Sub(p)
                                                         p.OK_Button.PerformClick()
                                                         p.ListView1.Items(0).Selected = True
                                                         picked = p.ListView1.Items(0).Text
                                                         p.OK_Button.PerformClick()
                                                     End Sub)
                 d.Button23.PerformClick()
                 d.jogai.SelectedIndex = 0
                 Run(d, "jogai_KeyDown", d.jogai, New KeyEventArgs(Keys.Delete))
                 afterDelete = d.jogai.Items.Count
                 For i As Integer = 1 To 32
                     d.jogai.Items.Add("program" & i)
                 Next
                 d.Button7.PerformClick()
                 d.Button1.PerformClick()
             End Sub)
        Assert.NotNull(picked)
        Assert.Equal(0, afterDelete)
        Assert.Equal({"プロセスを選択してください。", "32個以上登録できません。"}, Messages)
        Assert.Equal("program32", Saved().Exception(31))
        Assert.Null(Saved().Exception(32))
    End Sub

    <Fact>
    Public Sub SoundTestOfAMissingFileSaysSo()
        Start(Defaults())
        Edit(Sub(d)
                 d.EnableSE.Checked = True
                 d.SEPath.Text = "/nonexistent.wav"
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
                                                            p.OK_Button.PerformClick()
                                                            p.TextBox1.Text = "pad"
                                                            p.OK_Button.PerformClick()
                                                        End Sub)
                 d.Button24.PerformClick()
                 Expect(Of WindowSlider.ProfileAddtion)(Sub(p)
                                                            p.TextBox1.Text = "pad"
                                                            p.OK_Button.PerformClick()
                                                            p.Cancel_Button.PerformClick()
                                                        End Sub)
                 d.Button24.PerformClick()
                 d.reverse.Checked = False
                 d.Button26.PerformClick()
                 reverseAfterLoad = d.reverse.Checked
                 d.Button1.PerformClick()
             End Sub)
        Assert.True(reverseAfterLoad)
        Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "Profiles", "pad.xml")))
        Assert.Equal("pad", Saved().SelectedProfile)
        Answer(DialogResult.Yes)
        Edit(Sub(d)
                 d.TabControl1.SelectedIndex = 1
                 d.ProfileList.SelectedItem = "pad"
                 d.Button25.PerformClick()
                 listed = d.ProfileList.Items.Contains("pad")
                 d.Button6.PerformClick()
             End Sub)
        Assert.False(listed)
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "Profiles", "pad.xml")))
        Assert.Equal({"名前を入力してください。", "同じ名前のプロファイルが存在しています。別の名前を指定してください。", "本当にこのプロファイルを削除しますか？"}, Messages)
    End Sub
End Class
