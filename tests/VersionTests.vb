''' <summary>
''' Tests the automatic version check against a local update site: each test starts from Checking
''' settings, prepares the site's version file or request log, sets a dialog answer with Answer,
''' then starts the form and checks the shown messages and saved settings.
''' </summary>
Public Class VersionTests
    Inherits ProgramTest

    ''' <summary>
    ''' Uses the defaults with only AutoCheckVersion turned on, so a check runs at Start.
    ''' </summary>
    Private Shared Function Checking() As WindowSlider.GeneralSettings
        Dim s As WindowSlider.GeneralSettings = Defaults()
        s.AutoCheckVersion = True
        Return s
    End Function

    <Fact>
    Public Sub StartCheckWithTheSameVersionSaysNothing()
        ' Empties the site log so the assertion sees only requests made by this Start.
        IO.File.WriteAllText(SiteLog, "")
        Start(Checking())
        Assert.Contains("GET http://www.updates.example/software/wh_ver.dat", IO.File.ReadAllText(SiteLog))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub StartCheckWithAnotherVersionAsksToOpenTheSite()
        ' "9.9.9" is written as a version that differs from the running one.
        IO.File.WriteAllText(IO.Path.Combine(Site, "wh_ver.dat"), "9.9.9")
        Answer(DialogResult.No)
        Start(Checking())
        Assert.StartsWith("より新しいバージョンの Window Hideman がリリースされています。", Assert.Single(Messages))
    End Sub

    <Fact>
    Public Sub StartCheckWithTheSiteDownOffersToStopChecking()
        StopUpdateSite()
        Answer(DialogResult.Yes)
        Start(Checking())
        Assert.StartsWith("最新バージョンをチェック中にエラーが発生しました。", Assert.Single(Messages))
        Assert.EndsWith("今後、自動的に最新バージョンをチェックしないように設定しますか？", Messages(0))
        ' Answering Yes to the error prompt must save AutoCheckVersion as False.
        Assert.False(Saved().AutoCheckVersion)
    End Sub

    <Fact>
    Public Sub MenuCheckAsksAgainAfterTheStart()
        ' The start check runs before the version file changes, so only the menu check sees 9.9.9,
        ' and exactly one message is expected.
        Start(Checking())
        IO.File.WriteAllText(IO.Path.Combine(Site, "wh_ver.dat"), "9.9.9")
        Answer(DialogResult.No)
        Form.最新バージョンをチェックToolStripMenuItem.PerformClick()
        Assert.StartsWith("より新しいバージョンの Window Hideman がリリースされています。", Assert.Single(Messages))
    End Sub
End Class
