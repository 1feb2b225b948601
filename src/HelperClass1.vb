''' <summary>
''' Either asks for confirmation or ends the session directly. Type 0 maps to the PowerOff flag of
''' Shutdown.ExitWindows, 1 to Reboot and 2 to LogOff. When kakunin is True, the ShutdownQuestion
''' dialog is shown modally with its flag set to Type instead. Any other Type value only creates and
''' disposes the dialog.
''' </summary>
Public Class HelperClass1
    Public kakuninDiag As ShutdownQuestion

    Public Sub WindowsShutdown(ByVal Type As Integer, ByVal kakunin As Boolean)
        ' A non-Nothing kakuninDiag means an earlier call has not finished (for example, its modal
        ' dialog is still open), so a repeated call returns without acting.
        If kakuninDiag IsNot Nothing Then
            Exit Sub
        End If

        kakuninDiag = New ShutdownQuestion()

        SyncLock kakuninDiag
            If Type = 0 Then
                'シャットダウン
                If kakunin Then
                    kakuninDiag.flag = Type
                    kakuninDiag.Label1.Text = "コンピュータをシャットダウンしますか？"
                    If Not kakuninDiag.Visible Then kakuninDiag.ShowDialog()
                Else
                    Shutdown.ExitWindows(Shutdown.ShutdownFlag.PowerOff)
                End If
            ElseIf Type = 1 Then
                '再起動
                If kakunin Then
                    kakuninDiag.flag = Type
                    kakuninDiag.Label1.Text = "コンピュータを再起動しますか？"
                    If Not kakuninDiag.Visible Then kakuninDiag.ShowDialog()
                Else
                    Shutdown.ExitWindows(Shutdown.ShutdownFlag.Reboot)
                End If
            ElseIf Type = 2 Then
                'ログオフ
                If kakunin Then
                    kakuninDiag.flag = Type
                    kakuninDiag.Label1.Text = "ログオフしますか？"
                    If Not kakuninDiag.Visible Then kakuninDiag.ShowDialog()
                Else
                    Shutdown.ExitWindows(Shutdown.ShutdownFlag.LogOff)
                End If
            End If

            ' Runs after ShowDialog returns or after ExitWindows, and clearing the field lets the
            ' next call through again.
            kakuninDiag.Dispose()
            kakuninDiag = Nothing
        End SyncLock
    End Sub

End Class
