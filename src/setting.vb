' Shows a settings dialog whose loadsetting method copies the saved GeneralSettings into the
' dialog's controls. It resets the four corner combo boxes and lists the profile files under a
' Profiles folder next to the executable. If settings.xml exists, it deserializes it and checks
' its file version, then either rewrites the file with the current version or ends the program. It
' then fills the core, priority, corner-action, sound-effect, exclusion and joystick controls.
' Some CheckedChanged handlers are called directly after their check boxes are set, so that the
' controls that depend on them match the loaded values.
Imports System.IO
Imports WindowSlider.ReadyForm.GeneralSettings
Imports System.Xml.Serialization
Imports Microsoft.DirectX.DirectInput

Partial Public Class setting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds one summary line per custom joystick button, added by loadsetting in the same order as
    ''' settings.JoyStickSettings.CustomButtons.
    ''' </summary>
    Friend WithEvents CusBtList As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    ''' <summary>
    ''' This label and the other button labels show a one-based button number, or the "none" text
    ''' when the stored index is -1.
    ''' </summary>
    Friend WithEvents Wheel As System.Windows.Forms.Label
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Center As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Slow As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Turbo As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents CenterClick As System.Windows.Forms.Label
    Friend WithEvents RightClick As System.Windows.Forms.Label
    Friend WithEvents LeftClick As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents EnabledJoy As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CheckNew As System.Windows.Forms.CheckBox
    Friend WithEvents Margin As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Filled from settings.Exception, leaving out null and empty entries.
    ''' </summary>
    Friend WithEvents jogai As System.Windows.Forms.ListBox
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents SyncBoth As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents JoyStickPriority As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents MousePriority As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Enabled only when ForceSingleCore ends up checked after loading.
    ''' </summary>
    Friend WithEvents professionalSetting As System.Windows.Forms.Panel
    Friend WithEvents CoreList As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ForceSingleCore As System.Windows.Forms.CheckBox
    Friend WithEvents AppPriority As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents EnableSE As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents SE As System.Windows.Forms.Panel
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents SEPath As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Button32 As System.Windows.Forms.Button

    ''' <summary>
    ''' The settings this dialog edits: loadsetting reads them from settings.xml and savesetting
    ''' writes them back.
    ''' </summary>
    Dim settings As GeneralSettings = New GeneralSettings

    ''' <summary>
    ''' Pushes values from the settings field into the controls. Profile names and custom-button
    ''' lines are appended without clearing first, so each call adds its entries to any already
    ''' there. When settings.xml is absent, everything after the profile listing is skipped and the
    ''' controls keep their designer values.
    ''' </summary>
    Public Sub loadsetting()
        Dim profilePath As String
        Dim i As Integer
        ' Gives the corner combos a valid selection even when no settings file is found below.
        UpRightSet.SelectedIndex = 0
        UpLeftSet.SelectedIndex = 0
        DownRightSet.SelectedIndex = 0
        DownLeftSet.SelectedIndex = 0
        Dim Ser As XmlSerializer
        Dim Stream As FileStream
        ' Makes the relative "Profiles" path below resolve against the executable's folder rather
        ' than whatever the current directory was.
        Directory.SetCurrentDirectory(Application.StartupPath)
        If Not Directory.Exists("Profiles") Then
            MkDir("Profiles")
        End If
        ' Only file names without the .xml extension are shown. Their order follows what
        ' Directory.GetFiles returns.
        For Each profilePath In Directory.GetFiles("Profiles", "*.xml")
            ProfileList.Items.Add(Path.GetFileNameWithoutExtension(profilePath))
        Next
        ' The existence check and the open below spell the file name with different case. Windows
        ' paths are case-insensitive, so both name the same file.
        If File.Exists(Application.StartupPath + "\settings.xml") Then
            Ser = New XmlSerializer(GetType(GeneralSettings))
            Stream = New FileStream(Application.StartupPath + "\Settings.xml", FileMode.Open)
            ' The stream is closed even if deserialization throws, and the exception still
            ' propagates to the caller.
            Try
                settings = CType(Ser.Deserialize(Stream), GeneralSettings)
            Finally
                Stream.Close()
            End Try
            ' Any version string other than exactly FILE_VERSION triggers the prompt.
            If settings.FileVersion <> FILE_VERSION Then
                ' Answering No disposes the form and End stops the whole process at once.
                ' Answering Yes falls through to rewrite the file.
                If MsgBox("既存の設定ファイルのファイルバージョンが違います。" + ControlChars.NewLine + _
                          "このまま続行すると、本ソフトの動作が不安定になったり、予期せぬ動作をする恐れがあります。" + ControlChars.NewLine + ControlChars.NewLine + _
                          "「はい」をクリックすると、この設定ファイルの内容を維持したままファイルバージョンを修正します。" + ControlChars.NewLine + _
                          "「いいえ」をクリックすると本ソフトを終了します。", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Me.Dispose()
                    End
                End If
                ' Stamps the current version and rewrites the file with FileMode.Create, which
                ' truncates it. All other loaded values are written back unchanged.
                settings.FileVersion = FILE_VERSION
                Stream = New FileStream(Application.StartupPath + "\settings.xml", FileMode.Create)
                Ser.Serialize(Stream, settings)
                Stream.Close()
            End If
            ' Adds one entry per logical processor, so four processors give "Core 0" to "Core 3".
            ' This must run before CoreList.SelectedIndex is set, and a SelectedCore outside that
            ' range makes the assignment throw.
            For i = 0 To Environment.ProcessorCount - 1
                CoreList.Items.Add("Core " + Convert.ToString(i))
            Next
            CheckNew.Checked = settings.AutoCheckVersion
            AppPriority.SelectedIndex = settings.ApplicationPriority
            MousePriority.SelectedIndex = settings.MouseActionPriority
            JoyStickPriority.SelectedIndex = settings.JSaMPriority
            CoreList.SelectedIndex = settings.SelectedCore
            If settings.SingleCoreMode Then
                ' Or evaluates both sides. With 4 processors the first test is true, so
                ' single-core mode stays on whatever SelectedCore is. With 1 processor and
                ' SelectedCore 0, the result is 1 > 1 Or 1 <= 0, which is False, so the box is
                ' unchecked and the panel disabled.
                If Environment.ProcessorCount > 1 Or Environment.ProcessorCount <= settings.SelectedCore Then
                    ForceSingleCore.Checked = True
                    professionalSetting.Enabled = True
                Else
                    ForceSingleCore.Checked = False
                    professionalSetting.Enabled = False
                End If
            Else
                ForceSingleCore.Checked = False
                professionalSetting.Enabled = False
            End If
            SyncBoth.Checked = settings.SyncValue
            Dim s1 As String
            ProfileList.SelectedItem = settings.SelectedProfile
            ' Each corner's Setting is an index into the combo reset at the top, and ProgPath is
            ' the program path shown beside it.
            UpRightSet.SelectedIndex = settings.UpRight.Setting
            UpRightprog.Text = settings.UpRight.ProgPath
            upright.Checked = settings.UpRight.Checked
            UpLeftSet.SelectedIndex = settings.UpLeft.Setting
            UpLeftprog.Text = settings.UpLeft.ProgPath
            upleft.Checked = settings.UpLeft.Checked
            DownRightSet.SelectedIndex = settings.DownRight.Setting
            DownRightprog.Text = settings.DownRight.ProgPath
            downright.Checked = settings.DownRight.Checked
            DownLeftSet.SelectedIndex = settings.DownLeft.Setting
            DownLeftprog.Text = settings.DownLeft.ProgPath
            downleft.Checked = settings.DownLeft.Checked
            EnableSE.Checked = settings.EnableSoundEffect
            SEPath.Text = settings.SoundEffect
            ' Calling the handler with Nothing arguments applies the dependent state for the
            ' loaded sound-effect values. It relies on the handler not using its sender or event
            ' arguments.
            EnableSE_CheckedChanged(Nothing, Nothing)
            xsize.Value = settings.X_Size
            ysize.Value = settings.Y_Size
            DelayTime.Value = settings.DelayTime
            exception.Checked = settings.EnableException
            ' Cleared first so only the loaded exclusion entries remain.
            jogai.Items.Clear()
            For Each s1 In settings.Exception
                ' VB treats Nothing as equal to "", so both null and empty entries are skipped.
                If s1 <> Nothing Then
                    jogai.Items.Add(s1)
                End If
            Next
            ' These run after every corner check box has been set, so each corner's dependent
            ' controls match its loaded Checked value.
            upleft_CheckedChanged(Nothing, Nothing)
            upright_CheckedChanged(Nothing, Nothing)
            downleft_CheckedChanged(Nothing, Nothing)
            downright_CheckedChanged(Nothing, Nothing)
            GroupBox1.Enabled = settings.JoyStickSettings.Enabled
            EnabledJoy.Checked = settings.JoyStickSettings.Enabled
            reverse.Checked = settings.JoyStickSettings.Reverse
            Margin.SelectedIndex = settings.JoyStickSettings.Margin
            ' A stored value of -1 means no button is assigned. Other values are zero-based
            ' indexes shown plus one, so LeftButton 0 displays "ボタン: 1".
            If settings.JoyStickSettings.LeftButton = -1 Then
                LeftClick.Text = "ボタン: なし"
            Else
                LeftClick.Text = "ボタン: " + Convert.ToString(settings.JoyStickSettings.LeftButton + 1)
            End If
            If settings.JoyStickSettings.RightButton = -1 Then
                RightClick.Text = "ボタン: なし"
            Else
                RightClick.Text = "ボタン: " + Convert.ToString(settings.JoyStickSettings.RightButton + 1)
            End If
            If settings.JoyStickSettings.CenterButton = -1 Then
                CenterClick.Text = "ボタン: なし"
            Else
                CenterClick.Text = "ボタン: " + Convert.ToString(settings.JoyStickSettings.CenterButton + 1)
            End If
            If settings.JoyStickSettings.TurboFunc = -1 Then
                Turbo.Text = "ボタン: なし"
            Else
                Turbo.Text = "ボタン: " + Convert.ToString(settings.JoyStickSettings.TurboFunc + 1)
            End If
            If settings.JoyStickSettings.SlowFunc = -1 Then
                Slow.Text = "ボタン: なし"
            Else
                Slow.Text = "ボタン: " + Convert.ToString(settings.JoyStickSettings.SlowFunc + 1)
            End If
            If settings.JoyStickSettings.CenterFunc = -1 Then
                Center.Text = "ボタン: なし"
            Else
                Center.Text = "ボタン: " + Convert.ToString(settings.JoyStickSettings.CenterFunc + 1)
            End If
            If settings.JoyStickSettings.WheelToggle = -1 Then
                Wheel.Text = "ボタン: なし"
            Else
                Wheel.Text = "ボタン: " + Convert.ToString(settings.JoyStickSettings.WheelToggle + 1)
            End If
            ' Builds one line per custom button in s, then adds it to CusBtList and resets s for
            ' the next button.
            Dim s As String
            Dim bt As CustomButton
            s = ""
            For Each bt In settings.JoyStickSettings.CustomButtons
                If bt.Button <> -1 Then
                    s = s + "ボタン: " + Convert.ToString(bt.Button + 1)
                    ' For Flag 0, Data1 is converted to an integer that picks one of seven window
                    ' or system actions (0 to 6). Other numbers add no action text, and
                    ' non-numeric text makes CInt throw. Flag 1 joins Data1 to Data3 with " + ",
                    ' so button index 2 with Data "Ctrl", "Alt", "Del" gives "ボタン: 3 : Ctrl + Alt
                    ' + Del". Flag 2 shows the program-launch text, and any other flag shows the
                    ' button number alone.
                    Select Case bt.Flag
                        Case 0
                            Select Case CInt(bt.Data1)
                                Case 0
                                    s = s + " : ウィンドウを最小化/復帰"
                                Case 1
                                    s = s + " : ウィンドウを重ねて表示"
                                Case 2
                                    s = s + " : ウィンドウを上下に並べて表示"
                                Case 3
                                    s = s + " : ウィンドウを左右に並べて表示"
                                Case 4
                                    s = s + " : コンピュータをシャットダウン"
                                Case 5
                                    s = s + " : コンピュータを再起動"
                                Case 6
                                    s = s + " : ログオフ"
                            End Select
                        Case 1
                            s = s + " : " + bt.Data1 + " + " + bt.Data2 + " + " + bt.Data3
                        Case 2
                            s = s + " : プログラム起動"
                    End Select
                Else
                    s = s + "ボタン: なし"
                End If
                CusBtList.Items.Add(s)
                s = ""
            Next
            ' Needs at least one entry in CusBtList. With no custom buttons and an empty list,
            ' setting index 0 throws ArgumentOutOfRangeException.
            CusBtList.SelectedIndex = 0
            TrackBar1.Value = settings.JoyStickSettings.Collection
            EnableException.Checked = settings.JoyStickSettings.ExceptionPrograms
            ' Runs last, so the joystick controls' enabled state follows EnabledJoy after all
            ' joystick values have been loaded.
            EnabledJoy_CheckedChanged(Nothing, Nothing)
        End If
    End Sub
End Class
