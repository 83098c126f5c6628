Imports System.IO
Imports System.Windows.Forms
Imports RibbonButton = Microsoft.Office.Tools.Ribbon.RibbonButton

''' <summary>
''' The add-in as the host program starts it: a workbook in the Excel stand-in, the add-in loaded, its ribbon's
''' Load raised. Buttons are pressed behind the licence check (which leaves them disabled on a machine with no
''' licence); the dialogs and messages a job shows are answered by the test, in order.
''' </summary>
Public Class AddIn
    Public ReadOnly Excel As New Microsoft.Office.Interop.Excel.Application()
    Public ReadOnly Ribbon As SolroTix.Ribbon1
    ''' <summary>The text of each message box the job showed, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>How many Yes/No message boxes are still to be answered Yes (the others are closed: No).</summary>
    Public YesAnswers As Integer

    ''' <summary>Saves the rows (first row the header) as Sheet1 of a new workbook, opens it and loads the add-in.</summary>
    Public Sub New(ParamArray rows As Object()())
        Dim book = Path.Combine(Path.GetTempPath(), "job_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim wb = Excel.Workbooks.Add()
        For r = 0 To rows.Length - 1
            For c = 0 To rows(r).Length - 1
                wb.ActiveSheet.Cells(r + 1, c + 1).Value = rows(r)(c)
            Next
        Next
        wb.SaveAs(book)
        ' The folder the add-in's setup installs into (%ProgramData%\PRISAREX\eCAAT): its start writes the function list there.
        Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "PRISAREX", "eCAAT"))
        Dim addIn As New SolroTix.ThisAddIn(New Microsoft.Office.Tools.Excel.ApplicationFactory(), New ExcelHost.Host(Excel))
        Ribbon = ExcelHost.Host.LoadAddIn(addIn).OfType(Of SolroTix.Ribbon1)().Single()
    End Sub

    Public ReadOnly Property Sheet As Object
        Get
            Return Excel.ActiveSheet
        End Get
    End Property

    ''' <summary>Raises the button's Click and answers each form the job opens with the next answer; message boxes are
    ''' read into Messages and closed with their default button.</summary>
    Public Sub Press(button As String, ParamArray answers As Action(Of Form)())
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim seen As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not f.Visible OrElse seen.Contains(f) Then Continue For
                    If Answering IsNot Nothing AndAlso f.GetType().Name = "MessageBoxForm" AndAlso f.Controls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = Answering) Then Continue For
                    seen.Add(f)
                    If f.GetType().Name = "MessageBoxForm" Then
                        Messages.Add(MessageText(f))
                        Dim yes = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                        If yes IsNot Nothing AndAlso YesAnswers > 0 Then
                            YesAnswers -= 1
                            f.BeginInvoke(New MethodInvoker(AddressOf yes.PerformClick))
                        Else
                            f.Close()
                        End If
                    ElseIf pending.Count > 0 Then
                        ' Answered once this tick is over, so that the forms and messages the answer opens are answered too.
                        Dim answer = pending.Dequeue()
                        f.BeginInvoke(New MethodInvoker(Sub() answer(f)))
                    Else
                        f.Close()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            Dim control = CType(Ribbon.GetType().GetProperty(button, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(Ribbon), RibbonButton)
            control.PerformClick()
        Finally
            timer.Stop()
        End Try
    End Sub

    ''' <summary>Runs the function of that name (in that menu, when one is given) from Search and Run (once the add-in's start-up work has rebuilt the
    ''' function list): each form the job opens (not the wait window) is given to the answer once, on its own turn, so
    ''' that the forms its clicks open are answered too; message boxes are read into the list and closed. A selection given is
    ''' made once the window is open.</summary>
    Public Function RunFromSearch(name As String, answer As Action(Of Form), Optional menu As String = Nothing, Optional selection As String = Nothing) As List(Of String)
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < 8000
            Application.DoEvents() : Threading.Thread.Sleep(50)
        End While
        Press("Mnu_SearchAndRun")
        Dim s = Application.OpenForms.OfType(Of SolroTix.Frm_Search_and_Run_eCAAT_BI_TS)().Single()
        If selection IsNot Nothing Then Sheet.Range(selection).Select()
        Dim g = Ctl(Of DataGridView)(s, "DGVResults1")
        g.ClearSelection()
        g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Function").Value) = name AndAlso (menu Is Nothing OrElse CStr(r.Cells("Menu").Value) = menu)).Selected = True
        Dim found As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x IsNot s).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        found.Add(MessageText(f))
                        f.Close()
                    ElseIf f.Name <> "" AndAlso answered.Add(f) Then
                        f.BeginInvoke(New Action(Sub() answer(f)))
                    End If
                Next
            End Sub
        timer.Start()
        Try
            Ctl(Of Button)(s, "Btn_Run").PerformClick()
        Finally
            timer.Stop()
            s.Close()
        End Try
        Return found
    End Function

    Private Shared Function MessageText(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text)
    End Function

    ''' <summary>The control of that name on the form (at any depth).</summary>
    Public Shared Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Ticks the items with these texts in a checked list.</summary>
    Public Shared Sub Tick(list As CheckedListBox, ParamArray items As String())
        For i = 0 To list.Items.Count - 1
            If items.Contains(list.Items(i).ToString()) Then list.SetItemChecked(i, True)
        Next
    End Sub

    ''' <summary>The button text WithMessageAnswer presses while it runs; Press leaves such boxes to it.</summary>
    Private Shared Answering As String

    ''' <summary>Runs the job while a faster timer answers its message boxes with the button of that text.</summary>
    Public Shared Sub WithMessageAnswer(answer As String, job As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then
                        For Each b In f.Controls.OfType(Of Button)()
                            If b.Text.Replace("&", "") = answer Then b.PerformClick() : Exit For
                        Next
                    End If
                Next
            End Sub
        timer.Start()
        Answering = answer
        Try
            job()
        Finally
            Answering = Nothing
            timer.Stop()
        End Try
    End Sub
End Class
