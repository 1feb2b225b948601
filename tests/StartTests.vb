Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub FirstStartWritesDefaultsAndShowsTheTrayIcon()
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
        Assert.False(Form.Visible)
        Assert.Empty(Messages)
    End Sub
End Class
