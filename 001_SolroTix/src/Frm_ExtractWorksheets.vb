' Copies a chosen set of worksheets from the active workbook, or from a picked workbook file, into
' a new workbook and saves it as .xlsx. Load and the file dialog fill a checked list with sheet
' names, and a picked file is opened only long enough to read them. The OK handler checks the
' input, reopens that file if needed, copies the ticked sheets in one Sheets.Copy call, saves the
' copy and closes the source. The fields pathname and New_Wb_Name carry state between handlers. A
' separate path writes an ADO recordset to a new sheet and formats its columns from the source
' file's OLE DB schema.
Option Compare Text
Imports System
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Apart from the controls, the form's own state is the two string fields declared further down.
''' Every Excel call goes through Globals.ThisAddIn.Application. So each handler reads or changes
''' whichever workbook and sheet Excel treats as active at that moment, and the order of Open, Copy
''' and Close calls decides which workbook that is.
''' </summary>
Public Class Frm_ExtractWorksheets

    ''' <summary>
    ''' Runs once when the form loads. It sets the shared QuickTip text, then lists the active
    ''' workbook's worksheet names, so the dialog opens ready for the current-workbook option
    ''' without any browsing.
    ''' </summary>
    Private Sub Frm_ExtractWorksheets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' QuickTip gets the same text whichever state flag is set. The BI flag is tested before
        ' the TS flag, so if both are True only the first branch runs.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Extract Worksheets"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Extract Worksheets"
        Else
            QuickTip = "Extract Worksheets"
        End If
        ' With no workbook open, ActiveWorkbook is Nothing and the late-bound Worksheets call
        ' throws. The Catch drops the error, which leaves the list empty and Select All unticked.
        Try
            ' Only the Worksheets collection is walked, so chart sheets never appear in the list.
            ' Names are added in the workbook's tab order, and that order later becomes the order
            ' of the sheets in the copied workbook.
            For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                chkl_SelectWorksheets.Items.Add(sh.Name)
            Next
            ' Setting Checked to True raises CheckedChanged only when the box was unticked before.
            ' That handler is what ticks the items through SelectAll, so an already ticked box
            ' leaves the items as they are.
            chk_SelectAll.Checked = True
        Catch ex As Exception
            Exit Try
        End Try
    End Sub
    ''' <summary>
    ''' Shows the path box and browse button when this option becomes checked. It never hides them,
    ''' because hiding is done by the current-workbook handler when that option is checked.
    ''' </summary>
    Private Sub rb_SelectWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SelectWorkbook.CheckedChanged
        If rb_SelectWorkbook.Checked = True Then
            txt_WorkbookPath.Visible = True
            btn_BrowseWorkbook.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Source workbook path shared between handlers. It is set by rb_CurrentWorkbook and by FileOk,
    ''' then read as the OLE DB data source in GetNumberFormatofAllColumns and passed with a query
    ''' value to GetContentFromDB123Jet. It stays empty until one of those two setters runs.
    ''' </summary>
    Dim pathname As String = ""
    ''' <summary>
    ''' Name of the workbook btn_Ok opens for the select-workbook option. It is taken right after
    ''' the open, so the source can be closed by name at the end even though the new copy is the
    ''' active workbook by then.
    ''' </summary>
    Dim New_Wb_Name As String = ""
    ''' <summary>
    ''' Hides the browse controls and records the active workbook's full path in pathname as it is
    ''' at the moment the option is checked. A workbook activated later does not update the field.
    ''' </summary>
    Private Sub rb_CurrentWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_CurrentWorkbook.CheckedChanged
        If rb_CurrentWorkbook.Checked = True Then
            txt_WorkbookPath.Visible = False
            btn_BrowseWorkbook.Visible = False
            ' The sheet list is not refilled here. It keeps the names from whichever of Load or
            ' FileOk filled it last, and btn_Ok looks those names up in the active workbook.
            Me.pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        End If
    End Sub

    ''' <summary>
    ''' Nothing is checked after the dialog closes, because the real work happens in FileOk. The
    ''' dialog raises FileOk only when a file is accepted, so Cancel leaves the list, the path box
    ''' and pathname unchanged.
    ''' </summary>
    Private Sub btn_BrowseWorkbook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrowseWorkbook.Click
        ' The filter text has the form label|patterns. The semicolons let the one entry match all
        ' three Excel extensions.
        OpenFileDialog1.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm"
        OpenFileDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads the sheet names of the chosen file by opening it in Excel, listing its worksheets and
    ''' closing it again. Only the names stay in the form, so btn_Ok has to open the file a second
    ''' time when the copy is made.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' The list is cleared before the open. A failed open therefore leaves it empty, and a
        ' failure inside the loop leaves it partly filled.
        chkl_SelectWorksheets.Items.Clear()
        Dim strSelectedFile As String = Me.OpenFileDialog1.FileName
        txt_WorkbookPath.Text = strSelectedFile
        ' pathname now points at the chosen file. GetNumberFormatofAllColumns later reads this
        ' file from disk over OLE DB.
        pathname = strSelectedFile
        Try
            ' ScreenUpdating and DisplayAlerts are off while the picked workbook is read, and are
            ' turned back on before this handler ends, whether the open works or not.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Workbooks.Open makes the opened workbook the active one. That is why the loop and
            ' the Close below can reach it as ActiveWorkbook without keeping a reference.
            Globals.ThisAddIn.Application.Workbooks.Open(strSelectedFile)
            For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                chkl_SelectWorksheets.Items.Add(sh.Name)
            Next
            ' Nothing is written to the workbook between Open and Close; only its sheet names are
            ' read. The settings are restored after the Close, so the close itself runs with
            ' alerts still off.
            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' A failure in the open, the listing or the close lands here, and the exception is
            ' discarded. The user sees only an empty or shorter list, with no message.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Try
        End Try
        ' Runs after both the success and the failure path. As in Load, it ticks the new items
        ' only if Select All was unticked, because only a change raises CheckedChanged.
        chk_SelectAll.Checked = True
    End Sub

    ''' <summary>
    ''' Closes the form. Before that, it closes the active workbook only when that workbook's full
    ''' path equals the text in the path box, and it turns alerts and screen updating back on
    ''' whatever the other handlers left them at.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' OrElse stops at a blank path, so ActiveWorkbook is read only when a path is present.
        ' Option Compare Text makes both string comparisons case-insensitive, so Book.XLSX and
        ' book.xlsx count as the same path. A blank path or a mismatch takes the empty Then branch
        ' and closes nothing.
        If Trim(txt_WorkbookPath.Text) = "" OrElse Globals.ThisAddIn.Application.ActiveWorkbook.FullName <> txt_WorkbookPath.Text Then
        Else
            ' ShtName gets the workbook's Name, the file name without its folder. The Workbooks
            ' collection is indexed by that name.
            ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Workbooks(ShtName).Close()
        End If
        ' Turns alerts and screen updating back on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ticks or unticks every item by passing the list control to SelectAll or UnSelectAll. It runs
    ''' on each change of the box, including the changes Load and FileOk make in code.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked = True Then
            SelectAll(Me.chkl_SelectWorksheets)
        Else
            UnSelectAll(Me.chkl_SelectWorksheets)
        End If
    End Sub
    ''' <summary>
    ''' Checks the input in a fixed order: selection, folder, name, existing file, then source. It
    ''' copies the ticked sheets from the source into a new workbook with one Sheets.Copy call,
    ''' saves that workbook as .xlsx and closes the form. Each failed check returns before any Excel
    ''' setting is changed, so those paths have nothing to restore.
    ''' </summary>
    Private Sub btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok.Click
        ' CheckedItems.Count cannot be negative, so this is the empty-selection case. With nothing
        ' ticked, the handler only shows a message and keeps the form open.
        If chkl_SelectWorksheets.CheckedItems.Count <= 0 Then
            MessageBox.Show("Select worksheets to be extracted.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If txt_FolderPath.Text = "" Then
                ' SetError shows the message on the control's error icon and the handler returns.
                ' The folder is checked before the name, so a user who left out both sees only the
                ' folder error at first.
                ErrorProvider1.SetError(Me.txt_FolderPath, "Select the folder to save the workbook.")
                Exit Sub
            End If
            ' The name is typed without an extension, because ".xlsx" is added both in the
            ' existence check and in the save path.
            If txt_WorkbookName.Text = "" Then
                ErrorProvider1.SetError(Me.txt_WorkbookName, "Enter the workbook name.")
                Exit Sub
            End If
            If txt_WorkbookName.Text <> "" Then
                ' The target path is folder & "\" & name & ".xlsx", so folder D:\Out with name Q1
                ' is checked as D:\Out\Q1.xlsx. An existing file stops the handler with a message
                ' rather than going on to the save.
                If System.IO.File.Exists(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx") = True Then
                    MessageBox.Show("The workbook with the given name already exits.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Dim str_filename As String = ""
            ' For the current-workbook option the source is whatever workbook is active now. No
            ' workbook is opened here, and none is closed afterwards.
            If rb_CurrentWorkbook.Checked = True Then
                str_filename = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ElseIf rb_SelectWorkbook.Checked = True Then
                str_filename = txt_WorkbookPath.Text
                ' Trim makes a path of only spaces count as blank. That case is reported on the
                ' path box's error icon, and no open is attempted.
                If Trim(str_filename) = "" Then
                    ErrorProvider1.SetError(Me.txt_WorkbookPath, "Select the workbook.")
                    Exit Sub
                End If
                Try
                    ' If the open fails, the handler shows a message and returns with no other
                    ' change made. The progress bar has not started and both Excel settings are
                    ' still on at this point.
                    Globals.ThisAddIn.Application.Workbooks.Open(str_filename)
                Catch ex As Exception
                    MessageBox.Show("The selected workbook could not be opened.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                ' Open made this workbook active, so its Name is read now and kept in the field
                ' for the close at the end of the handler.
                New_Wb_Name = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            End If
            Try
                ' From here on every path ends in Me.Close. Only the normal path reaches EndPrb,
                ' which ends what STartProgressBar began.
                STartProgressBar()

                ' Both settings are turned off only after the source workbook is open. The open
                ' above therefore runs with Excel's usual screen updates and prompts.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                Dim my_FullPath As String = ""
                ' CheckedItems lists the ticked items in list order. So the names handed to Sheets
                ' keep the tab order the list had when it was filled.
                Dim my_sheetnames As New List(Of String)
                For i As Integer = 0 To chkl_SelectWorksheets.CheckedItems.Count - 1
                    ' ToString returns the displayed text, which is the sheet name exactly as it
                    ' was added from sh.Name.
                    my_sheetnames.Add(chkl_SelectWorksheets.CheckedItems(i).ToString)
                Next

                Try
                    ' Folder and file name are built the same way as in the existence check above,
                    ' so the file saved is the one that was checked.
                    Dim WorkBookPath As String = txt_FolderPath.Text & "\"
                    Dim WorkBookName As String = txt_WorkbookName.Text & ".xlsx"
                    Dim ArrayLengthValue As Integer = 0
                    ' The count is at least 1 here, because an empty selection returned at the
                    ' start of the handler.
                    ArrayLengthValue = my_sheetnames.Count
                    ' For each count from 1 to 50, the matching case writes out an array of
                    ' my_sheetnames(0) through my_sheetnames(n-1), the same array ToArray() gives
                    ' for that count. Counts above 50 go to Case Else, which passes ToArray()
                    ' directly. Every branch therefore runs the same three steps: select the
                    ' group, activate its first sheet, copy the group.
                    Select Case ArrayLengthValue

                        Case 1

                            ' Given an array of names, Sheets returns those sheets as one group. A
                            ' name missing from the active workbook makes the call throw, and the
                            ' Catch below shows that as the could-not-be-saved message.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0)}).Select()
                            ' Makes the first named sheet the active sheet inside the selected
                            ' group before the copy.
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            ' Copy with no Before or After argument puts the copies into a new
                            ' workbook, and Excel makes that workbook active. So ActiveWorkbook in
                            ' the SaveAs below is the new workbook, not the source. For example, a
                            ' single ticked sheet Data gives a new workbook that holds only a copy
                            ' of Data.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0)}).Copy()

                        Case 2

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            ' With two ticked sheets, such as Jan and Feb, both land together in
                            ' one new workbook in that order, not in one workbook per sheet.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1)}).Copy()

                        Case 3

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2)}).Copy()

                        Case 4

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3)}).Copy()

                        Case 5

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4)}).Copy()

                        Case 6

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5)}).Copy()

                        Case 7

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6)}).Copy()

                        Case 8

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7)}).Copy()

                        Case 9

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8)}).Copy()

                        Case 10

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9)}).Copy()

                        Case 11

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10)}).Copy()

                        Case 12

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11)}).Copy()

                        Case 13

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12)}).Copy()

                        Case 14

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13)}).Copy()

                        Case 15

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14)}).Copy()

                        Case 16

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15)}).Copy()

                        Case 17

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16)}).Copy()

                        Case 18

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17)}).Copy()

                        Case 19

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18)}).Copy()

                        Case 20

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19)}).Copy()

                        Case 21

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20)}).Copy()

                        Case 22

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21)}).Copy()

                        Case 23

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22)}).Copy()

                        Case 24

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23)}).Copy()

                        Case 25

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24)}).Copy()

                        Case 26

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25)}).Copy()

                        Case 27

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26)}).Copy()

                        Case 28

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27)}).Copy()

                        Case 29

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28)}).Copy()

                        Case 30

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29)}).Copy()

                        Case 31

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30)}).Copy()

                        Case 32

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31)}).Copy()

                        Case 33

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32)}).Copy()

                        Case 34

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33)}).Copy()

                        Case 35

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34)}).Copy()

                        Case 36

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35)}).Copy()
                        Case 37

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36)}).Copy()

                        Case 38

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37)}).Copy()

                        Case 39

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38)}).Copy()

                        Case 40

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39)}).Copy()

                        Case 41

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40)}).Copy()

                        Case 42

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41)}).Copy()

                        Case 43

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42)}).Copy()

                        Case 44

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43)}).Copy()

                        Case 45

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44)}).Copy()

                        Case 46

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45)}).Copy()

                        Case 47

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46)}).Copy()

                        Case 48

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46), my_sheetnames(47)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46), my_sheetnames(47)}).Copy()

                        Case 49

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46), my_sheetnames(47), my_sheetnames(48)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46), my_sheetnames(47), my_sheetnames(48)}).Copy()

                        ' 50 is the largest count with a case of its own. From 51 names upward,
                        ' Case Else handles the copy.
                        Case 50

                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46), my_sheetnames(47), my_sheetnames(48), my_sheetnames(49)}).Select()
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {my_sheetnames(0), my_sheetnames(1), my_sheetnames(2), my_sheetnames(3), my_sheetnames(4), my_sheetnames(5), my_sheetnames(6), my_sheetnames(7), my_sheetnames(8), my_sheetnames(9), my_sheetnames(10), my_sheetnames(11), my_sheetnames(12), my_sheetnames(13), my_sheetnames(14), my_sheetnames(15), my_sheetnames(16), my_sheetnames(17), my_sheetnames(18), my_sheetnames(19), my_sheetnames(20), my_sheetnames(21), my_sheetnames(22), my_sheetnames(23), my_sheetnames(24), my_sheetnames(25), my_sheetnames(26), my_sheetnames(27), my_sheetnames(28), my_sheetnames(29), my_sheetnames(30), my_sheetnames(31), my_sheetnames(32), my_sheetnames(33), my_sheetnames(34), my_sheetnames(35), my_sheetnames(36), my_sheetnames(37), my_sheetnames(38), my_sheetnames(39), my_sheetnames(40), my_sheetnames(41), my_sheetnames(42), my_sheetnames(43), my_sheetnames(44), my_sheetnames(45), my_sheetnames(46), my_sheetnames(47), my_sheetnames(48), my_sheetnames(49)}).Copy()

                        Case Else

                            ' ToArray() copies the list into a String array of the same length and
                            ' order, the same form the numbered cases write out.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(my_sheetnames.ToArray()).Select()
                            ' my_sheetnames(0) is the first ticked name in list order, just as in
                            ' every numbered case.
                            Globals.ThisAddIn.Application.Sheets(my_sheetnames(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(my_sheetnames.ToArray()).Copy()

                    End Select
                    ' ChDir changes the process's current directory to the target folder. SaveAs
                    ' below is given the full path, so the file's location comes from that path.
                    ChDir(WorkBookPath)
                    ' xlOpenXMLWorkbook is the .xlsx format, which matches the extension added to
                    ' the name. With DisplayAlerts off, Excel shows none of its confirmation
                    ' prompts during the save. The saved workbook is not closed here, so it stays
                    ' open and active after the form closes.
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WorkBookPath & WorkBookName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                Catch ex As Exception
                    ' Reached when the group lookup, the copy or the save fails. The message
                    ' includes Excel's own error text, and the handler then goes on to close the
                    ' source and the form.
                    MessageBox.Show("The workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                ' Only the select-workbook option opened a workbook in this handler, so only then
                ' is a source closed. With the current-workbook option the source stays open.
                If rb_SelectWorkbook.Checked = True Then
                    Try
                        ' The source is closed by the name saved after Open, because the new copy
                        ' is now the active workbook. A failed close is ignored, so the rest of
                        ' the cleanup still runs.
                        Globals.ThisAddIn.Application.Workbooks(New_Wb_Name).Close()
                    Catch ext As Exception
                    End Try
                End If
                EndPrb()
                ' Restores the settings turned off in this handler.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Me.Close()
            Catch ex As Exception
                ' Covers failures outside the inner Try, such as in STartProgressBar, in reading
                ' CheckedItems or in EndPrb. It restores both settings and closes the form without
                ' showing any message.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Me.Close()
                Exit Sub
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Writes the rows of an ADO recordset to a new sheet at the end of the active workbook, then
    ''' formats that sheet. The body is aligned top-left, row 1 is frozen, bold, centered and
    ''' filled, and columns are number-formatted from the source file's schema. res goes to
    ''' GetContentFromDB123Jet along with pathname and is returned unchanged. Errors are swallowed,
    ''' so the result does not tell whether a sheet was made.
    ''' </summary>
    Protected Function Extractworksheets(ByVal res As String, ByVal sheetName As String) As String
        Try
            Dim recsetWs As ADODB.Recordset
            recsetWs = GetContentFromDB123Jet(Me.pathname, res)
            ' A recordset at both BOF and EOF has no rows. In that case only a message is shown
            ' and no sheet is added.
            If recsetWs.BOF And recsetWs.EOF Then
                MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The new sheet is added after Sheets(Sheets.Count) and becomes the active
                ' sheet. Every later line in this function writes to ActiveSheet, so nothing may
                ' activate another sheet before the formatting is done.
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count))
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName
                Catch ex As Exception
                    ' Excel rejects a duplicate or invalid sheet name, so the fallback appends "_"
                    ' and the current second: Sales at second 7 becomes Sales_7. If that name
                    ' fails too, the error goes to the outer Catch and the new sheet keeps the
                    ' default name Excel gave it.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName & "_" & Now.Second
                End Try
                ' AddToNewWorkbook writes to ActiveSheet, which is the sheet added above. It puts
                ' the field names in row 1 and the data from row 2 down.
                AddToNewWorkbook(recsetWs)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' AutoFit has already sized the raw data. These lines set the whole used range to
                ' top-left and column A to left again, and the header row is changed to centered
                ' further down.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Passes the original sheetName, not a fallback name. The schema is read for that
                ' sheet in the file at pathname, and the resulting formats are matched by header
                ' text against the new active sheet.
                GetNumberFormatofAllColumns(sheetName)
                ' Selecting row 2 before setting FreezePanes to True freezes everything above row
                ' 2. The header row then stays in view while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                ' Selecting A1 afterwards moves the selection off row 2 without undoing the frozen
                ' pane.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' Row 1 holds the field names, so these three lines center and bold only the
                ' header row, overriding the top-left alignment set for the used range above.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' The fill is applied through Selection, so row 1 has to be the selection when the
                ' With block runs.
                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    .Color = 65535
                    ' TintAndShade and PatternTintAndShade of 0 leave the fill color and the
                    ' pattern color neither lightened nor darkened.
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                ' A second AutoFit measures the header row after it has been made bold and
                ' centered.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            End If
        Catch ex As Exception
            ' Any error stops the formatting at the step where it happened. The steps already done
            ' stay on the sheet, and no message is shown.
            Exit Try
        End Try
        ' res comes back exactly as it was passed in, on every path through the function.
        Return res
    End Function
    ''' <summary>
    ''' Reads the column types of sheet sname from the workbook file at pathname through the ACE OLE
    ''' DB provider and sorts the column names into four lists by type. It then walks the active
    ''' sheet's header row and sets a number format on each column whose header matches a listed
    ''' name. Since the file is read from disk, changes not yet saved in Excel are not seen.
    ''' </summary>
    Protected Sub GetNumberFormatofAllColumns(ByVal sname As String)
        Try
            ' myplist collects the numeric columns, myTMlist the text columns, mydalist the date
            ' columns and myCYlist the currency columns, each list holding column names.
            Dim myplist As New List(Of String)
            Dim mydalist As New List(Of String)
            Dim myTMlist As New List(Of String)
            Dim myCYlist As New List(Of String)
            Dim dt As New DataTable()
            Dim conn As New OleDb.OleDbConnection
            ' HDR=YES makes the provider treat the first row as column names, which is what lets
            ' the schema names be compared with header cells later. If pathname is still empty,
            ' Open throws and the Catch leaves every column unformatted.
            conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & pathname & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            conn.Open()
            ' The restriction array gives catalog, schema and table in that order. The provider
            ' exposes worksheets as tables whose names end in "$", so sheet Sales is requested as
            ' Sales$. A sheet the file does not contain gives an empty table, and no formats are
            ' set.
            dt = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, sname & "$"})
            For rcount = 0 To dt.Rows.Count - 1
                ' DATA_TYPE holds the column's OleDbType code. The ElseIf chain tests the groups
                ' in order, so a code named in two groups goes to the first group that names it,
                ' and each column lands in at most one list.
                Dim vartype = dt.Rows(rcount).Item("DATA_TYPE")
                If vartype = OleDb.OleDbType.Integer OrElse vartype = OleDb.OleDbType.Single OrElse vartype = OleDb.OleDbType.SmallInt OrElse vartype = OleDb.OleDbType.Decimal OrElse vartype = OleDb.OleDbType.Double OrElse vartype = OleDb.OleDbType.Numeric OrElse vartype = OleDb.OleDbType.TinyInt OrElse vartype = OleDb.OleDbType.UnsignedBigInt OrElse vartype = OleDb.OleDbType.UnsignedInt OrElse vartype = OleDb.OleDbType.UnsignedSmallInt OrElse vartype = OleDb.OleDbType.UnsignedTinyInt OrElse vartype = OleDb.OleDbType.BigInt Then
                    myplist.Add(dt.Rows(rcount).Item("COLUMN_NAME").ToString)
                ElseIf vartype = OleDb.OleDbType.WChar OrElse vartype = OleDb.OleDbType.LongVarChar OrElse vartype = OleDb.OleDbType.Char OrElse vartype = OleDb.OleDbType.VarWChar Then
                    myTMlist.Add(dt.Rows(rcount).Item("COLUMN_NAME").ToString)
                ElseIf vartype = OleDb.OleDbType.Date OrElse vartype = OleDb.OleDbType.DBDate OrElse vartype = OleDb.OleDbType.DBTimeStamp OrElse vartype = OleDb.OleDbType.Numeric Then
                    mydalist.Add(dt.Rows(rcount).Item("COLUMN_NAME").ToString)
                ElseIf vartype = OleDb.OleDbType.Currency Then
                    myCYlist.Add(dt.Rows(rcount).Item("COLUMN_NAME").ToString)
                End If
            Next
            ' The connection is closed before any cell is touched, because the four lists hold
            ' everything the loop below needs.
            conn.Close()
            Dim colNum As String = ""
            ' Walks columns 1 to the used range's column count and reads each row-1 cell as a
            ' header name. List.Contains uses ordinary case-sensitive string equality, which
            ' Option Compare Text does not change, so a header Amount does not match a schema name
            ' amount.
            For col = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                ' The cell value is turned into a String on assignment. An empty header cell gives
                ' Nothing, which matches none of the lists.
                colNum = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value
                If myplist.Contains(colNum) Then
                    ' Each match selects the column and sets NumberFormat through Selection, so
                    ' this method also changes the sheet's selection.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(col, col).Select()
                    ' The format "0" shows whole numbers with no decimals. A cell holding 12.6
                    ' displays 13 but keeps the value 12.6.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                End If
                If myTMlist.Contains(colNum) Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(col, col).Select()
                    ' "General" lets Excel display each value in its default way, with no fixed
                    ' number pattern.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                End If
                If mydalist.Contains(colNum) Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(col, col).Select()
                    ' "m/d/yyyy" shows month, day and a four-digit year, without leading zeros on
                    ' the month and the day.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                End If
                If myCYlist.Contains(colNum) Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(col, col).Select()
                    ' Accounting style with thousands separators and two decimals: 1234.5 shows as
                    ' 1,234.50, -3 as (3.00), and zero as a dash. The doubled quotes are VB
                    ' escapes for the quote marks around the dash.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "_(* #,##0.00_);_(* (#,##0.00);_(* ""-""??_);_(@_)"
                End If
            Next
        Catch ex As Exception
            ' Any failure in the connection, the schema read or the formatting leaves the
            ' remaining columns as they are, and no message is shown.
            Exit Try
        End Try
    End Sub
    ''' <summary>
    ''' Shared helper that writes an ADO recordset to the active sheet: field names across row 1,
    ''' then the rows from A2 by CopyFromRecordset. The parameter has no declared type, so every
    ''' call on it is late-bound. The function returns 0 whether or not the copy worked.
    ''' </summary>
    Public Shared Function AddToNewWorkbook(ByVal recordset)
        Try

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            ' Fields is zero-based and Cells is one-based, hence Fields(myColumnIndex - 1). With 3
            ' fields, A1, B1 and C1 get the names of Fields(0), Fields(1) and Fields(2).
            Dim columnCount As Integer = recordset.Fields.Count
            Dim myColumnIndex As Integer
            For myColumnIndex = 1 To columnCount
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, myColumnIndex).Value = recordset.Fields(myColumnIndex - 1).Name
            Next myColumnIndex
            ' Takes the text of Application.Version before its first dot and reads it with Val, so
            ' the data copy runs only when that leading number is above 8; the headers are written
            ' either way. With no dot in the text, InStr returns 0 and Mid gets a length of -1,
            ' which throws. The Catch then ends the method with only the headers written.
            If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8) Then
                ' CopyFromRecordset starts at A2, just below the header row, and pastes the
                ' recordset's rows from its current position onward.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(recordset)
            Else
            End If
            ' AutoFit runs once the headers and data are in place, so column widths fit both.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Catch ex As Exception
            Exit Try
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Shows the folder picker and copies SelectedPath into the folder box without checking the
    ''' dialog's result. On Cancel, SelectedPath is unchanged, so the box gets the folder picked
    ''' before, or an empty string before any pick, which btn_Ok then rejects.
    ''' </summary>
    Private Sub btn_BrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrowseFolder.Click
        FolderBrowserDialog1.ShowDialog()
        txt_FolderPath.Text = FolderBrowserDialog1.SelectedPath.ToString
    End Sub

    Private Sub txt_WorkbookPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_WorkbookPath.TextChanged

    End Sub

    ''' <summary>
    ''' Opens the extract-worksheets topic in one of three help files, chosen by the same flag order
    ''' as in Load: the BI file first, then the TS file, then the default file.
    ''' </summary>
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ExtractWorksheets.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ExtractWorksheets.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ExtractWorkSheets.html")
        End If
    End Sub
    ''' <summary>
    ''' Shows the tip form modally. Using disposes it once ShowDialog returns, so each click builds
    ''' a new instance.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using Help_Frm As New Frm_TipOftheDay()
            Help_Frm.ShowDialog()
        End Using
    End Sub
End Class
