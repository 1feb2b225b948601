''' <summary>
''' A dialog that lists running processes in ListView1 and closes with OK only when a row is
''' selected. On load, on every CheckBox1 change and on each Button1 click, the same handler
''' rebuilds the list from a fresh process snapshot. When CheckBox1 is checked, only processes with
''' a main window are listed. Otherwise every process except Id 0 is listed.
''' </summary>
Public Class processList

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("プロセスを選択してください。", MsgBoxStyle.Exclamation)
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub processList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the list on first show, using whatever state CheckBox1 starts in.
        CheckBox1_CheckedChanged(sender, e)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Clearing first makes each call replace the rows instead of adding duplicates.
        ListView1.Items.Clear()
        Dim p As Process
        Dim pArr() As Process = Process.GetProcesses
        If CheckBox1.Checked Then
            For Each p In pArr
                ' A process that ended since GetProcesses can't be read any more and is left out.
                Try
                    Dim lvi As New ListViewItem
                    lvi.Text = p.ProcessName
                    ' A process without a main window gets no second column, so its row shows only
                    ' the name.
                    If Not IntPtr.Zero.Equals(p.MainWindowHandle) Then
                        lvi.SubItems.Add(p.MainWindowTitle)
                    End If
                    ' A row is added only when both the Id and the window handle are nonzero, so
                    ' Id 0 or a zero handle drops it.
                    If Not (p.Id = 0 Or IntPtr.Zero.Equals(p.MainWindowHandle)) Then
                        ListView1.Items.Add(lvi)
                    End If
                Catch ex As InvalidOperationException
                End Try
            Next
        Else
            For Each p In pArr
                ' As in the checked branch, a process that has exited is skipped.
                Try
                    Dim lvi As New ListViewItem
                    lvi.Text = p.ProcessName
                    If Not IntPtr.Zero.Equals(p.MainWindowHandle) Then
                        lvi.SubItems.Add(p.MainWindowTitle)
                    End If
                    ' Here windowless processes stay in the list, and only Id 0 is excluded.
                    If Not p.Id = 0 Then
                        ListView1.Items.Add(lvi)
                    End If
                Catch ex As InvalidOperationException
                End Try
            Next
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Re-reads the running processes with the current filter.
        CheckBox1_CheckedChanged(sender, e)
    End Sub
End Class
