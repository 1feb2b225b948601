''' <summary>
''' Dialog form whose OK and Cancel buttons set DialogResult before Close, so a caller using
''' ShowDialog can tell which was pressed. Button2 opens a folder browser preset to the
''' WorkingFolder text box and writes the chosen path back only on OK.
''' </summary>
Public Class MouseSetting

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '［OK］ボタンがクリックされたときの処理
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        '［キャンセル］ボタンがクリックされたときの処理
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FolderBrowserDialog1.SelectedPath = Me.WorkingFolder.Text
        If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Me.WorkingFolder.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
    End Sub
End Class
