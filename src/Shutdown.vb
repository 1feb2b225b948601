Imports System.Runtime.InteropServices

''' <summary>
''' Windows の終了 (シャットダウン、再起動、ログオフ)
''' </summary>
''' <remarks></remarks>
Public Class Shutdown
    ''' <summary>
    ''' The ExitWindowsEx values EWX_LOGOFF, EWX_REBOOT and EWX_POWEROFF.
    ''' </summary>
    Public Enum ShutdownFlag
        LogOff = 0
        Reboot = 2
        PowerOff = 8
    End Enum

    ''' <summary>
    ''' OR'd together into the access mask for OpenProcessToken: 0x20 lets the token's privileges be
    ''' changed and 0x8 lets it be queried.
    ''' </summary>
    Private Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20
    Private Const TOKEN_QUERY As Integer = &H8
    Private Const SE_PRIVILEGE_ENABLED As Integer = &H2
    Private Const SE_SHUTDOWN_NAME As String = "SeShutdownPrivilege"

    ''' <summary>
    ''' TOKEN_PRIVILEGES with one LUID_AND_ATTRIBUTES entry.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=4)> _
    Private Structure TOKEN_PRIVILEGES
        Public PrivilegeCount As Integer
        ''' <summary>
        ''' A Long covers the 64-bit LUID; with Pack 4 it follows the count at offset 4, as in the
        ''' native structure.
        ''' </summary>
        Public Luid As Long
        Public Attributes As Integer
    End Structure

    Private Declare Function OpenProcessToken Lib "advapi32.dll" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Boolean
    Private Declare Ansi Function LookupPrivilegeValue Lib "advapi32.dll" Alias "LookupPrivilegeValueA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpSystemName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpName As String, ByRef lpLuid As Long) As Boolean
    ''' <summary>
    ''' BufferLength is passed as 0 together with null pointers, so the previous privilege state is
    ''' not returned.
    ''' </summary>
    Private Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal TokenHandle As IntPtr, ByVal DisableAllPrivileges As Boolean, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByVal PreviousState As IntPtr, ByVal ReturnLength As IntPtr) As Boolean
    Private Declare Function ExitWindowsEx Lib "user32.dll" (ByVal uFlags As Integer, ByVal dwReason As Integer) As Boolean

    ''' <summary>
    ''' Power off and restart need the shutdown privilege, which is enabled in the process token
    ''' first; log off needs none.
    ''' </summary>
    Public Shared Sub ExitWindows(ByVal flag As ShutdownFlag)
        ' Log off skips the token work and goes straight to ExitWindowsEx.
        If flag = ShutdownFlag.PowerOff Or flag = ShutdownFlag.Reboot Then
            Dim token As IntPtr
            Dim tp As TOKEN_PRIVILEGES
            OpenProcessToken(Process.GetCurrentProcess.Handle, TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY, token)
            ' One entry, matching the single LUID and attributes pair that the structure holds.
            tp.PrivilegeCount = 1
            tp.Attributes = SE_PRIVILEGE_ENABLED
            LookupPrivilegeValue(Nothing, SE_SHUTDOWN_NAME, tp.Luid)
            ' False means only the privilege listed in tp is changed; other privileges in the
            ' token keep their state.
            AdjustTokenPrivileges(token, False, tp, 0, IntPtr.Zero, IntPtr.Zero)
        End If
        ' The enum value is passed as uFlags unchanged, so Reboot passes 2; the reason code is 0.
        ExitWindowsEx(flag, 0)
    End Sub
End Class
