' Holds the joystick part of the settings form. It enumerates DirectInput devices into DeviceList
' and opens the chosen one as Form1.JSDevice. It edits the fixed and custom button assignments
' held in settings.JoyStickSettings and saves or loads that object as XML profiles under the
' Profiles folder. It also edits per-corner run options. Form1.devices, Form1.JSDevice and
' settings are shared with the rest of the program. CusBtList positions must match CustomButtons
' indices, because every custom-button handler reads the entry at CusBtList.SelectedIndex. Several
' buttons share Timer1 as a start/stop toggle.
Imports System.Xml.Serialization

Partial Public Class setting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Start/stop toggle around Timer1. The first click disables buttons 10, 11 and 13–16 and
    ''' GroupBox6, then starts the timer; this button stays enabled, so it is the only way to stop
    ''' it. A second click stops the timer and enables them all again. Buttons 13–16 repeat this
    ''' pattern, each leaving only itself enabled.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button11.Enabled = True
            Button10.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
        Else
            Button10.Enabled = False
            Button11.Enabled = False
            Button13.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
            Button16.Enabled = False
            GroupBox6.Enabled = False
            Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' When checked, initializes DirectInput and lists the devices from Form1.devices in order, so
    ''' DeviceList position i always equals array index i. When unchecked, it only disables
    ''' GroupBox1. It is also called directly by Button18_Click, so it must tolerate running while
    ''' already checked.
    ''' </summary>
    Private Sub EnabledJoy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabledJoy.CheckedChanged
        Dim dev As Form1.DeviceList
        If EnabledJoy.Checked = True Then
            If Form1.InitDirectInput() = False Then
                MsgBox("directinputが初期化できませんでした。", MsgBoxStyle.Exclamation)
                GroupBox1.Enabled = False
                ' Unchecking raises this handler again, which takes the Else branch; GroupBox1 is
                ' already disabled by then.
                EnabledJoy.Checked = False
            Else
                GroupBox1.Enabled = True
                Dim i As Integer = 0
                DeviceList.Items.Clear()
                For Each dev In Form1.devices
                    ' The list ends at the first entry with no name, and any entries after it are
                    ' never shown.
                    If dev.DviceNAME = vbNullString Then Exit For
                    DeviceList.Items.Add(dev.DviceNAME)
                    ' The device currently open is preselected; setting SelectedIndex raises
                    ' DeviceList_SelectedIndexChanged, which reopens that device.
                    If dev.DeviceGUID = Form1.JSDevice.DeviceInformation.InstanceGuid Then
                        DeviceList.SelectedIndex = i
                    End If
                    i = i + 1
                Next
            End If
        Else
            GroupBox1.Enabled = False
        End If
    End Sub

    Private Sub DeviceList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeviceList.SelectedIndexChanged
        ' Choosing a device also turns the joystick on in settings, independent of the EnabledJoy
        ' check box.
        settings.JoyStickSettings.Enabled = True
        ' Relies on DeviceList index i naming Form1.devices(i), as filled by
        ' EnabledJoy_CheckedChanged. The device opened before is released first.
        Form1.JSDevice.Dispose()
        Form1.JSDevice = New Microsoft.DirectX.DirectInput.Device(Form1.devices(DeviceList.SelectedIndex).DeviceGUID)
        Dim doinst As Microsoft.DirectX.DirectInput.DeviceObjectInstance
        ' Every object whose ObjectId carries the Axis flag gets the range -500..500, so axis
        ' readings are centered on zero. For example, a stick pushed fully to one side reads -500
        ' and a centered stick reads near 0. Buttons and other non-axis objects are left with
        ' their defaults.
        For Each doinst In Form1.JSDevice.Objects
            If (doinst.ObjectId And Microsoft.DirectX.DirectInput.ObjectTypeFlags.Axis) <> 0 Then
                Form1.JSDevice.Properties.SetRange(Microsoft.DirectX.DirectInput.ParameterHow.ById, doinst.ObjectId, New Microsoft.DirectX.DirectInput.InputRange(-500, 500))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same Timer1 toggle as Button12_Click; while the timer runs, every listed control except this
    ''' button is disabled.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button11.Enabled = True
            Button12.Enabled = True
            Button10.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
        Else
            Button10.Enabled = False
            Button11.Enabled = False
            Button12.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
            Button16.Enabled = False
            GroupBox6.Enabled = False
            Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Same Timer1 toggle; only this button stays enabled while the timer runs.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button11.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button10.Enabled = True
            Button15.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
        Else
            Button10.Enabled = False
            Button11.Enabled = False
            Button13.Enabled = False
            Button12.Enabled = False
            Button15.Enabled = False
            Button16.Enabled = False
            GroupBox6.Enabled = False
            Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Same Timer1 toggle; only this button stays enabled while the timer runs.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button11.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button10.Enabled = True
            Button16.Enabled = True
            GroupBox6.Enabled = True
        Else
            Button10.Enabled = False
            Button11.Enabled = False
            Button13.Enabled = False
            Button14.Enabled = False
            Button12.Enabled = False
            Button16.Enabled = False
            GroupBox6.Enabled = False
            Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Same Timer1 toggle; only this button stays enabled while the timer runs.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button11.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button10.Enabled = True
            Button15.Enabled = True
            GroupBox6.Enabled = True
        Else
            Button10.Enabled = False
            Button11.Enabled = False
            Button13.Enabled = False
            Button14.Enabled = False
            Button12.Enabled = False
            Button15.Enabled = False
            GroupBox6.Enabled = False
            Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each HelpRequested handler from here to Button9 shows one fixed popup text for its control
    ''' at the current mouse position. No other state is touched.
    ''' </summary>
    Private Sub UpRightprog_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles UpRightprog.HelpRequested
        Help.ShowPopup(Me, "ここに起動させたいプログラムファイルまたは開きたいファイルのパスを入力します。", MousePosition)
    End Sub

    Private Sub UpLeftprog_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles UpLeftprog.HelpRequested
        Help.ShowPopup(Me, "ここに起動させたいプログラムファイルまたは開きたいファイルのパスを入力します。", MousePosition)
    End Sub

    Private Sub DownRightprog_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles DownRightprog.HelpRequested
        Help.ShowPopup(Me, "ここに起動させたいプログラムファイルまたは開きたいファイルのパスを入力します。", MousePosition)
    End Sub

    Private Sub DownLeftprog_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles DownLeftprog.HelpRequested
        Help.ShowPopup(Me, "ここに起動させたいプログラムファイルまたは開きたいファイルのパスを入力します。", MousePosition)
    End Sub

    Private Sub upleft_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles upleft.HelpRequested
        Help.ShowPopup(Me, "ここにチェックを入れると、ディスプレイの左上で反応するようになります。", MousePosition)
    End Sub

    Private Sub upright_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles upright.HelpRequested
        Help.ShowPopup(Me, "ここにチェックを入れると、ディスプレイの右上で反応するようになります。", MousePosition)
    End Sub

    Private Sub downleft_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles downleft.HelpRequested
        Help.ShowPopup(Me, "ここにチェックを入れると、ディスプレイの左下で反応するようになります。", MousePosition)
    End Sub

    Private Sub downright_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles downright.HelpRequested
        Help.ShowPopup(Me, "ここにチェックを入れると、ディスプレイの右下で反応するようになります。", MousePosition)
    End Sub

    ''' <summary>
    ''' xsize and ysize share the same popup text.
    ''' </summary>
    Private Sub xsize_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles xsize.HelpRequested
        Help.ShowPopup(Me, "反応する場所の広さを設定します。", MousePosition)
    End Sub

    Private Sub ysize_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles ysize.HelpRequested
        Help.ShowPopup(Me, "反応する場所の広さを設定します。", MousePosition)
    End Sub

    Private Sub DelayTime_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles DelayTime.HelpRequested
        Help.ShowPopup(Me, "マウスを移動させてから反応するまでの遅延時間を設定します。", MousePosition)
    End Sub

    Private Sub Button1_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Button1.HelpRequested
        Help.ShowPopup(Me, "設定を保存してこの画面を閉じます。", MousePosition)
    End Sub

    Private Sub Button6_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Button6.HelpRequested
        Help.ShowPopup(Me, "設定を保存しないでこの画面を閉じます。", MousePosition)
    End Sub

    Private Sub Button9_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Button9.HelpRequested
        Help.ShowPopup(Me, "ヘルプを開きます。", MousePosition)
    End Sub

    ''' <summary>
    ''' Reruns the enable handler to initialize DirectInput again and refill DeviceList. If
    ''' EnabledJoy is unchecked, this only disables GroupBox1.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        EnabledJoy_CheckedChanged(sender, e)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Opens the Windows game controller control panel. A failure to start it is shown in a
        ' message box instead of being thrown.
        Try
            System.Diagnostics.Process.Start("joy.cpl")
        Catch ex As Exception
            MsgBox("エラー: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the details of the selected CustomButtons entry. Button is stored zero-based, with -1
    ''' meaning none. Flag picks the action kind: 0 is a window or system action chosen by Data1
    ''' (0–6), 1 is a key combination from Data1–Data3, 2 is a program launch with its path in
    ''' Data1, and -1 is none.
    ''' </summary>
    Private Sub CusBtList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CusBtList.SelectedIndexChanged
        If settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Button <> -1 Then
            ' The stored index is shown one-based; Button 0 appears as "ボタン: 1".
            CusBt.Text = "ボタン: " & CStr(settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Button + 1)
        Else
            CusBt.Text = "ボタン: なし"
        End If
        Select Case settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Flag
            Case 0
                ' Data1 holds the action number as text and is converted with CInt; a value
                ' outside 0–6 leaves Dousa unchanged.
                Select Case CInt(settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1)
                    Case 0
                        Dousa.Text = "ウィンドウを最小化/復帰"
                    Case 1
                        Dousa.Text = "ウィンドウを重ねて表示"
                    Case 2
                        Dousa.Text = "ウィンドウを上下に並べて表示"
                    Case 3
                        Dousa.Text = "ウィンドウを左右に並べて表示"
                    Case 4
                        Dousa.Text = "コンピュータをシャットダウン"
                    Case 5
                        Dousa.Text = "コンピュータを再起動"
                    Case 6
                        Dousa.Text = "ログオフ"
                End Select
            Case 1
                Dousa.Text = "キー: " & settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1 & " + " & settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data2 & " + " & settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data3
            Case 2
                ' Only the file name of the program path is shown; C:\Tools\app.exe appears as
                ' app.exe.
                Dousa.Text = System.IO.Path.GetFileName(settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1)
            Case -1
                Dousa.Text = "なし"
        End Select
        ' Setting Mode.SelectedIndex raises Mode_SelectedIndexChanged, which writes the same value
        ' back into the entry.
        Mode.SelectedIndex = settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Mode
    End Sub

    ''' <summary>
    ''' Edits the selected custom button in the CustomButtonSetting dialog. Every list starts at
    ''' index 0, so fields the entry does not use still have a valid selection. Fields the entry
    ''' does use are then filled from its Flag and Data1–Data3. An entry with Flag -1 opens with the
    ''' window option checked.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Dim ctust As New CustomButtonSetting
        ctust.additems()
        ctust.WindowModList.SelectedIndex = 0
        ctust.Key1.SelectedIndex = 0
        ctust.Key2.SelectedIndex = 0
        ctust.Key3.SelectedIndex = 0
        ctust.RunOption.SelectedIndex = 0
        If settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Flag = -1 Then
            ctust.WindowMod.Checked = True
        Else
            Select Case settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Flag
                Case 0
                    ctust.WindowMod.Checked = True
                    ' Data1 and Data2 round-trip an index and a Boolean as text. For example, the
                    ' Boolean is saved as CStr(True), "True", and read back with CBool.
                    ctust.WindowModList.SelectedIndex = CInt(settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1)
                    ctust.kakunin.Checked = CBool(settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data2)
                Case 1
                    ctust.KeySim.Checked = True
                    ctust.Key1.SelectedItem = settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1
                    ctust.Key2.SelectedItem = settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data2
                    ctust.Key3.SelectedItem = settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data3
                Case 2
                    ctust.RunProg.Checked = True
                    ctust.Prog.Text = settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1
                    ctust.RunOption.SelectedIndex = CInt(settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data2)
                    ctust.WorkingFolder.Text = settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data3
            End Select
        End If
        ' On OK the radio buttons are checked in a fixed order: window action first, then key
        ' simulation, otherwise program launch. On Cancel the entry is left untouched.
        If ctust.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If ctust.WindowMod.Checked = True Then
                settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Flag = 0
                settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1 = ctust.WindowModList.SelectedIndex
                settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data2 = CStr(ctust.kakunin.Checked)
                ' Data3 is cleared so a window action keeps no leftover key or folder text from an
                ' earlier setting.
                settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data3 = ""
            Else
                If ctust.KeySim.Checked = True Then
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Flag = 1
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1 = ctust.Key1.SelectedItem
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data2 = ctust.Key2.SelectedItem
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data3 = ctust.Key3.SelectedItem
                Else
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Flag = 2
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data1 = ctust.Prog.Text
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data2 = ctust.RunOption.SelectedIndex
                    settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Data3 = ctust.WorkingFolder.Text
                End If
            End If
            ' Rebuilds the list text for the edited entry and refreshes the detail labels.
            refreshList()
            CusBtList_SelectedIndexChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds CusBtList from CustomButtons in order, one line per entry, so list index i names
    ''' CustomButtons(i). A line reads "ボタン: n : action" with n one-based. An entry with no button
    ''' shows only "ボタン: なし", whatever its action. Program launches show a generic label rather than
    ''' the path.
    ''' </summary>
    Public Sub refreshList()
        Dim ctb As CustomButton
        Dim tb As String = ""

        ' Items.Clear drops the selection, so it is saved here and restored after the list is
        ' refilled.
        Dim selectedi As Integer = CusBtList.SelectedIndex
        CusBtList.Items.Clear()
        For Each ctb In settings.JoyStickSettings.CustomButtons
            If ctb.Button <> -1 Then
                ' In VB, + binds tighter than &, so Button + 1 is added as a number before
                ' joining; Button 2 yields "ボタン: 3".
                tb = tb & "ボタン: " & ctb.Button + 1
                Select Case ctb.Flag
                    Case 0
                        Select Case CInt(ctb.Data1)
                            Case 0
                                tb = tb & " : ウィンドウを最小化/復帰"
                            Case 1
                                tb = tb & " : ウィンドウを重ねて表示"
                            Case 2
                                tb = tb & " : ウィンドウを上下に並べて表示"
                            Case 3
                                tb = tb & " : ウィンドウを左右に並べて表示"
                            Case 4
                                tb = tb & " : コンピュータをシャットダウン"
                            Case 5
                                tb = tb & " : コンピュータを再起動"
                            Case 6
                                tb = tb & " : ログオフ"
                        End Select
                    Case 1
                        tb = tb & " : " & ctb.Data1 & " + " & ctb.Data2 & " + " & ctb.Data3
                    Case 2
                        tb = tb & " : プログラム起動"
                End Select
            Else
                tb = tb & "ボタン: なし"
            End If
            CusBtList.Items.Add(tb)
            ' tb is reset so each entry's text starts empty on the next pass.
            tb = ""
        Next
        ' Restoring the selection fires CusBtList_SelectedIndexChanged, which refreshes the detail
        ' labels.
        CusBtList.SelectedIndex = selectedi
    End Sub

    ''' <summary>
    ''' Timer1 toggle for the custom-button area. While the timer runs, the list, the edit and clear
    ''' buttons and GroupBox5 are disabled; a second click re-enables them.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        If Timer1.Enabled Then
            Timer1.Stop()
            Button21.Enabled = True
            Button20.Enabled = True
            GroupBox5.Enabled = True
            CusBtList.Enabled = True
        Else
            CusBtList.Enabled = False
            Button20.Enabled = False
            Button21.Enabled = False
            GroupBox5.Enabled = False
            Timer1.Start()
        End If
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' The selected slot is replaced with a new CustomButton object, so the number of entries
        ' and list positions stays the same.
        settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex) = New CustomButton
        refreshList()
    End Sub

    Private Sub Mode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mode.SelectedIndexChanged
        ' Stored as Short. This also runs when CusBtList_SelectedIndexChanged loads an entry's
        ' mode, which writes back the value just read.
        settings.JoyStickSettings.CustomButtons(CusBtList.SelectedIndex).Mode = CShort(Mode.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Clears all seven fixed assignments to -1, the value Button26_Click shows as "なし", and resets
    ''' their labels to match.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        settings.JoyStickSettings.LeftButton = -1
        LeftClick.Text = "ボタン: なし"
        settings.JoyStickSettings.RightButton = -1
        RightClick.Text = "ボタン: なし"
        settings.JoyStickSettings.CenterButton = -1
        CenterClick.Text = "ボタン: なし"
        settings.JoyStickSettings.TurboFunc = -1
        Turbo.Text = "ボタン: なし"
        settings.JoyStickSettings.SlowFunc = -1
        Slow.Text = "ボタン: なし"
        settings.JoyStickSettings.CenterFunc = -1
        Center.Text = "ボタン: なし"
        settings.JoyStickSettings.WheelToggle = -1
        Wheel.Text = "ボタン: なし"
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' The exclusion list is capped at 32 entries; the dialog is not opened once that count is
        ' reached.
        If jogai.Items.Count >= 32 Then
            MsgBox("32個以上登録できません。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The dialog's check box starts from settings.WindowProcessOnly and is written back only
        ' on OK.
        Dim proceslist As New processList
        proceslist.CheckBox1.Checked = settings.WindowProcessOnly
        If proceslist.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The first selected row's text is added; the name is added again even if it is
            ' already in the list.
            jogai.Items.Add(proceslist.ListView1.SelectedItems.Item(0).Text)
            settings.WindowProcessOnly = proceslist.CheckBox1.Checked
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        proceslist.Dispose()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        ' Returns when no profile name is selected.
        If ProfileList.SelectedItem = "" Then Exit Sub
        If MsgBox("本当にこのプロファイルを削除しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Deletes Profiles\<name>.xml under the application folder, then removes the name from
            ' the list.
            Kill(Application.StartupPath & "\Profiles\" & ProfileList.SelectedItem & ".xml")
            ProfileList.Items.Remove(ProfileList.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a profile name, saves the current settings under it, and adds the name to the list
    ''' only if saving succeeded. Items.Add returns the new position, which is then selected. An
    ''' existing name has its file overwritten and appears in the list a second time.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Dim newProfile As New ProfileAddtion
        If newProfile.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If SaveProfile(newProfile.TextBox1.Text) Then
            ProfileList.SelectedIndex = ProfileList.Items.Add(newProfile.TextBox1.Text)
        End If
    End Sub
    ''' <summary>
    ''' Copies four form values into the joystick settings and serializes them to
    ''' Profiles\&lt;fname&gt;.xml. FileMode.Create replaces any existing file. Any exception, such
    ''' as a missing Profiles folder, is shown in a message box and returns False; True means the
    ''' file was written.
    ''' </summary>
    Public Function SaveProfile(ByVal fname As String) As Boolean
        Dim setting As JoyStickSetting = settings.JoyStickSettings
        setting.ExceptionPrograms = EnableException.Checked
        setting.Reverse = reverse.Checked
        setting.Device = New Guid
        ' The track bar value is stored as Short in Collection; Button26_Click copies it back to
        ' TrackBar1.
        setting.Collection = CShort(TrackBar1.Value)

        Dim SerializbleData As New XmlSerializer(GetType(JoyStickSetting))

        Try
            Dim fstream As New System.IO.FileStream( _
                     Application.StartupPath & "\Profiles\" & fname & ".xml", IO.FileMode.Create)
            SerializbleData.Serialize(fstream, setting)

            fstream.Close()
        Catch ex As Exception
            MsgBox("ファイル作成中にエラーが発生しました。" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Reads Profiles\&lt;fname&gt;.xml and replaces settings.JoyStickSettings with the
    ''' deserialized object. Opening the file happens outside the Try, so a missing file throws to
    ''' the caller with settings unchanged.
    ''' </summary>
    Public Sub LoadProfile(ByVal fname As String)
        Dim setting As JoyStickSetting

        'XMLシリアライズできるオブジェクトのTypeを指定してXmlSerializerを作成
        Dim SerializbleData As New XmlSerializer(GetType(JoyStickSetting))

        'データをデシリアライズする
        Dim fstream As New IO.FileStream( _
                Application.StartupPath & "\Profiles\" & fname & ".xml", IO.FileMode.Open)
        ' Finally closes the stream even when the XML cannot be deserialized; the exception still
        ' propagates.
        Try
            setting = DirectCast(SerializbleData.Deserialize(fstream), JoyStickSetting)
        Finally
            fstream.Close()
        End Try
        ' Only reached after a successful deserialize, so a failed load keeps the previous
        ' settings.
        settings.JoyStickSettings = setting
    End Sub

    ''' <summary>
    ''' Loads the selected profile if there is one, then refreshes every joystick control from
    ''' settings. With no selection, it just redisplays the current settings.
    ''' </summary>
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        If ProfileList.SelectedIndex > -1 Then
            LoadProfile(CStr(ProfileList.SelectedItem))
        End If
        CusBtList.Items.Clear()
        ' Each fixed assignment below is shown one-based, or as "なし" when it is -1.
        reverse.Checked = settings.JoyStickSettings.Reverse
        If settings.JoyStickSettings.LeftButton = -1 Then
            LeftClick.Text = "ボタン: なし"
        Else
            ' LeftButton 0 appears as "ボタン: 1".
            LeftClick.Text = "ボタン: " & settings.JoyStickSettings.LeftButton + 1
        End If
        If settings.JoyStickSettings.RightButton = -1 Then
            RightClick.Text = "ボタン: なし"
        Else
            RightClick.Text = "ボタン: " & settings.JoyStickSettings.RightButton + 1
        End If
        If settings.JoyStickSettings.CenterButton = -1 Then
            CenterClick.Text = "ボタン: なし"
        Else
            CenterClick.Text = "ボタン: " & settings.JoyStickSettings.CenterButton + 1
        End If
        If settings.JoyStickSettings.TurboFunc = -1 Then
            Turbo.Text = "ボタン: なし"
        Else
            Turbo.Text = "ボタン: " & settings.JoyStickSettings.TurboFunc + 1
        End If
        If settings.JoyStickSettings.SlowFunc = -1 Then
            Slow.Text = "ボタン: なし"
        Else
            Slow.Text = "ボタン: " & settings.JoyStickSettings.SlowFunc + 1
        End If
        If settings.JoyStickSettings.CenterFunc = -1 Then
            Center.Text = "ボタン: なし"
        Else
            Center.Text = "ボタン: " & settings.JoyStickSettings.CenterFunc + 1
        End If
        If settings.JoyStickSettings.WheelToggle = -1 Then
            Wheel.Text = "ボタン: なし"
        Else
            Wheel.Text = "ボタン: " & settings.JoyStickSettings.WheelToggle + 1
        End If
        Dim ctb As CustomButton
        Dim tb As String = ""

        ' Builds the same list text as refreshList, but the selection is then forced to the first
        ' entry rather than restored.
        For Each ctb In settings.JoyStickSettings.CustomButtons
            If ctb.Button <> -1 Then
                tb = tb & "ボタン: " & ctb.Button + 1
                Select Case ctb.Flag
                    Case 0
                        Select Case CInt(ctb.Data1)
                            Case 0
                                tb = tb & " : ウィンドウを最小化/復帰"
                            Case 1
                                tb = tb & " : ウィンドウを重ねて表示"
                            Case 2
                                tb = tb & " : ウィンドウを上下に並べて表示"
                            Case 3
                                tb = tb & " : ウィンドウを左右に並べて表示"
                            Case 4
                                tb = tb & " : コンピュータをシャットダウン"
                            Case 5
                                tb = tb & " : コンピュータを再起動"
                            Case 6
                                tb = tb & " : ログオフ"
                        End Select
                    Case 1
                        tb = tb & " : " & ctb.Data1 & " + " & ctb.Data2 & " + " & ctb.Data3
                    Case 2
                        tb = tb & " : プログラム起動"
                End Select
            Else
                tb = tb & "ボタン: なし"
            End If
            CusBtList.Items.Add(tb)
            tb = ""
        Next
        ' Needs at least one CustomButtons entry. Selecting it fires
        ' CusBtList_SelectedIndexChanged, which fills the detail labels.
        CusBtList.SelectedIndex = 0
        ' TrackBar.Value throws if Collection is outside the track bar's Minimum..Maximum, so a
        ' profile with an out-of-range value stops the refresh here.
        TrackBar1.Value = settings.JoyStickSettings.Collection
        EnableException.Checked = settings.JoyStickSettings.ExceptionPrograms
        ' Records the list's current selection as the active profile name, even when no profile
        ' was loaded above.
        settings.SelectedProfile = CStr(ProfileList.SelectedItem)
    End Sub

    ''' <summary>
    ''' Edits the run option and working folder for the UpRight corner in a MouseSetting dialog. The
    ''' settings are written back only on OK, and the dialog is disposed either way. Buttons 27, 28
    ''' and 30 do the same for UpLeft, DownRight and DownLeft.
    ''' </summary>
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        Dim st As New MouseSetting
        st.RunOption.SelectedIndex = settings.UpRight.RunOption
        st.WorkingFolder.Text = settings.UpRight.WorkingFolder
        If st.ShowDialog() = Windows.Forms.DialogResult.OK Then
            settings.UpRight.RunOption = st.RunOption.SelectedIndex
            settings.UpRight.WorkingFolder = st.WorkingFolder.Text
        End If
        st.Dispose()
    End Sub

    ''' <summary>
    ''' Same dialog as Button29_Click, applied to settings.UpLeft.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Dim st As New MouseSetting
        st.RunOption.SelectedIndex = settings.UpLeft.RunOption
        st.WorkingFolder.Text = settings.UpLeft.WorkingFolder
        If st.ShowDialog() = Windows.Forms.DialogResult.OK Then
            settings.UpLeft.RunOption = st.RunOption.SelectedIndex
            settings.UpLeft.WorkingFolder = st.WorkingFolder.Text
        End If
        st.Dispose()
    End Sub

    ''' <summary>
    ''' Same dialog as Button29_Click, applied to settings.DownRight.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        Dim st As New MouseSetting
        st.RunOption.SelectedIndex = settings.DownRight.RunOption
        st.WorkingFolder.Text = settings.DownRight.WorkingFolder
        If st.ShowDialog() = Windows.Forms.DialogResult.OK Then
            settings.DownRight.RunOption = st.RunOption.SelectedIndex
            settings.DownRight.WorkingFolder = st.WorkingFolder.Text
        End If
        st.Dispose()
    End Sub

    ''' <summary>
    ''' Same dialog as Button29_Click, applied to settings.DownLeft.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Dim st As New MouseSetting
        st.RunOption.SelectedIndex = settings.DownLeft.RunOption
        st.WorkingFolder.Text = settings.DownLeft.WorkingFolder
        If st.ShowDialog() = Windows.Forms.DialogResult.OK Then
            settings.DownLeft.RunOption = st.RunOption.SelectedIndex
            settings.DownLeft.WorkingFolder = st.WorkingFolder.Text
        End If
        st.Dispose()
    End Sub
End Class
