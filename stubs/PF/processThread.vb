' Stand-in for the maker's progress-window library (namespaces WINCER_PF and PRISAREX_PF, one
' library under two names): processThread shows a small borderless "please wait" window with a
' message, without blocking the caller, and closes it again. Only Show(msg) and Close() are called.
Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms

Namespace WINCER_PF
    Public Class processThread
        Private Shared ReadOnly gate As New Object
        Private Shared waitForm As Form
        Private Shared waitLabel As Label
        Private Shared waitThread As Thread

        ''' <summary>Shows the wait window with msg (or changes its message when it is already shown).</summary>
        Public Shared Sub Show(ByVal msg As String)
            SyncLock gate
                If waitForm IsNot Nothing Then
                    Dim f As Form = waitForm
                    Try
                        f.BeginInvoke(New MethodInvoker(Sub() waitLabel.Text = msg))
                    Catch
                    End Try
                    Return
                End If
                Dim ready As New ManualResetEvent(False)
                Dim t As New Thread(Sub()
                                        Dim f As New Form With {
                                            .FormBorderStyle = FormBorderStyle.None,
                                            .StartPosition = FormStartPosition.CenterScreen,
                                            .ShowInTaskbar = False,
                                            .TopMost = True,
                                            .Size = New Size(360, 70),
                                            .BackColor = Color.White}
                                        Dim l As New Label With {
                                            .Dock = DockStyle.Fill,
                                            .TextAlign = ContentAlignment.MiddleCenter,
                                            .BorderStyle = BorderStyle.FixedSingle,
                                            .Text = msg}
                                        f.Controls.Add(l)
                                        waitLabel = l
                                        waitForm = f
                                        AddHandler f.Shown, Sub() ready.Set()
                                        Application.Run(f)
                                    End Sub)
                waitThread = t
                t.IsBackground = True
                t.SetApartmentState(ApartmentState.STA)
                t.Start()
                ready.WaitOne(5000)
            End SyncLock
        End Sub

        ''' <summary>Closes the wait window if it is shown.</summary>
        Public Shared Sub Close()
            SyncLock gate
                Dim f As Form = waitForm
                waitForm = Nothing
                waitLabel = Nothing
                If f Is Nothing Then Return
                ' Closed before the caller goes on: Mono's Windows Forms may not open the caller's next form while the
                ' window's thread is still closing it.
                Try
                    f.Invoke(New MethodInvoker(AddressOf f.Close))
                    waitThread.Join(5000)
                Catch
                End Try
            End SyncLock
        End Sub
    End Class
End Namespace

Namespace PRISAREX_PF
    ''' <summary>The same progress window under the library's other name.</summary>
    Public Class processThread
        Inherits WINCER_PF.processThread
    End Class
End Namespace
