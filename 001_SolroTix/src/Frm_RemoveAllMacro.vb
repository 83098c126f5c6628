' Strips VBA macros from Excel workbooks by saving them again in the .xlsx format through the
' add-in's Excel instance. The user picks either the active workbook or a folder whose .xlsm files
' fill a checked list. The user then chooses to write copies named <name>_WithoutMacro.xlsx to
' another folder, or to replace each .xlsm with a same-named .xlsx. The source handlers fill Cp
' and xDirect, which Btn_OK_Click reads later, so a source must be chosen before OK. Option
' Compare Text makes = and <> on strings ignore case, while String.Contains and Replace still
' match case.
Option Compare Text
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms.ListView

Public Class Frm_RemoveAllMacro

    ''' <summary>
    ''' Full path of the workbook that a save loop later reopens or, in replace mode, deletes; set
    ''' at the start of each OK run and, for folder sources in replace mode, again for each file.
    ''' </summary>
    Dim Org_ExcelFile As String = Nothing
    ''' <summary>
    ''' Name of the active workbook including its extension, taken at load and again when the
    ''' active-workbook source is chosen; the folder scan compares file names against it.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Folder chosen for the folder source, always stored with a trailing backslash so file names
    ''' can be appended directly, as in "C:\Data\" &amp; "Budget" &amp; ".xlsm".
    ''' </summary>
    Dim xDirect As Object
    ''' <summary>
    ''' Current result of the Dir enumeration: a file name, then that name without ".xlsm" once
    ''' listed, and an empty string when the folder is exhausted.
    ''' </summary>
    Dim xFname As Object

    ''' <summary>
    ''' Prepares the form and records the active workbook name; if gCFAllFields is empty the user is
    ''' told and the form is disposed before use. Any exception from these steps is swallowed, so
    ''' the form still opens.
    ''' </summary>
    Private Sub Frm_RemoveAllMacro_Load(sender As Object, e As EventArgs) Handles Me.Load

        If (eCAAT_TS_SelectState = True) Then

            QuickTip = "Remove All Macros"

        Else

            QuickTip = "Remove All Macros"

        End If
        Try
            Call Stylize(Me)

            ' Needs a workbook open in Excel; with none, ActiveWorkbook is Nothing, this line
            ' throws, and Cp stays Nothing.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            If (gCFAllFields.Count = 0) Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Makes the list hold only the active workbook, shown without extension, so "Budget.xlsm"
    ''' becomes "Budget"; the OK handler uses the entry as a name and takes paths from the workbook
    ''' itself.
    ''' </summary>
    Private Sub Rb_ActiveWB_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActiveWB.CheckedChanged
        If (Rb_ActiveWB.Checked = True) Then
            Chlb_SelectWB.Items.Clear()
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim Cp1 As String = Cp
            ' Replace matches case, so an extension written as ".XLSM" would stay in the listed
            ' name.
            Cp1 = Cp1.Replace(".xlsx", "")
            Cp1 = Cp1.Replace(".xlsm", "")
            Chlb_SelectWB.Items.Add(Cp1)
            ' The single entry is checked here too: Select All may already be ticked, and then
            ' setting it raises no CheckedChanged. OK sees one checked item.
            Chk_SelectAll.Checked = True
            GlobalVariable1.SelectAll(Chlb_SelectWB)
        End If
    End Sub
    ''' <summary>
    ''' Lists each .xlsm file of a chosen folder without its extension, leaving out a file named
    ''' like the active workbook. The folder is kept in xDirect, to which the OK handler appends
    ''' "&lt;name&gt;.xlsm" to open each file.
    ''' </summary>
    Private Sub Rb_MultipleWB_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleWB.CheckedChanged
        If (Rb_MultipleWB.Checked = True) Then
            Try
                Chlb_SelectWB.Items.Clear()
                Dim FolderDlg As New FolderBrowserDialog
                Dim ChkNewFolderButton As Boolean = Not FolderDlg.ShowNewFolderButton
                ' Cancelling the dialog leaves the list empty, so OK refuses to run until a source
                ' is chosen again.
                If (FolderDlg.ShowDialog = DialogResult.OK) Then
                    If (FolderDlg.SelectedPath.Count <> 0) Then
                        xDirect = FolderDlg.SelectedPath & "\"
                        ' Dir with a folder path ending in a backslash returns the first normal
                        ' file in it; later calls to Dir() with no argument return the next file,
                        ' and an empty string when none remain.
                        xFname = Dir(CStr(xDirect), vbNormal)
                        ' Contains matches case and finds ".xlsm" anywhere in the name;
                        ' "Budget.xlsm" is listed as "Budget" while "Budget.xlsx" is skipped.
                        If (CStr(xFname).Contains(".xlsm")) Then
                            ' This name test ignores case under Option Compare Text. Files are
                            ' compared by name only, so a file sharing the active workbook's name
                            ' is left out even when it is a different file; the Remove finds
                            ' nothing and only keeps it off the list.
                            If (Cp = xFname) Then
                                Chlb_SelectWB.Items.Remove(xFname)
                            Else
                                Try
                                    xFname = xFname.Replace(".xlsm", "")
                                Catch ex As Exception
                                End Try
                                Chlb_SelectWB.Items.Add(xFname)
                            End If
                        End If
                        ' The loop ends when Dir() returns the empty string, which fails the
                        ' ".xlsm" test so nothing is added for it; an empty folder makes the first
                        ' Dir return "" and the loop is skipped.
                        While xFname <> ""
                            xFname = Dir()
                            If (CStr(xFname).Contains(".xlsm")) Then
                                If (Cp = xFname) Then
                                    Chlb_SelectWB.Items.Remove(xFname)
                                Else
                                    xFname = xFname.Replace(".xlsm", "")
                                    Chlb_SelectWB.Items.Add(xFname)
                                End If
                            End If
                        End While
                    End If
                Else
                    EndProgressBar()

                    Exit Sub
                End If
            Catch EX As Exception
                ' A failure during the scan, such as an unreadable folder, is shown to the user,
                ' and the list keeps the names added before it.
                MessageBox.Show(EX.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Checks or unchecks every list entry through the shared helpers; the OK handler processes
    ''' only checked entries.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If (Chk_SelectAll.Checked = True) Then
            GlobalVariable1.SelectAll(Chlb_SelectWB)
        Else
            UnSelectAll(Chlb_SelectWB)
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged also fires on the button losing its check, so this handler and the next each
    ''' cover both directions: the save-location group is enabled only for new copies, and replace
    ''' mode clears the typed location.
    ''' </summary>
    Private Sub Rb_NewWB_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWB.CheckedChanged
        If (Rb_NewWB.Checked = True) Then
            Grp_SaveLocation.Enabled = True
        ElseIf (Rb_Replace.Checked = True) Then
            Txt_ExistingLocation.Text = ""
            Grp_SaveLocation.Enabled = False
        End If
    End Sub
    Private Sub Rb_Replace_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Replace.CheckedChanged
        If (Rb_Replace.Checked = True) Then
            Txt_ExistingLocation.Text = ""
            Grp_SaveLocation.Enabled = False
        ElseIf (Rb_NewWB.Checked = True) Then
            Grp_SaveLocation.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Fills the save location used only in new-copy mode; the OK handler trims it and joins it to
    ''' the copy name with "\".
    ''' </summary>
    Private Sub Btn_SelectPath_Click(sender As Object, e As EventArgs) Handles Btn_SelectPath.Click
        Try
            If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Removes macros by calling SaveAs with the xlOpenXMLWorkbook (.xlsx) format, which cannot
    ''' hold VBA. Alerts are switched off first so Excel does not stop to ask about losing the VB
    ''' project or overwriting a file; each early return below switches them back on.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        If (Chlb_SelectWB.CheckedItems.Count = 0) Then
            MessageBox.Show("Please select atleast one to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        Else

            If (Rb_NewWB.Checked = True) Then
                If (Txt_ExistingLocation.Text = "") Then
                    MessageBox.Show("Please select/enter save location", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If

            ' The progress bar starts only after both checks pass. EndProgressBar runs when the
            ' whole loop completes or a rename fails.
            Call STartProgressBar()

            If (Rb_NewWB.Checked = True) Then
                ' New copy of the active workbook: with C:\Data\Budget.xlsm and location D:\Out,
                ' SaveAs writes D:\Out\Budget_WithoutMacro.xlsx. SaveAs makes the copy the active
                ' workbook, so it is closed and the .xlsm is reopened from Org_ExcelFile.
                If (Rb_ActiveWB.Checked = True) Then
                    Dim CopyFileName As String = Nothing
                    Org_ExcelFile = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    For i As Integer = 0 To Chlb_SelectWB.CheckedItems.Count - 1
                        CopyFileName = Chlb_SelectWB.CheckedItems(i).ToString()
                        ' The cast to _Workbook picks the interop methods, since the Workbook type
                        ' also has a Close event of the same name; the positional arguments give
                        ' False for CreateBackup and xlNoChange for AccessMode.
                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(Trim(Txt_ExistingLocation.Text) + "\" & CopyFileName & "_WithoutMacro" & ".xlsx", Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, _
                                                  System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                  False, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, _
                                                System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                System.Reflection.Missing.Value)

                        ' Closing right after SaveAs leaves no unsaved changes, so no SaveChanges
                        ' value is passed.
                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).Close(System.Reflection.Missing.Value, _
                                                 System.Reflection.Missing.Value, System.Reflection.Missing.Value)

                        ''OPENING ORIGINAL file
                        Globals.ThisAddIn.Application.Workbooks.Open(Org_ExcelFile, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                         System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                    Next

                ElseIf (Rb_MultipleWB.Checked = True) Then
                    ' New copies from a folder: each checked name is opened from xDirect as
                    ' <name>.xlsm, saved as <name>_WithoutMacro.xlsx in the chosen location and
                    ' closed. The workbook active at the start is then opened again.
                    Dim CopyFileName As String = Nothing
                    Org_ExcelFile = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    For i As Integer = 0 To Chlb_SelectWB.CheckedItems.Count - 1
                        CopyFileName = Chlb_SelectWB.CheckedItems(i).ToString()
                        ' Workbooks.Open makes the opened file the active workbook, which is why
                        ' the following SaveAs and Close work through ActiveWorkbook.
                        Globals.ThisAddIn.Application.Workbooks.Open(xDirect & CopyFileName & ".xlsm", System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                          System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                          System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                          System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(Trim(Txt_ExistingLocation.Text) + "\" & CopyFileName & "_WithoutMacro" & ".xlsx", Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, _
                                               System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                               False, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, _
                                             System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                             System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                             System.Reflection.Missing.Value)

                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).Close(System.Reflection.Missing.Value, _
                                                System.Reflection.Missing.Value, System.Reflection.Missing.Value)

                        ''OPENING ORIGINAL file
                        Globals.ThisAddIn.Application.Workbooks.Open(Org_ExcelFile, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                         System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                    Next
                End If
            ElseIf (Rb_Replace.Checked = True) Then
                ' Replace for the active workbook stays in its own folder: C:\Data\Budget.xlsm is
                ' saved as C:\Data\Budget_WithoutMacro.xlsx. The .xlsm is then deleted, the copy
                ' renamed to Budget.xlsx and that file opened.
                If (Rb_ActiveWB.Checked = True) Then
                    Dim CopyFileName As String = Nothing
                    Org_ExcelFile = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    ' Folder of the active workbook without a trailing backslash, so the paths
                    ' below add one.
                    Dim GetPath = Globals.ThisAddIn.Application.Workbooks(Globals.ThisAddIn.Application.ActiveWorkbook.Name).Path

                    For i As Integer = 0 To Chlb_SelectWB.CheckedItems.Count - 1
                        CopyFileName = Chlb_SelectWB.CheckedItems(i).ToString()
                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(GetPath & "\" & CopyFileName & "_WithoutMacro" & ".xlsx", Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, _
                                                  System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                  False, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, _
                                                System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                System.Reflection.Missing.Value)

                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).Close(System.Reflection.Missing.Value, _
                                                 System.Reflection.Missing.Value, System.Reflection.Missing.Value)

                        ' After SaveAs the workbook points at the copy and Excel no longer holds
                        ' the original .xlsm, so it can be deleted here.
                        If (System.IO.File.Exists(Org_ExcelFile)) Then
                            System.IO.File.Delete(Org_ExcelFile)
                        End If

                        Try
                            ' RenameFile takes a full source path and a bare new name, keeping the
                            ' file in its folder. If it throws, for example because Budget.xlsx
                            ' already exists, the .xlsm is already deleted and the copy keeps its
                            ' _WithoutMacro name.
                            My.Computer.FileSystem.RenameFile(GetPath & "\" & CopyFileName & "_WithoutMacro" & ".xlsx" & "", CopyFileName & ".xlsx" & "")
                        Catch ex As Exception
                            ' This exit ends the progress bar and restores Excel settings itself,
                            ' leaves the form open and skips the remaining checked entries.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        ' The renamed .xlsx is opened so the user is left with the macro-free
                        ' workbook where the deleted one was.
                        Globals.ThisAddIn.Application.Workbooks.Open(GetPath & "\" & CopyFileName & ".xlsx", System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                         System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                    Next

                ElseIf (Rb_MultipleWB.Checked = True) Then
                    ' Replace for a folder source; GetPath is xDirect and already ends in a
                    ' backslash, so names are appended to it directly.
                    Dim CopyFileName As String = Nothing
                    Org_ExcelFile = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim GetPath As String = CStr(xDirect)
                    For i As Integer = 0 To Chlb_SelectWB.CheckedItems.Count - 1
                        CopyFileName = Chlb_SelectWB.CheckedItems(i).ToString()
                        Globals.ThisAddIn.Application.Workbooks.Open(GetPath & CopyFileName & ".xlsm", System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                          System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                          System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                          System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                        ' Read again after each Open so the delete below removes the .xlsm just
                        ' handled, such as C:\Data\Budget.xlsm, not the workbook active when OK
                        ' was pressed.
                        Org_ExcelFile = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(GetPath & CopyFileName & "_WithoutMacro" & ".xlsx", Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, _
                                                  System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                  False, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, _
                                                System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                                System.Reflection.Missing.Value)

                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).Close(System.Reflection.Missing.Value, _
                                                 System.Reflection.Missing.Value, System.Reflection.Missing.Value)

                        ' Deleted only after SaveAs has moved the workbook to the _WithoutMacro
                        ' copy and that copy is closed.
                        If (System.IO.File.Exists(Org_ExcelFile)) Then
                            System.IO.File.Delete(Org_ExcelFile)
                        End If

                        Try
                            ' Same rename and failure handling as the active-workbook branch: on
                            ' an exception the remaining entries are skipped and the copy keeps
                            ' its _WithoutMacro name.
                            My.Computer.FileSystem.RenameFile(GetPath & "\" & CopyFileName & "_WithoutMacro" & ".xlsx" & "", CopyFileName & ".xlsx" & "")
                        Catch ex As Exception
                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        ' Each renamed workbook is reopened and stays open; this branch does not
                        ' reopen the workbook that was active before the run.
                        Globals.ThisAddIn.Application.Workbooks.Open(GetPath & CopyFileName & ".xlsx", System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                         System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                    Next
                End If
            End If

            ' Reached once every checked entry has been processed without a rename failure.
            MessageBox.Show("All macros removed from selected workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            EndProgressBar()
        End If

        ' Code after Close still runs in this handler, so the Excel settings are restored after
        ' the form closes.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Restores the Excel alert and screen-update settings as the OK path does before closing.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Uses the TS help file with topic "RemoveAllMacro.html" when eCAAT_TS_SelectState is set, and
    ''' otherwise the standard help file with topic "RemoveAllMacros.html".
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If (eCAAT_TS_SelectState = True) Then
            Dim helpFile As String = gReHelpFile_TS

            System.Windows.Forms.Help.ShowHelp(Me,
                                      helpFile,
                                      HelpNavigator.Topic, "RemoveAllMacro.html")
        Else
            Dim helpFile As String = gReHelpFile

            System.Windows.Forms.Help.ShowHelp(Me,
                                      helpFile,
                                      HelpNavigator.Topic, "RemoveAllMacros.html")
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog is modal, so this form waits until the tip form is closed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim frm As Frm_TipOftheDay
        frm = New Frm_TipOftheDay
        frm.ShowDialog()
    End Sub
End Class
