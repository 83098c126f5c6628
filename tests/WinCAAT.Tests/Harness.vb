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
''' first given to OnForm, which may use them (click, type), and closed if still open.
''' </summary>
Friend Class Session
    ''' <summary>What was shown, in order: "caption: text" of each message box, the type name of each form.</summary>
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>The program's forms that were shown (closed, not disposed: their controls can be read).</summary>
    Public ReadOnly Forms As New List(Of Form)
    Public Reply As Func(Of String, DialogResult) = Function(text) DialogResult.No
    Public OnForm As Action(Of Form)
    Private ReadOnly handled As New HashSet(Of Form)

    ''' <summary>
    ''' The program's folder (pfFolderPath) and machine registry are put under this test run's HOME,
    ''' its licence keys are removed and the server state is reset, as on a machine with no licence.
    ''' </summary>
    Public Sub New()
        Dim home As String = Environment.GetEnvironmentVariable("HOME")
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(home, ".mono", "machine-registry"))
        WinCAAT.pfFolderPath = Path.Combine(home, "ProgramData")
        Directory.CreateDirectory(WinCAAT.pfFolderPath & "\PRISAREX\eCAAT")
        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft", False)
        WinCAAT.Blocked_from_server = False
        WinCAAT.CRM_Connection_String = Nothing
    End Sub

    Public ReadOnly Property Folder As String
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
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(60000) Then Throw New TimeoutException("still running; shown: " & String.Join(" | ", Shown))
        If err IsNot Nothing Then Throw New TargetInvocationException(err)
    End Sub

    ''' <summary>Runs the program's job dispatch (what main() does with the command-line arguments).</summary>
    Public Sub Dispatch(job As String, Optional arg2 As String = Nothing, Optional arg3 As String = Nothing)
        Run(Sub() Invoke(GetType(WinCAAT.Class_exe_Loading), Nothing, "Pass_Arguments_and_Decide_The_functions_to_Use", job, arg2, arg3))
    End Sub

XX that is not public (a handler or the function behind a button).</summary>
    Public Shared Function Invoke(type As Type, target As Object, name As String, ParamArray args As Object()) As Object
        Dim m As MethodInfo = type.GetMethod(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>A field of the program that is not public.</summary>
    Public Shared Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).GetValue(target)
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        Try
            Tick2()
        Catch ex As Exception
            IO.File.AppendAllText("/tmp/w17/tick.log", "OUTER " & ex.ToString() & vbLf)
        End Try
    End Sub
    Private Sub Tick2()
        Dim open As Form() = Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
        If Environment.GetEnvironmentVariable("TICKLOG") IsNot Nothing Then IO.File.AppendAllText("/tmp/w17/tick.log", String.Join(";", open.Select(Function(x) x.GetType().Name & "/" & x.Visible & "/" & x.IsDisposed)) & vbLf)
        For Each f As Form In open
            Try
                If handled.Contains(f) OrElse f.IsDisposed OrElse f.InvokeRequired Then Continue For
            Catch ex As Exception
                IO.File.AppendAllText("/tmp/w17/tick.log", ex.ToString() & vbLf)
                Continue For
            End Try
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
                OnForm?.Invoke(f)
                If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                Return
            End If
        Next
    End Sub
End Class
