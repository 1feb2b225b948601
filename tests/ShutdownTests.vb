''' <summary>
''' Checks HelperClass1.WindowsShutdown through the logged lines of the Windows calls it makes.
''' Modes 0, 1 and 2 end in ExitWindowsEx with 8, 2 and 0. With confirmation on, only OK in the
''' ShutdownQuestion dialog leads to the call.
''' </summary>
Public Class ShutdownTests
    Inherits ProgramTest

    ''' <summary>
    ''' These are the token steps logged before the shutdown and restart calls; log-off, mode 2,
    ''' goes without them.
    ''' </summary>
    Private Const Privilege As String = "advapi32.OpenProcessToken 40|advapi32.LookupPrivilegeValueA (local) SeShutdownPrivilege|advapi32.AdjustTokenPrivileges 0 1 19 2|"

    <Fact>
    Public Sub StraightShutdownRestartAndLogOffExitWindows()
        Dim help As New WindowSlider.HelperClass1
        help.WindowsShutdown(0, False)
        help.WindowsShutdown(1, False)
        help.WindowsShutdown(2, False)
        Assert.Equal(Privilege & "user32.ExitWindowsEx 8 0|" & Privilege & "user32.ExitWindowsEx 2 0|user32.ExitWindowsEx 0 0", String.Join("|", IO.File.ReadAllLines(LogFile)))
    End Sub

    <Fact>
    Public Sub ConfirmationOkExitsWindowsAndCancelDoesNot()
        Dim help As New WindowSlider.HelperClass1
        Dim asked As String = Nothing
        Dim open As Integer
        Expect(Of WindowSlider.ShutdownQuestion)(Sub(q)
                                                     asked = q.Label1.Text
                                                     ' A second press while the question is open asks nothing more.
                                                     help.WindowsShutdown(0, True)
                                                     For Each f As Form In Application.OpenForms
                                                         If TypeOf f Is WindowSlider.ShutdownQuestion AndAlso f.Visible Then open += 1
                                                     Next
                                                     q.OK_Button.PerformClick()
                                                 End Sub)
        help.WindowsShutdown(1, True)
        Assert.Equal("コンピュータを再起動しますか？", asked)
        Assert.Equal(1, open)
        Assert.Equal({"user32.ExitWindowsEx 2 0"}, Logged("user32."))
        Expect(Of WindowSlider.ShutdownQuestion)(Sub(q)
                                                     asked = q.Label1.Text
                                                     q.Cancel_Button.PerformClick()
                                                 End Sub)
        ' Cancel leaves the log as it was after the restart.
        help.WindowsShutdown(2, True)
        Assert.Equal("ログオフしますか？", asked)
        Assert.Equal({"user32.ExitWindowsEx 2 0"}, Logged("user32."))
    End Sub
End Class
