' Opens help and tip dialogs, copies the first table of cDs into a new Excel worksheet, and runs
' date validation over the listed workbooks and sheets. Validation first checks the form's
' selections. It then activates each named workbook window, gathers that workbook's worksheet
' names, and, for each listed sheet that exists, sets the shared s and tabname values before
' calling the single-sheet or multi-sheet routine, saving as it goes. The export binds cDs to a
' grid on a navigation form, writes headers and values cell by cell, then pastes the grid's
' clipboard text over the data rows and formats the sheet.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports PRISAREX_PF

Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

#Region "Help"
    ''' <summary>
    ''' Every branch opens the same topic, but the help file depends on mode flags: the sCAAT file
    ''' first, then BI, then Pro, then the default. Only the non-sCAAT branch swallows errors from
    ''' ShowHelp.
    ''' </summary>
    Private Sub btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles btn_Help.Click

        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "DateValidate.html")

        ElseIf Svr_sCAAT_Active = False Then
            Try

                ' BI is tested before Pro, so if both flags are true the BI help file is used.
                If eCAAT_BI_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DateValidate.html")
                ElseIf eCAAT_Pro_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DateValidate.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DateValidate.html")
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub
#End Region

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip dialog once the modal ShowDialog call returns.
        Using objTips As New Frm_TipOftheDay
            objTips.ShowDialog()
        End Using
    End Sub

#Region "Assign Parameters SQL"
    ''' <summary>
    ''' Appends each parameter in array order; a Nothing array leaves the command unchanged. Being
    ''' Shared, it touches no form state.
    ''' </summary>
    Private Shared Sub AssignParameters_SQL(ByVal cmd As SqlClient.SqlCommand, ByVal cmdParameters() As SqlClient.SqlParameter)
        If cmdParameters Is Nothing Then Exit Sub

        For Each param As SqlClient.SqlParameter In cmdParameters
            cmd.Parameters.Add(param)
        Next
    End Sub
#End Region

#Region "Load to Excel Sheet"
    Private Sub Load_to_Excel_Sheet()

        Dim objNavigate As New FrmNavigate
        With objNavigate
            ' The grid is bound only when the table has rows; otherwise it stays empty, and the
            ' row check below shows the message and exits before any sheet is added.
            If cDs.Tables(0).Rows.Count <> 0 Then
                With .DataGridView1
                    .DataSource = cDs.Tables(0)
                End With
            End If
            If .DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim ReSheet As Object
            ' Passing the active sheet as the After argument inserts the new sheet right after it,
            ' and Excel makes the new sheet active, which is why the writes below target
            ' ActiveSheet.
            ReSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Dim ReTitle As String

            ' The title starts from gReIncrVal and passes through ListOfSheetNames; if either step
            ' or the rename fails, the sheet keeps Excel's default name.
            ReTitle = gReIncrVal
            Try
                ReTitle = ListOfSheetNames(ReTitle)
                Globals.ThisAddIn.Application.ActiveSheet.Name = ReTitle
            Catch ex As Exception
            End Try

            Dim i As Integer
            Dim j As Integer

            ' Row 1 holds the column names; Excel cells are 1-based, so table column j goes to
            ' sheet column j + 1.
            For j = 0 To (cDs.Tables(0).Columns.Count - 1)
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = cDs.Tables(0).Columns(j).ToString()
            Next

            ' Data starts at sheet row 2, so grid row 0, column 0 lands in cell (2, 1). A Nothing
            ' cell value makes ToString throw, and the outer catch writes the raw value instead.
            For i = 0 To .DataGridView1.Rows.Count - 1
                Try
                    Dim validate As String = Nothing
                    For j = 0 To .DataGridView1.Columns.Count - 1
                        Try
                            validate = .DataGridView1.Rows(i).Cells(j).Value.ToString
                            ' Text containing a dot is tried as a Decimal and rewritten with
                            ' "{0:n}", which adds group separators and two decimals, e.g. "1234.5"
                            ' becomes "1,234.50" in an en-US culture. The grid cell itself is
                            ' updated too, so the clipboard copy below carries the formatted text.
                            ' Non-numeric text such as "a.b" fails CDec and is written unchanged.
                            If validate.Contains(".") Then
                                Try
                                    Dim num As Decimal
                                    num = CDec(validate)
                                    .DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", num)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value

                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try

            Next
            With ReSheet
                Dim ReCell1 As String
                ReCell1 = "A" & 1

                Try
                    ' Selects the contiguous block from A1 rightward and then downward and sets it
                    ' to text format "@", so values pasted later are kept as text rather than
                    ' re-parsed by Excel. Any failure leaves the formatting undone.
                    .Range("A1").Select()
                    .Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).select()
                    .Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                    .Range("A1").Select()
                Catch ex As Exception

                End Try
                ' Row 1, the header row, is made bold.
                With .Range(ReCell1).EntireRow.Font
                    .Bold = True
                End With
                ' Copying without header text means SelectAll plus GetClipboardContent yields only
                ' the data cells as tab-separated Unicode text, which then replaces the system
                ' clipboard contents.
                objNavigate.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                objNavigate.DataGridView1.SelectAll()
                Dim clipContents As String = TryCast(objNavigate.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clipContents, TextDataFormat.UnicodeText)

                ' The paste target runs from A2 to the column letter from ConvertToLetter and row
                ' count plus one. With 10 rows it ends on row 11, overwriting the cell-by-cell
                ' values written above. The clipboard is cleared afterwards.
                .Range("A" & 2 & ":" & ConvertToLetter(objNavigate.DataGridView1.ColumnCount) & CStr(objNavigate.DataGridView1.RowCount + 1)).Select()
                .Paste()


                Clipboard.Clear()
            End With
            ' The new sheet's name is recorded in temp_sheetnames before ReSheet is passed to
            ' releaseObject1.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(ReSheet)

            With Globals.ThisAddIn.Application.ActiveSheet
                .Tab.ColorIndex = 33
                .Columns.autofit()
            End With
            'To Set UsedRange As Vertical Alignment as "Top", so that If any value is multilined it is displayed properly
            With Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                .VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.Columns("A")
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            End With
            ' Selecting row 2 before setting FreezePanes freezes row 1, so the headers stay
            ' visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' The header row is centred and bold after the sheet-wide alignment, so these settings
            ' win for row 1.
            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .font.bold = True
            End With
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            ' This form is closed and the navigation form is disposed; it is used only as a holder
            ' for the grid.
            Me.Close()
            .Hide()
            .Dispose()
            objNavigate = Nothing
            Me.Cursor = Cursors.Default
        End With

    End Sub
#End Region

    ''' <summary>
    ''' Both modes clear old error marks, then check selections in a fixed order and stop at the
    ''' first missing one. An early Exit Sub skips the cleanup at the end, so the form stays open
    ''' for correction.
    ''' </summary>
    Private Sub eLambda_ValidateDate_Function()

        ErrorProvider1.Clear()
        If rb_SingleSheet.Checked = True Then
            If cb_PriDateCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriDateCol, "Select the Primary Date to validate.")
                Exit Sub
            End If
            If cb_SecDateCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecDateCol, "Select the Secondary Date to validate.")
                Exit Sub
            End If
            ' At least one of the four validation check boxes must be ticked.
            If chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
                MessageBox.Show("Select atleast one type of validation to be performed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' A workbook is reached by activating the window with its name. s is set to its full
            ' path before the per-sheet routine runs.
            For IntWrkBk = 0 To eLambda_WorkbookNames.Count - 1 Step 1
                Dim ValidationTable_SheetName As String = eLambda_WorkbookNames(IntWrkBk).ToString

                Try
                    ' If no window has this name, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(ValidationTable_SheetName).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetName As New ArrayList
                Try
                    ' If enumerating the worksheets fails partway, the names gathered so far are
                    ' still used.
                    For Each Sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetName.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try

                For cntVal_SingleSheet = 0 To eLambda_WorksheetNames.Count - 1 Step 1
                    Dim ValidationTable_SheetName_Results As String = eLambda_WorksheetNames(cntVal_SingleSheet).ToString
                    ' Only names present in both eLambda_WorksheetNames and this workbook are
                    ' validated. tabname is the sheet name with "$" appended, set just before each
                    ' call.
                    If SheetName.Contains(ValidationTable_SheetName_Results) Then
                        processThread.Show("Loading """ + ValidationTable_SheetName_Results + """ Results...Please Wait")
                        tabname = ValidationTable_SheetName_Results + "$"
                        eLambda_ValidateSingleSheets()
                    End If
                    ' The progress bar is ended and the workbook saved on every pass, even for
                    ' sheet names the workbook lacks. The workbook is saved once more after the
                    ' loop.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        ElseIf rb_MultipleSheets.Checked = True Then
            ' Multiple-sheet mode also requires a secondary sheet, checked before the date
            ' columns.
            If cb_SecSht.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecSht, "Select the Secondary Sheet to validate.")
                Exit Sub
            End If
            If cb_PriDateCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriDateCol, "Select the Primary Date to validate.")
                Exit Sub
            End If

            If cb_SecDateCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecDateCol, "Select the Secondary Date to validate.")
                Exit Sub
            End If

            If chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
                MessageBox.Show("Select atleast one type of validation to be performed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' Same workbook and sheet loop as single-sheet mode, but each matching sheet goes to
            ' eLambda_ValidateMultipleSheets.
            For IntWrkBk = 0 To eLambda_WorkbookNames.Count - 1 Step 1
                Dim ValidationTable_SheetName As String = eLambda_WorkbookNames(IntWrkBk).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(ValidationTable_SheetName).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetName As New ArrayList
                Try
                    For Each Sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetName.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try

                For cntVal_MultipleSheets = 0 To eLambda_WorksheetNames.Count - 1 Step 1

                    Dim ValidationTable_SheetName_Results As String = eLambda_WorksheetNames(cntVal_MultipleSheets).ToString
                    If SheetName.Contains(ValidationTable_SheetName_Results) Then
                        processThread.Show("Loading """ + ValidationTable_SheetName_Results + """ Results...Please Wait")
                        tabname = ValidationTable_SheetName_Results + "$"

                        eLambda_ValidateMultipleSheets()
                    End If
                    EndProgressBar()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        End If
        ' Reached after either mode, or directly when neither radio button is checked. The
        ' progress displays are ended, the form is closed, and Excel alerts and screen updating
        ' are turned back on.
        EndPrb()
        EndProgressBar()

        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

End Class
