' Validates the form's field and output choices, then walks each listed workbook that can be
' activated and, inside it, each listed sheet that the workbook really contains. For every such
' sheet it reads a start and an end value by writing the DMin and DMax formulas into a temporary
' top row, then runs each period summary whose checkbox is ticked, reactivating the sheet by
' ASheetName before each one. With the new-workbook option on, the sheets named in Ary_NewSheets
' are copied together into a new workbook saved in the chosen folder, and the sheets named in
' Ary_NewSheetsDel are then deleted from the source. Ary_GrpByFld, tabname, ASheetName,
' StartingDateValue and EndingDateValue are set here before the summary methods are called, so
' these steps must stay ahead of those calls. Option Compare Text makes the = string tests below,
' such as the placeholder checks, ignore case.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

#Region "eLambda_3D_MIS_Function"

    ''' <summary>
    ''' Every input check that can stop the run comes before Excel's alerts and screen updating are
    ''' switched off, so an early Exit Sub leaves Excel's settings as they were.
    ''' </summary>
    Private Sub eLambda_3D_MIS_Function()
        Dim myWorkbook As String
        Dim i As Integer
        Dim ws As Object


        ' Each combo box starts on a placeholder entry, and a selection equal to that text counts
        ' as no choice. Under Option Compare Text, "--select primary field--" would match as well.
        If Cbo_PrimaryFld.SelectedItem = "--Select Primary Field--" Then
            MessageBox.Show("Please Select Primary Field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Cbo_DateFld.SelectedItem = "--Select Date Field--" Then
            MessageBox.Show("Please Select Date Field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' At least one summarized field must be checked. Group-by fields are optional, and the
        ' primary field alone is enough for grouping.
        If Chk_SummarizedFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please Select Summarized Field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The primary field always goes first, followed by the checked group-by fields in list
        ' order. For example, primary "Branch" with "Region" and "Product" checked gives Branch,
        ' Region, Product. An exception inside the Try leaves only what was added before it.
        Ary_GrpByFld.Clear()

        Try
            Ary_GrpByFld.Add(Cbo_PrimaryFld.SelectedItem.ToString)
            For i = 0 To Chk_GrpByFlds.CheckedItems.Count - 1
                Ary_GrpByFld.Add(Chk_GrpByFlds.CheckedItems.Item(i).ToString)
            Next
        Catch ex As Exception
        End Try

        ' Both lists are cleared here and again before each sheet is processed, so their entries
        ' do not carry over from one sheet to the next.
        Ary_NewSheets.Clear()
        Ary_NewSheetsDel.Clear()

        ' A target folder and a workbook name are required only for the new-workbook option. These
        ' checks run after Ary_GrpByFld is filled, so an exit here leaves that list populated.
        If Rb_NewWorkbook.Checked Then
            If Trim(Txt_ExistingLocation.Text) = "" Then
                MessageBox.Show("Please Select path to save workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Trim(Txt_TempName.Text) = "" Then
                MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Try
            ' Only a blank day count is rejected here. The text is not checked for being a number.
            If Chk_SumOfDays.Checked = True Then
                If Trim(Txt_SumOfDays.Text) = "" Then
                    MessageBox.Show("Please Enter No. of Days", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        ' These two settings stay off for the whole run and are turned back on only at the very
        ' end, after the form is closed.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        STartProgressBar()

        myWorkbook = Nothing
        myWorkbook = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' The outer loop runs over workbooks and the inner loop over sheets. A workbook is found
        ' by its window caption, so a name that matches no open window raises an exception and is
        ' skipped.
        For j As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim mylocal As String = eLambda_WorkbookNames(j).ToString
            Try
                ' If activation fails, this workbook is skipped.
                Globals.ThisAddIn.Application.Windows(mylocal).Activate()
            Catch ex As Exception
                Continue For
            End Try

            ' Both values are read after activation, so they describe the workbook just reached.
            ' srcWorkbook is used later to return to it after a new workbook has been created.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Dim srcWorkbook As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            ' The names of the existing worksheets are collected so that listed sheets missing
            ' from this workbook can be skipped. ArrayList.Contains uses Equals, so this match is
            ' case-sensitive even under Option Compare Text.
            Dim mysheetcollection As New System.Collections.ArrayList
            Try
                For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    mysheetcollection.Add(ws.Name)
                Next
            Catch ex As Exception
            End Try

            For k As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim mysheet As String = eLambda_WorksheetNames(k).ToString
                If mysheetcollection.Contains(mysheet) Then
                Else
                    ' A missing sheet still reaches nextone, which ends the progress bar and saves
                    ' the active workbook.
                    GoTo nextone
                End If

                WINCER_PF.processThread.Show("Loading " & Chr(34) & mysheet & Chr(34) & " Results...Please Wait")

                ' Ary_NewSheets and Ary_NewSheetsDel are cleared before the summaries run and read
                ' afterwards for export and deletion. Nothing in this method adds to them.
                Ary_NewSheets.Clear()
                Ary_NewSheetsDel.Clear()

                ' The sheet name with "$" appended, for example "Sales" becomes "Sales$".
                tabname = mysheet & "$"

                ' The chosen sheet of this workbook is activated first, so ASheetName is mysheet.
                ' Every summary step below reactivates it by this name.
                Globals.ThisAddIn.Application.Workbooks(srcWorkbook).Activate()
                Globals.ThisAddIn.Application.Sheets(mysheet).Activate()
                ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim datesRead As Boolean = False
                'MOnth 
                Try
                    ' A blank row is inserted at the top so the formula cell does not overwrite
                    ' data, which shifts every row down by one. The DMin formula, in R1C1
                    ' notation, is written into B1 and its result is read. Deleting the row
                    ' afterwards restores the original layout.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    Globals.ThisAddIn.Application.Range("B1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = DMin
                    Globals.ThisAddIn.Application.Range("B1").Select()
                    ' Only the last of these three formats stays on the cell. With "0" applied,
                    ' Range.Value returns a date result as a plain number, such as 43831, instead
                    ' of a Date.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    ' The value is read while the helper row still exists, because the row is
                    ' deleted immediately afterwards.
                    StartingDateValue = Globals.ThisAddIn.Application.Range("B1").Value
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    ' The same insert, read and delete cycle runs again for DMax in C1. It uses a
                    ' fresh row, so B1's helper row is already gone and cannot affect the result.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    Globals.ThisAddIn.Application.Range("C1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = DMax
                    Globals.ThisAddIn.Application.Range("C1").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    EndingDateValue = Globals.ThisAddIn.Application.Range("C1").Value
                    ' This is set only after both values have been read, so a failure in either
                    ' formula leaves it False.
                    datesRead = True
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    ' The source workbook is saved after both helper rows are gone. If the date
                    ' values cannot be read, the sheet is skipped below.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Catch ex As Exception

                End Try


                ' A sheet whose dates could not be read gets no summaries and no export. The jump
                ' still ends the progress bar and saves the active workbook.
                If Not datesRead Then GoTo nextone

                ' Each summary starts with ASheetName active, whatever sheet the previous one left
                ' active. Each has its own Try, so a failure in one does not skip the later
                ' summaries for this sheet.
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_Years.Checked = True Then
                        ' The summaries always run in this fixed order (year, quarter, month,
                        ' days, weekly, sum of days, day of month, day of week), whatever order
                        ' the boxes were ticked in.
                        MIS_3D_Year()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_Quarterly.Checked = True Then
                        MIS_3D_Quarter()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_Monthly.Checked = True Then
                        MIS_3D_Months()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_Days.Checked = True Then
                        MIS_3D_Days()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_Weekly.Checked = True Then
                        MIS_Weekly()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_SumOfDays.Checked = True Then
                        MIS_SumOfDays()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_DayOfMonth.Checked = True Then
                        MIS_DayOfMonth()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                    If Chk_DayOfWeek.Checked = True Then
                        MIS_DayOfWeek()
                    End If
                    ' The source sheet is activated again after the last summary, so the export
                    ' step below starts from the source workbook.
                    Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
                Catch ex As Exception

                End Try

                Try

                    ' Copy with no destination puts the sheets into a new workbook, and that
                    ' workbook becomes the active one. The SaveAs below therefore saves the copy.
                    ' Only 1 to 16 names are handled; with no names nothing is copied or saved.
                    If Rb_NewWorkbook.Checked Then
                        ' A trailing backslash is added, so the folder text is expected without
                        ' one. For example, sheet "Sales", j = 0 and name "Report" give
                        ' "Sales_1_Report.xlsx". The number is the workbook's 1-based position in
                        ' eLambda_WorkbookNames, counting any skipped workbooks.
                        Dim FilePath As String = Txt_ExistingLocation.Text + "\"
                        NewFileName = mysheet & "_" & (j + 1) & "_" & Txt_TempName.Text + ".xlsx"
                        Dim shtcount As Integer = 0
                        shtcount = Ary_NewSheets.Count

                        ' Each case follows the same pattern for its count: select the named
                        ' sheets as a group, activate the first one, then copy the group. Every
                        ' name in Ary_NewSheets must exist in the active workbook, or Sheets()
                        ' throws and the Catch below reports it.
                        Select Case shtcount
                            Case 1
                                ' A string array passed to Sheets addresses several sheets at
                                ' once, so a single Copy moves all of them, in their current
                                ' order, into one new workbook.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0))}).Copy()
                            Case 2
                                ' The two-sheet case keeps both sheets together in a single new
                                ' workbook, not two separate ones.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1))}).Copy()
                            Case 3
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2))}).Copy()
                            Case 4
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3))}).Copy()
                            Case 5
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4))}).Copy()
                            Case 6
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5))}).Copy()
                            Case 7
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6))}).Copy()
                            Case 8
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7))}).Copy()
                            Case 9
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8))}).Copy()
                            Case 10
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9))}).Copy()
                            Case 11
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10))}).Copy()
                            Case 12
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11))}).Copy()
                            Case 13
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12))}).Copy()
                            Case 14
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12)), CStr(Ary_NewSheets(13))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12)), CStr(Ary_NewSheets(13))}).Copy()
                            Case 15
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12)), CStr(Ary_NewSheets(13)), CStr(Ary_NewSheets(14))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12)), CStr(Ary_NewSheets(13)), CStr(Ary_NewSheets(14))}).Copy()
                            Case 16
                                ' Sixteen is the largest count that has a case here.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12)), CStr(Ary_NewSheets(13)), CStr(Ary_NewSheets(14)), CStr(Ary_NewSheets(15))}).Select()
                                Globals.ThisAddIn.Application.Sheets((Ary_NewSheets(0))).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_NewSheets(0)), CStr(Ary_NewSheets(1)), CStr(Ary_NewSheets(2)), CStr(Ary_NewSheets(3)), CStr(Ary_NewSheets(4)), CStr(Ary_NewSheets(5)), CStr(Ary_NewSheets(6)), CStr(Ary_NewSheets(7)), CStr(Ary_NewSheets(8)), CStr(Ary_NewSheets(9)), CStr(Ary_NewSheets(10)), CStr(Ary_NewSheets(11)), CStr(Ary_NewSheets(12)), CStr(Ary_NewSheets(13)), CStr(Ary_NewSheets(14)), CStr(Ary_NewSheets(15))}).Copy()
                        End Select
                        ' ChDir sets the process's current folder to the target folder. A folder
                        ' that does not exist throws here, and the Catch below shows the error.
                        ChDir(FilePath)
                        ' Excel does not prompt here because DisplayAlerts is off, so an existing
                        ' file at this path is overwritten. Each processed sheet gets a name of
                        ' its own, after the sheet and the workbook's place in the list. The
                        ' xlOpenXMLWorkbook format matches the ".xlsx" extension added above.
                        If shtcount > 0 Then Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FilePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False, AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange)
                    End If

                Catch ex As Exception
                    ' On an export failure the progress bar is ended, the exception text is shown,
                    ' and the source workbook is reactivated by name. The GoTo then skips the
                    ' deletion step, so this sheet's Ary_NewSheetsDel sheets stay in place.
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Globals.ThisAddIn.Application.Workbooks(srcWorkbook).Activate()
                    GoTo nextone
                End Try

                Try

                    ' Deletion runs only in new-workbook mode, and only after the export above has
                    ' succeeded for this sheet.
                    If Rb_NewWorkbook.Checked Then
                        ' The sheets in Ary_NewSheetsDel are deleted from the workbook being
                        ' processed, which holds the new summary sheets.
                        Globals.ThisAddIn.Application.Workbooks(srcWorkbook).Activate()

                        ' Sheets are deleted in list order by name. If a name is not found, the
                        ' exception ends the loop, any later names are left undeleted, and the
                        ' Catch below swallows the error silently.
                        For i = 0 To Ary_NewSheetsDel.Count - 1
                            Dim myws As String = Nothing
                            myws = Ary_NewSheetsDel(i).ToString

                            ' Alerts are switched off again on every pass, so Delete never waits
                            ' for Excel's confirmation prompt.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(myws).Delete()

                        Next

                        ' The source stays active, so later sheets export into it.

                    End If

                Catch ex As Exception

                End Try
' Four paths reach this label: a sheet missing from the workbook, unread dates, a failed export,
' and the normal end of processing. Each ends the progress bar once per sheet.
nextone:
                EndProgressBar()
                ' This saves whichever workbook is active at this point, the source workbook.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' After all listed sheets of this workbook have been handled, the active workbook is
            ' saved once more before the next workbook is activated.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Next
        ' The progress bar is ended once more after all workbooks, including when the workbook
        ' list was empty.
        EndProgressBar()

        ' Closing the form does not stop this method, so the next two lines still run and turn
        ' alerts and screen updating back on.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region


End Class
