' Defines plain settings holders that nest as GeneralSettings, then four corner PositionSetting
' objects plus one JoyStickSetting with CustomButton slots. It also declares the user32
' mouse_event and keybd_event functions with their flag constants for synthesizing input. The
' classes carry only public fields with defaults, and nothing here loads, saves or validates them.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

Imports Microsoft.DirectX.DirectInput


''' <summary>
''' 設定での1つの位置設定
''' </summary>
''' <remarks></remarks>
Public Class PositionSetting
    Public Checked As Boolean
    Public Setting As Integer
    Public ProgPath As String
    Public RunOption As Integer
    Public WorkingFolder As String
End Class

''' <summary>
''' カスタムボタンクラス
''' </summary>
''' <remarks></remarks>
Public Class CustomButton
    Public Button As Short = -1
    Public Flag As Integer = -1
    Public Data1 As String = ""
    Public Data2 As String = ""
    Public Data3 As String = ""
    Public Mode As Short = 0
End Class

Public Class JoyStickSetting
    Public Enabled As Boolean = False
    Public ExceptionPrograms As Boolean
    Public Device As Guid
    Public LeftButton As Short = 1
    Public RightButton As Short = 2
    Public CenterButton As Short = 0
    Public TurboFunc As Short = 3
    Public SlowFunc As Short = 4
    Public CenterFunc As Short = 5
    Public WheelToggle As Short = 6
    ''' <summary>
    ''' Bound 9 gives ten slots, indices 0 to 9, and each starts as Nothing, so a CustomButton must
    ''' be assigned before its fields are read.
    ''' </summary>
    Public CustomButtons(9) As CustomButton
    Public Collection As Short = 100
    Public Reverse As Boolean
    Public Margin As Integer = 3
End Class

''' <summary>
''' 全体的な設定情報を所持するクラス
''' </summary>
''' <remarks></remarks>
Public Class GeneralSettings
    Public FileVersion As String
    Public AutoCheckVersion As Boolean = True
    ''' <summary>
    ''' Each corner gets its own instance through New, so changing one corner never affects another.
    ''' </summary>
    Public UpRight As New PositionSetting()
    Public UpLeft As New PositionSetting()
    Public DownRight As New PositionSetting()
    Public DownLeft As New PositionSetting()
    Public EnableSoundEffect As Boolean = False
    Public SoundEffect As String
    Public X_Size As Integer
    Public Y_Size As Integer
    Public SyncValue As Boolean
    Public DelayTime As Single
    Public WindowProcessOnly As Boolean = False
    Public Disabled As Boolean = False
    Public EnableException As Boolean = False
    Public SelectedProfile As String
    Public ApplicationPriority As Integer = 2
    Public JSaMPriority As Integer = 3
    Public MouseActionPriority As Integer = 3
    Public SingleCoreMode As Boolean = False
    Public SelectedCore As Integer = 0
    ''' <summary>
    ''' Created eagerly like the corner settings, so a fresh GeneralSettings never holds a Nothing
    ''' joystick section.
    ''' </summary>
    Public JoyStickSettings As New JoyStickSetting()
    ''' <summary>
    ''' Bound 32 gives 33 entries, all Nothing until filled.
    ''' </summary>
    Public Exception(32) As String
End Class

Module Module1
    ''' <summary>
    ''' For a wheel event with MOUSE_WHEEL, dwData carries the wheel amount: one notch is 120,
    ''' positive forward and negative backward.
    ''' </summary>
    Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal dwData As Integer, ByVal dwExtraInfo As Integer)
    Public Declare Sub keybd_event Lib "user32.dll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)

    Public Const FILE_VERSION As String = "1.0.6"

    ''' <summary>
    ''' A full click needs two calls, the DOWN flag then the matching UP flag; sending only DOWN
    ''' leaves the button held.
    ''' </summary>
    Public Const MOUSE_LEFTDOWN As Integer = &H2
    Public Const MOUSE_LEFTUP As Integer = &H4
    Public Const MOUSE_MIDDLEDOWN As Integer = &H20
    Public Const MOUSE_MIDDLEUP As Integer = &H40
    Public Const MOUSE_RIGHTDOWN As Integer = &H8
    Public Const MOUSE_RIGHTUP As Integer = &H10
    Public Const MOUSE_WHEEL As Integer = &H800

    Public Const KEYEVENTF_EXTENDEDKEY As Integer = &H1
    ''' <summary>
    ''' Without this flag in dwFlags, keybd_event presses the key; with it, the key is released.
    ''' </summary>
    Public Const KEYEVENTF_KEYUP As Integer = &H2

End Module
