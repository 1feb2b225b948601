''' <summary>
''' Checks the About dialog and the compiled help file. The first test registers its dialog handler
''' through Expect before the menu click that opens the modal dialog; the second extracts the help's
''' topic map and two pages with chmls into a fresh temporary folder and reads them.
''' </summary>
Public Class AboutTests
    Inherits ProgramTest

    <Fact>
    Public Sub AboutShowsProductNameAndVersion()
        Start(Defaults())
        Dim shown As String = Nothing
        ' The handler records the label and presses OK, so the menu click below can return.
        Expect(Of WindowSlider.Dialog1)(Sub(d)
                                           shown = d.Label1.Text
                                           d.OK_Button.PerformClick()
                                       End Sub)
        Form.バージョン情報ToolStripMenuItem1.PerformClick()
        Assert.Equal(Application.ProductName & " " & Application.ProductVersion, shown)
        Assert.True(Form.バージョン情報ToolStripMenuItem1.Enabled)
        ' The version the update check compares with, as the program itself reports it.
        Assert.Equal("1.0.6", FileVersionInfo.GetVersionInfo(IO.Path.Combine(Folder, "WindowSlider.exe")).ProductVersion)
    End Sub

    <Fact>
    Public Sub HelpFileMapsTheSettingsTabsTopics()
        Dim temp As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Dim chm As String = IO.Path.Combine(Folder, "Help.chm")
        ' The quotes keep the shell from taking the names that begin with # as comments.
        Command("cd " & temp & " && for f in '#IVB' '#STRINGS' mouse.html common.html; do chmls extract " & chm & " /$f; done")
        ' #IVB pairs each topic id with the offset of its page's name in #STRINGS.
        Dim ivb() As Byte = IO.File.ReadAllBytes(IO.Path.Combine(temp, "#IVB"))
        Dim strings() As Byte = IO.File.ReadAllBytes(IO.Path.Combine(temp, "#STRINGS"))
        Dim topics As New Dictionary(Of Integer, String)
        ' Records are 8 bytes after a 4-byte start, and the bound keeps i + 8 inside the array:
        ' for 28 bytes, i takes 4, 12 and 20.
        For i As Integer = 4 To ivb.Length - 8 Step 8
            Dim offset As Integer = BitConverter.ToInt32(ivb, i + 4)
            ' The name runs from offset to the next zero byte, so an offset of 10 with a zero at
            ' 25 gives 15 bytes.
            topics(BitConverter.ToInt32(ivb, i)) = Text.Encoding.UTF8.GetString(strings, offset, Array.IndexOf(strings, CByte(0), offset) - offset)
        Next
        Assert.EndsWith("/mouse.html", topics(10003))
        Assert.EndsWith("/joystick.html", topics(10014))
        Assert.EndsWith("/common.html", topics(10016))
        Dim mouse As String = IO.File.ReadAllText(IO.Path.Combine(temp, "mouse.html"))
        Assert.Contains("マウスアクション", mouse)
        Assert.Contains(WindowSlider.PopupHelp.DELAY, mouse)
        Assert.Contains(WindowSlider.PopupHelp.EXCEPTION_PROGRAMS, IO.File.ReadAllText(IO.Path.Combine(temp, "common.html")))
    End Sub
End Class
