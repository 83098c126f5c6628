' Lets the user choose, for every workbook in the folder AutoOpen_SelectedPath, which sheet
' auto-open should show, or keep the first sheet. Choosing the named-sheet option fills the
' workbook list from that folder. Picking a workbook opens it in Excel just long enough to copy
' its sheet names into the second list, and then closes it. Each Next click appends the chosen
' name to the shared Ary_AutoOpenSelectedSheet in click order. OK writes the chosen mode to
' AutoOpenWithSpecifiedSheet and closes the form, while Cancel closes it and leaves that value
' untouched.
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Windows.Forms
Public Class Frm_AutoOpen_SpecificSheet
    Dim SheetName As String = Nothing
    Dim xDirect As String = Nothing
    Dim ActiveSheetName As String = Nothing

    Private Sub Frm_AutoOpen_SpecificSheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing the list stops names left from an earlier use of the form from counting.
        ' Checking the first-sheet option then raises its CheckedChanged handler, which hides the
        ' named-sheet controls.
        Ary_AutoOpenSelectedSheet.Clear()
        Rb_FirstSheetAsDefault.Checked = True
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' The shared list is matched to the workbooks only by count, so with the named-sheet option OK
        ' stays blocked until the number of added sheets equals the number of listed workbooks.
        If Rb_FirstSheetAsDefault.Checked = True OrElse Ary_AutoOpenSelectedSheet.Count = Cbo_SelectWorkbook.Items.Count Then
        Else
            ' For example, 5 listed workbooks with 3 added sheets gives "Still 2".
            Dim aa As Integer = Cbo_SelectWorkbook.Items.Count - Ary_AutoOpenSelectedSheet.Count
            MessageBox.Show("Still " & aa & " workbook sheets are not specified", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' If neither option is checked, the value stays empty.
        AutoOpenWithSpecifiedSheet = ""
        If Rb_FirstSheetAsDefault.Checked = True Then
            AutoOpenWithSpecifiedSheet = "DefaultAsFirst"
            ' Any names already added are dropped, so the default mode reaches the caller with an
            ' empty list.
            Ary_AutoOpenSelectedSheet.Clear()
        ElseIf Rb_SpecifiedSheet.Checked = True Then
            AutoOpenWithSpecifiedSheet = "SpecificSheet"
        End If

        Me.Close()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_NextWB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NextWB.Click
        ' Index 0 is the placeholder text and -1 means nothing is selected, so both are rejected.
        If Cbo_SelectedSheet.SelectedIndex <= 0 Then
            MessageBox.Show("Please select worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Nothing records which workbook this name belongs to, so only the order of clicks links
        ' names to workbooks.
        Ary_AutoOpenSelectedSheet.Add(Cbo_SelectedSheet.SelectedItem.ToString)
        Dim zCount As Integer = Cbo_SelectWorkbook.Items.Count - Ary_AutoOpenSelectedSheet.Count
        If zCount = 0 Then
            MessageBox.Show("Specified sheet added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Specified sheet added successfully. Still " & zCount & " more sheets you need to specify", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Rb_FirstSheetAsDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_FirstSheetAsDefault.CheckedChanged
        If Rb_FirstSheetAsDefault.Checked = True Then
            Label11.Visible = False
            Label1.Visible = False
            Cbo_SelectWorkbook.Visible = False
            Label10.Visible = False
            Label2.Visible = False
            Cbo_SelectedSheet.Visible = False
            Label4.Visible = False
            Btn_NextWB.Visible = False
        End If
    End Sub

    Private Sub Rb_SpecifiedSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SpecifiedSheet.CheckedChanged
        If Rb_SpecifiedSheet.Checked = True Then
            ' Runs on every switch to this option, and the Contains check in Load_WorkBook keeps
            ' names from being listed twice.
            Load_WorkBook()
            Label11.Visible = True
            Label1.Visible = True
            Cbo_SelectWorkbook.Visible = True
            Label10.Visible = True
            Label2.Visible = True
            Cbo_SelectedSheet.Visible = True
            Label4.Visible = True
            Btn_NextWB.Visible = True
        End If
    End Sub
    Private Sub Load_WorkBook()
        Try
            ' Only file names are kept, and the folder path is joined back on when a workbook is
            ' opened. On Windows, a three-letter extension pattern also matches longer extensions
            ' such as .xlsx. A missing folder is swallowed by the outer Catch and leaves the list
            ' empty.
            Dim dbs As IEnumerable(Of String) = System.IO.Directory.GetFiles(AutoOpen_SelectedPath, "*.xls", SearchOption.TopDirectoryOnly).Select(Function(nm) Path.GetFileName(nm))
            For Each s As String In dbs
                ' Names starting with "~$" are Office owner/lock files, not workbooks.
                If s.StartsWith("~$") OrElse Cbo_SelectWorkbook.Items.Contains(s) Then
                Else
                    Try
                        Cbo_SelectWorkbook.Items.Add(s)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cbo_SelectWorkbook_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SelectWorkbook.SelectedIndexChanged
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try

            Cbo_SelectedSheet.Items.Clear()
            Cbo_SelectedSheet.Items.Add("--Please select worksheet--")

            xDirect = AutoOpen_SelectedPath & "\"

            ActiveSheetName = Cbo_SelectWorkbook.SelectedItem.ToString
            ' Opening the workbook makes it the ActiveWorkbook, which the sheet loop below reads
            ' from.
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim zCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            ' The Excel Sheets collection is 1-based, so the loop runs from 1 to Count inclusive.
            For s As Integer = 1 To zCount
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(s).Name
                Cbo_SelectedSheet.Items.Add(SheetName)
            Next
            ' Resetting to the placeholder makes the user pick a sheet before Next will accept it.
            Cbo_SelectedSheet.SelectedIndex = 0
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The workbook is found again by its file name, and DisplayAlerts stays off so that
            ' closing raises no save prompt.
            CType(Globals.ThisAddIn.Application.Workbooks.Item(ActiveSheetName), _Workbook).Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        EndProgressBar()
    End Sub
End Class
