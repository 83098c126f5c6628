' Renames header cells in row 1 of an Excel worksheet through the add-in's Application object,
' offering two ways to choose them. On the "Input" tab the user ticks headers of the target sheet
' in lb_UISelectColumnsToRename and types new names into dgv_UIrenamedFields. On the
' "SelectedWorksheet" tab, headers of a reference sheet (lb_CBFields) are paired with headers of
' the target sheet (lb_SelectedWBFields) into dgv_ChangedFields. Header lists are built by opening
' the workbook, reading row 1 across the used columns and turning "." into "#". btn_Ok_Click
' validates the grid, may first save the target as a new xlsx file and reopen it, then overwrites
' matching header cells and saves.
Option Compare Text
Imports System.IO
Public Class Frm_RenameColumns
    ''' <summary>
    ''' Set in btn_Ok_Click to the text after the first dot of the active workbook's name; for
    ''' "Sales.Q1.xlsx" it becomes "Q1". If the name has no dot, the index lookup throws and the
    ''' full name is kept.
    ''' </summary>
    Dim GetFormat As String = Nothing
    ''' <summary>
    ''' Picks the workbook whose columns will be renamed and fills both target-sheet combo boxes
    ''' with its sheet names.
    ''' </summary>
    Private Sub btn_Browse_Click(sender As Object, e As EventArgs) Handles btn_Browse.Click
        OpenFileDialog1.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            cb_WorksheetsCB.Items.Clear()
            cb_UIRenameWorksheet.Items.Clear()
            Dim openfilenew As String = OpenFileDialog1.FileName
            txt_ReplaceFileName.Text = openfilenew

            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Opening the file makes it the active workbook, so the loop below lists its
                ' sheets rather than those of the workbook that was active before.
                Globals.ThisAddIn.Application.Workbooks.Open(openfilenew)
                For Each wksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    cb_WorksheetsCB.Items.Add(wksheet.Name)
                    cb_UIRenameWorksheet.Items.Add(wksheet.Name)
                Next
                ' The file is closed again once its sheet names are read; each
                ' SelectedIndexChanged handler reopens it later to read headers.
                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Setting both indexes raises cb_WorksheetsCB_SelectedIndexChanged and
                ' cb_UIRenameWorksheet_SelectedIndexChanged, which load the header lists for the
                ' first sheet. With no sheets this throws and the empty Catch leaves the lists
                ' empty.
                cb_WorksheetsCB.SelectedIndex = 0
                cb_UIRenameWorksheet.SelectedIndex = 0
            Catch ex As Exception

            End Try

        Else
            ' When the dialog is cancelled the choice falls back to the active workbook, whose
            ' handler refills the combo boxes.
            rb_CurrentWBToRename.Checked = True

        End If
    End Sub

    ''' <summary>
    ''' Chooses the active workbook as the reference source for the "SelectedWorksheet" tab, hiding
    ''' the path box and browse button.
    ''' </summary>
    Private Sub rb_CurrentWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles rb_CurrentWorkbook.CheckedChanged
        If rb_CurrentWorkbook.Checked = True Then
            txt_BasedOnWbPAth.Visible = False
            btn_BrowseBasedOnWorkbook.Visible = False

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            cb_SelectWorksheet.Items.Clear()
            For Each wksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                cb_SelectWorksheet.Items.Add(wksheet.Name)
            Next
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Selecting the active sheet's name raises cb_SelectWorksheet_SelectedIndexChanged,
            ' which fills lb_CBFields with that sheet's headers.
            cb_SelectWorksheet.SelectedItem = Globals.ThisAddIn.Application.ActiveSheet.Name
        End If
    End Sub

    ''' <summary>
    ''' Fills lb_CBFields with the row-1 headers of the chosen reference sheet, from either the
    ''' active workbook or the file in txt_BasedOnWbPAth.
    ''' </summary>
    Private Sub cb_SelectWorksheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SelectWorksheet.SelectedIndexChanged
        dgv_UIrenamedFields.Rows.Clear()
        lb_CBFields.Items.Clear()
        Dim wbAddress As String = ""
        Dim ColumnArray As New List(Of String)

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If rb_CurrentWorkbook.Checked = True Then
            wbAddress = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Try
                Dim ColumnCount As Object
                ' UsedRange.Columns.Count is a count of columns, and the loop reads row 1 from
                ' column A up to that count; with data in C1:E10 the count is 3, so A1 through C1
                ' are read.
                ColumnCount = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Columns.Count
                Dim Row As Object
                For Row = 1 To ColumnCount Step 1
                    ' Empty header cells are skipped, so the list holds only non-empty headers in
                    ' left-to-right order.
                    If Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, Row).value IsNot Nothing Then
                        Dim Colm As String
                        Colm = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, Row).value
                        ' Dots become "#"; btn_Ok_Click applies the same replacement to the
                        ' sheet's cells before comparing, so "Amt.Net" listed as "Amt#Net" still
                        ' matches its cell.
                        Colm = Colm.Replace(".", "#")
                        ColumnArray.Add(Colm)

                    End If

                Next
            Catch ex As Exception

            End Try

        ElseIf rb_SelectWorkbook.Checked = True Then
            wbAddress = txt_BasedOnWbPAth.Text
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' The opened file becomes the active workbook, which is why the reads below go through
            ' Application.Worksheets rather than refWb.
            Dim refWb As Microsoft.Office.Interop.Excel.Workbook = Globals.ThisAddIn.Application.Workbooks.Open(wbAddress)

            Try
                Dim ColumnCount As Object
                ColumnCount = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Columns.Count
                Dim Row As Object
                For Row = 1 To ColumnCount Step 1
                    If Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, Row).value IsNot Nothing Then
                        Dim Colm As String
                        Colm = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, Row).value
                        Colm = Colm.Replace(".", "#")
                        ColumnArray.Add(Colm)

                    End If

                Next
            Catch ex As Exception

            End Try
            ' The reads sit in their own Try, so this Close is reached even when reading a cell
            ' throws.
            refWb.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

        End If
        Dim ii As Integer

        For ii = 0 To ColumnArray.Count - 1 Step 1
            lb_CBFields.Items.Add(ColumnArray.Item(ii))
        Next
    End Sub

    ''' <summary>
    ''' Fills lb_SelectedWBFields with the row-1 headers of the chosen target sheet for the
    ''' "SelectedWorksheet" tab.
    ''' </summary>
    Private Sub cb_WorksheetsCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_WorksheetsCB.SelectedIndexChanged
        dgv_ChangedFields.Rows.Clear()
        lb_SelectedWBFields.Items.Clear()
        Dim wbAddress As String = ""
        Dim ColumnArray As New List(Of String)

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' A chosen but empty file path falls back to the active workbook; checking that button
        ' raises its handler, which refills both target combo boxes.
        If rb_SelecteWBtoRename.Checked = True And txt_ReplaceFileName.Text = "" Then
            rb_CurrentWBToRename.Checked = True
        End If
        If rb_CurrentWBToRename.Checked = True Then
            wbAddress = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Else
            wbAddress = txt_ReplaceFileName.Text
        End If

        If rb_CurrentWBToRename.Checked Then
        Else
            ' For an external file the workbook is opened here, and the active-workbook reads
            ' below then refer to it.
            Globals.ThisAddIn.Application.Workbooks.Open(wbAddress)
        End If

        Try
            Dim ColumnCount As Object
            ' Headers are read and "." turned into "#" exactly as in
            ' cb_SelectWorksheet_SelectedIndexChanged.
            ColumnCount = Globals.ThisAddIn.Application.Worksheets(cb_WorksheetsCB.SelectedItem.ToString).UsedRange.Columns.Count
            Dim Row As Object
            For Row = 1 To ColumnCount Step 1
                If Globals.ThisAddIn.Application.Worksheets(cb_WorksheetsCB.SelectedItem.ToString).Cells(1, Row).value IsNot Nothing Then
                    Dim Colm As String
                    Colm = Globals.ThisAddIn.Application.Worksheets(cb_WorksheetsCB.SelectedItem.ToString).Cells(1, Row).value
                    Colm = Colm.Replace(".", "#")
                    ColumnArray.Add(Colm)
                End If

            Next
            If rb_CurrentWBToRename.Checked Then
            Else
                ' Only a workbook opened by this handler is closed; the active workbook chosen by
                ' the user stays open.
                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
            End If

        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim ii As Integer

        For ii = 0 To ColumnArray.Count - 1 Step 1
            lb_SelectedWBFields.Items.Add(ColumnArray.Item(ii))
        Next
    End Sub

    ''' <summary>
    ''' Picks the reference workbook file and lists its sheets in cb_SelectWorksheet, following the
    ''' same open-list-close steps as btn_Browse_Click.
    ''' </summary>
    Private Sub btn_BrowseBasedOnWorkbook_Click(sender As Object, e As EventArgs) Handles btn_BrowseBasedOnWorkbook.Click
        OpenFileDialog2.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm"
        If OpenFileDialog2.ShowDialog() = DialogResult.OK Then
            cb_SelectWorksheet.Items.Clear()
            Dim openfilenew As String = OpenFileDialog2.FileName
            txt_BasedOnWbPAth.Text = openfilenew

            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Workbooks.Open(openfilenew)
                For Each wksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    cb_SelectWorksheet.Items.Add(wksheet.Name)
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Selecting the first sheet raises cb_SelectWorksheet_SelectedIndexChanged, which
                ' reopens the file to read its headers.
                cb_SelectWorksheet.SelectedIndex = 0
            Catch ex As Exception

            End Try

        Else
            ' Cancelling the dialog returns the reference source to the active workbook.
            rb_CurrentWorkbook.Checked = True

        End If
    End Sub

    Private Sub rb_SelectWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SelectWorkbook.CheckedChanged
        If rb_SelectWorkbook.Checked = True Then
            txt_BasedOnWbPAth.Visible = True
            btn_BrowseBasedOnWorkbook.Visible = True
        End If
    End Sub

    Private Sub btn_Rename_Click(sender As Object, e As EventArgs)
        Try
            Dim wbToRename As String = ""
            wbToRename = cb_SelectWorksheet.SelectedItem.ToString

            Dim spreadsheet As String = ""
            spreadsheet = cb_WorksheetsCB.SelectedItem.ToString
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds one pairing to dgv_ChangedFields from the current selections in the two header lists,
    ''' showing an error icon on whichever list has nothing selected.
    ''' </summary>
    Private Sub btn_RenameFields_Click(sender As Object, e As EventArgs) Handles btn_RenameFields.Click
        ErrorProvider1.Clear()
        Try

            If lb_CBFields.SelectedItems.Count = 0 Then
                ErrorProvider1.SetError(Me.lb_CBFields, "Select fields to rename.")
                Return
            End If
            If lb_SelectedWBFields.SelectedItems.Count = 0 Then
                ErrorProvider1.SetError(Me.lb_SelectedWBFields, "Select fields to rename.")
                Return
            End If

            Dim ColumnTochange As String = ""
            Dim NewName As String = ""
            ' SelectedItem gives a single item per list, so each click adds exactly one row, and
            ' the same pairing can be added more than once.
            ColumnTochange = lb_CBFields.SelectedItem.ToString
            NewName = lb_SelectedWBFields.SelectedItem.ToString
            ' Values fill the grid columns by position: the target-sheet header first, the
            ' reference header second.
            dgv_ChangedFields.Rows.Add(NewName, ColumnTochange)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selecting a list item clears any error icon left by btn_RenameFields_Click.
    ''' </summary>
    Private Sub lb_CBFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lb_CBFields.SelectedIndexChanged
        ErrorProvider1.Clear()
    End Sub

    Private Sub lb_SelectedWBFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lb_SelectedWBFields.SelectedIndexChanged
        ErrorProvider1.Clear()
    End Sub

    ''' <summary>
    ''' Performs the rename for whichever tab is showing; the tab's Name selects the branch, and a
    ''' tab with any other name skips straight to closing the form.
    ''' </summary>
    Private Sub btn_Ok_Click(sender As Object, e As EventArgs) Handles btn_Ok.Click
        Try

            If TabControl1.SelectedTab.Name = "Input" Then
                Dim k As Integer
                ' Each validation shows a message and leaves with Exit Sub before any workbook is
                ' touched, which also skips the close at the end, so the form stays open for
                ' correction.
                If rb_SelecteWBtoRename.Checked Then
                    If txt_ReplaceFileName.Text = "" Then
                        MessageBox.Show("Select the workbook to rename.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                If dgv_UIrenamedFields.Rows.Count = 0 Then
                    MessageBox.Show("Select the columns to be renamed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For k = 0 To dgv_UIrenamedFields.Rows.Count - 1 Step 1
                    ' Under VB comparison rules a cell holding Nothing equals "", so a row whose
                    ' new name was never typed is caught here as well.
                    If dgv_UIrenamedFields.Rows(k).Cells("RenamedFieldsUI").Value = "" Then
                        MessageBox.Show("Enter the new name for the selected columns.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next
                If rb_RenameInNewWb.Checked And txt_FolderPath.Text = "" Then
                    MessageBox.Show("Please select the folder.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If rb_RenameInNewWb.Checked And txt_WorkbookName.Text = "" Then
                    MessageBox.Show("Please enter the workbook name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The check runs whenever the name box has text, whichever save option is chosen;
                ' folder "D:\Out" and name "Q1" check "D:\Out\Q1.xlsx".
                If txt_WorkbookName.Text <> "" Then
                    If File.Exists(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx") Then
                        MessageBox.Show("The workbook with the given name already exits.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                GlobalVariable1.STartProgressBar()
                Try
                    Dim wbAddress As String = ""
                    Dim wbToRename As String = ""
                    ' wbAddress is the full path used to reopen the target; for the active
                    ' workbook it comes from FullName.
                    If rb_CurrentWBToRename.Checked = True Then
                        wbAddress = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Else
                        wbAddress = txt_ReplaceFileName.Text
                    End If
                    Try
                        GetFormat = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                        ' Split on "." and take the second piece; any failure here is swallowed so
                        ' the rename can continue.
                        GetFormat = Split(GetFormat, ".")(1)
                    Catch ex As Exception

                    End Try
                    wbToRename = System.IO.Path.GetFileNameWithoutExtension(wbAddress)
                    Try
                        ' Builds the name Workbooks.Item looks up from the full path.
                        ' "C:\Audit\Ledger.xlsx" gives "Ledger.xlsx".
                        wbToRename = System.IO.Path.GetFileName(wbAddress)
                    Catch ex As Exception

                    End Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False


                    Dim newworkbook As Microsoft.Office.Interop.Excel.Workbook

                    ' newworkbook refers to the workbook whose headers will change: the active
                    ' workbook, or the file opened from wbAddress.
                    If rb_CurrentWBToRename.Checked = True Then
                        newworkbook = Globals.ThisAddIn.Application.ActiveWorkbook
                    Else
                        newworkbook = Globals.ThisAddIn.Application.Workbooks.Open(wbAddress)
                    End If


                    If rb_RenameInNewWb.Checked = True Then
                        Try
                            ' The workbook is saved as a new xlsx file and closed before any header
                            ' is changed, so the renaming happens only in the new file. With
                            ' DisplayAlerts off, Close does not prompt about unsaved changes. The
                            ' source is closed even when it is the active workbook.
                            Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).SaveAs(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx", Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                            newworkbook.Close()
                            newworkbook = Globals.ThisAddIn.Application.Workbooks.Open(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx")
                            ' After the copy, later lookups use the new file's name;
                            ' "D:\Out\Q1.xlsx" yields "Q1" and then "Q1.xlsx".
                            wbToRename = System.IO.Path.GetFileNameWithoutExtension(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx")
                            wbToRename = wbToRename + ".xlsx"
                        Catch ex As Exception

                        End Try
                    End If

                    ' A workbook that opened read-only is closed by name and opened again from
                    ' wbAddress.
                    If newworkbook.ReadOnly = True Then
                        Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Close()
                        Globals.ThisAddIn.Application.Workbooks.Open(wbAddress)
                    End If
                    Try

                        ' Selecting the target sheet makes it the ActiveSheet that the loop below
                        ' edits; if selection fails the error is swallowed and the loop works on
                        ' whichever sheet is active.
                        Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Worksheets(cb_UIRenameWorksheet.SelectedItem.ToString).Select()
                    Catch ex As Exception

                    End Try

                    If dgv_UIrenamedFields.Rows.Count <> 0 Then

                        Dim usedcolm As Integer = 0
                        ' Number of used columns, read once; cells are scanned from column 1 up to
                        ' this count.
                        usedcolm = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        Dim jj As Integer
                        ' For each grid row, row-1 cells are scanned left to right and the first
                        ' match is renamed; Exit For stops the scan, so of two identical headers
                        ' only the leftmost changes.
                        For jj = 0 To dgv_UIrenamedFields.Rows.Count - 1 Step 1
                            Dim ii As Integer
                            For ii = 1 To usedcolm Step 1
                                ' Appending "" turns an empty cell into "" and a number into its
                                ' text, so CStr never sees Nothing. Option Compare Text makes the
                                ' comparison ignore case, so a cell "amt.net" matches "Amt#Net".
                                If CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii).Value & "").Replace(".", "#") = CStr(dgv_UIrenamedFields.Rows(jj).Cells("DisplayedFieldsUI").Value) Then
                                    ' The new name is written exactly as typed; the "#"
                                    ' replacement applies only to the comparison.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii).Value = dgv_UIrenamedFields.Rows(jj).Cells("RenamedFieldsUI").Value
                                    Exit For
                                End If
                            Next
                        Next

                    End If
                    ' Puts the cursor at the top-left cell of the active sheet before saving.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Save()
                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Save()
                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Save()
                    ' Marking the workbook as saved keeps Excel from asking about unsaved changes
                    ' when it is later closed.
                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Saved = True
                    GlobalVariable1.EndPrb()
                Catch ex As Exception
                    GlobalVariable1.EndPrb()
                    ' Any failure after the progress bar starts ends it and reports the exception
                    ' text; the form still closes afterward.
                    MessageBox.Show("The columns could not be renamed." & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "SelectedWorksheet" Then
                ' Mirrors the "Input" branch, but the pairs come from dgv_ChangedFields and the
                ' target sheet from cb_WorksheetsCB, with an extra check that a reference file is
                ' given when one is required.
                Dim k As Integer
                If rb_SelecteWBtoRename.Checked Then
                    If txt_ReplaceFileName.Text = "" Then
                        MessageBox.Show("Select the workbook to rename.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                If txt_BasedOnWbPAth.Text = "" And rb_SelectWorkbook.Checked = True Then
                    MessageBox.Show("Select the workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If dgv_ChangedFields.Rows.Count = 0 Then
                    MessageBox.Show("Select the columns to be renamed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For k = 0 To dgv_ChangedFields.Rows.Count - 1 Step 1
                    ' As in the "Input" branch, a blank or never-set new name stops the rename.
                    If dgv_ChangedFields.Rows(k).Cells("RenamedFields").Value = "" Then
                        MessageBox.Show("Enter the new name for the selected columns.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next
                If rb_RenameInNewWb.Checked And txt_FolderPath.Text = "" Then
                    MessageBox.Show("Please select the folder.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If rb_RenameInNewWb.Checked And txt_WorkbookName.Text = "" Then
                    MessageBox.Show("Please enter the workbook name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If txt_WorkbookName.Text <> "" Then
                    If File.Exists(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx") Then
                        MessageBox.Show("The workbook with the given name already exits.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                GlobalVariable1.STartProgressBar()
                Try
                    Dim wbAddress As String = ""
                    Dim wbToRename As String = ""
                    If rb_CurrentWBToRename.Checked = True Then
                        wbAddress = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Else
                        wbAddress = txt_ReplaceFileName.Text
                    End If
                    ' Same extension extraction as in the "Input" branch; a name without a dot
                    ' leaves GetFormat as the full name.
                    Try
                        GetFormat = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                        GetFormat = Split(GetFormat, ".")(1)
                    Catch ex As Exception

                    End Try
                    wbToRename = System.IO.Path.GetFileNameWithoutExtension(wbAddress)

                    Try
                        wbToRename = System.IO.Path.GetFileName(wbAddress)
                    Catch ex As Exception

                    End Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False


                    Dim newworkbook As Microsoft.Office.Interop.Excel.Workbook

                    If rb_CurrentWBToRename.Checked = True Then
                        newworkbook = Globals.ThisAddIn.Application.ActiveWorkbook
                    Else
                        newworkbook = Globals.ThisAddIn.Application.Workbooks.Open(wbAddress)
                    End If

                    Try


                        ' Here the whole copy-and-reopen sequence shares one Try, so a failed
                        ' SaveAs skips the reopen and later steps use the original workbook name.
                        If rb_RenameInNewWb.Checked = True Then
                            Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).SaveAs(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx", Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                            newworkbook.Close()
                            newworkbook = Globals.ThisAddIn.Application.Workbooks.Open(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx")
                            wbToRename = System.IO.Path.GetFileNameWithoutExtension(txt_FolderPath.Text & "\" & txt_WorkbookName.Text & ".xlsx")
                            wbToRename = wbToRename + ".xlsx"
                        End If
                    Catch ex As Exception

                    End Try

                    If newworkbook.ReadOnly = True Then
                        Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Close()
                        Globals.ThisAddIn.Application.Workbooks.Open(wbAddress)
                    End If
                    Try

                        ' The target sheet comes from cb_WorksheetsCB, the combo box that fed
                        ' lb_SelectedWBFields.
                        Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Worksheets(cb_WorksheetsCB.SelectedItem.ToString).Select()
                    Catch ex As Exception

                    End Try

                    If dgv_ChangedFields.Rows.Count <> 0 Then


                        Dim usedcolm As Integer = 0
                        usedcolm = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        Dim jj As Integer
                        For jj = 0 To dgv_ChangedFields.Rows.Count - 1 Step 1
                            Dim ii As Integer
                            For ii = 1 To usedcolm Step 1
                                ' Matching follows the same rules as the "Input" branch: "#" for
                                ' ".", case ignored, and only the first matching header changed
                                ' per grid row.
                                If CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii).Value & "").Replace(".", "#") = CStr(dgv_ChangedFields.Rows(jj).Cells("DisplayedFields").Value) Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii).Value = dgv_ChangedFields.Rows(jj).Cells("RenamedFields").Value
                                    Exit For
                                End If
                            Next
                        Next

                    End If
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Save()
                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Save()
                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Save()

                    Globals.ThisAddIn.Application.Workbooks.Item(wbToRename).Saved = True
                    GlobalVariable1.EndPrb()
                Catch ex As Exception
                    GlobalVariable1.EndPrb()
                    MessageBox.Show("The columns could not be renamed." & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            ' Excel's alerts and screen updating are switched back on only on this path or in
            ' btn_Cancel_Click; the other handlers leave them off.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reports whether a workbook with this name is in the open Workbooks collection.
    ''' </summary>
    Protected Function BookOpen(strBookName As String) As Boolean
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing

        Try
            ' Workbooks.Item throws for a name that is not open, so the Catch returning False
            ' covers the usual not-found case.
            wb = Globals.ThisAddIn.Application.Workbooks.Item(strBookName)


            If wb Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saving in place needs no folder or file name, so those inputs are hidden; their text is
    ''' kept.
    ''' </summary>
    Private Sub rb_RenameInSelectedWB_CheckedChanged(sender As Object, e As EventArgs) Handles rb_RenameInSelectedWB.CheckedChanged
        If rb_RenameInSelectedWB.Checked = True Then
            txt_FolderPath.Visible = False
            btn_BrowseFolder.Visible = False
            Label1.Visible = False
            txt_WorkbookName.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the folder and name inputs that btn_Ok_Click requires when saving to a new workbook.
    ''' </summary>
    Private Sub rb_RenameInNewWb_CheckedChanged(sender As Object, e As EventArgs) Handles rb_RenameInNewWb.CheckedChanged
        If rb_RenameInNewWb.Checked = True Then
            txt_FolderPath.Visible = True
            btn_BrowseFolder.Visible = True
            Label1.Visible = True
            txt_WorkbookName.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The dialog result is not checked, so on cancel the box receives whatever SelectedPath
    ''' already held.
    ''' </summary>
    Private Sub btn_BrowseFolder_Click(sender As Object, e As EventArgs) Handles btn_BrowseFolder.Click
        FolderBrowserDialog1.ShowDialog()
        txt_FolderPath.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    ''' <summary>
    ''' Restores Excel's alerts and screen updating that other handlers switched off, then closes
    ''' the form without renaming.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills lb_UISelectColumnsToRename with the target sheet's headers for the "Input" tab and
    ''' discards any pairings made for the previous sheet.
    ''' </summary>
    Private Sub cb_UIRenameWorksheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_UIRenameWorksheet.SelectedIndexChanged
        dgv_UIrenamedFields.Rows.Clear()
        lb_UISelectColumnsToRename.Items.Clear()
        dgv_UIrenamedFields.Rows.Clear()
        ' selFields must be emptied together with the grid, because it is the duplicate guard for
        ' dgv_UIrenamedFields rows.
        selFields.Clear()
        Dim wbAddress As String = ""
        Dim ColumnArray As New List(Of String)

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Same fallback to the active workbook as in cb_WorksheetsCB_SelectedIndexChanged.
        If rb_SelecteWBtoRename.Checked = True And txt_ReplaceFileName.Text = "" Then
            rb_CurrentWBToRename.Checked = True
        End If
        If rb_CurrentWBToRename.Checked = True Then
            wbAddress = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

        Else
            wbAddress = txt_ReplaceFileName.Text
        End If


        If rb_CurrentWBToRename.Checked Then
        Else
            Globals.ThisAddIn.Application.Workbooks.Open(wbAddress)
        End If
        Try
            Dim ColumnCount As Object
            ' Headers are read and "." turned into "#" exactly as in the other list-filling
            ' handlers.
            ColumnCount = Globals.ThisAddIn.Application.Worksheets(cb_UIRenameWorksheet.SelectedItem.ToString).UsedRange.Columns.Count
            Dim Row As Object
            For Row = 1 To ColumnCount Step 1
                If Globals.ThisAddIn.Application.Worksheets(cb_UIRenameWorksheet.SelectedItem.ToString).Cells(1, Row).value IsNot Nothing Then
                    Dim Colm As String
                    Colm = Globals.ThisAddIn.Application.Worksheets(cb_UIRenameWorksheet.SelectedItem.ToString).Cells(1, Row).value
                    Colm = Colm.Replace(".", "#")
                    ColumnArray.Add(Colm)
                End If

            Next

        Catch ex As Exception

        Finally
            ' In Finally, a workbook opened by this handler is closed even when reading its
            ' headers fails.
            If rb_CurrentWBToRename.Checked Then
            Else
                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
            End If
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim ii As Integer

        For ii = 0 To ColumnArray.Count - 1 Step 1
            lb_UISelectColumnsToRename.Items.Add(ColumnArray.Item(ii))
        Next
    End Sub


    ''' <summary>
    ''' A direct click on the list clears dgvChanegd, so unticking an item can remove its grid row
    ''' again.
    ''' </summary>
    Private Sub lb_UISelectColumnsToRename_Click(sender As Object, e As EventArgs) Handles lb_UISelectColumnsToRename.Click
        dgvChanegd = False
    End Sub
    ''' <summary>
    ''' Set by the grid click handlers after they move the list selection; while set, an unticked
    ''' item does not remove its grid row. A click on the list clears it.
    ''' </summary>
    Dim dgvChanegd As Boolean = False
    ''' <summary>
    ''' Headers that currently have a row in dgv_UIrenamedFields, kept in step with the grid so each
    ''' header is added at most once.
    ''' </summary>
    Dim selFields As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Keeps dgv_UIrenamedFields in step with the ticks in lb_UISelectColumnsToRename: a ticked
    ''' item gains a row, and an unticked one loses it unless dgvChanegd is set.
    ''' </summary>
    Private Sub lb_UISelectColumnsToRename_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lb_UISelectColumnsToRename.SelectedIndexChanged
        ErrorProvider1.Clear()
        Try
            Dim ColumnTochange As String = ""
            Dim NewName As String = ""
            ' With no selection SelectedIndex is -1 and GetItemChecked throws; the outer Catch
            ' ignores it.
            If lb_UISelectColumnsToRename.GetItemChecked(lb_UISelectColumnsToRename.SelectedIndex) = True Then

                ColumnTochange = lb_UISelectColumnsToRename.SelectedItem.ToString
                NewName = lb_UISelectColumnsToRename.SelectedItem.ToString
                Try
                    ' List.Contains compares exactly, case included, unlike the text comparisons
                    ' elsewhere in this file.
                    If selFields.Contains(NewName) = False Then
                        ' The row starts with an empty new name, which btn_Ok_Click rejects until
                        ' the user types one.
                        dgv_UIrenamedFields.Rows.Add(NewName, "")
                        selFields.Add(NewName)
                    End If
                Catch ex As Exception
                End Try
            Else
                If lb_UISelectColumnsToRename.GetItemChecked(lb_UISelectColumnsToRename.SelectedIndex) = False And dgvChanegd = False Then
                    Try

                        ' Rows whose displayed header equals the unticked item are removed, and
                        ' the header is dropped from selFields so it can be added again later.
                        For i As Integer = 0 To dgv_UIrenamedFields.Rows.Count - 1 Step 1
                            If dgv_UIrenamedFields.Rows(i).Cells("DisplayedFieldsUI").Value = lb_UISelectColumnsToRename.SelectedItem.ToString Then
                                dgv_UIrenamedFields.Rows.RemoveAt(i)
                                selFields.Remove(lb_UISelectColumnsToRename.SelectedItem.ToString)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the list selection to the header of the row being edited, so the list follows the
    ''' grid.
    ''' </summary>
    Private Sub dgv_UIrenamedFields_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgv_UIrenamedFields.CellBeginEdit
        dgvChanegd = False
        Dim rowUNSel As Integer = 0
        ' CurrentRow is used rather than e.RowIndex; both describe the cell being edited.
        rowUNSel = dgv_UIrenamedFields.CurrentRow.Index
        Dim self As String = CStr(dgv_UIrenamedFields.Rows(rowUNSel).Cells("DisplayedFieldsUI").Value)
        Try
            ' This assignment raises the list's SelectedIndexChanged while dgvChanegd is still
            ' False; the item is ticked, so that run finds the header already in selFields and
            ' adds nothing.
            lb_UISelectColumnsToRename.SelectedItem = self
            ' Raised only after the programmatic selection, so later list events cannot drop rows
            ' until the user clicks the list.
            dgvChanegd = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same list-following step as CellBeginEdit, for a plain click on a cell.
    ''' </summary>
    Private Sub dgv_UIrenamedFields_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_UIrenamedFields.CellClick
        dgvChanegd = False
        Dim rowUNSel1 As Integer = 0
        rowUNSel1 = dgv_UIrenamedFields.CurrentRow.Index
        Dim self1 As String = CStr(dgv_UIrenamedFields.Rows(rowUNSel1).Cells("DisplayedFieldsUI").Value)
        Try
            lb_UISelectColumnsToRename.SelectedItem = self1
            dgvChanegd = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes the active workbook the rename target, hides the file inputs and lists its sheets in
    ''' both target combo boxes.
    ''' </summary>
    Private Sub rb_CurrentWBToRename_CheckedChanged(sender As Object, e As EventArgs) Handles rb_CurrentWBToRename.CheckedChanged
        If rb_CurrentWBToRename.Checked = True Then
            txt_ReplaceFileName.Visible = False
            btn_Browse.Visible = False

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            cb_WorksheetsCB.Items.Clear()
            cb_UIRenameWorksheet.Items.Clear()
            For Each wksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                cb_WorksheetsCB.Items.Add(wksheet.Name)
                cb_UIRenameWorksheet.Items.Add(wksheet.Name)
            Next
            ' Selecting the active sheet raises cb_UIRenameWorksheet_SelectedIndexChanged, which
            ' loads its headers for the "Input" tab.
            cb_UIRenameWorksheet.SelectedItem = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' The "SelectedWorksheet" tab's combo box starts at the first sheet instead of the
            ' active one.
            cb_WorksheetsCB.SelectedIndex = 0

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
        End If
    End Sub

    ''' <summary>
    ''' Only reveals the file inputs; the sheet lists change after a file is picked in
    ''' btn_Browse_Click.
    ''' </summary>
    Private Sub rb_SelecteWBtoRename_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SelecteWBtoRename.CheckedChanged
        If rb_SelecteWBtoRename.Checked = True Then
            txt_ReplaceFileName.Visible = True
            btn_Browse.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Chooses the help file from the two state flags, checked in order, with a fallback file whose
    ''' topic name has no underscore.
    ''' </summary>
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        Try
            If GlobalVariable1.eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "Rename_Columns.html")
            ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "Rename_Columns.html")
            Else
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "RenameColumns.html")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' All three branches assign the same tip text, so the result does not depend on the two state
    ''' flags.
    ''' </summary>
    Private Sub Frm_RenameColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Rename Columns"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Rename Columns"
        Else
            GlobalVariable1.QuickTip = "Rename Columns"
        End If

    End Sub
    ''' <summary>
    ''' The Using block disposes the tip dialog once it is closed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using quicktip As New Frm_TipOftheDay()
            quicktip.ShowDialog()
        End Using
    End Sub
End Class
