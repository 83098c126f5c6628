' Lets the user pick a primary and a secondary worksheet of the active workbook, compares their
' row-1 headers, and runs up to six append variants built from that comparison. The two combo
' handlers fill the header lists and sort each header into matching or unmatched. The unmatched
' list box tags each entry "(Primary)" or "(Secondary)", and the OK handler later reads those tags
' back. For every checked option, the OK handler writes column lists and sheet names into shared
' globals, then either logs a template entry or calls AppendFilesNonMatchingCols. Outside template
' mode it can also copy the listed sheets into a new .xlsx workbook, delete sheets named in a
' shared list from the source workbook, and build an index sheet. Option Compare Text makes = and
' <> string comparisons in this file case-insensitive, but List.Contains and String.Contains still
' compare case-sensitively.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_AppendNonMatchingColumns
    ''' <summary>
    ''' Row-1 header texts of the primary sheet, in column order. Blank header cells are skipped and
    ''' duplicates are kept, so the list holds texts only, not column positions, and one text can
    ''' appear more than once.
    ''' </summary>
    Dim PrimaryFields As New List(Of String)
    ''' <summary>
    ''' Row-1 header texts of the secondary sheet, filled the same way. The secondary combo handler
    ''' refills this list without touching PrimaryFields.
    ''' </summary>
    Dim SecondaryFields As New List(Of String)
    ''' <summary>
    ''' Secondary headers that also occur in PrimaryFields, in secondary column order. Every column
    ''' list the OK handler builds that includes shared columns starts from this list.
    ''' </summary>
    Dim MatchingCols As New List(Of String)
    ''' <summary>
    ''' Headers found on only one side, with primary ones first. The list box holds the same names
    ''' with a side suffix, and the OK handler reads the list box rather than this list.
    ''' </summary>
    Dim UnMatchingcols As New List(Of String)
    ''' <summary>
    ''' Target file name with .xlsx appended, set by the OK handler. After SaveAs it is also the new
    ''' workbook's name, which is how that workbook is activated again after sheets are deleted from
    ''' the source.
    ''' </summary>
    Dim NewFileName As String = Nothing
    ''' <summary>
    ''' Load declares a local variable of the same name, so the assignment made there does not reach
    ''' this field.
    ''' </summary>
    Dim ActiveSheet As String = Nothing
    ''' <summary>
    ''' Name of the workbook that is active when OK is pressed. The OK handler uses it to switch
    ''' back to that workbook and delete sheets from it once the new workbook has become active.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Fills both combos with the sheet names of the active workbook and preselects the active
    ''' sheet as primary. The secondary combo has a placeholder at index 0, so its sheet indices are
    ''' one higher than the primary combo's.
    ''' </summary>
    Private Sub Frm_AppendNonMatchingColumns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Unmatched Columns"
        Else
            QuickTip = "Unmatched Columns"
        End If
        ' Screen updating and alerts are off only while the combos fill; the end of this handler
        ' switches them back on.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Dim Sheets1 As New List(Of String)
        ' The Worksheets collection excludes chart sheets, so only worksheets can be chosen on
        ' either side.
        For Each Shts In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            Sheets1.Add(Shts.Name)
        Next
        ' The placeholder is added before any sheet name, so it is always at index 0 of the
        ' secondary combo. The primary handler and the OK handler detect it by its text.
        cb_SecondaryFile.Items.Add("--Select Secondary File--")
        ''adding sheet names to combo
        For nt As Integer = 0 To Sheets1.Count - 1
            cb_PrimaryFile.Items.Add(Sheets1(nt).ToString())
            cb_SecondaryFile.Items.Add(Sheets1(nt).ToString())
        Next
        ' This local shadows the ActiveSheet field. If the active sheet is not a worksheet,
        ' IndexOf returns -1 and the primary combo is left without a selection.
        Dim ActiveSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim idx As Integer = 0
        idx = cb_PrimaryFile.Items.IndexOf(ActiveSheet)
        ' The secondary combo is set before the primary one. This way, when the primary handler
        ' fires, SelectedItem is the placeholder rather than Nothing, and that handler stops after
        ' reading the primary headers. Setting the secondary index also fires its own handler;
        ' PrimaryFields is still empty at that point, so nothing is listed.
        cb_SecondaryFile.SelectedIndex = 0
        cb_PrimaryFile.SelectedIndex = idx
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' Rebuilds everything from scratch: it clears all four lists and both list boxes, then reads
    ''' the primary headers. If a real secondary sheet is chosen, it rereads the secondary headers
    ''' and reclassifies. Each Excel read has its own Try, so a failed read leaves that side's list
    ''' short or empty, and classification still runs on whatever was read.
    ''' </summary>
    Private Sub cb_PrimaryFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_PrimaryFile.SelectedIndexChanged
        PrimaryFields.Clear()
        SecondaryFields.Clear()
        UnMatchingcols.Clear()
        MatchingCols.Clear()
        lb_NonMatchingCols.Items.Clear()
        lb_MatchingCols.Items.Clear()
        Dim SecFileIdx As Integer = 0
        Try
            SecFileIdx = cb_SecondaryFile.Items.IndexOf(cb_SecondaryFile.SelectedItem.ToString())
        Catch ex As Exception
        End Try
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Try
                ' With no primary selection, ToString throws here. The inner Catch restores the
                ' Excel settings, and the handler continues with PrimaryFields empty.
                Dim SheetName As String = cb_PrimaryFile.SelectedItem.ToString()
                ' The last used column number is the used range's first column plus its width
                ' minus one. For example, a used range of B1:E20 gives 2 + 4 - 1 = 5, so cells A1
                ' to E1 are read, including any empty columns to the left of the used range.
                Dim LastColumn As Object = Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Columns.Count - 1
                For co As Object = 1 To LastColumn
                    ' Empty header cells return Nothing and are skipped. Numbers and other
                    ' non-text values are converted to String by late binding when they are added.
                    If Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, co).value IsNot Nothing Then
                        PrimaryFields.Add(Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, co).value)
                    End If
                Next
                ' Screen updating and alerts are restored on both the normal and the failure path,
                ' so an error while reading the sheet does not leave them switched off.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End Try
            ' Under Option Compare Text this comparison ignores case. Leaving here means only the
            ' primary headers are loaded, and both list boxes stay empty until a secondary sheet
            ' is chosen.
            If cb_SecondaryFile.SelectedItem = "--Select Secondary File--" Then Exit Sub
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim SheetName As String = cb_SecondaryFile.SelectedItem.ToString()
                Dim LastColumn As Object = Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Columns.Count - 1
                For co As Object = 1 To LastColumn
                    If Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, co).value IsNot Nothing Then
                        SecondaryFields.Add(Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, co).value)
                    End If
                Next
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End Try
            ' Each primary header absent from the secondary headers goes to the unmatched list
            ' with a (Primary) tag. List.Contains is case-sensitive, so ID and Id count as
            ' different columns.
            Try
                For i As Integer = 0 To PrimaryFields.Count - 1
                    If SecondaryFields.Contains(PrimaryFields(i).ToString()) = False Then
                        UnMatchingcols.Add(PrimaryFields(i).ToString())
                        lb_NonMatchingCols.Items.Add(PrimaryFields(i).ToString() + "(Primary)")
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                ' Secondary headers are split into matching and (Secondary) unmatched. For
                ' example, primary ID, Name, Amt and secondary Name, ID, Date give matching Name,
                ' ID and unmatched Amt(Primary), Date(Secondary). The matching list follows
                ' secondary column order.
                For i As Integer = 0 To SecondaryFields.Count - 1
                    If PrimaryFields.Contains(SecondaryFields(i).ToString()) = True Then
                        MatchingCols.Add(SecondaryFields(i).ToString())
                        lb_MatchingCols.Items.Add(SecondaryFields(i).ToString())
                    Else
                        UnMatchingcols.Add(SecondaryFields(i).ToString())
                        lb_NonMatchingCols.Items.Add(SecondaryFields(i).ToString() + "(Secondary)")
                    End If
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rereads only the secondary headers and reclassifies them against the PrimaryFields already
    ''' loaded by the primary handler. There is no placeholder check here. Choosing the placeholder
    ''' makes the sheet lookup throw inside the inner Try, SecondaryFields stays empty, and every
    ''' primary header is then listed as (Primary) unmatched.
    ''' </summary>
    Private Sub cb_SecondaryFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SecondaryFile.SelectedIndexChanged
        SecondaryFields.Clear()
        UnMatchingcols.Clear()
        MatchingCols.Clear()
        lb_NonMatchingCols.Items.Clear()
        lb_MatchingCols.Items.Clear()
        Try
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                Dim SheetName As String = cb_SecondaryFile.SelectedItem.ToString()
                ' Same last-column arithmetic as in the primary handler: first used column plus
                ' used width minus one.
                Dim LastColumn As Object = Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Columns.Count - 1
                For co As Object = 1 To LastColumn
                    If Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, co).value IsNot Nothing Then
                        SecondaryFields.Add(Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, co).value)
                    End If
                Next
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End Try
            ' This classification repeats the primary handler's. The two copies must stay
            ' identical, or the list boxes would differ depending on which combo was changed last.
            Try
                For i As Integer = 0 To PrimaryFields.Count - 1
                    If SecondaryFields.Contains(PrimaryFields(i).ToString()) = False Then
                        UnMatchingcols.Add(PrimaryFields(i).ToString())
                        lb_NonMatchingCols.Items.Add(PrimaryFields(i).ToString() + "(Primary)")
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                For i As Integer = 0 To SecondaryFields.Count - 1
                    If PrimaryFields.Contains(SecondaryFields(i).ToString()) = True Then
                        MatchingCols.Add(SecondaryFields(i).ToString())
                        lb_MatchingCols.Items.Add(SecondaryFields(i).ToString())
                    Else
                        UnMatchingcols.Add(SecondaryFields(i).ToString())
                        lb_NonMatchingCols.Items.Add(SecondaryFields(i).ToString() + "(Secondary)")
                    End If
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Closes without running any option and marks the saved template as unmodified. Alerts and
    ''' screen updating are then restored in case an earlier step left them off.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Runs each checked option in a fixed order, each in its own Try, so a failing option does not
    ''' stop the ones after it. Outside template mode it then handles the new-workbook export, the
    ''' deletion of source sheets and the index sheet before closing the form. Every option block
    ''' has the same shape: reset the globals, set table names, build the column lists, copy values
    ''' to the ALg* fields, then either log to the template or run AppendFilesNonMatchingCols.
    ''' </summary>
    Private Sub btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok.Click
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Both shared lists are cleared on every run. Ary_UnMatchedColumn names the sheets copied
        ' into a new workbook, and Ary_UnMatchedCol_Delete names the sheets later deleted from the
        ' source workbook.
        Ary_UnMatchedColumn.Clear()
        Ary_UnMatchedCol_Delete.Clear()
        Try
            ' This check is case-insensitive under Option Compare Text. Returning here leaves the
            ' form open so the user can still pick a sheet.
            If cb_SecondaryFile.SelectedItem = "--Select Secondary File--" Then
                MessageBox.Show("Please select the secondary file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' When an existing template is being updated, the template is flagged as modified
                ' and its selected row is deleted before any option runs. A failure in that step
                ' is ignored.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try
            ' These local lists are cleared and refilled by each option block that needs them.
            ' They do not outlive this handler.
            Dim NonMatchingColsPrimary As New List(Of String)
            Dim NonMatchingColsSecondary As New List(Of String)
            ' The primary and secondary sheet names are the first two entries. The export step
            ' below copies every sheet named in this list, so the list's size decides which Select
            ' Case branch runs.
            Ary_UnMatchedColumn.Add(cb_PrimaryFile.SelectedItem.ToString())
            Ary_UnMatchedColumn.Add(cb_SecondaryFile.SelectedItem.ToString())
            'Matching Columns in both
            Try
                ' Option 1, matching columns only: all three lists hold just the matching columns.
                ' For example, matching Name, ID gives [Name],[ID] for both the primary and the
                ' secondary list, and a.[Name],a.[ID] for the aliased list.
                If chk_MatchingInBoth.Checked = True Then
                    ' Matching Columns in Both
                    gReFirstFld = ""
                    gReSecFld = ""
                    gReActualcond = ""
                    AppendSecTblList.Clear()
                    gLowerBound.Clear()
                    tabname = ""
                    ALgLowerBound = ""
                    GFName = ""
                    gRePriFirstFld = ""
                    NonMatchingColsPrimary.Clear()
                    NonMatchingColsSecondary.Clear()
                    ' tabname is the primary sheet name with a $ suffix. The secondary sheet, with
                    ' the same suffix, goes into both AppendSecTblList and gLowerBound. Options 1
                    ' to 4 set these three the same way.
                    tabname = cb_PrimaryFile.SelectedItem.ToString() + "$"
                    AdditionalCols.Clear()
                    AppendSecTblList.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    gLowerBound.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    For i As Integer = 0 To MatchingCols.Count - 1
                        gRePriFirstFld += "[" & MatchingCols(i) & "]" & ","
                        gReSecFld += "[" & MatchingCols(i) & "]" & ","
                        gReFirstFld += "a.[" & MatchingCols(i) & "]" & ","
                    Next
                    ' Each list is built with a trailing comma, which is cut off here. With no
                    ' matching columns the string is empty, Substring gets a length of -1 and
                    ' throws ArgumentOutOfRangeException, and the block's Catch skips this option
                    ' without any message.
                    gRePriFirstFld = gRePriFirstFld.Substring(0, gRePriFirstFld.Length - 1)
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
                    GFName = "AppendFiles"
                    ' gReMinVal carries the primary column list and gReMaxVal the option number.
                    ' Across the six blocks that number runs from 1 to 6.
                    gReMinVal = gRePriFirstFld
                    gReMaxVal = "1"
                    ' The ALg* copies are made only after EmptyAuditLogVariables has run, and
                    ' every block keeps this same order.
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo
                    ' In template mode the option is only recorded: GFName becomes
                    ' AppendFiles-Unmatched and AddTo_TemplateLog(1) is called. Nothing is
                    ' generated in the workbook, and the export section after the six blocks is
                    ' skipped as well.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        GFName = "AppendFiles-Unmatched"
                        temp_GFunName = "AppendFiles"
                        AddTo_TemplateLog(1)
                    Else
                        ' AppendNonMatchingSheetNames is set to this option's key just before
                        ' AppendFilesNonMatchingCols is called; each block uses a distinct key.
                        AppendNonMatchingSheetNames = "MatchingBoth"
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        AppendFilesNonMatchingCols()
                        ' After the run, A1 of the active sheet is selected and EmpRow removes
                        ' empty rows and saves the workbook. The active sheet's columns are then
                        ' unwrapped and autofitted; failures in these last steps are ignored.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Try
                            EmpRow()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                        Catch ex As Exception
                        End Try
                        EnableDisableMenuAfterExcelView()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                ' Option 2, all primary columns: the primary list is the matching columns followed
                ' by the primary-only columns, while the secondary and aliased lists hold only
                ' matching columns. For example, matching ID and primary-only Amt give [ID],[Amt]
                ' against [ID].
                If chk_PrimaryMatchingwithSecondary.Checked = True Then
                    'All Primary columns matching with Secondary
                    GFName = ""
                    gReFirstFld = ""
                    gReSecFld = ""
                    gReActualcond = ""
                    AppendSecTblList.Clear()
                    gLowerBound.Clear()
                    tabname = ""
                    ALgLowerBound = ""
                    gRePriFirstFld = ""
                    NonMatchingColsPrimary.Clear()
                    NonMatchingColsSecondary.Clear()
                    tabname = cb_PrimaryFile.SelectedItem.ToString() + "$"
                    AdditionalCols.Clear()
                    AppendSecTblList.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    gLowerBound.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    For i As Integer = 0 To MatchingCols.Count - 1
                        gRePriFirstFld += "[" & MatchingCols(i) & "]" & ","
                        gReSecFld += "[" & MatchingCols(i) & "]" & ","
                        gReFirstFld += "a.[" & MatchingCols(i) & "]" & ","
                    Next
                    Dim NonMatchingPrimaryColumn As String = ""
                    ' Primary-only columns are read back from the list box by finding the text
                    ' Primary and removing the (Primary) suffix, so they come in the order they
                    ' were listed.
                    For j As Integer = 0 To lb_NonMatchingCols.Items.Count - 1
                        If lb_NonMatchingCols.Items(j).Contains("Primary") = True Then
                            NonMatchingPrimaryColumn = lb_NonMatchingCols.Items(j).ToString()
                            NonMatchingColsPrimary.Add(NonMatchingPrimaryColumn.Replace("(Primary)", ""))
                        End If
                    Next
                    For K As Integer = 0 To NonMatchingColsPrimary.Count - 1
                        gRePriFirstFld += "[" & NonMatchingColsPrimary(K) & "]" & ","
                    Next
                    gRePriFirstFld = gRePriFirstFld.Substring(0, gRePriFirstFld.Length - 1)
                    ' With no matching columns, gReSecFld is empty here. This Substring then
                    ' throws, and the option is skipped even when primary-only columns exist.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
                    GFName = "AppendFiles"
                    gReMinVal = gRePriFirstFld
                    gReMaxVal = "2"
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        GFName = "AppendFiles-Unmatched"
                        temp_GFunName = "AppendFiles"
                        AddTo_TemplateLog(1)
                    Else
                        AppendNonMatchingSheetNames = "AllPrimaryMatchingSecondary"
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        AppendFilesNonMatchingCols()
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Try
                            EmpRow()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                        Catch ex As Exception
                        End Try
                        EnableDisableMenuAfterExcelView()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                ' Option 3, all secondary columns: the secondary list is the matching plus the
                ' secondary-only columns, and the primary and aliased lists hold only matching
                ' columns. The secondary-only names also go into AdditionalCols.
                If chk_SecondaryMathcingwithPrimary.Checked = True Then
                    ' 'All Secondary columns matching with Primary
                    GFName = ""
                    gReFirstFld = ""
                    gReSecFld = ""
                    gReActualcond = ""
                    AppendSecTblList.Clear()
                    gLowerBound.Clear()
                    tabname = ""
                    ALgLowerBound = ""
                    gRePriFirstFld = ""
                    NonMatchingColsPrimary.Clear()
                    NonMatchingColsSecondary.Clear()
                    tabname = cb_PrimaryFile.SelectedItem.ToString() + "$"
                    AdditionalCols.Clear()
                    AppendSecTblList.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    gLowerBound.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    For i As Integer = 0 To MatchingCols.Count - 1
                        gRePriFirstFld += "[" & MatchingCols(i) & "]" & ","
                        gReSecFld += "[" & MatchingCols(i) & "]" & ","
                        gReFirstFld += "a.[" & MatchingCols(i) & "]" & ","
                    Next
                    Dim NonMatchingSecondaryColumn As String = ""
                    For j As Integer = 0 To lb_NonMatchingCols.Items.Count - 1
                        If lb_NonMatchingCols.Items(j).Contains("Secondary") = True Then
                            NonMatchingSecondaryColumn = lb_NonMatchingCols.Items(j).ToString()
                            NonMatchingColsSecondary.Add(NonMatchingSecondaryColumn.Replace("(Secondary)", ""))
                            ' AdditionalCols is filled only by options 3 and 4. Every block clears
                            ' it first, so it never carries names over from an earlier option.
                            AdditionalCols.Add(NonMatchingSecondaryColumn.Replace("(Secondary)", ""))
                        End If
                    Next
                    For K As Integer = 0 To NonMatchingColsSecondary.Count - 1
                        gReSecFld += "[" & NonMatchingColsSecondary(K) & "]" & ","
                    Next
                    ' As in option 1, having no matching columns leaves the primary list empty,
                    ' and this Substring throws, skipping the option.
                    gRePriFirstFld = gRePriFirstFld.Substring(0, gRePriFirstFld.Length - 1)
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
                    GFName = "AppendFiles"
                    gReMinVal = gRePriFirstFld
                    gReMaxVal = "3"
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        GFName = "AppendFiles-Unmatched"
                        temp_GFunName = "AppendFiles"
                        AddTo_TemplateLog(1)
                    Else
                        AppendNonMatchingSheetNames = "AllSecondaryMatchingPrimary"
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        AppendFilesNonMatchingCols()
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Try
                            EmpRow()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                        Catch ex As Exception
                        End Try
                        EnableDisableMenuAfterExcelView()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                ' Option 4, all columns from both sides, lined up position by position. Each
                ' primary-only column gets a ' ' literal in the secondary list, and the
                ' secondary-only columns follow after those. For example, matching ID,
                ' primary-only Amt and secondary-only Date give primary [ID],[Amt], secondary
                ' [ID],' ',[Date] and aliased a.[ID].
                If chk_allCols.Checked = True Then
                    'All Primary and all Secondary columns
                    GFName = ""
                    gReFirstFld = ""
                    gReSecFld = ""
                    gReActualcond = ""
                    AppendSecTblList.Clear()
                    gLowerBound.Clear()
                    tabname = ""
                    ALgLowerBound = ""
                    gRePriFirstFld = ""
                    NonMatchingColsPrimary.Clear()
                    NonMatchingColsSecondary.Clear()
                    tabname = cb_PrimaryFile.SelectedItem.ToString() + "$"
                    AdditionalCols.Clear()
                    AppendSecTblList.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    gLowerBound.Add(cb_SecondaryFile.SelectedItem.ToString() + "$")
                    For i As Integer = 0 To MatchingCols.Count - 1
                        gRePriFirstFld += "[" & MatchingCols(i) & "]" & ","
                        gReSecFld += "[" & MatchingCols(i) & "]" & ","
                        gReFirstFld += "a.[" & MatchingCols(i) & "]" & ","
                    Next
                    Dim NonMatchingPrimaryColumn As String = ""
                    For j As Integer = 0 To lb_NonMatchingCols.Items.Count - 1
                        If lb_NonMatchingCols.Items(j).Contains("Primary") = True Then
                            NonMatchingPrimaryColumn = lb_NonMatchingCols.Items(j).ToString()
                            NonMatchingColsPrimary.Add(NonMatchingPrimaryColumn.Replace("(Primary)", ""))
                        End If
                    Next
                    For K As Integer = 0 To NonMatchingColsPrimary.Count - 1
                        gRePriFirstFld += "[" & NonMatchingColsPrimary(K) & "]" & ","
                        ' One blank literal per primary-only column keeps the secondary list
                        ' aligned position by position with the primary list up to that point.
                        gReSecFld += "' '" & ","
                    Next
                    NonMatchingPrimaryColumn = ""
                    For j As Integer = 0 To lb_NonMatchingCols.Items.Count - 1
                        If lb_NonMatchingCols.Items(j).Contains("Secondary") = True Then
                            NonMatchingPrimaryColumn = lb_NonMatchingCols.Items(j).ToString()
                            NonMatchingColsSecondary.Add(NonMatchingPrimaryColumn.Replace("(Secondary)", ""))
                            AdditionalCols.Add(NonMatchingPrimaryColumn.Replace("(Secondary)", ""))
                        End If
                    Next
                    For K As Integer = 0 To NonMatchingColsSecondary.Count - 1
                        gReSecFld += "[" & NonMatchingColsSecondary(K) & "]" & ","
                    Next
                    gRePriFirstFld = gRePriFirstFld.Substring(0, gRePriFirstFld.Length - 1)
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    ' TrimEnd removes every trailing comma and does not throw on an empty string,
                    ' unlike the Substring calls on the other two lists.
                    gReFirstFld = gReFirstFld.TrimEnd(","c)
                    GFName = "AppendFiles"
                    gReMinVal = gRePriFirstFld
                    gReMaxVal = "4"
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        GFName = "AppendFiles-Unmatched"
                        temp_GFunName = "AppendFiles"
                        AddTo_TemplateLog(1)
                    Else
                        AppendNonMatchingSheetNames = "AllPrimary&Secondary"
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        AppendFilesNonMatchingCols()
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Try
                            EmpRow()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                        Catch ex As Exception
                        End Try
                        EnableDisableMenuAfterExcelView()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                ' Option 5, primary-only columns: the primary and aliased lists hold just those
                ' columns, and gReSecFld stays empty. No secondary table is listed, since
                ' AppendSecTblList and gLowerBound are cleared and not refilled.
                If chk_nonMatchingColsPrimary.Checked = True Then
                    ' Non -Matching columns from Primary
                    GFName = ""
                    gReFirstFld = ""
                    gReSecFld = ""
                    gReActualcond = ""
                    AppendSecTblList.Clear()
                    gLowerBound.Clear()
                    tabname = ""
                    ALgLowerBound = ""
                    gRePriFirstFld = ""
                    NonMatchingColsPrimary.Clear()
                    NonMatchingColsSecondary.Clear()
                    tabname = cb_PrimaryFile.SelectedItem.ToString() + "$"
                    AdditionalCols.Clear()
                    Dim NonMatchingPrimaryColumn As String = ""
                    For j As Integer = 0 To lb_NonMatchingCols.Items.Count - 1
                        If lb_NonMatchingCols.Items(j).Contains("Primary") = True Then
                            NonMatchingPrimaryColumn = lb_NonMatchingCols.Items(j).ToString()
                            NonMatchingColsPrimary.Add(NonMatchingPrimaryColumn.Replace("(Primary)", ""))
                        End If
                    Next
                    For K As Integer = 0 To NonMatchingColsPrimary.Count - 1
                        gRePriFirstFld += "[" & NonMatchingColsPrimary(K) & "]" & ","
                        gReFirstFld += "a.[" & NonMatchingColsPrimary(K) & "]" & ","
                    Next
                    ' With no primary-only columns, both strings are empty and Substring throws,
                    ' skipping this option.
                    gRePriFirstFld = gRePriFirstFld.Substring(0, gRePriFirstFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
                    GFName = "AppendFiles"
                    gReMinVal = gRePriFirstFld
                    gReMaxVal = "5"
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        GFName = "AppendFiles-Unmatched"
                        temp_GFunName = "AppendFiles"
                        AddTo_TemplateLog(1)
                    Else
                        AppendNonMatchingSheetNames = "NonMatchingFromPrimary"
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        AppendFilesNonMatchingCols()
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Try
                            EmpRow()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                        Catch ex As Exception
                        End Try
                        EnableDisableMenuAfterExcelView()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                ' Option 6 mirrors option 5 for the secondary side. tabname is the secondary sheet
                ' here, and the lists hold only the secondary-only columns.
                If chk_NonMatchingfromSecondarys.Checked = True Then
                    'Non -Matching columns from Secondary
                    GFName = ""
                    gReFirstFld = ""
                    gReSecFld = ""
                    gReActualcond = ""
                    AppendSecTblList.Clear()
                    gLowerBound.Clear()
                    tabname = ""
                    ALgLowerBound = ""
                    gRePriFirstFld = ""
                    NonMatchingColsPrimary.Clear()
                    NonMatchingColsSecondary.Clear()
                    tabname = cb_SecondaryFile.SelectedItem.ToString() + "$"
                    AdditionalCols.Clear()
                    Dim NonMatchingSecondaryColumn As String = ""
                    For j As Integer = 0 To lb_NonMatchingCols.Items.Count - 1
                        If lb_NonMatchingCols.Items(j).Contains("Secondary") = True Then
                            NonMatchingSecondaryColumn = lb_NonMatchingCols.Items(j).ToString()
                            NonMatchingColsSecondary.Add(NonMatchingSecondaryColumn.Replace("(Secondary)", ""))
                        End If
                    Next
                    For K As Integer = 0 To NonMatchingColsSecondary.Count - 1
                        gRePriFirstFld += "[" & NonMatchingColsSecondary(K) & "]" & ","
                        gReFirstFld += "a.[" & NonMatchingColsSecondary(K) & "]" & ","
                    Next
                    gRePriFirstFld = gRePriFirstFld.Substring(0, gRePriFirstFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
                    GFName = "AppendFiles"
                    gReMinVal = gRePriFirstFld
                    gReMaxVal = "6"
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        GFName = "AppendFiles-Unmatched"
                        temp_GFunName = "AppendFiles"
                        AddTo_TemplateLog(1)
                    Else
                        AppendNonMatchingSheetNames = "NonMatchingFromSecondary"
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        AppendFilesNonMatchingCols()
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Try
                            EmpRow()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                        Catch ex As Exception
                        End Try
                        EnableDisableMenuAfterExcelView()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                End If
            Catch ex As Exception
            End Try

            ' The export, deletion and index-sheet steps run only outside template mode; the empty
            ' Then branch simply skips them.
            If eCTemp = "Yes" Then
            Else
                Try
                    ' The selected sheets are copied with Sheets.Copy and no Before or After
                    ' argument, which puts the copies in a new workbook and makes it the active
                    ' one. SaveAs then writes that workbook to the chosen folder.
                    If Rb_NewWorkbook.Checked = True Then
                        Dim ChangePath As String = Txt_ExistingLocation.Text + "\"
                        NewFileName = Txt_TempName.Text + ".xlsx"
                        Dim Num As Integer = 0
                        Num = Ary_UnMatchedColumn.Count
                        ' There is one branch per list size from 1 to 10; each selects the named
                        ' sheets, activates the first and copies them. Any other size matches no
                        ' branch, so nothing is copied, and SaveAs below applies to whichever
                        ' workbook is still active.
                        Select Case Num
                            Case 1
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0)}).Copy()
                            Case 2
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1)}).Copy()
                            Case 3
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2)}).Copy()
                            Case 4
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3)}).Copy()
                            Case 5
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4)}).Copy()
                            Case 6
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5)}).Copy()
                            Case 7
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6)}).Copy()
                            Case 8
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6), Ary_UnMatchedColumn(7)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6), Ary_UnMatchedColumn(7)}).Copy()
                            Case 9
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6), Ary_UnMatchedColumn(7), Ary_UnMatchedColumn(8)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6), Ary_UnMatchedColumn(7), Ary_UnMatchedColumn(8)}).Copy()
                            Case 10
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6), Ary_UnMatchedColumn(7), Ary_UnMatchedColumn(8), Ary_UnMatchedColumn(9)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_UnMatchedColumn(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_UnMatchedColumn(0), Ary_UnMatchedColumn(1), Ary_UnMatchedColumn(2), Ary_UnMatchedColumn(3), Ary_UnMatchedColumn(4), Ary_UnMatchedColumn(5), Ary_UnMatchedColumn(6), Ary_UnMatchedColumn(7), Ary_UnMatchedColumn(8), Ary_UnMatchedColumn(9)}).Copy()

                        End Select
                        ' If the chosen folder does not exist, ChDir throws. The Catch below then
                        ' shows the error and skips the save, the sheet move and the delete.
                        ChDir(ChangePath)
                        ' xlOpenXMLWorkbook is the .xlsx format, matching the extension added to
                        ' NewFileName. CreateBackup:=False means no backup file is written.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ChangePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                        Try
                            ' In the new, now active workbook, the secondary sheet is moved to
                            ' second position. A failure here is ignored, and the file has already
                            ' been saved by then.
                            Globals.ThisAddIn.Application.Sheets(cb_SecondaryFile.SelectedItem.ToString()).Select()
                            Globals.ThisAddIn.Application.Sheets(cb_SecondaryFile.SelectedItem.ToString()).Move(Before:=Globals.ThisAddIn.Application.Sheets(2))
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Any failure in the copy, the folder change or the save shows its message and
                    ' jumps past both the deletion and the index sheet.
                    GoTo SkipDelete
                End Try
                Try
                    If Rb_NewWorkbook.Checked = True Then
                        ' The source workbook, found by the name stored at the start of this
                        ' handler, is activated so the deletions act on it. Alerts are turned off
                        ' around each Delete so Excel does not ask for confirmation.
                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                        For i As Integer = 0 To Ary_UnMatchedCol_Delete.Count - 1
                            Dim ChangePath As String = Nothing
                            ChangePath = Ary_UnMatchedCol_Delete(i).ToString()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(ChangePath).Delete()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        Next
                        ' The new workbook is made active again by the file name it was saved
                        ' under.
                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                    End If

                    ' The index sheet is built whether or not a new workbook was made, on
                    ' whichever workbook is active at this point. A failure earlier in this Try
                    ' skips it.
                    If Chk_IndexSheet.Checked = True Then
                        IndexSheet()
                    End If
                Catch ex As Exception

                End Try
SkipDelete:
            End If

            ' The formula bar and screen updating are restored, then the form closes. If anything
            ' above escapes its inner Try, the outer Catch restores the same two settings but
            ' leaves the form open.
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
    ''' <summary>
    ''' Removes fully empty rows from the active sheet, then saves the active workbook with alerts
    ''' off. The progress bar is started first and ended on both the success and the failure path.
    ''' </summary>
    Private Sub EmpRow()
        Try
            StartPrB()
            Dim i As Long
            Dim LastRow As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            ' Rows are visited from the bottom up, so deleting a row shifts only rows that have
            ' already been checked. The range runs from 1 to the used range's row count, which
            ' equals the last used row only when the used range begins in row 1.
            For i = LastRow To 1 Step -1
                ' CountA counts non-empty cells, so 0 means every cell in the row is blank.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete
                End If
            Next i
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndPrb()
        Catch ex As Exception
            EndPrb()
        End Try
    End Sub
    ''' <summary>
    ''' Checking or unchecking this box sets all six option boxes to the same state.
    ''' </summary>
    Private Sub chk_SelectAllOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllOptions.CheckedChanged
        If chk_SelectAllOptions.Checked = True Then

            chk_MatchingInBoth.Checked = True
            chk_PrimaryMatchingwithSecondary.Checked = True
            chk_SecondaryMathcingwithPrimary.Checked = True
            chk_allCols.Checked = True
            chk_nonMatchingColsPrimary.Checked = True
            chk_NonMatchingfromSecondarys.Checked = True

        ElseIf chk_SelectAllOptions.Checked = False Then
            chk_MatchingInBoth.Checked = False
            chk_PrimaryMatchingwithSecondary.Checked = False
            chk_SecondaryMathcingwithPrimary.Checked = False
            chk_allCols.Checked = False
            chk_nonMatchingColsPrimary.Checked = False
            chk_NonMatchingfromSecondarys.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' The file-name and folder controls are visible only while the new-workbook option is
    ''' selected, and the OK handler reads them only in that case.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked = True Then
                Label5.Visible = True
                Label3.Visible = True
                Txt_TempName.Visible = True
                Txt_ExistingLocation.Visible = True
                Btn_SelectPath.Visible = True
            Else
                Label5.Visible = False
                Label3.Visible = False
                Txt_TempName.Visible = False
                Txt_ExistingLocation.Visible = False
                Btn_SelectPath.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Btn_SelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectPath.Click
        Try
            ' Only an OK result copies the chosen folder into the location box; cancelling keeps
            ' whatever text was there. The OK handler appends a backslash and the file name to
            ' this text.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath

            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' The help file and topic depend on eCAAT_BI_SelectState, the same flag Load checks.
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Unmatched.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "UnmatchedColumns.html")
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by Using when it closes.
        Using QTip As New Frm_TipOftheDay()
            QTip.ShowDialog()
        End Using
    End Sub
End Class
