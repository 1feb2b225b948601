' Event handlers for the settings form. Two checkboxes each enable or disable a dependent control,
' xsize and ysize are mirrored while SyncBoth is checked, and a WAVE sound-effect path can be
' browsed for and played as a test.
Partial Public Class setting
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents xsize As System.Windows.Forms.NumericUpDown
    Friend WithEvents ysize As System.Windows.Forms.NumericUpDown

    Private Sub ForceSingleCore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForceSingleCore.CheckedChanged
        ' professionalSetting can only be edited while ForceSingleCore is checked.
        If ForceSingleCore.Checked = True Then
            professionalSetting.Enabled = True
        Else
            professionalSetting.Enabled = False
        End If
    End Sub


    Private Sub xsize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xsize.ValueChanged
        ' Setting ysize raises ysize_ValueChanged, which writes the same value back to xsize.
        ' NumericUpDown raises ValueChanged only on a real change, so the echo stops there: if
        ' xsize goes from 5 to 6, ysize becomes 6, and xsize is already 6.
        If SyncBoth.Checked Then ysize.Value = xsize.Value
    End Sub

    Private Sub ysize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ysize.ValueChanged
        If SyncBoth.Checked Then xsize.Value = ysize.Value
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        '効果音ファイルのパスを指定
        OpenFile.FileName = SEPath.Text
        OpenFile.Filter = "WAVEファイル|*.wav"
        If OpenFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            SEPath.Text = OpenFile.FileName
        End If
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        '効果音ファイルを試聴する
        If System.IO.File.Exists(SEPath.Text) = False Then
            MsgBox("指定されたファイルが見つかりません。", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            My.Computer.Audio.Play(SEPath.Text)
        Catch ex As Exception
            MsgBox("効果音を再生できません。" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub EnableSE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableSE.CheckedChanged
        ' SE can only be used while EnableSE is checked.
        If EnableSE.Checked Then
            SE.Enabled = True
        Else
            SE.Enabled = False
        End If
    End Sub

End Class
