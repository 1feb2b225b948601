''' <summary>
''' A modal dialog for setting up a custom button's action. The user picks one of three options: a
''' window operation, a simulated key combination of up to three keys, or running a program with a
''' working folder. Checking an option enables its own group box and disables the other two. Key1 to
''' Key3 must be filled by additems before the preset buttons can select anything, because those
''' presets pick items by their text. OK returns DialogResult.OK only after checking that a program
''' path is given when RunProg is chosen.
''' </summary>
Public Class CustomButtonSetting

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An empty Prog blocks closing only when RunProg is checked. The warning leaves the dialog
        ' open, so the user can fill the path and press OK again.
        If RunProg.Checked And Prog.Text = "" Then
            MsgBox("プログラムが指定されていません。", MsgBoxStyle.Exclamation)
        Else
            ' Setting DialogResult before Close makes ShowDialog return OK to the caller, while
            ' Cancel_Button returns Cancel.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub WindowMod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowMod.CheckedChanged
        ' The handler also runs when this option becomes unchecked, but it does nothing then. The
        ' newly checked option's own handler sets all three group states.
        If WindowMod.Checked Then
            GroupBox1.Enabled = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
        End If
    End Sub

    Private Sub KeySim_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeySim.CheckedChanged
        If KeySim.Checked Then
            GroupBox2.Enabled = True
            GroupBox1.Enabled = False
            GroupBox3.Enabled = False
        End If
    End Sub

    Private Sub RunProg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunProg.CheckedChanged
        If RunProg.Checked Then
            GroupBox3.Enabled = True
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills all three combo boxes with the same list, and index 0 is "なし" (none). Each entry is
    ''' the name KeysConverter gives a Keys value; for example, 65 becomes "A". The items are never
    ''' cleared, so a second call appends a duplicate set.
    ''' </summary>
    Public Sub additems()
        Dim kc As New KeysConverter
        Dim i As Integer
        Key1.Items.Add("なし")
        Key2.Items.Add("なし")
        Key3.Items.Add("なし")
        ' The ranges give digits 48–57, letters 65–90, numpad digits 96–105, F1–F24 at 112–135,
        ' and left/right Shift, Control and Menu at 160–165. Space and navigation keys come at
        ' 32–47, and the Windows keys at 91–92.
        For i = 48 To 57
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
        For i = 65 To 90
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
        For i = 96 To 105
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
        For i = 112 To 135
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
        For i = 160 To 165
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
        For i = 32 To 47
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
        For i = 91 To 92
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
        Key1.Items.Add(kc.ConvertToString(Keys.Tab))
        Key2.Items.Add(kc.ConvertToString(Keys.Tab))
        Key3.Items.Add(kc.ConvertToString(Keys.Tab))
        Key1.Items.Add(kc.ConvertToString(Keys.Enter))
        Key2.Items.Add(kc.ConvertToString(Keys.Enter))
        Key3.Items.Add(kc.ConvertToString(Keys.Enter))
        Key1.Items.Add(kc.ConvertToString(Keys.Escape))
        Key2.Items.Add(kc.ConvertToString(Keys.Escape))
        Key3.Items.Add(kc.ConvertToString(Keys.Escape))
        ' 166–179 are the browser, volume and media keys, added after Tab, Enter and Escape.
        For i = 166 To 179
            Key1.Items.Add(kc.ConvertToString(i))
            Key2.Items.Add(kc.ConvertToString(i))
            Key3.Items.Add(kc.ConvertToString(i))
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Preloads the current text so the file dialog starts from the path already entered.
        OpenFile.FileName = Prog.Text
        OpenFile.Filter = "すべてのファイル|*.*"
        If OpenFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Prog.Text = OpenFile.FileName
        End If
    End Sub

    Private Sub WindowModList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowModList.SelectedIndexChanged
        ' Indexes 4 and above enable kakunin. Lower indexes disable it, and so does -1 when
        ' nothing is selected.
        If Me.WindowModList.SelectedIndex >= 4 Then
            Me.kakunin.Enabled = True
        Else
            Me.kakunin.Enabled = False
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Starts the folder browser at the folder already entered and keeps the old text if the
        ' user cancels.
        FolderBrowserDialog1.SelectedPath = WorkingFolder.Text
        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            WorkingFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' These presets match the text that additems produced, such as "LControlKey" for value
        ' 162. Key3 index 0 is "なし", so each preset is a two-key combination.
        Key1.SelectedItem = "LControlKey"
        Key2.SelectedItem = "C"
        Key3.SelectedIndex = 0
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Key1.SelectedItem = "LControlKey"
        Key2.SelectedItem = "X"
        Key3.SelectedIndex = 0
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Key1.SelectedItem = "LControlKey"
        Key2.SelectedItem = "V"
        Key3.SelectedIndex = 0
    End Sub
End Class
