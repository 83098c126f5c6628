Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32

' The program keeps its state in shared fields, the registry and one folder: tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own code on a UI thread of its own (under Xvfb). A timer on that thread
''' records every window the code opens, message boxes included, and closes it, so ShowDialog and
''' MessageBox.Show return: message boxes are answered with Reply (OK boxes with OK), forms are
''' first given to OnForm, which may use them (type, click), and closed if still open.
''' </summary>
Friend Class Session
    ''' <summary>What was shown, in order: "caption: text" of each message box, the type name of each form.</summary>
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>The program's forms that were shown (closed, not disposed: their controls can be read).</summary>
    Public ReadOnly Forms As New List(Of Form)
    Public Reply As Func(Of String, DialogResult) = Function(text) DialogResult.No
    Public OnForm As Action(Of Form)
    ''' <summary>Exceptions the program did not handle: out of what OnForm did (a click), or left to Windows Forms.</summary>
    Public ReadOnly Errors As New List(Of Exception)
    Private ReadOnly handled As New HashSet(Of Form)

    ''' <summary>
    ''' The program's folder (pfFolderPath) and machine registry are put under this test run's HOME,
    ''' its licence keys are removed and the server state is reset, as on a machine with no licence.
    ''' </summary>
    Public Sub New()
        Dim home As String = Environment.GetEnvironmentVariable("HOME")
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(home, ".mono", "machine-registry"))
        WinCAAT.pfFolderPath = Path.Combine(home, "ProgramData")
        If Directory.Exists(WinCAAT.pfFolderPath) Then Directory.Delete(WinCAAT.pfFolderPath, True)
        Directory.CreateDirectory(Folder)
        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", False)
        Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\WOW6432Node", False)
        WinCAAT.Blocked_from_server = False
        WinCAAT.CRM_Connection_String = Nothing
        WinCAAT.Identify_Loc_Current_User = Nothing
    End Sub

    ''' <summary>%ProgramData%\PRISAREX\eCAAT of the program.</summary>
    Public Shared ReadOnly Property Folder As String
        Get
            Return WinCAAT.pfFolderPath & "\PRISAREX\eCAAT"
        End Get
    End Property

    ''' <summary>Runs body on a fresh UI thread and waits for it (at most a minute); its exception is rethrown.</summary>
    Public Sub Run(body As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                ' Mono starts a timer only on a thread that has a message queue: DoEvents makes it.
                                Application.DoEvents()
                                AddHandler Application.ThreadException, AddressOf Unhandled
                                Dim timer As New System.Windows.Forms.Timer With {.Interval = 150}
                                AddHandler timer.Tick, AddressOf Tick
                                timer.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ex
                                End Try
                                timer.Stop()
                                timer.Dispose()
                                Tray()
                                CloseWaitWindow()
                                RemoveHandler Application.ThreadException, AddressOf Unhandled
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(60000) Then Throw New TimeoutException("still running; shown: " & String.Join(" | ", Shown))
        If err IsNot Nothing Then Throw New TargetInvocationException(err)
    End Sub

    ''' <summary>Runs the program's job dispatch with a job name, as main() does with the command-line arguments.</summary>
    Public Sub Dispatch(job As String, Optional arg2 As String = Nothing, Optional arg3 As String = Nothing)
        Run(Sub() Invoke(GetType(WinCAAT.Class_exe_Loading), Nothing, "Pass_Arguments_and_Decide_The_functions_to_Use", job, arg2, arg3))
    End Sub

    ''' <summary>Calls a method of the program that is not public (a handler, or the function behind a button).</summary>
    Public Shared Function Invoke(type As Type, target As Object, name As String, ParamArray args As Object()) As Object
        Dim m As MethodInfo = type.GetMethod(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Clicks a control of a form: raises its Click event (also when it sits on a tab page not shown).</summary>
    Public Shared Sub Click(form As Form, control As String)
        Try
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Field(form, control), {EventArgs.Empty})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>A field (or WithEvents control) of the program that is not public.</summary>
    Public Shared Function Field(target As Object, name As String) As Object
        Const all As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        Dim p As PropertyInfo = target.GetType().GetProperty(name, all)
        If p IsNot Nothing Then Return p.GetValue(target)
        Return target.GetType().GetField(name, all).GetValue(target)
    End Function

    ''' <summary>A text of the program's resources (My.Resources), e.g. a .bat script.</summary>
    Public Shared Function Resource(name As String) As String
        Dim t As Type = GetType(WinCAAT.Class_exe_Loading).Assembly.GetType("My.Resources.Resources")
        Return CStr(t.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing))
    End Function

    ''' <summary>Writes a value under HKCU\Software\WinCAAT\key encrypted as the program writes its licence values.</summary>
    Public Shared Sub Put(key As String, name As String, plain As String)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\WinCAAT\" & key)
            k.SetValue(name, WinCAAT.EncryptJustMeBoth_Global(WinCAAT.gWinPwd, plain))
        End Using
    End Sub

    ''' <summary>A value under HKCU\Software\WinCAAT\key decrypted; Nothing when the key or value is missing.</summary>
    Public Shared Function Read(key As String, name As String) As String
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & key)
            If k Is Nothing OrElse k.GetValue(name) Is Nothing Then Return Nothing
            Return WinCAAT.DecryprJustMeBoth_Global(WinCAAT.gWinPwd, CStr(k.GetValue(name)))
        End Using
    End Function

    ''' <summary>True when HKCU\Software\WinCAAT still holds the licence key.</summary>
    Public Shared ReadOnly Property LicenceKeyExists As Boolean
        Get
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java")
                Return k IsNot Nothing
            End Using
        End Get
    End Property

    ''' <summary>An exception the program left to Windows Forms (e.g. from a form's Load): recorded with the others.</summary>
    Private Sub Unhandled(sender As Object, e As ThreadExceptionEventArgs)
        Errors.Add(e.Exception)
    End Sub

    ''' <summary>
    ''' Balloons of a tray icon (the licence-expiry notice) are recorded as "Balloon: title: text", and
    ''' their icon removed on its own thread (the program leaves that to the end of its process).
    ''' </summary>
    Private Sub Tray()
        Const inst As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            Dim kind As Type = f.GetType()
            If kind.FullName <> "System.Windows.Forms.NotifyIcon+BalloonWindow" OrElse f.InvokeRequired Then Continue For
            Shown.Add("Balloon: " & CStr(kind.GetField("title", inst).GetValue(f)) & ": " & CStr(kind.GetField("text", inst).GetValue(f)))
            Dim window As Control = Control.FromHandle(CType(kind.GetField("owner", inst).GetValue(f), IntPtr))
            f.Close()
            If window IsNot Nothing Then CType(window.GetType().GetField("owner", inst).GetValue(window), NotifyIcon).Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Closes the program's wait window (its own EndPrb) if a job left it open, and waits until it is
    ''' gone: it paints on a thread of its own, which must not outlive the forms of this test.
    ''' </summary>
    Private Shared Sub CloseWaitWindow()
        WinCAAT.EndPrb()
        Dim until As Date = Date.Now.AddSeconds(3)
        While Date.Now < until AndAlso Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType() Is GetType(Form))
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
            ' Windows of other threads (the program's wait window) are left alone.
            If handled.Contains(f) OrElse f.IsDisposed OrElse f.InvokeRequired Then Continue For
            Dim kind As Type = f.GetType()
            If kind.FullName = "System.Windows.Forms.MessageBox+MessageBoxForm" Then
                handled.Add(f)
                Dim text As String = CStr(kind.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                Dim buttons = CType(kind.GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), MessageBoxButtons)
                Shown.Add(f.Text & ": " & text)
                f.DialogResult = If(buttons = MessageBoxButtons.OK, DialogResult.OK, Reply(text))
                Return
            ElseIf f.Visible AndAlso kind.Assembly Is GetType(WinCAAT.Class_exe_Loading).Assembly Then
                handled.Add(f)
                Shown.Add(kind.Name)
                Forms.Add(f)
                ' Posted, not called: the timer does not tick again until this handler returns, and
                ' what OnForm does may open further windows that the timer has to close.
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        OnForm?.Invoke(f)
                                                    Catch ex As Exception
                                                        Errors.Add(ex)
                                                    End Try
                                                    If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                End Sub))
                Return
            End If
        Next
    End Sub
End Class
