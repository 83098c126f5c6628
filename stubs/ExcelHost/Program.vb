' The host program that stands in for Excel running the SolroTix add-in: opens the workbooks named on the command
' line in the Excel stand-in (a new one if none), loads the add-in as Office does and shows its ribbon beside the
' active sheet. Usage: ExcelHost [--click ButtonName]... [book.xlsx]...   (--click presses that button once shown)
Imports System.IO
Imports Microsoft.Office.Tools.Excel

Module Program
    <STAThread>
    Sub Main(args As String())
        System.Windows.Forms.Application.EnableVisualStyles()
        Dim clicks As New List(Of String)
        Dim files As New List(Of String)
        For i = 0 To args.Length - 1
            If args(i) = "--click" AndAlso i + 1 < args.Length Then
                i += 1
                clicks.Add(args(i))
            Else
                files.Add(args(i))
            End If
        Next

        Dim excel As New Microsoft.Office.Interop.Excel.Application()
        For Each file In files
            excel.Workbooks.Open(Path.GetFullPath(file))
        Next
        If files.Count = 0 Then excel.Workbooks.Add()

        Dim addIn As New SolroTix.ThisAddIn(New ApplicationFactory(), New Host(excel))
        Dim ribbons = Host.LoadAddIn(addIn)
        Dim window As New HostWindow(excel, ribbons)
        AddHandler window.Shown,
            Sub()
                For Each name In clicks
                    If Not window.Press(name) Then Console.Error.WriteLine("No enabled button " & name)
                Next
            End Sub
        AddHandler window.FormClosed, Sub() Host.UnloadAddIn(addIn, ribbons)
        System.Windows.Forms.Application.Run(window)
    End Sub
End Module
