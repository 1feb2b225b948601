Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Environment
Imports Microsoft.Win32
Imports Microsoft.DirectX.DirectInput

Public Class Form1
    ''' <summary>
    ''' Set after the first full load, so the automatic version check runs once per process even
    ''' though startuploading runs again after every settings dialog.
    ''' </summary>
    Dim verchecked As Boolean
    Dim help As HelperClass1 = New HelperClass1
    ''' <summary>
    ''' Shared and replaced as a whole each time startuploading deserializes settings.xml; the tick
    ''' handlers and the joystick threads read it through this field, so they see a reload on their
    ''' next access.
    ''' </summary>
    Private Shared setting As GeneralSettings = New GeneralSettings
    ''' <summary>
    ''' Opened by InitDirectInput, which disposes the previous device first; it is also the object
    ''' both InitDirectInput and GetJSData lock on, so reopening the device also means a new lock
    ''' object.
    ''' </summary>
    Public JSDevice As Device
    ''' <summary>
    ''' Last joystick state read by GetJSData.
    ''' </summary>
    Public state As JoystickState
    ''' <summary>
    ''' Pairs an effect's description with the effect object created from it; InfoName exposes the
    ''' description's name.
    ''' </summary>
    Structure EffectDescription
        Public info As EffectInformation
        Public effectSelected As EffectObject
        ReadOnly Property InfoName() As String
            Get
                Return info.Name
            End Get
        End Property
    End Structure
    Private StackEffectDiscription As EffectDescription
    Private StackEffect As Effect
    Dim EffectSelected As EffectObject
    ''' <summary>
    ''' Axis identifiers whose count sizes the direction, axis and condition arrays built in
    ''' FillEffStruct.
    ''' </summary>
    Dim Axis() As Integer
    ''' <summary>
    ''' One entry per attached game controller, filled by InitDirectInput; slots past the last
    ''' device keep a Nothing name, which is how InitDirectInput detects that none is attached.
    ''' </summary>
    Public Structure DeviceList
        Dim DeviceGUID As System.Guid
        Dim DviceNAME As String
    End Structure
    Public devices() As DeviceList
    ''' <summary>
    ''' Index of the controller button whose mouse button was pressed and is still down, or -2 when
    ''' none is; -1 marks an unassigned button in the settings, so the idle value -2 never equals
    ''' any setting.
    ''' </summary>
    Dim PushedButton As Short
    ''' <summary>
    ''' Joystick polling thread running JOYGET; each path that starts one aborts the previous thread
    ''' first.
    ''' </summary>
    Dim getjoy As System.Threading.Thread
    ''' <summary>
    ''' Primary screen height and width, cached in Form1_Load and refreshed by
    ''' DisplaySettingsChanged; the corner tests and the centring button read these instead of
    ''' querying the screen.
    ''' </summary>
    Dim scrh As Integer
    Dim scrw As Integer
    ''' <summary>
    ''' Whether the last type-0 action minimized all windows, so the next one restores them instead.
    ''' </summary>
    Dim IsHided As Boolean
    ''' <summary>
    ''' Type and instance of the late-bound Shell.Application COM object; the window commands are
    ''' invoked on it by name through reflection.
    ''' </summary>
    Dim typeShell As Type
    Dim objShell As Object
    ''' <summary>
    ''' Name of the corner whose action fired last, or empty once the pointer is outside every
    ''' corner; an action fires only when this differs from the corner being entered.
    ''' </summary>
    Dim nowposition As String
    ''' <summary>
    ''' Number of 100 ms steps counted by delay; Timer1_Tick sets it to zero when it starts a wait
    ''' or the pointer leaves the corners.
    ''' </summary>
    Dim timer As Integer
    ''' <summary>
    ''' isOK, isWaiting and iscanceled form the handshake between Timer1_Tick and the delay thread:
    ''' waiting means a delay is counting, OK means it finished, cancelled means the pointer left
    ''' the corners during or after it.
    ''' </summary>
    Dim isOK As Boolean
    Dim isWaiting As Boolean
    Dim iscanceled As Boolean
    ''' <summary>
    ''' Set by Timer2_Tick while any listed exception program runs; it pauses corner actions and
    ''' joystick polling when their options ask for it.
    ''' </summary>
    Dim ExceptionRunning As Boolean
    ''' <summary>
    ''' Dead zone in the -500 to 500 units InitDirectInput gives each axis, chosen from the Margin
    ''' setting.
    ''' </summary>
    Dim marginVal As Integer
    ''' <summary>
    ''' curX and curY hold the per-pass cursor step worked out from the stick position in GetJSData.
    ''' </summary>
    Dim curX As Integer
    Dim curY As Integer
    ''' <summary>
    ''' True when the joystick is enabled but no controller could be opened; each Timer1 tick then
    ''' retries InitDirectInput until one is found.
    ''' </summary>
    Dim JoyTempDesabled As Boolean
    ''' <summary>
    ''' Processor affinity the process had at start, captured before any settings are applied, so
    ''' turning single-core mode off can restore it.
    ''' </summary>
    Dim DefaultAffinity As IntPtr
    ''' <summary>
    ''' One flag per custom-button slot recording that its action already fired for the current
    ''' press.
    ''' </summary>
    Dim PushedCusBT() As Boolean

    ''' <summary>
    ''' Session lock sets Disabled and unlock clears it, without saving the file or changing the
    ''' tray icon; unlock clears it even if the tray had disabled the program before the lock.
    ''' </summary>
    Private Sub changesession(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionSwitchEventArgs)
        If e.Reason = SessionSwitchReason.SessionLock Then
            setting.Disabled = True
        ElseIf e.Reason = SessionSwitchReason.SessionUnlock Then
            setting.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' The tray icon is hidden before End so it does not stay in the notification area after the
    ''' process stops.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        NotifyIcon1.Visible = False
        End
    End Sub

    ''' <summary>
    ''' Polls the pointer on each Timer1 tick: retries a missing joystick, resets state when the
    ''' pointer is in no corner, starts or waits for the delay, and once the delay is done runs the
    ''' action of the corner the pointer is in.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Sets the priority of the thread running the tick from MouseActionPriority 0 to 4; any
        ' other value leaves it as it was.
        Select Case setting.MouseActionPriority
            Case 0
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest
            Case 1
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.BelowNormal
            Case 2
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Normal
            Case 3
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.AboveNormal
            Case 4
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Highest
        End Select

        ' Retry for a controller that was absent when settings were loaded; once InitDirectInput
        ' succeeds it repeats the joystick start-up steps of startuploading.
        If JoyTempDesabled = True AndAlso InitDirectInput() Then
            If Not getjoy Is Nothing Then getjoy.Abort()
            setting.JoyStickSettings.Enabled = True
            ' Margin index to dead zone, for example index 2 gives 50, a tenth of the 500
            ' half-range; an index outside 0 to 5 keeps the previous value.
            Select Case setting.JoyStickSettings.Margin
                Case 0
                    marginVal = 0
                Case 1
                    marginVal = 20
                Case 2
                    marginVal = 50
                Case 3
                    marginVal = 100
                Case 4
                    marginVal = 150
                Case 5
                    marginVal = 250
            End Select
            ' A background thread, so the polling loop does not keep the process alive once the
            ' form ends.
            getjoy = New Threading.Thread(AddressOf JOYGET)
            getjoy.IsBackground = True
            Select Case setting.JSaMPriority
                Case 0
                    getjoy.Priority = Threading.ThreadPriority.Lowest
                Case 1
                    getjoy.Priority = Threading.ThreadPriority.BelowNormal
                Case 2
                    getjoy.Priority = Threading.ThreadPriority.Normal
                Case 3
                    getjoy.Priority = Threading.ThreadPriority.AboveNormal
                Case 4
                    getjoy.Priority = Threading.ThreadPriority.Highest
            End Select
            ' Cleared before the thread starts so the next tick does not run this retry again.
            JoyTempDesabled = False
            getjoy.Start()
        End If

        Dim timerTH As System.Threading.Thread
        ' The four nested tests are true together only when the pointer lies in no corner, each
        ' one ruling out one corner. On a 1920 by 1080 screen with both sizes 15, the point (1910,
        ' 5) fails the second test because 1905 >= 1910 and 5 >= 15 are both false, so it counts
        ' as the upper right corner and skips this reset.
        If Control.MousePosition.X >= setting.X_Size Or Control.MousePosition.Y >= setting.Y_Size Then
            If scrw - setting.X_Size >= Control.MousePosition.X Or Control.MousePosition.Y >= setting.Y_Size Then
                If Control.MousePosition.X >= setting.X_Size Or scrh - setting.Y_Size >= Control.MousePosition.Y Then
                    If scrw - setting.X_Size >= Control.MousePosition.X Or scrh - setting.Y_Size >= Control.MousePosition.Y Then
                        ' Leaving the corners clears the last corner so re-entering fires again,
                        ' and sets iscanceled so a running delay stops.
                        nowposition = ""
                        timer = 0
                        iscanceled = True
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' First tick inside a corner with no delay pending starts one on its own thread and
        ' returns; the action waits for a later tick.
        If isWaiting = False And isOK = False Then
            timerTH = New System.Threading.Thread(AddressOf delay)
            timer = 0
            timerTH.Start()
            Exit Sub
        ElseIf isWaiting = True And isOK = False Then
            Exit Sub
        Else
            ' iscanceled drops a delay that finished before the pointer left and came back: that
            ' stale result is cleared at the end of this tick and a new delay starts on the next
            ' one.
            If isOK = True And iscanceled = False Then
                ' Corner actions are skipped while the tray or a session lock has disabled the
                ' program.
                If setting.Disabled = True Then
                    Exit Sub
                End If
                ' With EnableException on, a running exception program found by Timer2_Tick blocks
                ' every corner action.
                If setting.EnableException = True Then
                    If ExceptionRunning = True Then
                        Exit Sub
                    End If
                End If
                ' The upper left region is X below X_Size and Y below Y_Size, so a size of 15
                ' covers pixels 0 to 14 on each axis.
                If setting.UpLeft.Checked = True Then
                    If Control.MousePosition.X < setting.X_Size And Control.MousePosition.Y < setting.Y_Size Then
                        ' Firing only on a change of corner makes the action run once per entry,
                        ' however many ticks the pointer stays.
                        If nowposition <> "UpLeft" Then
                            nowposition = "UpLeft"

                            ' Errors loading or playing the sound are ignored so the corner action
                            ' still runs.
                            If setting.EnableSoundEffect = True Then
                                Try
                                    ' A new player is made on each entry, loading the file named
                                    ' in SoundEffect.
                                    Dim sound As New System.Media.SoundPlayer(setting.SoundEffect)
                                    sound.Load()
                                    sound.Play()
                                Catch ex As Exception
                                End Try
                            End If

                            ' Setting chooses the action: 0 toggles minimize-all and restore, 1 to
                            ' 3 arrange windows through the shell, 4 invokes the shell's
                            ' ShutdownWindows, 5 and 6 send key combinations, and anything else
                            ' launches the configured program.
                            Select Case setting.UpLeft.Setting
                                Case 0
                                    If IsHided = False Then
                                        Call hider()
                                    Else
                                        Call shower()
                                    End If
                                Case 1
                                    Call kasane()
                                Case 2
                                    Call jouge()
                                Case 3
                                    Call sayuu()
                                Case 4
                                    Call shutdownwin()
                                ' On Windows major version 6 this sends Ctrl+Alt+Tab; on any other
                                ' version it launches the corner's program exactly as Case Else
                                ' does.
                                Case 5
                                    ' Each key is pressed in order and then released in the
                                    ' same order with KEYEVENTF_KEYUP.
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    Else
                                        ' Program path, window style and working folder all come
                                        ' from this corner's own settings.
                                        Dim proc As Process = New Process()
                                        proc.StartInfo.FileName = setting.UpLeft.ProgPath
                                        ' RunOption 0 to 3 map to normal, maximized, minimized and
                                        ' hidden; other values keep the default style.
                                        Select Case setting.UpLeft.RunOption
                                            Case 0
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                            Case 1
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                            Case 2
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                            Case 3
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                        End Select
                                        proc.StartInfo.WorkingDirectory = setting.UpLeft.WorkingFolder
                                        ' A start failure is reported in a message box instead of
                                        ' stopping the tick handler.
                                        Try
                                            proc.Start()
                                        Catch ex As Exception
                                            MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                        End Try
                                        ' Disposing frees only this Process object; the started
                                        ' program keeps running.
                                        proc.Dispose()
                                    End If
                                ' Win+Ctrl+Tab is sent only on Windows major version 6; on other
                                ' versions this setting does nothing.
                                Case 6
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    End If
                                ' Settings 7 and above, and any other unlisted value, launch the
                                ' configured program.
                                Case Else
                                    Dim proc As Process = New Process()
                                    proc.StartInfo.FileName = setting.UpLeft.ProgPath
                                    Select Case setting.UpLeft.RunOption
                                        Case 0
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                        Case 1
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                        Case 2
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                        Case 3
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                    End Select
                                    proc.StartInfo.WorkingDirectory = setting.UpLeft.WorkingFolder
                                    Try
                                        proc.Start()
                                    Catch ex As Exception
                                        MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                    End Try
                                    proc.Dispose()
                            End Select
                        End If
                    End If
                End If
                ' The upper right region is X above scrw - X_Size with Y below Y_Size; on a
                ' 1920-wide screen with size 15 that is X 1906 to 1919.
                If setting.UpRight.Checked = True Then
                    If scrw - setting.X_Size < Control.MousePosition.X And Control.MousePosition.Y < setting.Y_Size Then
                        If nowposition <> "UpRight" Then
                            nowposition = "UpRight"

                            If setting.EnableSoundEffect = True Then
                                Try
                                    Dim sound As New System.Media.SoundPlayer(setting.SoundEffect)
                                    sound.Load()
                                    sound.Play()
                                Catch ex As Exception
                                End Try
                            End If

                            ' Same dispatch as the upper left corner, reading this corner's own
                            ' program and options.
                            Select Case setting.UpRight.Setting
                                Case 0
                                    If IsHided = False Then
                                        Call hider()
                                    Else
                                        Call shower()
                                    End If
                                Case 1
                                    Call kasane()
                                Case 2
                                    Call jouge()
                                Case 3
                                    Call sayuu()
                                Case 4
                                    Call shutdownwin()
                                Case 5
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    Else
                                        Dim proc As Process = New Process()
                                        proc.StartInfo.FileName = setting.UpRight.ProgPath
                                        Select Case setting.UpRight.RunOption
                                            Case 0
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                            Case 1
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                            Case 2
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                            Case 3
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                        End Select
                                        proc.StartInfo.WorkingDirectory = setting.UpRight.WorkingFolder
                                        Try
                                            proc.Start()
                                        Catch ex As Exception
                                            MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                        End Try
                                        proc.Dispose()
                                    End If
                                Case 6
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    End If
                                Case Else
                                    Dim proc As Process = New Process()
                                    proc.StartInfo.FileName = setting.UpRight.ProgPath
                                    Select Case setting.UpRight.RunOption
                                        Case 0
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                        Case 1
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                        Case 2
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                        Case 3
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                    End Select
                                    proc.StartInfo.WorkingDirectory = setting.UpRight.WorkingFolder
                                    Try
                                        proc.Start()
                                    Catch ex As Exception
                                        MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                    End Try
                                    proc.Dispose()
                            End Select
                        End If
                    End If
                End If
                ' The lower left region is X below X_Size with Y above scrh - Y_Size.
                If setting.DownLeft.Checked = True Then
                    If Control.MousePosition.X < setting.X_Size And scrh - setting.Y_Size < Control.MousePosition.Y Then
                        If nowposition <> "DownLeft" Then
                            nowposition = "DownLeft"

                            If setting.EnableSoundEffect = True Then
                                Try
                                    Dim sound As New System.Media.SoundPlayer(setting.SoundEffect)
                                    sound.Load()
                                    sound.Play()
                                Catch ex As Exception
                                End Try
                            End If

                            Select Case setting.DownLeft.Setting
                                Case 0
                                    If IsHided = False Then
                                        Call hider()
                                    Else
                                        Call shower()
                                    End If
                                Case 1
                                    Call kasane()
                                Case 2
                                    Call jouge()
                                Case 3
                                    Call sayuu()
                                Case 4
                                    Call shutdownwin()
                                Case 5
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    Else
                                        Dim proc As Process = New Process()
                                        proc.StartInfo.FileName = setting.DownLeft.ProgPath
                                        Select Case setting.DownLeft.RunOption
                                            Case 0
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                            Case 1
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                            Case 2
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                            Case 3
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                        End Select
                                        proc.StartInfo.WorkingDirectory = setting.DownLeft.WorkingFolder
                                        Try
                                            proc.Start()
                                        Catch ex As Exception
                                            MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                        End Try
                                        proc.Dispose()
                                    End If
                                Case 6
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    End If
                                Case Else
                                    Dim proc As Process = New Process()
                                    proc.StartInfo.FileName = setting.DownLeft.ProgPath
                                    Select Case setting.DownLeft.RunOption
                                        Case 0
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                        Case 1
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                        Case 2
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                        Case 3
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                    End Select
                                    proc.StartInfo.WorkingDirectory = setting.DownLeft.WorkingFolder
                                    Try
                                        proc.Start()
                                    Catch ex As Exception
                                        MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                    End Try
                                    proc.Dispose()
                            End Select
                        End If
                    End If
                End If
                ' The lower right region needs both coordinates past the far edges minus the
                ' sizes; on 1920 by 1080 with 15 that is X from 1906 and Y from 1066.
                If setting.DownRight.Checked = True Then
                    If scrw - setting.X_Size < Control.MousePosition.X And scrh - setting.Y_Size < Control.MousePosition.Y Then
                        If nowposition <> "DownRight" Then
                            nowposition = "DownRight"

                            If setting.EnableSoundEffect = True Then
                                Try
                                    Dim sound As New System.Media.SoundPlayer(setting.SoundEffect)
                                    sound.Load()
                                    sound.Play()
                                Catch ex As Exception
                                End Try
                            End If


                            Select Case setting.DownRight.Setting
                                Case 0
                                    If IsHided = False Then
                                        Call hider()
                                    Else
                                        Call shower()
                                    End If
                                Case 1
                                    Call kasane()
                                Case 2
                                    Call jouge()
                                Case 3
                                    Call sayuu()
                                Case 4
                                    Call shutdownwin()
                                Case 5
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LMenu, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    Else
                                        Dim proc As Process = New Process()
                                        proc.StartInfo.FileName = setting.DownRight.ProgPath
                                        Select Case setting.DownRight.RunOption
                                            Case 0
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                            Case 1
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                            Case 2
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                            Case 3
                                                proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                        End Select
                                        proc.StartInfo.WorkingDirectory = setting.DownRight.WorkingFolder
                                        Try
                                            proc.Start()
                                        Catch ex As Exception
                                            MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                        End Try
                                        proc.Dispose()
                                    End If
                                Case 6
                                    If System.Environment.OSVersion.Version.Major = 6 Then
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_EXTENDEDKEY, 0)
                                        keybd_event(Keys.LWin, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.LControlKey, 0, KEYEVENTF_KEYUP, 0)
                                        keybd_event(Keys.Tab, 0, KEYEVENTF_KEYUP, 0)
                                    End If
                                Case Else
                                    Dim proc As Process = New Process()
                                    proc.StartInfo.FileName = setting.DownRight.ProgPath
                                    Select Case setting.DownRight.RunOption
                                        Case 0
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                        Case 1
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                        Case 2
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                        Case 3
                                            proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                    End Select
                                    proc.StartInfo.WorkingDirectory = setting.DownRight.WorkingFolder
                                    Try
                                        proc.Start()
                                    Catch ex As Exception
                                        MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                                    End Try
                                    proc.Dispose()
                            End Select
                        End If
                    End If
                End If

            End If
        End If
        ' Each finished delay is used at most once: the next tick inside the corner starts a fresh
        ' delay, and nowposition keeps the same corner from firing again.
        isOK = False
    End Sub

    ''' <summary>
    ''' The joystick thread is stopped while the modal settings dialog is open; afterwards
    ''' startuploading rereads settings.xml and restarts whatever the new settings enable.
    ''' </summary>
    Private Sub 設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 設定ToolStripMenuItem.Click
        設定ToolStripMenuItem.Enabled = False
        If Not getjoy Is Nothing Then getjoy.Abort()
        Dim configph As New setting
        configph.ShowDialog()
        configph.Dispose()
        Call startuploading()
        GC.Collect()
        設定ToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Minimizes every window through the shell and records that, so the next type-0 action calls
    ''' shower instead.
    ''' </summary>
    Public Sub hider()
        typeShell.InvokeMember("MinimizeAll", Reflection.BindingFlags.InvokeMethod, Nothing, objShell, Nothing)
        IsHided = True
    End Sub

    ''' <summary>
    ''' Undoes the shell's minimize-all and clears the flag hider set.
    ''' </summary>
    Public Sub shower()
        typeShell.InvokeMember("UndoMinimizeALL", Reflection.BindingFlags.InvokeMethod, Nothing, objShell, Nothing)
        IsHided = False
    End Sub

    ''' <summary>
    ''' Cascades windows through the shell object created in Form1_Load, as the neighbouring window
    ''' commands also do.
    ''' </summary>
    Public Sub kasane()
        typeShell.InvokeMember("CascadeWindows", Reflection.BindingFlags.InvokeMethod, Nothing, objShell, Nothing)
    End Sub

    ''' <summary>
    ''' Invokes the shell's ShutdownWindows command.
    ''' </summary>
    Public Sub shutdownwin()
        typeShell.InvokeMember("ShutdownWindows", Reflection.BindingFlags.InvokeMethod, Nothing, objShell, Nothing)
    End Sub
    ''' <summary>
    ''' Tiles windows horizontally through the shell.
    ''' </summary>
    Public Sub jouge()
        typeShell.InvokeMember("TileHorizontally", Reflection.BindingFlags.InvokeMethod, Nothing, objShell, Nothing)
    End Sub
    ''' <summary>
    ''' Tiles windows vertically through the shell.
    ''' </summary>
    Public Sub sayuu()
        typeShell.InvokeMember("TileVertically", Reflection.BindingFlags.InvokeMethod, Nothing, objShell, Nothing)
    End Sub

    ''' <summary>
    ''' A valid settings.xml is deserialized; a missing file gets default values written and this
    ''' method called again to load it; a file with another FileVersion is removed once the user
    ''' agrees. After loading it sets the tray icon, checks the online version once per process,
    ''' reads the start-up registry entry, sets process priority and affinity, and starts or stops
    ''' the joystick thread.
    ''' </summary>
    Public Sub startuploading()
        ' The loop only repeats after an outdated file was deleted; the next pass then finds no
        ' file and jumps to the defaults.
        While True
            If IO.File.Exists(Application.StartupPath & "\settings.xml") Then
                ' The serializer builds a new GeneralSettings from the file; members absent from
                ' the file keep the values the constructor gives them.
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(GeneralSettings))
                ' The stream is closed in Finally so a deserialization error does not leave the
                ' file open, though the error itself still propagates.
                Dim fs As FileStream = New FileStream(Application.StartupPath & "\settings.xml", FileMode.Open)
                Try
                    setting = DirectCast(serializer.Deserialize(fs), GeneralSettings)
                Finally
                    fs.Close()
                End Try
                ' A FileVersion different from FILE_VERSION means the stored layout cannot be
                ' used; the tray icon is hidden while the question is shown.
                If setting.FileVersion <> FILE_VERSION Then
                    NotifyIcon1.Visible = False
                    ' Answering No disposes the form and ends the process; Yes deletes the old
                    ' settings file and the Profiles folder.
                    If MsgBox("既存の設定ファイルのファイルバージョンが違います。" & vbCrLf & "以前のバージョンから設定の構成が変更されているため、以前の設定は利用できません。" & vbCrLf & "以前の設定及びカスタムボタンプロファイルを削除して起動しますか？" & vbCrLf & vbCrLf & "「はい」をクリックすると、以前の設定及びカスタムボタンプロファイルを削除して起動します。" & vbCrLf & "「いいえ」をクリックすると本ソフトを終了します。", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Dispose()
                        End
                    End If
                    Try
                        IO.File.Delete(Application.StartupPath & "\settings.xml")
                        ' The in-memory settings are replaced with fresh ones, and every
                        ' custom-button slot gets an object as in Form1_Load, before the defaults
                        ' are written on the next pass.
                        setting = New GeneralSettings
                        For i As Int32 = 0 To setting.JoyStickSettings.CustomButtons.Length - 1
                            setting.JoyStickSettings.CustomButtons(i) = New CustomButton
                        Next
                        If IO.Directory.Exists(Application.StartupPath & "\Profiles") = True Then
                            IO.Directory.Delete(Application.StartupPath & "\Profiles", True)
                        End If
                    Catch ex As Exception
                        ' Any failure while deleting ends the process after the error is reported.
                        MsgBox("設定またはカスタムボタンプロファイルの削除に失敗しました。" & vbCrLf & "本ソフトは終了します。" & vbCrLf & vbCrLf & "詳細: " & ex.Message, MsgBoxStyle.Critical)
                        End
                    End Try
                Else
                    ' A file of the current version ends the loop and goes on to the post-load
                    ' steps.
                    Exit While
                End If
            Else
                GoTo noset
            End If
        End While

        ' The tray icon and its tooltip show whether the loaded settings have the program
        ' disabled.
        If setting.Disabled = True Then
            NotifyIcon1.Icon = My.Resources.icon16_no2
            NotifyIcon1.Text = "Window Hideman - 無効"
        Else
            NotifyIcon1.Icon = My.Resources.icon16
            NotifyIcon1.Text = "Window Hideman"
        End If
        ' Skips the defaults block, which is reached only through GoTo noset.
        GoTo checkversion
noset:
        ' First-run defaults: only the two upper corners active, both with action 0, a corner size
        ' of 15 by 15 and no delay; other members keep what the object already holds.
        setting.FileVersion = FILE_VERSION
        setting.UpLeft.Checked = True
        setting.UpLeft.Setting = 0
        setting.UpLeft.ProgPath = ""
        setting.UpRight.Checked = True
        setting.UpRight.Setting = 0
        setting.UpRight.ProgPath = ""
        setting.DownLeft.Checked = False
        setting.DownLeft.Setting = 0
        setting.DownLeft.ProgPath = ""
        setting.DownRight.Checked = False
        setting.DownRight.Setting = 0
        setting.DownRight.ProgPath = ""
        setting.X_Size = 15
        setting.Y_Size = 15
        setting.DelayTime = 0
        ' FileMode.Create overwrites any existing file, so the whole settings object is written
        ' each time.
        Dim xs As XmlSerializer = New XmlSerializer(GetType(GeneralSettings))
        Dim sw As IO.FileStream = New IO.FileStream(Application.StartupPath & "\settings.xml", IO.FileMode.Create)
        xs.Serialize(sw, setting)
        sw.Close()
        ' The recursive call loads the file just written and runs the post-load steps, so this
        ' call returns right after it to avoid running them twice.
        startuploading()
        Exit Sub
checkversion:
        ' The check runs only on the first load in a process, since verchecked is set afterwards
        ' whatever the outcome.
        If setting.AutoCheckVersion = True And verchecked = False Then
            Dim httpurl As String = "http://www.updates.example/software/wh_ver.dat"
            Dim wc As System.Net.WebClient = New System.Net.WebClient
            wc.Encoding = System.Text.Encoding.GetEncoding(51932)
            Dim on_line_ver As String
            Try
                on_line_ver = wc.DownloadString(httpurl)
                ' Any difference from ProductVersion, not only a higher number, triggers the
                ' download prompt, because the strings are only compared for equality.
                If on_line_ver <> Application.ProductVersion Then
                    If MsgBox("より新しいバージョンの Window Hideman がリリースされています。" & vbCrLf & "今すぐダウンロードサイトにアクセスしますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Process.Start("http://www.updates.example/")
                    End If
                End If
            Catch ex As System.Net.WebException
                ' A network failure offers to turn the automatic check off; choosing Yes saves
                ' that at once to settings.xml.
                If MsgBox("最新バージョンをチェック中にエラーが発生しました。" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "今後、自動的に最新バージョンをチェックしないように設定しますか？", MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    setting.AutoCheckVersion = False
                    Dim xs2 As XmlSerializer = New XmlSerializer(GetType(GeneralSettings))
                    Dim sw2 As IO.FileStream = New IO.FileStream(Application.StartupPath & "\settings.xml", IO.FileMode.Create)
                    xs2.Serialize(sw2, setting)
                    sw2.Close()
                End If
            End Try
            wc.Dispose()
        End If

        verchecked = True

        Dim target As RegistryKey
        ' The Run key is opened read-only just to tick the start-up menu item when the program's
        ' value exists; startupmenu_Click writes the same value.
        target = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)
        If Not target.GetValue("WindowHideman") Is Nothing Then
            startupmenu.Checked = True
        End If
        target.Close()

        ' ApplicationPriority 0 to 5 select Idle through RealTime; other values leave the priority
        ' class unchanged.
        Select Case setting.ApplicationPriority
            Case 0
                Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.Idle
            Case 1
                Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.BelowNormal
            Case 2
                Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.Normal
            Case 3
                Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.AboveNormal
            Case 4
                Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.High
            Case 5
                Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.RealTime
        End Select

        ' The mask has one bit for SelectedCore, for example core 2 gives 1 << 2 = 4, the third
        ' logical processor. SelectedCore must be below ProcessorCount; otherwise, and whenever
        ' single-core mode is off, the affinity captured in Form1_Load is restored.
        If setting.SingleCoreMode = True Then
            If Environment.ProcessorCount > setting.SelectedCore Then
                Process.GetCurrentProcess.ProcessorAffinity = New IntPtr(1 << setting.SelectedCore)
            Else
                MsgBox("このコンピュータに実装されているプロセッサ数よりも大きい値が設定されているため、CPUコアの設定は無視します。", MsgBoxStyle.Critical, "エラー")
                Process.GetCurrentProcess.ProcessorAffinity = DefaultAffinity
            End If
        Else
            Process.GetCurrentProcess.ProcessorAffinity = DefaultAffinity
        End If


        ' If no controller is attached, JoyTempDesabled hands retrying to Timer1_Tick; otherwise
        ' the old thread is stopped, the dead zone chosen and a new polling thread started with
        ' the JSaMPriority setting.
        If setting.JoyStickSettings.Enabled = True Then
            If InitDirectInput() = False Then
                JoyTempDesabled = True
            Else
                If Not getjoy Is Nothing Then getjoy.Abort()
                Select Case setting.JoyStickSettings.Margin
                    Case 0
                        marginVal = 0
                    Case 1
                        marginVal = 20
                    Case 2
                        marginVal = 50
                    Case 3
                        marginVal = 100
                    Case 4
                        marginVal = 150
                    Case 5
                        marginVal = 250
                End Select
                getjoy = New Threading.Thread(AddressOf JOYGET)
                getjoy.IsBackground = True
                Select Case setting.JSaMPriority
                    Case 0
                        getjoy.Priority = Threading.ThreadPriority.Lowest
                    Case 1
                        getjoy.Priority = Threading.ThreadPriority.BelowNormal
                    Case 2
                        getjoy.Priority = Threading.ThreadPriority.Normal
                    Case 3
                        getjoy.Priority = Threading.ThreadPriority.AboveNormal
                    Case 4
                        getjoy.Priority = Threading.ThreadPriority.Highest
                End Select
                JoyTempDesabled = False
                getjoy.Start()
            End If
        Else
            ' The joystick is off, so any polling thread left from a previous load is stopped,
            ' and Timer1 stops retrying a controller that was missing.
            If Not getjoy Is Nothing Then getjoy.Abort()
            JoyTempDesabled = False
        End If

        ' The icon is shown again here because the version-mismatch path hides it.
        NotifyIcon1.Visible = True

    End Sub

    ''' <summary>
    ''' Runs on its own thread started by Timer1_Tick and counts timer up in 100 ms steps until
    ''' DelayTime * 10 is reached, then sets isOK; if Timer1_Tick sets iscanceled meanwhile it gives
    ''' up with isOK False.
    ''' </summary>
    Public Sub delay()
        iscanceled = False
        isWaiting = True
        While True
            timer += 1
            ' DelayTime 2 stops at timer 20 after 19 sleeps, about 1.9 s, and DelayTime 0 exits on
            ' the first pass with no sleep, because the count is tested before each sleep.
            If timer >= setting.DelayTime * 10 Then
                Exit While
            End If
            System.Threading.Thread.Sleep(100)
            ' Cancellation is seen only after a sleep, so leaving the corner ends the wait within
            ' about 100 ms.
            If iscanceled = True Then
                isOK = False
                isWaiting = False
                timer = 0
                Exit Sub
            End If
        End While
        ' isOK is set before isWaiting is cleared, so a tick in between never sees both False and
        ' starts a second delay.
        isOK = True
        isWaiting = False
    End Sub

    ''' <summary>
    ''' When Windows ends the session the form is disposed and the process ended.
    ''' </summary>
    Private Sub SystemEvents_SessionEnding(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        Me.Dispose()
        End
    End Sub

    ''' <summary>
    ''' Toggles automatic start: the Run key value holds the executable path in quotes, and a subkey
    ''' of the same name is created or removed along with it.
    ''' </summary>
    Private Sub startupmenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles startupmenu.Click
        Dim target As RegistryKey
        target = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        If startupmenu.Checked = True Then
            target.DeleteValue("WindowHideman")
            ' False makes a missing subkey no error.
            target.DeleteSubKey("WindowHideman", False)
            startupmenu.Checked = False
        Else
            target.CreateSubKey("WindowHideman").Close()
            ' Quoting keeps a path with spaces together as one command.
            target.SetValue("WindowHideman", """" & Application.ExecutablePath & """")
            startupmenu.Checked = True
        End If
        target.Close()
    End Sub

    ''' <summary>
    ''' Keeps the cached screen size current when the resolution changes, so the corner regions
    ''' follow the new edges.
    ''' </summary>
    Private Sub DisplaySettingsChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        scrh = Screen.PrimaryScreen.Bounds.Height
        scrw = Screen.PrimaryScreen.Bounds.Width
    End Sub

    ''' <summary>
    ''' Enumerates attached game controllers, opens the configured one or else the first, selects
    ''' the joystick data format and gives every axis a -500 to 500 range. Returns False when no
    ''' controller is attached, and callers then leave joystick polling to the Timer1 retry.
    ''' </summary>
    Public Function InitDirectInput() As Boolean
        ' Upper bound 128 gives 129 slots, filled in enumeration order.
        Dim deviceArray(128) As DeviceList
        Dim i As Integer = 0
        For Each D As DeviceInstance In Manager.GetDevices(DeviceClass.GameControl, EnumDevicesFlags.AttachedOnly)
            deviceArray(i).DeviceGUID = D.InstanceGuid
            deviceArray(i).DviceNAME = D.InstanceName
            i += 1
        Next D
        ' devices keeps the whole array, used slots followed by empty ones.
        devices = deviceArray
        ' An empty first slot means the enumeration found nothing.
        If devices(0).DviceNAME = Nothing Then Return False
        Dim dOI As DeviceObjectInstance
        ' The device opened by a previous call is released before it is replaced.
        If Not JSDevice Is Nothing Then JSDevice.Dispose()
        ' The configured device is tried first; if creating it throws, the first attached
        ' controller is used instead.
        If Not setting.JoyStickSettings.Device = Nothing Then
            Try
                JSDevice = New Device(setting.JoyStickSettings.Device)
            Catch ex As Exception
                JSDevice = New Device(devices(0).DeviceGUID)
            End Try
        Else
            JSDevice = New Device(devices(0).DeviceGUID)
        End If
        If IsNothing(JSDevice) Then Return False
        ' The joystick format makes CurrentJoystickState supply the X, Y and button array read in
        ' GetJSData.
        JSDevice.SetDataFormat(DeviceDataFormat.Joystick)
        ' Taken with the same lock as GetJSData so a polling thread cannot read while the axes are
        ' being set up.
        SyncLock JSDevice
            For Each dOI In JSDevice.Objects
                If (dOI.ObjectId And DeviceObjectTypeFlags.Axis) <> 0 Then
                    ' This range is the scale that the Margin dead zones and the /100 scaling in
                    ' GetJSData work on.
                    JSDevice.Properties.SetRange(ParameterHow.ById, dOI.ObjectId, New InputRange(-500, 500))
                End If
            Next dOI
        End SyncLock
        Return True
    End Function

    ''' <summary>
    ''' Builds a force-feedback Effect of the given type for the axes in Axis, with zeroed
    ''' directions, one empty condition per axis, full gain, no trigger button and a fixed length.
    ''' </summary>
    Public Function FillEffStruct(ByVal eif As EffectType) As Effect
        FillEffStruct = New Effect
        Dim dwAxes(Axis.Length - 1) As Integer
        ' The zero-filled array first sets directions and provisional axes of the right count.
        FillEffStruct.SetDirection(dwAxes)
        FillEffStruct.SetAxes(dwAxes)
        FillEffStruct.EffectType = eif
        Dim cond(Axis.Length - 1) As Condition
        FillEffStruct.ConditionStruct = cond
        ' DirectInput durations are in microseconds, so 1000000 \ 10 = 100000 is a tenth of a
        ' second.
        FillEffStruct.Duration = 1000000 \ 10
        ' 10000 is DirectInput's nominal maximum gain.
        FillEffStruct.Gain = 10000
        FillEffStruct.SamplePeriod = 0
        FillEffStruct.TriggerButton = -1
        FillEffStruct.TriggerRepeatInterval = -1
        ' Cartesian directions with axes named by data-format offsets, which the following SetAxes
        ' call supplies from Axis.
        FillEffStruct.Flags = EffectFlags.Cartesian Or EffectFlags.ObjectOffsets
        FillEffStruct.SetAxes(Axis)
    End Function

    ''' <summary>
    ''' Endless loop for the polling thread: every 20 ms, unless the program is disabled, the
    ''' joystick is off, or an exception program runs with ExceptionPrograms on, it starts a fresh
    ''' background thread running GetJSData with the JSaMPriority priority.
    ''' </summary>
    Public Sub JOYGET()
        While True
            ' The 20 ms sleep sets the polling rate, at most about 50 passes a second.
            System.Threading.Thread.Sleep(20)
            If setting.Disabled = False Then
                If setting.JoyStickSettings.Enabled = True Then
                    Dim RetLng As Int32 = 0
                    ' RetLng 1 skips this pass; it stays 0 when ExceptionPrograms is off, whatever
                    ' Timer2_Tick found.
                    If setting.JoyStickSettings.ExceptionPrograms = True Then
                        If ExceptionRunning = True Then
                            RetLng = 1
                        Else
                            RetLng = 0
                        End If
                    End If
                    If RetLng = 0 Then
                        ' A new thread per pass keeps this loop at a steady rate; the device
                        ' reading inside GetJSData is serialized by its lock on JSDevice.
                        Dim getmousepos As System.Threading.Thread = New Threading.Thread(AddressOf GetJSData)
                        getmousepos.IsBackground = True
                        Select Case setting.JSaMPriority
                            Case 0
                                getmousepos.Priority = Threading.ThreadPriority.Lowest
                            Case 1
                                getmousepos.Priority = Threading.ThreadPriority.BelowNormal
                            Case 2
                                getmousepos.Priority = Threading.ThreadPriority.Normal
                            Case 3
                                getmousepos.Priority = Threading.ThreadPriority.AboveNormal
                            Case 4
                                getmousepos.Priority = Threading.ThreadPriority.Highest
                        End Select
                        getmousepos.Start()
                    End If
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' One polling pass: reads the controller, moves the cursor or turns the wheel from the stick,
    ''' then maps held buttons to mouse buttons, centring or custom actions, and releases the
    ''' recorded mouse button when none of those is held.
    ''' </summary>
    Public Sub GetJSData()
        Dim JSButtons() As Byte

        SyncLock JSDevice
            Try
                ' Poll refreshes the state read below.
                JSDevice.Poll()
            Catch ex As InputException
                ' After the device is lost or not acquired it is reacquired; if that fails the
                ' pass ends without doing anything.
                If (TypeOf ex Is NotAcquiredException) Or (TypeOf ex Is InputLostException) Then
                    Try
                        JSDevice.Acquire()
                    Catch ex2 As Microsoft.DirectX.DirectInput.InputException
                        Exit Sub
                    End Try
                End If
            End Try
            Try
                ' A read failure ends the pass before the cursor or buttons are touched.
                state = JSDevice.CurrentJoystickState
            Catch ex As InputException
                Exit Sub
            End Try

            ' Raw X and Y are on the -500 to 500 scale set by InitDirectInput.
            With JSDevice.CurrentJoystickState
                curX = .X
                curY = .Y
            End With
            With JSDevice.CurrentJoystickState
                JSButtons = .GetButtons
                ' Values within marginVal of zero become 0 and the rest move toward zero by
                ' marginVal. With marginVal 50, X = 120 gives 70, X = -30 gives 0 and X = -200
                ' gives -150.
                If curX <= marginVal And -1 * curX <= marginVal Then
                    curX = 0
                ElseIf curX < 0 Then
                    curX = curX + marginVal
                ElseIf curX > 0 Then
                    curX = curX - marginVal
                Else
                    curX = 0
                End If

                If curY <= marginVal And -1 * curY <= marginVal Then
                    curY = 0
                ElseIf curY < 0 Then
                    curY = curY + marginVal
                ElseIf curY > 0 Then
                    curY = curY - marginVal
                Else
                    curY = 0
                End If

                ' Division is floating point and the result is rounded back into the Integer
                ' fields. With raw X 500, marginVal 50 and Collection 200, 450 / 100 * 2 gives a
                ' step of 9 pixels per pass.
                curX = curX / 100 * (setting.JoyStickSettings.Collection / 100)
                curY = curY / 100 * (setting.JoyStickSettings.Collection / 100)

                ' Turbo doubles and slow halves the step, and both can apply together; halving 9
                ' gives 4.5, which rounds to the even value 4.
                If setting.JoyStickSettings.TurboFunc <> -1 Then
                    If JSButtons(setting.JoyStickSettings.TurboFunc) <> 0 Then
                        curX = curX * 2
                        curY = curY * 2
                    End If
                End If
                If setting.JoyStickSettings.SlowFunc <> -1 Then
                    If JSButtons(setting.JoyStickSettings.SlowFunc) <> 0 Then
                        curX = curX * 0.5
                        curY = curY * 0.5
                    End If
                End If

                ' While the wheel button is held, the raw Y, not the dead-zoned one, becomes the
                ' wheel amount: Y = -500 sends 500 / 10 = 50. Jumping to A skips cursor movement
                ' but still handles the buttons.
                If setting.JoyStickSettings.WheelToggle <> -1 Then
                    If JSButtons(setting.JoyStickSettings.WheelToggle) <> 0 Then
                        mouse_event(MOUSE_WHEEL, 0, 0, (JSDevice.CurrentJoystickState.Y / 10 * -1), 0)
                        GoTo A
                    End If
                End If

                ' The cursor moves only when the raw X or Y is non-zero; a stick resting inside
                ' the dead zone passes here but adds 0.
                If Not JSDevice.CurrentJoystickState.X = 0 Or Not JSDevice.CurrentJoystickState.Y = 0 Then
                    If setting.JoyStickSettings.Reverse = True Then
                        curX = curX * -1
                        curY = curY * -1
                    End If
                    ' The new position is relative to the current one, so a steady deflection
                    ' keeps moving the pointer by the same step on every pass.
                    Cursor.Position = New Point(Cursor.Position.X + curX, Cursor.Position.Y + curY)
                End If
            End With
        End SyncLock
A:
        ' Mouse buttons are checked in order left, right, centre; the first held one wins, and the
        ' jump to C skips the custom buttons and the release step below.
        If Not setting.JoyStickSettings.LeftButton = -1 Then
            If JSButtons(setting.JoyStickSettings.LeftButton) <> 0 Then
                ' Down is sent only when this button is not already recorded, so holding it
                ' produces a single press until the release step runs.
                If PushedButton <> setting.JoyStickSettings.LeftButton Then
                    mouse_event(MOUSE_LEFTDOWN, 0, 0, 0, 0)
                    PushedButton = setting.JoyStickSettings.LeftButton
                End If
                GoTo C
            End If
        End If
        If Not setting.JoyStickSettings.RightButton = -1 Then
            If JSButtons(setting.JoyStickSettings.RightButton) <> 0 Then
                If PushedButton <> setting.JoyStickSettings.RightButton Then
                    mouse_event(MOUSE_RIGHTDOWN, 0, 0, 0, 0)
                    PushedButton = setting.JoyStickSettings.RightButton
                End If
                GoTo C
            End If
        End If
        If Not setting.JoyStickSettings.CenterButton = -1 Then
            If JSButtons(setting.JoyStickSettings.CenterButton) <> 0 Then
                If PushedButton <> setting.JoyStickSettings.CenterButton Then
                    mouse_event(MOUSE_MIDDLEDOWN, 0, 0, 0, 0)
                    PushedButton = setting.JoyStickSettings.CenterButton
                End If
                GoTo C
            End If
        End If
        ' While held, the cursor is put at the screen centre on every pass, and custom buttons are
        ' skipped.
        If Not setting.JoyStickSettings.CenterFunc = -1 Then
            If JSButtons(setting.JoyStickSettings.CenterFunc) <> 0 Then
                Cursor.Position = New Point(scrw / 2, scrh / 2)
                GoTo C
            End If
        End If

        ' count follows the slot index, so PushedCusBT(count) pairs with the same slot on every
        ' pass.
        Dim cusbutton As CustomButton
        Dim count As Integer = 0
        For Each cusbutton In setting.JoyStickSettings.CustomButtons
            ' A negative Button marks the slot as unassigned.
            If Not cusbutton.Button < 0 AndAlso JSButtons(cusbutton.Button) <> 0 Then

                ' PushedCusBT makes an action fire once per press; Mode 2 never sets it, so that
                ' slot repeats on every 20 ms pass while held.
                If PushedCusBT(count) = False Then
                    If Not cusbutton.Mode = 2 Then
                        PushedCusBT(count) = True
                    End If
                    ' Flag selects the kind of action: 0 a window or shutdown command chosen by
                    ' Data1, 1 up to three keys named in Data1 to Data3, 2 launching the program
                    ' in Data1.
                    Select Case cusbutton.Flag
                        Case 0
                            Select Case CInt(cusbutton.Data1)
                                Case 0
                                    If IsHided = False Then
                                        Call hider()
                                    Else
                                        Call shower()
                                    End If
                                Case 1
                                    Call kasane()
                                Case 2
                                    Call jouge()
                                Case 3
                                    Call sayuu()
                                Case 4
                                    ' Data1 values 4, 5 and 6 pass 0, 1 and 2 to WindowsShutdown,
                                    ' with Data2 as the boolean argument.
                                    If CBool(cusbutton.Data2) Then
                                        help.WindowsShutdown(0, True)
                                    Else
                                        help.WindowsShutdown(0, False)
                                    End If
                                Case 5
                                    If CBool(cusbutton.Data2) Then
                                        help.WindowsShutdown(1, True)
                                    Else
                                        help.WindowsShutdown(1, False)
                                    End If
                                Case 6
                                    If CBool(cusbutton.Data2) Then
                                        help.WindowsShutdown(2, True)
                                    Else
                                        help.WindowsShutdown(2, False)
                                    End If
                            End Select
                        Case 1
                            Dim converter As New Windows.Forms.KeysConverter
                            ' The placeholder text marks an empty key slot and is skipped; other
                            ' names are parsed by KeysConverter into a key code sent as a byte.
                            If cusbutton.Data1 <> "なし" Then
                                If converter.ConvertFromString(cusbutton.Data1) <> Nothing Then
                                    ' Keys are pressed in Data1, Data2, Data3 order.
                                    keybd_event(CByte(converter.ConvertFromString(cusbutton.Data1)), 0, KEYEVENTF_EXTENDEDKEY, 0)
                                End If
                            End If
                            If cusbutton.Data2 <> "なし" Then
                                If converter.ConvertFromString(cusbutton.Data2) <> Nothing Then
                                    keybd_event(CByte(converter.ConvertFromString(cusbutton.Data2)), 0, KEYEVENTF_EXTENDEDKEY, 0)
                                End If
                            End If
                            If cusbutton.Data3 <> "なし" Then
                                If converter.ConvertFromString(cusbutton.Data3) <> Nothing Then
                                    keybd_event(CByte(converter.ConvertFromString(cusbutton.Data3)), 0, KEYEVENTF_EXTENDEDKEY, 0)
                                End If
                            End If
                            ' Modes 0 and 2 release the keys at once as a tap; Mode 1 leaves them
                            ' down until the button is let go, which the Else branch below
                            ' handles.
                            If cusbutton.Mode = 0 Or cusbutton.Mode = 2 Then
                                If cusbutton.Data1 <> "なし" Then
                                    If converter.ConvertFromString(cusbutton.Data1) <> Nothing Then
                                        keybd_event(CByte(converter.ConvertFromString(cusbutton.Data1)), 0, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
                                    End If
                                End If
                                If cusbutton.Data2 <> "なし" Then
                                    If converter.ConvertFromString(cusbutton.Data2) <> Nothing Then
                                        keybd_event(CByte(converter.ConvertFromString(cusbutton.Data2)), 0, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
                                    End If
                                End If
                                If cusbutton.Data3 <> "なし" Then
                                    If converter.ConvertFromString(cusbutton.Data3) <> Nothing Then
                                        keybd_event(CByte(converter.ConvertFromString(cusbutton.Data3)), 0, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
                                    End If
                                End If
                            End If
                        ' Data1 is the program path, Data2 the window-style index as for a
                        ' corner's RunOption, and Data3 the working folder.
                        Case 2
                            Dim proc As Process = New Process()
                            proc.StartInfo.FileName = cusbutton.Data1
                            Select Case CInt(cusbutton.Data2)
                                Case 0
                                    proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                Case 1
                                    proc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                                Case 2
                                    proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                                Case 3
                                    proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                            End Select
                            proc.StartInfo.WorkingDirectory = cusbutton.Data3
                            Try
                                proc.Start()
                            Catch ex As Exception
                                MsgBox("エラー: " & ex.Message, MsgBoxStyle.Critical)
                            End Try
                            proc.Dispose()
                    End Select
                End If

            Else
                ' Keys held by a Mode 1 key slot are released once its button is let go.
                If cusbutton.Mode = 1 And cusbutton.Flag = 1 And PushedCusBT(count) = True Then
                    Dim converter As New Windows.Forms.KeysConverter
                    If cusbutton.Data1 <> "なし" Then
                        If converter.ConvertFromString(cusbutton.Data1) <> Nothing Then
                            keybd_event(CByte(converter.ConvertFromString(cusbutton.Data1)), 0, KEYEVENTF_KEYUP, 0)
                        End If
                    End If
                    If cusbutton.Data2 <> "なし" Then
                        If converter.ConvertFromString(cusbutton.Data2) <> Nothing Then
                            keybd_event(CByte(converter.ConvertFromString(cusbutton.Data2)), 0, KEYEVENTF_KEYUP, 0)
                        End If
                    End If
                    If cusbutton.Data3 <> "なし" Then
                        If converter.ConvertFromString(cusbutton.Data3) <> Nothing Then
                            keybd_event(CByte(converter.ConvertFromString(cusbutton.Data3)), 0, KEYEVENTF_KEYUP, 0)
                        End If
                    End If
                End If
                ' The slot is re-armed whenever its button is up or unassigned.
                PushedCusBT(count) = False
            End If
            count += 1
        Next
        ' Reached only when no mouse or centring button is held, so the recorded mouse button gets
        ' its up event; with PushedButton at -2 nothing matches and repeated passes send nothing.
        If PushedButton = setting.JoyStickSettings.LeftButton Then
            mouse_event(MOUSE_LEFTUP, 0, 0, 0, 0)
        ElseIf PushedButton = setting.JoyStickSettings.RightButton Then
            mouse_event(MOUSE_RIGHTUP, 0, 0, 0, 0)
        ElseIf PushedButton = setting.JoyStickSettings.CenterButton Then
            mouse_event(MOUSE_MIDDLEUP, 0, 0, 0, 0)
        End If
        ' Back to the idle value so the next press sends a fresh down event.
        PushedButton = -2
C:
    End Sub

    ''' <summary>
    ''' Scans the exception list on each Timer2 tick and sets ExceptionRunning True at the first
    ''' name with a running process, else False. Empty entries are skipped; names are matched as
    ''' GetProcessesByName takes them, without a file extension.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Select Case setting.MouseActionPriority
            Case 0
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest
            Case 1
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.BelowNormal
            Case 2
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Normal
            Case 3
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.AboveNormal
            Case 4
                System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Highest
        End Select
        For Each program As String In setting.Exception
            If program <> Nothing Then
                If Process.GetProcessesByName(program).Length > 0 Then
                    ExceptionRunning = True
                    Exit Sub
                End If
            End If
        Next
        ExceptionRunning = False
    End Sub

    ''' <summary>
    ''' A left double-click toggles Disabled, updates the icon and tooltip, and saves all settings
    ''' at once so the state is restored on the next start.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If setting.Disabled = False Then
                NotifyIcon1.Icon = My.Resources.icon16_no2
                NotifyIcon1.Text = "Window Hideman - 無効"
                setting.Disabled = True
            Else
                NotifyIcon1.Icon = My.Resources.icon16
                NotifyIcon1.Text = "Window Hideman"
                setting.Disabled = False
            End If
            ' FileMode.Create truncates settings.xml and the whole settings object is written.
            Dim xs As XmlSerializer = New XmlSerializer(GetType(GeneralSettings))
            Dim sw As IO.FileStream = New IO.FileStream(Application.StartupPath & "\settings.xml", IO.FileMode.Create)
            xs.Serialize(sw, setting)
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens Help.chm from the program folder.
    ''' </summary>
    Private Sub ヘルプを開くToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ヘルプを開くToolStripMenuItem.Click
        System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & "\Help.chm", HelpNavigator.Topic)
    End Sub

    ''' <summary>
    ''' The item stays disabled while the modal dialog is open and is enabled again after the dialog
    ''' is disposed.
    ''' </summary>
    Private Sub バージョン情報ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem1.Click
        バージョン情報ToolStripMenuItem1.Enabled = False
        Dim dialog As New Dialog1
        dialog.ShowDialog()
        dialog.Dispose()
        バージョン情報ToolStripMenuItem1.Enabled = True
    End Sub

    ''' <summary>
    ''' Same download and comparison as the automatic check in startuploading, run whatever
    ''' AutoCheckVersion says; a failure is only reported.
    ''' </summary>
    Private Sub 最新バージョンをチェックToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 最新バージョンをチェックToolStripMenuItem.Click
        Dim httpurl As String = "http://www.updates.example/software/wh_ver.dat"
        Dim wc As System.Net.WebClient = New System.Net.WebClient
        wc.Encoding = System.Text.Encoding.GetEncoding(51932)
        Dim on_line_ver As String
        Try
            on_line_ver = wc.DownloadString(httpurl)
            If on_line_ver <> Application.ProductVersion Then
                If MsgBox("より新しいバージョンの Window Hideman がリリースされています。" & vbCrLf & "今すぐダウンロードサイトにアクセスしますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Process.Start("http://www.updates.example/")
                End If
            End If
        Catch ex As System.Net.WebException
            MsgBox("最新バージョンをチェック中にエラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        wc.Dispose()
    End Sub

    ''' <summary>
    ''' Affinity is captured before startuploading may change it, the shell object exists before any
    ''' action can run, the custom-button slots and PushedCusBT are ready before settings are used,
    ''' and the timers start only after settings are loaded.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefaultAffinity = Process.GetCurrentProcess.ProcessorAffinity
        scrh = Screen.PrimaryScreen.Bounds.Height
        scrw = Screen.PrimaryScreen.Bounds.Width
        ' Late-bound COM object; its methods are reached through typeShell.InvokeMember.
        objShell = CreateObject("Shell.Application")
        typeShell = objShell.GetType
        ' These system-event handlers are attached once, here, and call back into this form.
        AddHandler SystemEvents.SessionSwitch, AddressOf changesession
        AddHandler SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding
        AddHandler SystemEvents.DisplaySettingsChanged, AddressOf DisplaySettingsChanged
        ' Every slot gets an object, so the first settings.xml has no empty custom buttons.
        For i As Int32 = 0 To setting.JoyStickSettings.CustomButtons.Length - 1
            setting.JoyStickSettings.CustomButtons(i) = New CustomButton
        Next
        ' Sized to the number of custom-button slots so each slot has its own press flag.
        ReDim PushedCusBT(setting.JoyStickSettings.CustomButtons.Length - 1)
        ' Starts with no mouse button recorded.
        PushedButton = -2
        Call startuploading()
        ' Timer1 drives the corner checks and the joystick retry, Timer2 the exception-program
        ' scan.
        Timer1.Start()
        Timer2.Start()
    End Sub

    ''' <summary>
    ''' The program works through the tray icon and its menu only, so the form is hidden again as
    ''' soon as it is shown. The first show still raises Load.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        MyBase.SetVisibleCore(value)
        If value Then MyBase.SetVisibleCore(False)
    End Sub
End Class
