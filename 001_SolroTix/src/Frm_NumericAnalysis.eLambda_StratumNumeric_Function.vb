' Runs the numeric stratification step of the numeric analysis dialog. It checks the chosen
' fields, the output target and the interval grid, turns the grid into lower and upper bound
' lists, and writes the fields, condition, range, group-by list and bounds into shared global and
' audit-log variables. After closing the dialog it walks each listed workbook and each listed
' worksheet found in it. For each such sheet it creates a Frm_NumericAnalysisResult with no
' arguments, after all of that shared state has been set, and either shows it modally or exports
' it into Excel. When the target is a new workbook, the exported sheets are copied out, saved
' under a composed name and deleted from the source workbook. Excel's cursor, alert and
' screen-update settings are restored at the normal end or in the outer error handler.
Option Compare Text
Option Strict Off
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop.Excel
Imports System.Management
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail

Partial Public Class Frm_NumericAnalysis
    Inherits System.Windows.Forms.Form

#Region "Numeric Analysis SNumeric"
    ''' <summary>
    ''' Validation failures show a message and leave early. A failure during the main run goes to
    ''' the outer handler, which closes the dialog, restores Excel's cursor, alerts and screen
    ''' updating, and shows WINCER_Err_Msg. The per-workbook loop is reached only when every grid
    ''' row except the last has numeric values in both columns, and when the stratify field is not
    ''' also a checked group-by field.
    ''' </summary>
    Private Sub eLambda_StratumNumeric_Function()

        ' Shared state from an earlier run is reset before anything is read; the same reset is
        ' called again after the bounds are collected.
        EmptyGlobalVariables()
        ' Any exception raised while reading the two combos is swallowed here, and the run goes on
        ' to the output checks.
        Try
            ' Option Compare Text makes this comparison case-insensitive, so "none" also counts as
            ' no field. A combo with no selected item counts as no field too.
            If cboFieldToStratify.SelectedItem Is Nothing OrElse cboFieldToTotal.SelectedItem Is Nothing OrElse cboFieldToStratify.SelectedItem.ToString = "None" OrElse cboFieldToTotal.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform Numeric Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The dialog is shown again so the user can correct the selection.
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ' A new-workbook target needs both a folder and a name. In VB, comparing a String with
        ' Nothing is also true for an empty string, so a blank entry fails these checks just like
        ' an unset one.
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then

                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        ' NumStatistics is kept as the text "True" or "False", not as a Boolean.
        If Chk_Statistics.Checked Then
            NumStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            NumStatistics = "False"
        End If
        ' Cleared here so that only the All-records branch further down can set a WHERE clause for
        ' this run.
        gReActualcond = Nothing
        Dim lRcount As Integer
        lRcount = dgIntervals.Rows.Count

        ' Empty Stratum value Global variables
        gLowerBound.Clear()
        gUpperBound.Clear()
        gReGroupBy = Nothing
        gReGroupByQry = Nothing

        Dim lframeSize As Integer
        lframeSize = dgIntervals.RowCount
        ' With no rows the message is shown, and because the Else block is skipped the method then
        ' ends with no further work. A single row whose first cell is empty is handled the same
        ' way.
        If dgIntervals.RowCount = 0 Then
            CType(tabCtrlNumericStrat, TabControl).SelectedIndex = 0
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps a modally shown form open, even when the button
            ' that started this run carries its own dialog result.
            Me.DialogResult = Windows.Forms.DialogResult.None
        ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
            CType(tabCtrlNumericStrat, TabControl).SelectedIndex = 0
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        Else

            'Get Lower bound and Upper bound value in to a variable.

            Try
                ' Rows 0 to RowCount-2 are read, so the last grid row is never used as a bound.
                ' For example, a four-row grid whose first three rows hold 0-100, 100-500 and
                ' 500-1000 gives lower bounds [0,100,500] and upper bounds [100,500,1000]. Any
                ' non-numeric cell stops the run with the lists only partly filled.
                If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                    With dgIntervals
                        For x As Integer = 0 To lRcount - 2
                            ' IsNumeric also accepts numeric text, and the raw cell value, not a
                            ' converted number, is what goes into the list.
                            If IsNumeric(.Rows(x).Cells(0).Value) Then
                                gLowerBound.Add(.Rows(x).Cells(0).Value)
                            Else
                                CType(tabCtrlNumericStrat, TabControl).SelectedIndex = 0
                                MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                Me.DialogResult = Windows.Forms.DialogResult.None
                                Exit Sub

                            End If
                            If IsNumeric(.Rows(x).Cells(1).Value) Then
                                gUpperBound.Add(.Rows(x).Cells(1).Value)
                            Else
                                CType(tabCtrlNumericStrat, TabControl).SelectedIndex = 0
                                MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                Me.DialogResult = Windows.Forms.DialogResult.None
                                Exit Sub
                            End If
                        Next
                    End With
                End If

                'Empty Global Strings.
                EmptyGlobalVariables()

                Dim lMax As Integer
                gmax = Nothing
                gmin = Nothing

                ' lMax is the index of the last grid row. So gmin is the first row's lower bound
                ' and gmax is the upper bound of the row before the last, which is the last row
                ' the bounds loop reads. With four rows, gmax comes from row 2, column 1. With one
                ' filled row, Rows(-1) throws and the empty Catch swallows it, so gmax stays
                ' Nothing while gmin is set.
                lMax = dgIntervals.Rows.Count - 1


                Try
                    gmin = dgIntervals.Rows(0).Cells(0).Value
                    gmax = dgIntervals.Rows(lMax - 1).Cells(1).Value
                Catch
                End Try

                ' All three modes set the same field, minimum, maximum and increment values; only
                ' the sum-of-two-fields option picks a different GFName. If none of the three is
                ' checked, these globals keep whatever the resets above left in them.
                If Rb_SingleFld.Checked = True Then

                    GFName = "Analysis_SNumeric"
                    gReFirstFld = "[" & cboFieldToStratify.Text & "]"
                    gReSecFld = "[" & cboFieldToTotal.Text & "]"
                    gReMinVal = txtResultMinValue.Text
                    gReMaxVal = txtResultMaxValue.Text
                    gReIncrVal = txtResultIncrementValue.Text
                ElseIf Rb_Sum2Flds.Checked = True Then
                    GFName = "Analysis__SNumeric_Two"
                    gReFirstFld = "[" & cboFieldToStratify.Text & "]"
                    gReSecFld = "[" & cboFieldToTotal.Text & "]"
                    gReMinVal = txtResultMinValue.Text
                    gReMaxVal = txtResultMaxValue.Text
                    gReIncrVal = txtResultIncrementValue.Text
                ElseIf Rb_StratifySumOfTwoFlds.Checked = True Then
                    GFName = "Analysis_SNumeric"
                    gReFirstFld = "[" & cboFieldToStratify.Text & "]"
                    gReSecFld = "[" & cboFieldToTotal.Text & "]"
                    gReMinVal = txtResultMinValue.Text
                    gReMaxVal = txtResultMaxValue.Text
                    gReIncrVal = txtResultIncrementValue.Text
                End If
                ' Trim turns a condition made only of spaces into an empty string, which compares
                ' equal to Nothing. Only the All option with a condition builds gReActualcond, so
                ' "Amount > 0" becomes " WHERE Amount > 0". With the Range option the condition is
                ' kept for display only, and gReActualcond stays Nothing.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                End If

                'GroupBy Field Checked check
                For i = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(i) = True Then          'if listbox item checked
                        If cboFieldToStratify.Text = lstGrpSelFlds.Items(i) Then
                            CType(tabCtrlNumericStrat, TabControl).SelectedIndex = 0
                            ' gReFirstFld already holds the field name in brackets, so the message
                            ' shows it as [Name].
                            MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Me.DialogResult = Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                    End If
                Next

                ' The step below trims gReGroupBy after this call has added the checked group-by
                ' fields.
                AddGroupByFieldsPost(lstGrpSelFlds) 'add group by field using checkbox

                Try
                    ' Result_Form decides later whether each result form is shown modally or
                    ' exported. For an existing workbook the location and name are blanked, and
                    ' WB_Status "Existing" makes the new-workbook save path below skip.
                    If Rb_ResultForm.Checked Then
                        Result_Form = "ResultForm"
                    ElseIf Rb_ExcelSheet.Checked Then
                        Result_Form = "ExcelSheet"
                        If ExcelSheetLoc_NewWB = "Old_WB" Then
                            WB_Status = "Existing"
                            WB_Location = ""
                            WB_Name = ""
                        ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
                            WB_Status = "New"
                            WB_Location = ExcelSheetLoc_WBLocation
                            WB_Name = ExcelSheetLoc_WBName
                        End If

                    End If

                Catch ex As Exception
                End Try

                Try

                    ' Removes surrounding spaces and every trailing comma, so "[Region],[Branch],"
                    ' becomes "[Region],[Branch]". If gReGroupBy is still Nothing, Trim throws and
                    ' the empty Catch leaves it Nothing.
                    gReGroupBy = gReGroupBy.Trim()
                    gReGroupBy = gReGroupBy.TrimEnd(CType(",", Char))


                Catch ex As Exception
                End Try

                ' The From and To texts are stored unchanged; no numeric check is made on them
                ' here.
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text

                'Empty Audit log Variables
                EmptyAuditLogVariables()

                ' Audit-log copies are taken before the dialog closes. They are taken again after
                ' it closes, that time also including the interval field and the period type.
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ' The function name is first logged as "SNumeric" and is replaced with
                ' "Analysis_SNumeric" just before the workbook loop.
                ALgReActualFuncName = "SNumeric"
                ALgRechkFunc = "SNumeric"
                gReintFld = "1"

                Try
                    ' A fresh list holds the names of the checked input fields in list order. An
                    ' error while reading the list keeps the names added up to that point.
                    gRESelFld_ToDis = New ArrayList
                    For k = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(k) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(k).ToString())
                        End If
                    Next
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' Closing the form does not stop this method. Everything below runs with the
                ' dialog closed, and the form is closed again at the end.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                Try
                    Dim icnt1 As Integer
                    ' Bounds are joined into comma lists for the audit log, so lower bounds 0, 100
                    ' and 500 give "0,100,500". The text is appended to whatever the log variables
                    ' hold after EmptyAuditLogVariables, and TrimEnd drops the final comma.
                    For icnt1 = 0 To gLowerBound.Count - 1
                        ALgLowerBound = ALgLowerBound & gLowerBound(icnt1) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")
                    Dim icnt As Integer
                    For icnt = 0 To gUpperBound.Count - 1
                        AlgUpperBound = AlgUpperBound & gUpperBound(icnt) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                Catch ex As Exception
                End Try

                ' Cp records the workbook that was active when processing began.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ALgReActualFuncName = "Analysis_SNumeric"

                ' Each workbook is activated by its window caption. If activation fails, that
                ' workbook is skipped.
                For ifiles = 0 To eLambda_WorkbookNames.Count - 1
                    Dim iWbk As String
                    iWbk = eLambda_WorkbookNames(ifiles).ToString()
                    Try
                        Globals.ThisAddIn.Application.Windows(iWbk).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    ' s receives the full path of the workbook that was just activated.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName   'as work book already loaded, selected in left nav pane of eLambda when function started.
                    Dim SheetsInWb As New ArrayList
                    ' The active workbook's sheet names are collected so that each requested
                    ' worksheet can be checked for presence before it is processed.
                    Try
                        For Each wsheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetsInWb.Add(wsheet.Name)
                        Next
                    Catch ex As Exception
                    End Try

                    For iws = 0 To eLambda_WorksheetNames.Count - 1
                        Dim iWSht As String
                        iWSht = eLambda_WorksheetNames(iws).ToString()
                        ' ArrayList.Contains compares with String.Equals, so this match is
                        ' case-sensitive even under Option Compare Text. A name not found in this
                        ' workbook skips the result step, but it still reaches the column removal
                        ' and the save below.
                        If SheetsInWb.Contains(iWSht) Then
                            ' A progress message names each sheet while its results load.
                            WINCER_PF.processThread.Show("Loading """ & iWSht & """ Results...Please Wait")
                            ' The "$" suffix puts the sheet name in the form the Excel OLE DB
                            ' providers use as a table name, for example "Sales$". It is set
                            ' before the result form for this sheet is created.
                            tabname = iWSht & "$"

                            ' A new result form is created for every matching sheet.
                            Dim Frm_Numericanalysisufssobj As New Frm_NumericAnalysisResult

                            If Result_Form = "ResultForm" Then
                                ' In result-form mode the form is shown modally, so the loop waits
                                ' until the user closes it.
                                Frm_Numericanalysisufssobj.ShowDialog()
                            ElseIf Result_Form = "ExcelSheet" Then
                                ' The form is not shown in this mode; a progress bar is started,
                                ' then Load_Event_Code and ExportToExcel are called on the form
                                ' directly. The bar is ended after the column step for each
                                ' worksheet name.
                                Call STartProgressBar()
                                Frm_Numericanalysisufssobj.Load_Event_Code()
                                ' This local Cp hides the field set before the loop. It holds the
                                ' name of the workbook being processed, and that workbook is
                                ' reactivated after the copy.
                                Dim Cp As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                                ' Both lists are emptied after loading and before the export. So
                                ' only entries added from this point on decide which sheets are
                                ' copied and which are deleted.
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                ' Alerts and screen updating are turned back on at the end of
                                ' the run, or in the outer handler if an error reaches it.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                Frm_Numericanalysisufssobj.ExportToExcel()

                                Try
                                    ' Only the new-workbook target copies the exported sheets out;
                                    ' for an existing workbook the results stay where
                                    ' ExportToExcel put them.
                                    If WB_Status = "New" Then
                                        Dim LoactionWB As String
                                        LoactionWB = WB_Location
                                        Dim NameWB As String
                                        ' The file name joins the sheet name, the one-based
                                        ' workbook position and the entered name. For example,
                                        ' sheet "Sales" in the second listed workbook with the
                                        ' name "Result" gives "Sales_2_Result".
                                        NameWB = iWSht & "_" & (ifiles + 1) & "_" & WB_Name
                                        Dim iReOrder As Integer = 0

                                        ' The count picks one of the fixed cases below. Each case
                                        ' selects the sheets by name, activates the first one and
                                        ' copies the whole group.
                                        iReOrder = AryClassifyFld.Count()

                                        ' Copy with no destination puts the listed sheets into a
                                        ' new workbook, which becomes the active one. Only counts
                                        ' of 1 to 15 are handled. With any other count nothing is
                                        ' copied or saved as a new workbook.
                                        Select Case iReOrder
                                            Case 1
                                                ' Selecting by an array of names groups the sheets,
                                                ' and the first one is made active before the group
                                                ' copy.
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                            Case 3
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                            Case 4
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                            Case 5
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                            Case 6
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                           AryClassifyFld(5)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                           AryClassifyFld(5)}).Copy()
                                            Case 7
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                           AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                           AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                            Case 8
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                            AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                            AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                            Case 9
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                            AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                            AryClassifyFld(8)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                            AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                            AryClassifyFld(8)}).Copy()
                                            Case 10
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                                AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                                AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                            AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                            AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                            Case 11
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                                AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                                AryClassifyFld(8), AryClassifyFld(9),
                                                                                AryClassifyFld(10)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                            AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                            AryClassifyFld(8), AryClassifyFld(9),
                                                                            AryClassifyFld(10)}).Copy()
                                            Case 12
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                                AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                                AryClassifyFld(8), AryClassifyFld(9),
                                                                                AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                           AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                           AryClassifyFld(8), AryClassifyFld(9),
                                                                           AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                            Case 13
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                                AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                                AryClassifyFld(8), AryClassifyFld(9),
                                                                                AryClassifyFld(10), AryClassifyFld(11),
                                                                                AryClassifyFld(12)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                           AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                           AryClassifyFld(8), AryClassifyFld(9),
                                                                           AryClassifyFld(10), AryClassifyFld(11),
                                                                           AryClassifyFld(12)}).Copy()
                                            Case 14
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                                AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                                AryClassifyFld(8), AryClassifyFld(9),
                                                                                AryClassifyFld(10), AryClassifyFld(11),
                                                                                AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                       AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                       AryClassifyFld(8), AryClassifyFld(9),
                                                       AryClassifyFld(10), AryClassifyFld(11),
                                                       AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                            Case 15

                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                                                    AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                                                    AryClassifyFld(8), AryClassifyFld(9),
                                                                                    AryClassifyFld(10), AryClassifyFld(11),
                                                                                    AryClassifyFld(12), AryClassifyFld(13),
                                                                                    AryClassifyFld(14)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                           AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7),
                                                           AryClassifyFld(8), AryClassifyFld(9),
                                                           AryClassifyFld(10), AryClassifyFld(11),
                                                           AryClassifyFld(12), AryClassifyFld(13),
                                                           AryClassifyFld(14)}).Copy()

                                            Case Else
                                                ' Leaving the Try here also skips the deletion of
                                                ' the AryClassifyDel sheets and the reactivation of
                                                ' both workbooks.
                                                Exit Try
                                        End Select
                                        ' After Copy the new workbook is the active one. This
                                        ' reference points at the copy and is kept so it can be
                                        ' made active again after the deletions.
                                        Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                        ' The location is joined straight to the file name, so it
                                        ' must end with a path separator for the file to be saved
                                        ' inside that folder.
                                        ChDir(LoactionWB)
                                        ' The copy is saved in the Open XML workbook format
                                        ' without a backup. With DisplayAlerts off, Excel does not
                                        ' prompt before replacing an existing file.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(LoactionWB & NameWB, XlFileFormat.xlOpenXMLWorkbook, Type.Missing,
                                                         Type.Missing, Type.Missing, False, XlSaveAsAccessMode.xlNoChange,
                                                         Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)

                                        ' The source workbook is reactivated so that the listed
                                        ' sheets are deleted from it and not from the new copy.
                                        ' Alerts stay off, so Excel does not ask to confirm each
                                        ' deletion.
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For iReDel = 0 To AryClassifyDel.Count - 1 Step 1
                                            Dim iReStr As String = Nothing
                                            iReStr = AryClassifyDel(iReDel).ToString()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(iReStr).Delete()
                                        Next
                                        ' The new copy is made active again, so the save below
                                        ' writes it.
                                        NewWorkBook.Activate()
                                    End If

                                Catch ex As Exception
                                    ' Any failure while copying, saving or deleting is reported,
                                    ' and the loop continues with the next worksheet name.
                                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            End If
                        End If

                        Try
                            ' In the sum-of-two-fields mode, this finds the header in row 1 of the
                            ' active sheet whose whole cell equals StratifySumOfTwoFlds, ignoring
                            ' case, and removes its column. If nothing matches, Find returns
                            ' Nothing, the Select call throws, and the empty Catch leaves the
                            ' sheet unchanged.
                            If Rb_StratifySumOfTwoFlds.Checked = True Then
                                '***for deleting extra column after using stratifying sum of 2 fields 
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                Globals.ThisAddIn.Application.Rows("1:1").Select()

                                Dim FindAddress As Object
                                Dim GetAddressString As String

                                Globals.ThisAddIn.Application.Selection.Find(What:=StratifySumOfTwoFlds, After:=Globals.ThisAddIn.Application.ActiveCell,
                                    LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole,
                                    SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext,
                                    MatchCase:=False, SearchFormat:=False).Select()

                                FindAddress = Globals.ThisAddIn.Application.Selection.Address
                                ' The string REMOVEALPHA returns for the found address is used as
                                ' both ends of a Columns range, so a single column is deleted.
                                GetAddressString = REMOVEALPHA(FindAddress)
                                Globals.ThisAddIn.Application.Columns(GetAddressString & ":" & GetAddressString).Delete()
                                Globals.ThisAddIn.Application.Range("A1").Select()
                            End If
                        Catch ex As Exception
                        End Try
                        Call EndProgressBar()

                        ' Saves whichever workbook is active after each worksheet name. That is
                        ' the new copy after a completed new-workbook save; otherwise it is
                        ' whichever workbook the result step left active.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                    ' A last save of the active workbook follows once every worksheet name has
                    ' been tried for this workbook.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next

            Catch ex As Exception
                ' The outer handler undoes the Excel settings changed during the run before it
                ' reports WINCER_Err_Msg, so alerts and screen updating come back on even after a
                ' failure.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Call EndProgressBar()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End Try

            ' Normal end: after all workbooks are processed, the cursor, alerts and screen
            ' updating are restored and the form is closed again.
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            Me.Close()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

#End Region
End Class
