Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main form as My.Application does, and answers the dialogs it opens so
''' that no test waits for a person. The stand-ins log to a new STUB_LOG file for each test, and
''' the update site stand-in serves the folder "site" beside the tests on the http_proxy port.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Shared ReadOnly Folder As String = Application.StartupPath
    Public Shared ReadOnly Site As String = IO.Path.Combine(Folder, "site", "software")
    Private Shared UpdateSite As Process
    Protected Shared ReadOnly SiteLog As String = IO.Path.Combine(Folder, "site.log")
    Private Shared ReadOnly Answers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private Shared ReadOnly Handled As New HashSet(Of Form)
    Private Shared ReadOnly Scanner As New Threading.Timer(AddressOf Scan, Nothing, 50, 50)
    ''' <summary>
    ''' Texts of the message boxes shown during the test, in order.
    ''' </summary>
    Protected Shared ReadOnly Messages As New List(Of String)
    Private Shared ReadOnly Failures As New List(Of Exception)
    Protected ReadOnly LogFile As String = IO.Path.GetTempFileName()
    Protected ReadOnly StateFile As String = IO.Path.GetTempFileName()
    Protected Form As WindowSlider.Form1

    Protected Sub New()
        Environment.SetEnvironmentVariable("STUB_LOG", LogFile)
        IO.File.Delete(StateFile)
        Environment.SetEnvironmentVariable("JOYSTICK_STATE", StateFile)
        SyncLock Answers
            Answers.Clear()
            Messages.Clear()
        End SyncLock
        IO.File.Delete(IO.Path.Combine(Folder, "settings.xml"))
        If IO.Directory.Exists(IO.Path.Combine(Folder, "Profiles")) Then IO.Directory.Delete(IO.Path.Combine(Folder, "Profiles"), True)
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").DeleteValue("WindowHideman", False)
        IO.Directory.CreateDirectory(Site)
        IO.File.WriteAllText(IO.Path.Combine(Site, "wh_ver.dat"), Application.ProductVersion)
        If UpdateSite Is Nothing Then
            Dim info As New ProcessStartInfo("mono", """" & IO.Path.Combine(Folder, "UpdateSite.exe") & """ """ & IO.Path.Combine(Folder, "site") & """ " & New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port) With {.UseShellExecute = False}
            info.EnvironmentVariables("STUB_LOG") = SiteLog
            UpdateSite = Process.Start(info)
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If UpdateSite IsNot Nothing Then UpdateSite.Kill()
            Threading.Thread.Sleep(1000)
        End If
    End Sub

    ''' <summary>
    ''' Takes the update site down; the next test starts it again.
    ''' </summary>
    Protected Shared Sub StopUpdateSite()
        UpdateSite.Kill()
        UpdateSite.WaitForExit()
        UpdateSite = Nothing
    End Sub

    ''' <summary>
    ''' Starts the program's main form, its default instance, as My.Application shows it.
    ''' </summary>
    Protected Sub Start(Optional ByVal settings As WindowSlider.GeneralSettings = Nothing)
        If settings IsNot Nothing Then Save(settings)
        Close()
        WindowSlider.My.MyProject.Forms.Form1 = Nothing
        Form = WindowSlider.My.MyProject.Forms.Form1
        Form.Show()
    End Sub

    ''' <summary>
    ''' Default settings as the program writes them on its first start, with the version check
    ''' off and no sound, for the tests of other features.
    ''' </summary>
    Protected Shared Function Defaults() As WindowSlider.GeneralSettings
        Dim s As New WindowSlider.GeneralSettings With {.FileVersion = "1.0.6", .X_Size = 15, .Y_Size = 15, .AutoCheckVersion = False}
        s.UpLeft.Checked = True
        s.UpRight.Checked = True
        For i As Integer = 0 To s.JoyStickSettings.CustomButtons.Length - 1
            s.JoyStickSettings.CustomButtons(i) = New WindowSlider.CustomButton
        Next
        Return s
    End Function

    Protected Shared Sub Save(ByVal settings As WindowSlider.GeneralSettings)
        Using fs As New IO.FileStream(IO.Path.Combine(Folder, "settings.xml"), IO.FileMode.Create)
            Dim xs As New Xml.Serialization.XmlSerializer(GetType(WindowSlider.GeneralSettings))
            xs.Serialize(fs, settings)
        End Using
    End Sub

    Protected Shared Function Saved() As WindowSlider.GeneralSettings
        Using fs As New IO.FileStream(IO.Path.Combine(Folder, "settings.xml"), IO.FileMode.Open)
            Dim xs As New Xml.Serialization.XmlSerializer(GetType(WindowSlider.GeneralSettings))
            Return DirectCast(xs.Deserialize(fs), WindowSlider.GeneralSettings)
        End Using
    End Function

    ''' <summary>
    ''' The lines the stand-ins logged so far that start with prefix.
    ''' </summary>
    Protected Function Logged(ByVal prefix As String) As List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(LogFile)).FindAll(Function(l) l.StartsWith(prefix))
    End Function

    ''' <summary>
    ''' Holds the controller's axes and buttons, as a person would, through the state file.
    ''' </summary>
    Protected Sub Hold(ByVal x As Integer, ByVal y As Integer, ByVal ParamArray buttons() As Integer)
        Dim temp As String = StateFile & ".new"
        IO.File.WriteAllText(temp, x & " " & y & " " & String.Join(" ", buttons))
        If IO.File.Exists(StateFile) Then IO.File.Delete(StateFile)
        IO.File.Move(temp, StateFile)
    End Sub

    ''' <summary>
    ''' The next message box is answered with result.
    ''' </summary>
    Protected Shared Sub Answer(ByVal result As DialogResult)
        Expect(Of Form)(Function(f) f.GetType().Name = "MessageBoxForm", Sub(f) Click(f, result))
    End Sub

    ''' <summary>
    ''' The next form of type T that shows is handed to act on its own thread.
    ''' </summary>
    Protected Shared Sub Expect(Of T As Form)(ByVal act As Action(Of T))
        Expect(Of T)(Function(f) TypeOf f Is T, act)
    End Sub

    Private Shared Sub Expect(Of T As Form)(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of T))
        SyncLock Answers
            Answers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match,
                Sub(f)
                    ' A failure here would leave the dialog open; it is kept for the test and the dialog closed.
                    Try
                        act(DirectCast(f, T))
                    Catch ex As Exception
                        Failures.Add(ex)
                        f.Close()
                    End Try
                End Sub))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Pumps this thread's messages until done is true.
    ''' </summary>
    Protected Shared Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not done()
            Assert.True(DateTime.Now < until, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Pumps this thread's messages for a while, so that the program's timers run.
    ''' </summary>
    Protected Shared Sub Pump(ByVal milliseconds As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' A new folder holding program.sh, a program that writes the folder it runs in to program.out.
    ''' </summary>
    Protected Shared Function ProgramFolder() As String
        Dim created As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        IO.File.WriteAllText(IO.Path.Combine(created, "program.sh"), "#!/bin/sh" & vbLf & "pwd > program.out" & vbLf)
        Command("chmod +x " & IO.Path.Combine(created, "program.sh"))
        Return created
    End Function

    ''' <summary>
    ''' Waits until program.sh of the folder has run, and returns the folder it ran in.
    ''' </summary>
    Protected Shared Function RanIn(ByVal programFolder As String) As String
        WaitFor(Function() IO.File.Exists(IO.Path.Combine(programFolder, "program.out")))
        Return IO.File.ReadAllText(IO.Path.Combine(programFolder, "program.out")).Trim()
    End Function

    ''' <summary>
    ''' Runs a bash command line, as a person would type it, and returns what it printed.
    ''' </summary>
    Protected Shared Function Command(ByVal line As String) As String
        Dim info As New ProcessStartInfo("bash") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            p.StandardInput.Write(line)
            p.StandardInput.Close()
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>
    ''' Double-clicks the tray icon with the left button, which turns the program off or on.
    ''' </summary>
    Protected Sub DoubleClickIcon()
        Run(Form, "NotifyIcon1_MouseDoubleClick", Form.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' Calls a member of the program that its own events call, such as a timer's Tick handler.
    ''' </summary>
    Protected Shared Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    Protected Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    Private Shared Sub Click(ByVal box As Form, ByVal result As DialogResult)
        SyncLock Answers
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
        End SyncLock
        For Each b As Button In DirectCast(box.GetType().GetField("buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box), Button())
            If b IsNot Nothing AndAlso (b.Text = result.ToString() Or result = DialogResult.None) Then
                b.PerformClick()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands each shown form to the first answer that fits it; a message box that no answer fits
    ''' is noted and closed with its first button, so it never waits.
    ''' </summary>
    Private Shared Sub Scan(ByVal state As Object)
        Dim forms As New List(Of Form)
        Try
            For Each f As Form In Application.OpenForms
                forms.Add(f)
            Next
        Catch ex As InvalidOperationException
            Return
        End Try
        SyncLock Answers
            For Each f As Form In forms
                If Not f.Visible OrElse Not f.IsHandleCreated OrElse Handled.Contains(f) Then Continue For
                Dim act As Action(Of Form) = Nothing
                Dim i As Integer = Answers.FindIndex(Function(a) a.Key(f))
                If i >= 0 Then
                    act = Answers(i).Value
                    Answers.RemoveAt(i)
                ElseIf f.GetType().Name = "MessageBoxForm" Then
                    act = Sub(box) Click(box, DialogResult.None)
                End If
                If act IsNot Nothing Then
                    Handled.Add(f)
                    f.BeginInvoke(act, f)
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Ends the started form and its polling thread.
    ''' </summary>
    Private Sub Close()
        ' The program leaves some dialogs undisposed; Mono would finalize them after the X server
        ' is gone.
        SyncLock Answers
            For Each f As Form In Handled
                If Not f.IsDisposed Then f.Dispose()
            Next
            Handled.Clear()
        End SyncLock
        If Form Is Nothing Then Return
        Dim getjoy As Threading.Thread = DirectCast(Field(Form, "getjoy"), Threading.Thread)
        If getjoy IsNot Nothing Then getjoy.Abort()
        ' Mono's NotifyIcon does not join the form's components, so it is disposed on its own.
        Form.NotifyIcon1.Dispose()
        Form.Dispose()
        Form = Nothing
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(StateFile)
        Close()
        If Failures.Count > 0 Then
            Dim failure As Exception = Failures(0)
            Failures.Clear()
            Throw New Exception("A dialog's answer failed", failure)
        End If
    End Sub
End Class
