' Validates the Top/Last X Records dialog, copies its choices into shared globals (the gRe, AL,
' TopLast and TrendChart variables, plus gUpperBound), then closes the dialog and runs the result
' for each workbook listed in eLambda_WorkbookNames and each listed sheet found in it. For each
' sheet, FrmResultsEarlyBinding must succeed before the FrmNavigate instance runs LoadClassify and
' then ExportToExcel, and when the 3D option is checked, EmpCol and PivotTableMacro run next.
' Option Compare Text makes every = and <> string comparison here case-insensitive, so "none"
' matches "None" and "yes" matches "Yes".
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Imports WINCER_PF
Imports System
Imports System.Windows.Forms
Imports System.Collections
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

#Region "Top To Last X Records"
    'Function for Top to last X records
    Private Sub eLambda_ToplastXRecords_Function()
        ' DisplayAlerts and ScreenUpdating go off only past the checks below, and every path after
        ' that ends at the Finish label, which turns them back on.
        EmptyGlobalVariables()
        ' Cleared first so that, if neither OptAll nor OptRange is checked below, no WHERE clause
        ' is carried forward.
        gReActualcond = Nothing

        Try
            ' With no group-by item selected, SelectedItem is Nothing and ToString throws; the
            ' empty Catch then leaves TopLastGrpBy unchanged and skips the trend-line check.
            If Me.Cbo_GrpByFld.SelectedItem.ToString = "None" Then
                TopLastGrpBy = "False"
                If TrendLineStatus = True Then
                    MessageBox.Show("Please select Group By field to add trend line.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
            Else
                TopLastGrpBy = "True"
            End If
        Catch ex As Exception
        End Try

        Try


            ' More than 50 checked group-by values stops the run here; exactly 50 passes.
            If Me.Chlb_GrpBy_Flds.CheckedItems.Count > 50 Then
                MessageBox.Show("Please select only 50 records in Group by field to displays result", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        'Trend Chart Changes
        If Me.rb_Chart.Checked = True Then
            If Me.Rb_WorkSheet.Checked = True Then
                TrendChartDisplayForm = False
                If Me.rb_newsheet.Checked = True Then
                    TrendChartNewsheet = True
                Else
                    TrendChartNewsheet = False
                End If
                If Me.rb_BelowData.Checked = True Then
                    TrendChartPositionBelow = True
                Else
                    TrendChartPositionBelow = False
                End If
            ElseIf Me.Rb_DisplayForm.Checked = True Then
                TrendChartDisplayForm = True
                TrendChartNewsheet = False
                TrendChartPositionBelow = False
            End If
        End If

        Try
            Dim i As Integer
            'Checks the records entered in the Maxval field
            gReFirstFld = ""
            gReSecFld = ""
            TopLastQry = Nothing
            gUpperBound.Clear()
            ' A non-numeric entry such as "abc" gets past this test, but CInt on the next branch
            ' throws, so the outer Catch closes the form and shows WINCER_Err_Msg.
            If Me.TxtRecords.Text Is Nothing Or Me.TxtRecords.Text = vbNullString Then
                MessageBox.Show("Please enter the Number of records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf Not CInt(Me.TxtRecords.Text) > 0 Then
                MessageBox.Show("Entered the Number of records must be more than 1", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf CInt(Me.TxtRecords.Text) > gCFTotalRows Then
                MessageBox.Show("Please enter a value less than " & gCFTotalRows & " Records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            Try
                If Me.Rb_All.Checked = True Then
                    TopLastDistinct = ""
                ElseIf Me.Rb_Distinct.Checked = True Then
                    TopLastDistinct = "Distinct"
                End If

                ' Rebuilt on every call, holding the checked field names in list order.
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    End If
                Next
            Catch ex As Exception

            End Try

            If gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            'Retrives the values from the form fields
            'Gets the value selected in the listbox and assigns to gReFirstFld variable
            gReFirstFld = "[" & Me.ListBoxValues.SelectedItem & "]"

            'Retrives the value enetered in the textbox- TxtRecords and assigns to gReMaxval
            gReMaxVal = Me.TxtRecords.Text

            'Retreving the From value entered in the NumericUpdown- txtFrom and assigning to the Default variables
            gReRngFrom = Me.txtFrom.Text
            gReRngTo = Me.txtTo.Text
            'Retreving the Indivdual TableNo, Field id, Field name information from the gCFAllFields and assigning to the Default variables
            gReTblNo = gCurrentFileNo
            ' Joins every field with a trailing comma and then drops the last one, so fields A and
            ' B give "A,B,", then "A,B". An empty gCFAllFields makes Substring(0, -1) throw, which
            ' lands in the outer Catch.
            For i = 0 To gCFAllFields.Count - 1
                gReSecFld = gReSecFld & gCFAllFields(i) & ","
            Next
            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)

            'Retreving the Option button Top or Bottom and assigning to the Default variables
            If Me.radioBottom.Checked = True Then
                ' If neither radio button is checked, gReIncrVal is not assigned in this method.
                gReIncrVal = "Top"
            ElseIf Me.radioTop.Checked = True Then
                gReIncrVal = "Bottom"
            End If

            If Me.RadioDetails.Checked = True Then
                gCFTopLastOptions = "Details"
            ElseIf Me.RadioSummary.Checked = True Then
                gCFTopLastOptions = "Summary"
            End If
            Try
                ' Holds the group-by field name, including "None" when that is selected; an
                ' exception here leaves gReMinVal as it was.
                gReMinVal = Me.Cbo_GrpByFld.SelectedItem.ToString
            Catch ex As Exception

            End Try

            'Add Trend Line
            'For Upper Bound
            Try
                Dim i1 As Integer
                ' gUpperBound was cleared near the top, so it ends up holding exactly the checked
                ' group-by values.
                For i1 = 0 To Me.Chlb_GrpBy_Flds.Items.Count - 1
                    If Me.Chlb_GrpBy_Flds.GetItemChecked(i1) Then
                        gUpperBound.Add(Me.Chlb_GrpBy_Flds.Items(i1).ToString)
                    End If
                Next
            Catch ex As Exception

            End Try

            'Checks the OptAll option is selected and the Textbox - txtCondition is empty
            If Me.OptAll.Checked = True And Trim(Me.txtCondition.Text) = vbNullString Then
                ' gReCondtoDisp gets only the user's text, never the sc_no range, while
                ' gReActualcond gets the full clause. For example, condition "Amt > 5" with range
                ' 10 to 20 gives " WHERE Amt > 5 AND  sc_no BETWEEN 10 AND 20".
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf Me.OptAll.Checked = True And Trim(Me.txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(Me.txtCondition.Text)
                gReActualcond = " WHERE " & Trim(Me.txtCondition.Text)
            ElseIf Me.OptRange.Checked = True And Trim(Me.txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Trim(Me.txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text
            ElseIf Me.OptRange.Checked = True And Trim(Me.txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(Me.txtCondition.Text)
                gReActualcond = " WHERE " & Trim(Me.txtCondition.Text) & " AND  sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text
            End If

            'Group by Befor Selected Fields
            AddGroupByFieldsPost(lstGrpSelFlds)
            Try
                ' Removes the trailing commas from the strings that AddGroupByFieldsPost builds;
                ' if either is Nothing, TrimEnd throws and the empty Catch skips the rest of this
                ' block.
                gReGroupByQry = gReGroupByQry.TrimEnd(",")
                gReGroupBy = gReGroupBy.TrimEnd(",")
            Catch ex As Exception

            End Try


            ' gReRngTo was read from txtTo earlier, but from here it holds "True" or "False"; the
            ' range clause above already used txtTo.Text directly.
            gReRngTo = TopLastGrpBy
            ' Copies the gRe values into their AL counterparts and tags the run as
            ' "TopLastRecord".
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
            ALgReActualFuncName = "TopLastRecord"

            Try
                Dim i3 As Integer
                ' Items are appended to ALgLowerBound's current contents rather than to an emptied
                ' string, so an empty start with gLowerBound {a, b} gives "a,b".
                For i3 = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound(i3) & ","
                Next
                Try
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")
                Catch ex As Exception

                End Try

                Dim i4 As Integer
                For i4 = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound(i4) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(",")

            Catch ex As Exception

            End Try

            GFName = "TopLastRecord"

            ' The dialog closes before any workbook is processed, so all the work below runs with
            ' it gone.
            Me.Close()


            ' Because of Option Compare Text, "yes" or "YES" in either variable is treated like
            ' "Yes".
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If
            For index = 0 To eLambda_WorkbookNames.Count - 1
                Dim WorkbookName_str = eLambda_WorkbookNames(index).ToString
                Try
                    ' An Activate failure skips this workbook.
                    Globals.ThisAddIn.Application.Windows(WorkbookName_str).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim ALgWorkset_Names As ArrayList = New ArrayList
                Try
                    ' If enumeration fails partway, the list keeps only the names gathered so far,
                    ' and the missing sheets are skipped below.
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets

                        ALgWorkset_Names.Add(ws.Name)
                    Next
                Catch ex As Exception

                End Try
                For index1 = 0 To eLambda_WorksheetNames.Count - 1
                    Dim WorksheetName_str = eLambda_WorksheetNames(index1).ToString
                    ' ArrayList.Contains uses String.Equals, which is case-sensitive, so Option
                    ' Compare Text does not apply here and "sheet1" will not match "Sheet1".
                    If ALgWorkset_Names.Contains(WorksheetName_str) Then

                    Else
                        GoTo next_tab
                    End If
                    processThread.Show("Loading """ & WorksheetName_str & """ Results...Please Wait")
                    ' The trailing "$" is the form OLE DB uses to name a worksheet as a table, for
                    ' example "Data$".
                    tabname = WorksheetName_str & "$"

                    Dim frmobj As New FrmNavigate

                    STartProgressBar()

                    With frmobj


                        ' When Svr_sCAAT_Active is True, no query or export runs for the sheet,
                        ' and only the optional 3D pivot step and the saves follow.
                        If (Svr_sCAAT_Active = False) Then '-----> If-1
                            If (FrmResultsEarlyBinding()) Then '------> If-2
                                ' "HarmonisedTrue" stops every remaining sheet and workbook and
                                ' jumps to Finish without saving the active workbook.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo Finish
                                End If
                                ' An empty first table shows the message and skips the export, but
                                ' the sheet still goes through the 3D pivot step and the saves.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Else
                                    ' Both classification lists are emptied before LoadClassify,
                                    ' which runs before ExportToExcel on the same FrmNavigate
                                    ' instance.
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                End If

                            Else '--------> Else -2
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                EndProgressBar()
                                ' Only this sheet is skipped; the remaining sheets still run and
                                ' the Finish restore is reached.
                                GoTo next_tab

                            End If '----------------> End If-2

                        End If '---------------------> End if-1

                        'Added for 3D Pivot Table
                        If Me.Chk_3DReports.Checked = True Then
                            ' EmpCol runs before PivotTableMacro, and the workbook is saved
                            ' straight after the pivot is built.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            EmpCol()
                            PivotTableMacro()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        End If
                    End With

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    ' gCFTopLastOptions is set only once, before the loops, so any later sheet
                    ' that reaches this point sees it as Nothing.
                    gCFTopLastOptions = Nothing
' Every sheet that is processed or skipped reaches this label, so the progress bar is ended and
' the active workbook is saved each time.
next_tab:
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                ' A final save runs after all sheets of the workbook, even when none of them
                ' matched.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
            ' Any exception from the validation onward ends here, including CInt on non-numeric
            ' text and Substring on an empty field list. This skips all remaining workbooks before
            ' Finish restores the Excel settings.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()

            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            GoTo Finish
        End Try

' The normal end of the loops also falls through to here, so all three Excel settings are restored
' on every path that passed the early checks.
Finish:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
#End Region

End Class
