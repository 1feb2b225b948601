' A dialog that accepts a new profile name only if it is non-empty and no XML file with that name
' exists in the Profiles folder. If either check fails, it shows a warning and stays open. Cancel
' closes it with Cancel.
Imports System.IO
Public Class ProfileAddtion

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TextBox1.Text = "" Then
            MsgBox("名前を入力してください。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Profiles are kept under the program's folder. An existing file with this name blocks the
        ' name.
        If File.Exists(Application.StartupPath & "\Profiles\" & TextBox1.Text & ".xml") Then
            MsgBox("同じ名前のプロファイルが存在しています。別の名前を指定してください。", MsgBoxStyle.Exclamation)
            Return
        End If
        ' The dialog returns OK only after both checks pass, and the accepted name stays in
        ' TextBox1.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
