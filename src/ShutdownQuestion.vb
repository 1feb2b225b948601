''' <summary>
''' A confirmation dialog: when OK is clicked, the public flag field selects which
''' Shutdown.ExitWindows request to make, and either button then hides the form. The caller must set
''' flag before showing it. When shown, the dialog puts itself above other windows and plays the
''' exclamation sound.
''' </summary>
Public Class ShutdownQuestion
    ''' <summary>
    ''' This is read only in the OK handler: 0 powers off, 1 reboots, 2 logs off, and any other
    ''' value just hides the dialog.
    ''' </summary>
    Public flag As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Select Case flag
            Case 0
                Shutdown.ExitWindows(Shutdown.ShutdownFlag.PowerOff)
            Case 1
                Shutdown.ExitWindows(Shutdown.ShutdownFlag.Reboot)
            Case 2
                Shutdown.ExitWindows(Shutdown.ShutdownFlag.LogOff)
        End Select
        Me.Hide()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Hide()
    End Sub

    Private Sub ShutdownQuestion_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.SetTopLevel(True)
        Me.TopMost = True
        System.Media.SystemSounds.Exclamation.Play()
    End Sub

    Private Sub ShutdownQuestion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
