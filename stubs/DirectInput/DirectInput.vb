' Stand-in for Managed DirectX's Microsoft.DirectX.DirectInput assembly (Windows only), with just
' the members WindowSlider calls. It is a device stand-in: one virtual game controller whose state
' a person or a test writes into the text file named by the environment variable JOYSTICK_STATE,
' for example "120 -40 1 5": X axis, Y axis, then the 0-based numbers of the buttons held. The
' controller is attached while that file exists. Every call but the state reads (Poll,
' CurrentJoystickState) writes one line to the stand-ins' call log (StubLog).

Public Enum DeviceClass
    GameControl = 4
End Enum

Public Enum EnumDevicesFlags
    AttachedOnly = 1
End Enum

Public Enum DeviceDataFormat
    Joystick = 1
End Enum

''' <summary>
''' DIDFT_AXIS: an ObjectId carrying either of these bits is an axis.
''' </summary>
<Flags()> Public Enum DeviceObjectTypeFlags
    Axis = &H3
End Enum

<Flags()> Public Enum ObjectTypeFlags
    Axis = &H3
End Enum

Public Enum ParameterHow
    ById = 1
End Enum

Public Structure DeviceInstance
    Public InstanceGuid As Guid
    Public InstanceName As String
End Structure

Public Structure DeviceObjectInstance
    Public ObjectId As Integer
End Structure

Public Structure InputRange
    Public Min As Integer
    Public Max As Integer

    Public Sub New(ByVal min As Integer, ByVal max As Integer)
        Me.Min = min
        Me.Max = max
    End Sub
End Structure

Public Structure JoystickState
    Friend XValue As Integer
    Friend YValue As Integer
    Friend Buttons As Byte()

    Public ReadOnly Property X() As Integer
        Get
            Return XValue
        End Get
    End Property

    Public ReadOnly Property Y() As Integer
        Get
            Return YValue
        End Get
    End Property

    ''' <summary>
    ''' DirectInput's 128 button bytes, &amp;H80 for a held button.
    ''' </summary>
    Public Function GetButtons() As Byte()
        If Buttons Is Nothing Then Return New Byte(Device.ButtonCount - 1) {}
        Return DirectCast(Buttons.Clone(), Byte())
    End Function
End Structure

Public Class InputException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

Public Class NotAcquiredException
    Inherits InputException

    Public Sub New()
        MyBase.New("The device is not acquired.")
    End Sub
End Class

Public Class InputLostException
    Inherits InputException

    Public Sub New()
        MyBase.New("Access to the device has been lost.")
    End Sub
End Class

Public Class Manager
    Friend Shared ReadOnly ControllerGuid As New Guid("6f1d2b61-d5a0-11cf-bfc7-444553540000")
    Friend Const ControllerName As String = "Virtual Game Controller"

    ''' <summary>
    ''' Lists the virtual controller for game controls while its state file exists.
    ''' </summary>
    Public Shared Function GetDevices(ByVal deviceClass As DeviceClass, ByVal flags As EnumDevicesFlags) As List(Of DeviceInstance)
        Dim found As New List(Of DeviceInstance)
        If deviceClass = DeviceClass.GameControl AndAlso IsAttached() Then
            found.Add(New DeviceInstance With {.InstanceGuid = ControllerGuid, .InstanceName = ControllerName})
        End If
        StubLog.Write("DirectInput.GetDevices " & deviceClass.ToString() & " " & flags.ToString() & " -> " & found.Count)
        Return found
    End Function

    Friend Shared Function IsAttached() As Boolean
        Dim path As String = Environment.GetEnvironmentVariable("JOYSTICK_STATE")
        Return Not String.IsNullOrEmpty(path) AndAlso IO.File.Exists(path)
    End Function
End Class

Public Class DeviceProperties
    Private ReadOnly Owner As Device

    Friend Sub New(ByVal owner As Device)
        Me.Owner = owner
    End Sub

    ''' <summary>
    ''' Sets the range that the axis with this ObjectId is reported in.
    ''' </summary>
    Public Sub SetRange(ByVal how As ParameterHow, ByVal objectId As Integer, ByVal range As InputRange)
        StubLog.Write("DirectInput.Device.SetRange " & how.ToString() & " " & objectId & " " & range.Min & " " & range.Max)
        Owner.Ranges(objectId) = range
    End Sub
End Class

Public Class Device
    Friend Const ButtonCount As Integer = 128
    ''' <summary>
    ''' ObjectIds as DirectInput makes them: the instance number from bit 8 up, the type in the
    ''' low byte (2 an absolute axis, 4 a push button).
    ''' </summary>
    Friend Const XAxisId As Integer = &H2
    Friend Const YAxisId As Integer = &H102
    Private Const ButtonType As Integer = &H4

    Friend ReadOnly Ranges As New Dictionary(Of Integer, InputRange)
    Private ReadOnly ObjectList As New List(Of DeviceObjectInstance)
    Private ReadOnly Information As DeviceInstance
    Private ReadOnly PropertySet As DeviceProperties
    Private Acquired As Boolean
    Private State As JoystickState

    Public Sub New(ByVal instanceGuid As Guid)
        StubLog.Write("DirectInput.Device.New " & instanceGuid.ToString())
        If instanceGuid <> Manager.ControllerGuid OrElse Not Manager.IsAttached() Then
            Throw New InputException("No device is attached with the GUID " & instanceGuid.ToString() & ".")
        End If
        Information = New DeviceInstance With {.InstanceGuid = instanceGuid, .InstanceName = Manager.ControllerName}
        PropertySet = New DeviceProperties(Me)
        ' DirectInput's default axis range.
        Ranges(XAxisId) = New InputRange(0, 65535)
        Ranges(YAxisId) = New InputRange(0, 65535)
        ObjectList.Add(New DeviceObjectInstance With {.ObjectId = XAxisId})
        ObjectList.Add(New DeviceObjectInstance With {.ObjectId = YAxisId})
        For i As Integer = 0 To ButtonCount - 1
            ObjectList.Add(New DeviceObjectInstance With {.ObjectId = (i << 8) Or ButtonType})
        Next
    End Sub

    Public ReadOnly Property DeviceInformation() As DeviceInstance
        Get
            Return Information
        End Get
    End Property

    Public ReadOnly Property Objects() As List(Of DeviceObjectInstance)
        Get
            Return ObjectList
        End Get
    End Property

    Public ReadOnly Property Properties() As DeviceProperties
        Get
            Return PropertySet
        End Get
    End Property

    Public Sub SetDataFormat(ByVal format As DeviceDataFormat)
        StubLog.Write("DirectInput.Device.SetDataFormat " & format.ToString())
    End Sub

    ''' <summary>
    ''' Fails while the controller is detached; otherwise reads its state.
    ''' </summary>
    Public Sub Acquire()
        StubLog.Write("DirectInput.Device.Acquire")
        If Not Manager.IsAttached() Then
            Throw New InputException("The device is not attached.")
        End If
        Acquired = True
        ReadState()
    End Sub

    Public Sub Poll()
        If Not Acquired Then Throw New NotAcquiredException()
        ReadState()
    End Sub

    Public ReadOnly Property CurrentJoystickState() As JoystickState
        Get
            If Not Acquired Then Throw New NotAcquiredException()
            Return State
        End Get
    End Property

    ''' <summary>
    ''' Reads the state file. A missing or unreadable file means the controller was unplugged,
    ''' and the device has to be acquired again.
    ''' </summary>
    Private Sub ReadState()
        Dim words() As String
        Try
            words = IO.File.ReadAllText(Environment.GetEnvironmentVariable("JOYSTICK_STATE")).Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        Catch ex As Exception
            Acquired = False
            Throw New InputLostException()
        End Try
        Dim read As New JoystickState
        read.Buttons = New Byte(ButtonCount - 1) {}
        For i As Integer = 0 To words.Length - 1
            Dim value As Integer = CInt(words(i))
            If i = 0 Then
                read.XValue = Clamp(value, Ranges(XAxisId))
            ElseIf i = 1 Then
                read.YValue = Clamp(value, Ranges(YAxisId))
            ElseIf value >= 0 AndAlso value < ButtonCount Then
                read.Buttons(value) = &H80
            End If
        Next
        State = read
    End Sub

    Private Shared Function Clamp(ByVal value As Integer, ByVal range As InputRange) As Integer
        Return Math.Max(range.Min, Math.Min(range.Max, value))
    End Function

    ''' <summary>
    ''' Releases the device; it has to be acquired again before its state can be read.
    ''' </summary>
    Public Sub Dispose()
        StubLog.Write("DirectInput.Device.Dispose")
        Acquired = False
    End Sub
End Class

' The force-feedback types that Form1.FillEffStruct builds.

Public Enum EffectType
    Condition = &H4
End Enum

<Flags()> Public Enum EffectFlags
    ObjectOffsets = &H2
    Cartesian = &H10
End Enum

Public Structure Condition
    Public Offset As Integer
End Structure

Public Structure EffectInformation
    Public Name As String
End Structure

Public Class EffectObject
End Class

Public Structure Effect
    Public EffectType As EffectType
    Public Flags As EffectFlags
    Public Duration As Integer
    Public Gain As Integer
    Public SamplePeriod As Integer
    Public TriggerButton As Integer
    Public TriggerRepeatInterval As Integer
    Public ConditionStruct As Condition()
    Private Axes As Integer()
    Private Direction As Integer()

    Public Sub SetAxes(ByVal axes As Integer())
        Me.Axes = axes
    End Sub

    Public Sub SetDirection(ByVal direction As Integer())
        Me.Direction = direction
    End Sub
End Structure
