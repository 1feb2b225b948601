' Turns the settings dialog's controls into the shared settings object and saves it as XML, and
' handles the dialog's events for the four corner actions, the exclusion list and joystick button
' assignment. The OK button validates the program paths in checkitem, then savesetting copies
' every control into settings and serializes it; the Load handler prepares the action lists and
' the custom-button slots before loadsetting runs. Joystick capture is a mode: a capture button
' disables its sibling buttons and starts Timer1. Timer1_Tick then polls the device through
' GetJSData, and the first enabled button in its fixed check order decides which setting receives
' the pressed button. Form1 supplies the device list and the joystick device used for polling.
Imports System.Xml.Serialization
Imports System.IO
Partial Public Class setting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every dialog control into settings and writes it to settings.xml
    ''' beside the executable. The selected profile is saved first.
    ''' </summary>
    Public Sub savesetting()

        ' The profile is saved before the general fields so the selected profile keeps its current
        ' values, and nothing is saved when no profile is selected (index -1).
        If ProfileList.SelectedIndex > -1 Then SaveProfile(CStr(ProfileList.SelectedItem))
        settings.AutoCheckVersion = CheckNew.Checked
        settings.ApplicationPriority = AppPriority.SelectedIndex
        settings.JSaMPriority = JoyStickPriority.SelectedIndex
        settings.MouseActionPriority = MousePriority.SelectedIndex
        settings.SingleCoreMode = ForceSingleCore.Checked
        settings.SelectedCore = CoreList.SelectedIndex
        settings.SyncValue = SyncBoth.Checked
        settings.UpLeft.Checked = upleft.Checked
        settings.UpLeft.Setting = Me.UpLeftSet.SelectedIndex
        settings.UpLeft.ProgPath = Me.UpLeftprog.Text
        settings.UpRight.Checked = upright.Checked
        settings.UpRight.Setting = Me.UpRightSet.SelectedIndex
        settings.UpRight.ProgPath = Me.UpRightprog.Text
        settings.DownLeft.Checked = downleft.Checked
        settings.DownLeft.Setting = Me.DownLeftSet.SelectedIndex
        settings.DownLeft.ProgPath = Me.DownLeftprog.Text
        settings.DownRight.Checked = downright.Checked
        settings.DownRight.Setting = Me.DownRightSet.SelectedIndex
        settings.DownRight.ProgPath = Me.DownRightprog.Text
        settings.EnableSoundEffect = EnableSE.Checked
        settings.SoundEffect = SEPath.Text
        settings.X_Size = xsize.Value
        settings.Y_Size = ysize.Value
        settings.DelayTime = DelayTime.Value
        settings.JoyStickSettings.Enabled = EnabledJoy.Checked
        settings.Disabled = settings.Disabled
        settings.JoyStickSettings.ExceptionPrograms = EnableException.Checked
        settings.JoyStickSettings.Reverse = reverse.Checked
        settings.JoyStickSettings.Margin = Margin.SelectedIndex
        settings.EnableException = exception.Checked
        ' Records the file format constant with the data so loading code can tell which layout was
        ' written.
        settings.FileVersion = FILE_VERSION
        ' Index -1 means no device row is selected, which is stored as Nothing rather than
        ' indexing devices with a negative value.
        If DeviceList.SelectedIndex >= 0 Then
            ' DeviceList rows are assumed to be in the same order as Form1.devices, so the row
            ' index picks the matching device's GUID.
            settings.JoyStickSettings.Device = Form1.devices(DeviceList.SelectedIndex).DeviceGUID
        Else
            settings.JoyStickSettings.Device = Nothing
        End If
        settings.JoyStickSettings.Collection = TrackBar1.Value
        Dim i As Integer
        ' The exclusion array keeps its length and only its slots are overwritten, so at most
        ' Length names are saved and list items past that count are not written.
        For i = 0 To settings.Exception.Length - 1
            If i < jogai.Items.Count Then
                settings.Exception(i) = jogai.Items.Item(i).ToString
            Else
                ' Unused slots are cleared so names removed from the list do not survive from an
                ' earlier save; with 3 names and 32 slots, slots 3 to 31 become Nothing.
                settings.Exception(i) = Nothing
            End If
        Next
        ' The serializer is built for GeneralSettings, so every public serializable member of
        ' settings ends up in the XML.
        Dim ser As New XmlSerializer(GetType(GeneralSettings))

        ' FileMode.Create replaces any existing settings.xml in the startup folder rather than
        ' appending to it.
        Dim fs As New FileStream(Application.StartupPath & "\settings.xml", FileMode.Create)
        ser.Serialize(fs, settings)
        fs.Close()


    End Sub

    Private Sub UpRightSet_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles UpRightSet.HelpRequested
        Help.ShowPopup(Me, "ここのリストから、動作を選択します。", Control.MousePosition)
    End Sub

    ''' <summary>
    ''' Only the last entry of the action list enables the program path box and its panel; with 8
    ''' entries, index 7 enables them and indexes 0 to 6 disable them.
    ''' </summary>
    Private Sub UpRightSet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpRightSet.SelectedIndexChanged
        If UpRightSet.SelectedIndex = UpRightSet.Items.Count - 1 Then
            UpRightprog.Enabled = True
            Panel1.Enabled = True
        Else
            UpRightprog.Enabled = False
            Panel1.Enabled = False
        End If
    End Sub



    Private Sub UpLeftSet_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles UpLeftSet.HelpRequested
        Help.ShowPopup(Me, "ここのリストから、動作を選択します。", Control.MousePosition)
    End Sub

    Private Sub UpLeftSet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpLeftSet.SelectedIndexChanged
        If UpLeftSet.SelectedIndex = UpLeftSet.Items.Count - 1 Then
            UpLeftprog.Enabled = True
            Panel2.Enabled = True
        Else
            UpLeftprog.Enabled = False
            Panel2.Enabled = False
        End If
    End Sub


    Private Sub DownRightSet_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles DownRightSet.HelpRequested
        Help.ShowPopup(Me, "ここのリストから、動作を選択します。", Control.MousePosition)
    End Sub

    Private Sub DownRightSet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownRightSet.SelectedIndexChanged
        If DownRightSet.SelectedIndex = DownRightSet.Items.Count - 1 Then
            DownRightprog.Enabled = True
            Panel3.Enabled = True
        Else
            DownRightprog.Enabled = False
            Panel3.Enabled = False
        End If
    End Sub

    Private Sub DownLeftSet_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles DownLeftSet.HelpRequested
        Help.ShowPopup(Me, "ここのリストから、動作を選択します。", Control.MousePosition)
    End Sub


    Private Sub DownLeftSet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownLeftSet.SelectedIndexChanged
        If DownLeftSet.SelectedIndex = DownLeftSet.Items.Count - 1 Then
            DownLeftprog.Enabled = True
            Panel4.Enabled = True
        Else
            DownLeftprog.Enabled = False
            Panel4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ticking the corner enables its action list, but the path panel is enabled only when the last
    ''' action is already chosen; unticking disables both.
    ''' </summary>
    Private Sub upright_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles upright.CheckedChanged
        If upright.Checked Then
            UpRightSet.Enabled = True
            ' A path panel is enabled only while its corner's action list is on its last entry.
            If UpRightSet.SelectedIndex = UpRightSet.Items.Count - 1 Then
                Panel1.Enabled = True
            End If
        Else
            ' The path text box keeps its enabled state here, which matters because checkitem
            ' looks only at the text box's Enabled flag.
            UpRightSet.Enabled = False
            Panel1.Enabled = False


        End If
    End Sub

    Private Sub upleft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles upleft.CheckedChanged
        If upleft.Checked Then
            UpLeftSet.Enabled = True
            If UpLeftSet.SelectedIndex = UpLeftSet.Items.Count - 1 Then
                Panel2.Enabled = True
            End If
        Else
            UpLeftSet.Enabled = False
            Panel2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the lower-left corner; its path panel is Panel4, while the lower-right corner
    ''' uses Panel3.
    ''' </summary>
    Private Sub downleft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles downleft.CheckedChanged
        If downleft.Checked Then
            DownLeftSet.Enabled = True
            ' The index on the left is compared with the item count of the list named on the
            ' right, so the panel state depends on both lists.
            If DownLeftSet.SelectedIndex = DownRightSet.Items.Count - 1 Then
                Panel4.Enabled = True
            End If
        Else
            DownLeftSet.Enabled = False
            Panel4.Enabled = False
        End If
    End Sub

    Private Sub downright_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles downright.CheckedChanged
        If downright.Checked Then
            DownRightSet.Enabled = True
            ' The index on the left is compared with the item count of the list named on the
            ' right, so the panel state depends on both lists.
            If DownRightSet.SelectedIndex = DownLeftSet.Items.Count - 1 Then
                Panel3.Enabled = True
            End If
        Else
            DownRightSet.Enabled = False
            Panel3.Enabled = False
        End If
    End Sub

    'Exceptionタブ

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' The 32-name limit is checked before the file dialog opens, so a full list never shows
        ' the dialog.
        If jogai.Items.Count >= 32 Then
            MsgBox("32個以上登録できません。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Clearing FileName stops the previous pick from being offered again, and the filter shows
        ' only .exe files.
        OpenFile.FileName = ""
        OpenFile.Filter = "プログラム(*.exe)|*.exe"

        If OpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the bare name is stored, so "C:\Tools\game.exe" becomes "game"; duplicate names
            ' are not rejected.
            jogai.Items.Add(System.IO.Path.GetFileNameWithoutExtension(OpenFile.FileName))
        End If

    End Sub

    Private Sub jogai_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles jogai.DragDrop
        ' Unlike the text-box handlers, every dropped path is processed here, not only the first
        ' one.
        Dim data() As String = e.Data.GetData(DataFormats.FileDrop, False)

        For Each file As String In data
            ' The limit is checked before each file, so a drop that crosses 32 keeps the files
            ' added so far and stops at the first one over the limit.
            If jogai.Items.Count >= 32 Then
                MsgBox("32個以上登録できません。", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' The extension check is case-insensitive through ToLower, so "APP.EXE" is accepted; a
            ' rejected file shows a message and the loop moves on to the next file.
            If System.IO.Path.GetExtension(file).ToLower() <> ".exe" Then
                MsgBox("プログラムファイル(*.exe)以外は登録できません。", MsgBoxStyle.Exclamation)
            Else
                jogai.Items.Add(System.IO.Path.GetFileNameWithoutExtension(file))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Setting Effect to None refuses the drag, so DragDrop only ever runs with file-drop data.
    ''' </summary>
    Private Sub jogai_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles jogai.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ファイルがドラッグされている場合、カーソルを変更する
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub jogai_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles jogai.HelpRequested
        Help.ShowPopup(Me, "ここに登録されているプログラムが起動中は、本ソフトは動作を停止します。", Control.MousePosition)
    End Sub

    ''' <summary>
    ''' Delete works only while a row is selected; Remove takes out the first item equal to the
    ''' selection, which with duplicate names is the earliest one.
    ''' </summary>
    Private Sub jogai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles jogai.KeyDown
        If e.KeyCode = Keys.Delete AndAlso jogai.SelectedIndex <> -1 Then
            jogai.Items.Remove(jogai.SelectedItem)
        End If

    End Sub


    ''' <summary>
    ''' The Remove button applies the same rule as the Delete key, so the list can be edited with
    ''' the mouse or the keyboard.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If jogai.SelectedIndex <> -1 Then
            jogai.Items.Remove(jogai.SelectedItem)
        End If
    End Sub


    ''' <summary>
    ''' Only the first dropped path is used, any others are ignored, and unlike the exclusion list
    ''' there is no extension check.
    ''' </summary>
    Private Sub UpRightprog_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UpRightprog.DragDrop
        Dim data() As String = e.Data.GetData(DataFormats.FileDrop, False)
        ' Dropping a file replaces the whole text of the box with its full path, not just the file
        ' name.
        UpRightprog.Text = data(0)
    End Sub

    Private Sub UpRightprog_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UpRightprog.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ファイルがドラッグされている場合、カーソルを変更する
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    Private Sub upleftprog_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UpLeftprog.DragDrop
        Dim data() As String = e.Data.GetData(DataFormats.FileDrop, False)
        UpLeftprog.Text = data(0)
    End Sub


    Private Sub upleftprog_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UpLeftprog.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ファイルがドラッグされている場合、カーソルを変更する
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub downrightprog_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DownRightprog.DragDrop
        Dim data() As String = e.Data.GetData(DataFormats.FileDrop, False)
        DownRightprog.Text = data(0)
    End Sub


    Private Sub downrightprog_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DownRightprog.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ファイルがドラッグされている場合、カーソルを変更する
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub downleftprog_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DownLeftprog.DragDrop
        Dim data() As String = e.Data.GetData(DataFormats.FileDrop, False)
        DownLeftprog.Text = data(0)
    End Sub


    Private Sub downleftprog_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DownLeftprog.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ファイルがドラッグされている場合、カーソルを変更する
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Stopping the timer first ends any joystick capture still in progress, so Tick cannot poll
    ''' the device after the form is torn down.
    ''' </summary>
    Private Sub setting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Stop()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' The list entries are changed and the custom-button slots are filled before loadsetting runs,
    ''' so the saved indexes are applied to the final list contents.
    ''' </summary>
    Private Sub setting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the OS major version is 6, two entries are inserted at positions 5 and 6 of each
        ' list, which moves every later entry down by two, including the last entry that enables
        ' the program path.
        If Environment.OSVersion.Version.Major = 6 Then ''VISTA判定
            Dim win7 As String = "Windows フリップ"
            UpLeftSet.Items.Insert(5, win7)
            UpRightSet.Items.Insert(5, win7)
            DownLeftSet.Items.Insert(5, win7)
            DownRightSet.Items.Insert(5, win7)

            UpLeftSet.Items.Insert(6, win7 & "/3-D (Aero)")
            UpRightSet.Items.Insert(6, win7 & "/3-D (Aero)")
            DownLeftSet.Items.Insert(6, win7 & "/3-D (Aero)")
            DownRightSet.Items.Insert(6, win7 & "/3-D (Aero)")
        End If

        Dim i As Integer
        ' Every custom-button slot gets an object, which the conflict checks in Timer1_Tick need
        ' when they read each slot's Button.
        For i = 0 To settings.JoyStickSettings.CustomButtons.Length - 1
            settings.JoyStickSettings.CustomButtons(i) = New CustomButton
        Next

        Call loadsetting()
    End Sub
    'OK
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Validation must pass before anything is saved; on failure the dialog stays open and
        ' settings is left unchanged.
        If checkitem() Then
            savesetting()
            Me.Close()
        End If


    End Sub
    ''' <summary>
    ''' Checks the four corners in a fixed order and reports only the first missing program before
    ''' returning False.
    ''' </summary>
    Function checkitem() As Boolean
        ' A blank path counts as an error only while its text box is enabled, that is while the
        ' last action is chosen for that corner and the box has not been disabled.
        If UpRightprog.Text = "" And UpRightprog.Enabled Then
            MsgBox("右上のプログラムが指定されていません。", MsgBoxStyle.Exclamation)
            Return False
        End If

        If UpLeftprog.Text = "" And UpLeftprog.Enabled Then
            MsgBox("左上のプログラムが指定されていません。", MsgBoxStyle.Exclamation)
            Return False
        End If
        If DownRightprog.Text = "" And DownRightprog.Enabled Then
            MsgBox("右下のプログラムが指定されていません。", MsgBoxStyle.Exclamation)
            Return False
        End If
        If DownLeftprog.Text = "" And DownLeftprog.Enabled Then
            MsgBox("左下のプログラムが指定されていません。", MsgBoxStyle.Exclamation)
            Return False
        End If
        ' True is reached only when every enabled path box holds some text; the text is not
        ' checked for an existing file.
        Return True
    End Function

    ''' <summary>
    ''' Each browse button passes its own corner's text box to Doset, so one routine serves all four
    ''' corners.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Doset(UpRightprog)
    End Sub

    'ファイル指定
    Public Sub Doset(ByVal setfor As TextBox)
        ' Starting the dialog at the current path lets the user browse from the earlier choice,
        ' and the filter allows any file type.
        OpenFile.FileName = setfor.Text
        OpenFile.Filter = "すべてのファイル|*.*"
        ' Cancelling the dialog leaves the text box unchanged.
        If OpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            setfor.Text = OpenFile.FileName
        End If

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Doset(UpLeftprog)

    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Doset(DownRightprog)


    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Doset(DownLeftprog)
    End Sub

    ''' <summary>
    ''' The help topic follows the active tab; tab indexes other than 0 to 2 open nothing.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Select Case TabControl1.SelectedIndex
            Case 0
                Help.ShowHelp(Me, Application.StartupPath & "\Help.chm", HelpNavigator.TopicId, "10003")
            Case 1
                Help.ShowHelp(Me, Application.StartupPath & "\Help.chm", HelpNavigator.TopicId, "10014")
            Case 2
                Help.ShowHelp(Me, Application.StartupPath & "\Help.chm", HelpNavigator.TopicId, "10016")
        End Select
    End Sub
    ''' <summary>
    ''' Returns the zero-based index of the lowest pressed button, or -1 when no button is down or
    ''' the device cannot be read. For example, a button array of 0, 0, 128 returns 2.
    ''' </summary>
    Function GetJSData() As Integer
        Try
            Form1.JSDevice.Poll()
        Catch e As Microsoft.DirectX.DirectInput.InputException
            ' Only a lost or unacquired device is re-acquired; other input exceptions are ignored
            ' and the state read below is still attempted.
            If TypeOf e Is Microsoft.DirectX.DirectInput.NotAcquiredException Or _
               TypeOf e Is Microsoft.DirectX.DirectInput.InputLostException Then
                Try
                    Form1.JSDevice.Acquire()
                Catch ee As Microsoft.DirectX.DirectInput.InputException
                    ' A failed re-acquire returns -1, which Timer1_Tick treats as nothing pressed.
                    Return -1
                End Try
            End If
        End Try

        ' The state is stored in Form1.state as well, so Form1 sees the same snapshot the dialog
        ' read.
        Try
            Form1.state = Form1.JSDevice.CurrentJoystickState
        Catch e As Microsoft.DirectX.DirectInput.InputException
            Return -1
        End Try

        ' Each byte stands for one button and any nonzero byte counts as pressed.
        Dim pressedButtons As Byte() = Form1.JSDevice.CurrentJoystickState.GetButtons()

        Dim i As Integer
        ' Scanning from index 0 means that when several buttons are held, the lowest index wins.
        For i = 0 To pressedButtons.Length - 1
            If CBool(pressedButtons(i)) Then
                Return i
            End If
        Next
        Return -1


    End Function

    'ジョイスティックのキー設定
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick polls once, and -1 keeps capture mode running until a button is actually
        ' pressed.
        Dim pressButtons As Integer = GetJSData()
        If pressButtons < 0 Then
            Exit Sub
        End If

        ' Capture mode is identified by which button is still enabled: the capture button that was
        ' clicked stays enabled and its siblings are disabled. The checks run in the order 10, 11,
        ' 12, 13, 14, 15, 16, 19, and that order must stay consistent with the click handlers.
        If Button10.Enabled Then
            ' The conflict list leaves out the left button itself, so pressing the button that is
            ' already assigned is accepted again.
            If settings.JoyStickSettings.RightButton = pressButtons Or _
               settings.JoyStickSettings.CenterButton = pressButtons Or _
               settings.JoyStickSettings.TurboFunc = pressButtons Or _
               settings.JoyStickSettings.SlowFunc = pressButtons Or _
               settings.JoyStickSettings.CenterFunc = pressButtons Or _
               settings.JoyStickSettings.WheelToggle = pressButtons Or _
               settings.JoyStickSettings.CustomButtons(0).Button = pressButtons Or _
               settings.JoyStickSettings.CustomButtons(1).Button = pressButtons Or _
               settings.JoyStickSettings.CustomButtons(2).Button = pressButtons Or _
               settings.JoyStickSettings.CustomButtons(3).Button = pressButtons Or _
               settings.JoyStickSettings.CustomButtons(4).Button = pressButtons Then
                ' On a conflict the old assignment is kept, and the code still falls through below
                ' to re-enable the buttons and leave capture mode.
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)

            Else

                ' Addition binds tighter than &, so index 2 is shown as "ボタン: 3", a one-based
                ' number.
                LeftClick.Text = "ボタン: " & pressButtons + 1
                settings.JoyStickSettings.LeftButton = pressButtons
            End If
            ' Capture always ends after a single press, whether it was accepted or rejected.
            Button11.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
            Timer1.Stop()
            Exit Sub

        End If

        ' Reached only when Button10 is disabled, which is the state Button11_Click sets while it
        ' captures the right button.
        If Button11.Enabled Then
            If settings.JoyStickSettings.LeftButton = pressButtons Or _
                settings.JoyStickSettings.CenterButton = pressButtons Or _
                settings.JoyStickSettings.TurboFunc = pressButtons Or _
                settings.JoyStickSettings.SlowFunc = pressButtons Or _
                settings.JoyStickSettings.CenterFunc = pressButtons Or _
                settings.JoyStickSettings.WheelToggle = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(0).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(1).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(2).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(3).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(4).Button = pressButtons Then
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)

            Else


                RightClick.Text = "ボタン: " & pressButtons + 1
                settings.JoyStickSettings.RightButton = pressButtons


            End If


            Button10.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
            Timer1.Stop()
            Exit Sub
        End If

        ' This branch and the later ones follow the same pattern: reject a button that conflicts
        ' with any other assignment, otherwise store it and show it one-based, then re-enable the
        ' siblings and stop the timer.
        If Button12.Enabled Then
            If settings.JoyStickSettings.RightButton = pressButtons Or _
                settings.JoyStickSettings.LeftButton = pressButtons Or _
                settings.JoyStickSettings.TurboFunc = pressButtons Or _
                settings.JoyStickSettings.SlowFunc = pressButtons Or _
                settings.JoyStickSettings.CenterFunc = pressButtons Or _
                settings.JoyStickSettings.WheelToggle = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(0).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(1).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(2).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(3).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(4).Button = pressButtons Then
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)
            Else


                settings.JoyStickSettings.CenterButton = pressButtons
                CenterClick.Text = "ボタン: " & pressButtons + 1
            End If

            Button10.Enabled = True
            Button11.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
            Timer1.Stop()
            Exit Sub
        End If

        ' Turbo capture; here the turbo setting itself is the one left out of the conflict list.
        If Button13.Enabled Then
            If settings.JoyStickSettings.RightButton = pressButtons Or _
                settings.JoyStickSettings.CenterButton = pressButtons Or _
                settings.JoyStickSettings.LeftButton = pressButtons Or _
                settings.JoyStickSettings.SlowFunc = pressButtons Or _
                settings.JoyStickSettings.CenterFunc = pressButtons Or _
                settings.JoyStickSettings.WheelToggle = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(0).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(1).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(2).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(3).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(4).Button = pressButtons Then
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)
            Else


                Turbo.Text = "ボタン: " & pressButtons + 1
                settings.JoyStickSettings.TurboFunc = pressButtons

            End If


            Button10.Enabled = True
            Button11.Enabled = True
            Button12.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
            Timer1.Stop()
            Exit Sub
        End If

        ' Slow capture; the slow setting is left out of its own conflict list.
        If Button14.Enabled Then
            If settings.JoyStickSettings.RightButton = pressButtons Or _
                settings.JoyStickSettings.CenterButton = pressButtons Or _
                settings.JoyStickSettings.TurboFunc = pressButtons Or _
                settings.JoyStickSettings.LeftButton = pressButtons Or _
                settings.JoyStickSettings.CenterFunc = pressButtons Or _
                settings.JoyStickSettings.WheelToggle = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(0).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(1).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(2).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(3).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(4).Button = pressButtons Then
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)
            Else


                Slow.Text = "ボタン: " & pressButtons + 1
                settings.JoyStickSettings.SlowFunc = pressButtons

            End If


            Button10.Enabled = True
            Button11.Enabled = True
            Button13.Enabled = True
            Button12.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
            Timer1.Stop()
            Exit Sub
        End If

        ' Center-function capture; CenterFunc is the field that is checked last in the other
        ' branches' lists.
        If Button15.Enabled Then
            If settings.JoyStickSettings.RightButton = pressButtons Or _
                settings.JoyStickSettings.CenterButton = pressButtons Or _
                settings.JoyStickSettings.TurboFunc = pressButtons Or _
                settings.JoyStickSettings.SlowFunc = pressButtons Or _
                settings.JoyStickSettings.LeftButton = pressButtons Or _
                settings.JoyStickSettings.WheelToggle = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(0).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(1).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(2).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(3).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(4).Button = pressButtons Then
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)
            Else


                Center.Text = "ボタン: " & pressButtons + 1
                settings.JoyStickSettings.CenterFunc = pressButtons

            End If


            Button10.Enabled = True
            Button11.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button12.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
            Timer1.Stop()
            Exit Sub
        End If
        ' Wheel-toggle capture; WheelToggle is not compared against itself.
        If Button16.Enabled Then
            If settings.JoyStickSettings.RightButton = pressButtons Or _
                settings.JoyStickSettings.CenterButton = pressButtons Or _
                settings.JoyStickSettings.TurboFunc = pressButtons Or _
                settings.JoyStickSettings.SlowFunc = pressButtons Or _
                settings.JoyStickSettings.LeftButton = pressButtons Or _
                settings.JoyStickSettings.CenterFunc = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(0).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(1).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(2).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(3).Button = pressButtons Or _
                settings.JoyStickSettings.CustomButtons(4).Button = pressButtons Then
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)
            Else
                Wheel.Text = "ボタン: " & pressButtons + 1
                settings.JoyStickSettings.WheelToggle = pressButtons

            End If


            Button10.Enabled = True
            Button11.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button12.Enabled = True
            Button15.Enabled = True
            GroupBox6.Enabled = True
            Timer1.Stop()
            Exit Sub
        End If
        ' The custom-button branch checks conflicts only against the fixed functions, so two
        ' custom slots may share a joystick button.
        If Button19.Enabled Then
            If settings.JoyStickSettings.RightButton = pressButtons Or _
               settings.JoyStickSettings.CenterButton = pressButtons Or _
               settings.JoyStickSettings.TurboFunc = pressButtons Or _
               settings.JoyStickSettings.SlowFunc = pressButtons Or _
               settings.JoyStickSettings.LeftButton = pressButtons Or _
               settings.JoyStickSettings.WheelToggle = pressButtons Or _
               settings.JoyStickSettings.CenterFunc = pressButtons Then
                Timer1.Stop()
                MsgBox("競合するキーがあるため設定できません。", MsgBoxStyle.Exclamation)
            Else

                CusBt.Text = "ボタン: " & pressButtons + 1
                ' The slot is chosen by the current CusBtList selection, so a row must be selected
                ' while capture runs.
                settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Button = pressButtons
                ' Refreshes the list so the row shows the button that was just assigned.
                refreshList()
            End If

            ' This branch re-enables the custom-button controls instead of Button10 to Button16.
            Button21.Enabled = True
            Button20.Enabled = True
            GroupBox5.Enabled = True
            CusBtList.Enabled = True
            Timer1.Stop()
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Toggles left-button capture: a second click while the timer runs cancels capture and keeps
    ''' the old value.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button11.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
        Else
            ' Button10 itself stays enabled, which is how Timer1_Tick recognises left-button
            ' capture and why it can be clicked again to cancel.
            Button11.Enabled = False
            Button12.Enabled = False
            Button13.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
            Button16.Enabled = False
            GroupBox6.Enabled = False
            ' The timer is started last, after the siblings are disabled, so the first tick
            ' already sees the final button states.
            Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Toggles right-button capture, the same way Button10_Click does for the left button.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button10.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
        Else
            ' Disabling Button10 is required, because Timer1_Tick checks Button10 before Button11
            ' and would otherwise assign the press to the left button.
            Button10.Enabled = False
            Button12.Enabled = False
            Button13.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
            Button16.Enabled = False
            GroupBox6.Enabled = False


            Timer1.Start()
        End If
    End Sub



End Class
