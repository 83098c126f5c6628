' Drives the duplicate-detection dialog: it reads the checked fields and options from the form,
' checks that enough has been chosen, and then either writes per-value serial numbers into the
' active worksheet or stores the query pieces (field lists, conditions, range) in shared global
' variables and closes the form. Blank cells in the checked columns can be filled with placeholder
' values before any sorting or querying, and RestoreBlankPlaceholders clears them from the source
' sheet afterwards, so the literals used to fill and to clear must stay identical. Worksheet work
' goes through the Excel interop selection: each field's column letter is found by searching row 1
' for its header, so each header must appear in row 1 as an exact, whole-cell match. Option
' Compare Text makes the = and <> string tests in this file ignore case, so a status of "true"
' counts the same as "True".
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization
Imports SolroTix.Support_Ribbon
Imports SolroTix.Support_Replace

Partial Public Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in one of three ways: it hands off entirely to eLambda_identifyDuplicates_Function
    ''' when eLambda_Status is "True"; it numbers the values of each checked field and can export
    ''' grouped counts when Rb_AddUniqueInAll is checked; otherwise it fills the gRe* globals used
    ''' to build the duplicate query. Each validation failure shows a message and leaves early, and
    ''' some of these exits also reset the cursor and DialogResult.
    ''' </summary>
    Private Sub Perform_Queryfor_Duplicates()
        ' Cleared on every call, including the eLambda path, so names from an earlier run do not
        ' stay in this list.
        Identify_DuplicatesColumnName.Clear()
        If eLambda_Status = "True" Then
            eLambda_identifyDuplicates_Function()
        Else
            '------Modified on 15-02-2023-----------
            '------Reason cal advisior Status---------------

            Try
                ' When a saved template is being updated, it is marked as modified and its
                ' selected row is deleted first; any failure here is ignored and processing
                ' continues.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Call Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            Dim i As Integer = 0

            ' gReFirstFld and several other globals below are appended to rather than assigned, so
            ' they start from whatever EmptyGlobalVariables leaves in them.
            EmptyGlobalVariables()

            For i = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(i) Then
                    ' Builds a bracketed, comma-separated field list: checking Amount and Date
                    ' gives "[Amount],[Date]," before the trailing comma is trimmed. The same
                    ' names go into Identify_DuplicatesColumnName in list order.
                    gReFirstFld = gReFirstFld & "[" & cboFieldToDetect.Items.Item(i).ToString & "]" & ","

                    Call Identify_DuplicatesColumnName.Add(cboFieldToDetect.Items.Item(i).ToString)

                End If
            Next

            ' The warning in the Catch is reached only when TrimEnd throws, that is when
            ' gReFirstFld is still Nothing because the loop above appended nothing to it.
            Try
                '---Remove the unwanted character(,) from the string
                gReFirstFld = gReFirstFld.TrimEnd(",")
            Catch ex As Exception
                MessageBox.Show("Please Select at least one field for detect Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End Try

            ' Having both output choices unchecked is rejected here, before any worksheet is
            ' touched.
            If Rb_ResultForm.Checked = False And Rb_ExcelSheet.Checked = False Then

                MessageBox.Show("Please select atleast one option to display results in", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If


            If Rb_ExcelSheet.Checked = True Then
                ' A new workbook needs both a save location and a name; the = vbNullString tests
                ' are true for Nothing and for an empty string alike.
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = vbNullString Then

                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf ExcelSheetLoc_WBName = vbNullString Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub

                    End If
                End If
            End If

            Try
                ' SelectedColName is rebuilt from the checked items in checked order; the group-by
                ' summary later pairs it by index with SelectedUniqueColName.
                SelectedColName.Clear()

                For intOldRow As Integer = 0 To cboFieldToDetect.CheckedItems.Count - 1 Step 1

                    SelectedColName.Add(cboFieldToDetect.CheckedItems(intOldRow).ToString)
                Next
            Catch ex As Exception

            End Try

            Try
                For intOldRow As Integer = 0 To cboFieldToDetect.CheckedItems.Count - 1 Step 1

                    ' SamplingLoadFields is added to without being cleared here, so it keeps any
                    ' entries it already held.
                    SamplingLoadFields.Add(cboFieldToDetect.CheckedItems(intOldRow).ToString)
                Next
            Catch ex As Exception

            End Try
            ' If neither blank option is checked, Identify_BlankStatus keeps its previous value.
            If Rb_WithBlank.Checked = True Then
                Identify_BlankStatus = "WithBlank"
            ElseIf Rb_WithoutBlank.Checked = True Then
                Identify_BlankStatus = "WithOutBlank"

            End If
            Try
                '-------new code added(CommandBar Show)

                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' With blanks included, the empty cells of each checked column get a placeholder:
                ' "1020304050" for fields in gCFNum and "eCE_DupIdent" for fields in gCFStr.
                ' Fields in neither list are left as they are. The same literals are searched for
                ' when clearing later, so changing one means changing all three places.
                If Rb_WithBlank.Checked = True Then
                    For intOldRow As Integer = 0 To cboFieldToDetect.CheckedItems.Count - 1 Step 1
                        Dim GCFNumber, GCFString As String


                        GCFString = cboFieldToDetect.CheckedItems(intOldRow).ToString
                        If gCFNum.Contains(GCFString) Then
                            ' If the header is not in row 1, Find returns Nothing and the
                            ' late-bound Select throws; the Catch below then ends this whole loop,
                            ' so the remaining fields get no placeholder.
                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                            Globals.ThisAddIn.Application.Selection.Find(What:=GCFString & "" & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn. _
                                xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                                SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                SearchFormat:=False).Select
                            ' The found header's address is passed through REMOVEALPHA, and the
                            ' result is used as a bare column letter in Columns("X:X").
                            GCFNumber = Globals.ThisAddIn.Application.Selection.Address
                            '--Removing ($) Symbol from Cell name
                            GCFNumber = GlobalVariable1.REMOVEALPHA(GCFNumber)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(GCFNumber & ":" & GCFNumber & "").Select
                            ' Replacing What:="" with whole-cell matching fills only the empty
                            ' cells of the selected column with the placeholder.
                            Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="1020304050", LookAt:= _
                                XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, _
                                SearchFormat:=False, ReplaceFormat:=False)


                            ' Reselecting A1 resets the active cell, so the next Find, which
                            ' starts after the active cell, scans row 1 from a known position.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select

                        ElseIf gCFStr.Contains(GCFString) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                            Globals.ThisAddIn.Application.Selection.Find(What:=GCFString & "" & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn. _
                                xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                                SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                SearchFormat:=False).Select
                            GCFNumber = Globals.ThisAddIn.Application.Selection.Address
                            '--Removing ($) Symbol from Cell name
                            GCFNumber = GlobalVariable1.REMOVEALPHA(GCFNumber)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(GCFNumber & ":" & GCFNumber & "").Select
                            Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="eCE_DupIdent", LookAt:= _
                                XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, _
                                SearchFormat:=False, ReplaceFormat:=False)

                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                        End If
                    Next


                ElseIf Rb_WithoutBlank.Checked = True Then
                End If


            Catch ex As Exception

            End Try
            ' This numbering branch sorts the data, inserts a _SeqNo column left of each checked
            ' field, and writes per-value counts into it. It can then export a grouped summary per
            ' field. Finally it closes the form and exits without building the query globals
            ' below.
            If Rb_AddUniqueInAll.Checked = True Then

                Call WINCER_PF.processThread.Show("Adding Unique Serial No...Please Wait...")

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Dim sheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                ' sourceSheet keeps a reference to the data sheet, because whatever sheet is
                ' active after ExportToExcel is treated as the created sheet.
                ' RestoreBlankPlaceholders works on this reference rather than on ActiveSheet.
                Dim sourceSheet As Worksheet = Globals.ThisAddIn.Application.ActiveSheet
                Try
                    ' UsedRange.Rows.Count is a row count used as the last row number, so the two
                    ' match only when the used range starts in row 1. It is stored as a String and
                    ' converted wherever it is used in ranges and loops.
                    Dim UsedRowsCount As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim UsedColsCount As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                    ' For a used range "$A$1:$F$200", splitting on ":" and dropping "$" gives
                    ' "F200", the bottom-right corner of the sort range. A one-cell used range has
                    ' no ":", so Arr1(1) throws and the Catch skips the sort.
                    Dim Arr1() As String = UsedColsCount.Split(":")

                    Arr1(1) = Arr1(1).Replace("$", "")


                    ' Sort keys are cleared and then re-added in checked order, so the first
                    ' checked field is the primary key. Each key covers rows 2 to UsedRowsCount of
                    ' its column.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Clear()

                    For intOldRow As Integer = 0 To cboFieldToDetect.CheckedItems.Count - 1 Step 1

                        Dim GCFString As String = ""

                        GCFString = cboFieldToDetect.CheckedItems(intOldRow).ToString

                        Globals.ThisAddIn.Application.Rows("1:1").Select
                        Globals.ThisAddIn.Application.Selection.Find(What:=GCFString & "" & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn. _
                            xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                            SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                            SearchFormat:=False).Select
                        Dim GCFNumber As String = Globals.ThisAddIn.Application.Selection.Address
                        GCFNumber = GlobalVariable1.REMOVEALPHA(GCFNumber)

                        '-------For Add Indentity Number in ascending Order
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(GCFNumber & "2:" & GCFNumber & "" & UsedRowsCount & ""), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)

                    Next


                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort
                        ' The sort range starts at A2, so row 1 stays in place as headers and the
                        ' data is taken to start in column A.
                        .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & Arr1(1) & ""))
                        .Header = XlYesNoGuess.xlNo
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()

                    End With



                Catch ex As Exception

                End Try

                '-------New Section added for Add Indentity
                For intOldRow As Integer = 0 To cboFieldToDetect.CheckedItems.Count - 1 Step 1

                    ' The row count and the header position are read again on every pass, because
                    ' each inserted column shifts the columns to its right.
                    Dim UsedRowsCount As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                    Dim GCFString As String = cboFieldToDetect.CheckedItems(intOldRow).ToString


                    Globals.ThisAddIn.Application.Rows("1:1").Select
                    Globals.ThisAddIn.Application.Selection.Find(What:=GCFString & "" & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn. _
                        xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                        SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                        SearchFormat:=False).Select
                    Dim GCFNumber As String = Globals.ThisAddIn.Application.Selection.Address
                    GCFNumber = GlobalVariable1.REMOVEALPHA(GCFNumber)
                    Globals.ThisAddIn.Application.Columns(GCFNumber & ":" & GCFNumber & "").Select
                    ' Inserting at the header's column puts a new blank column there and pushes
                    ' the field itself one column right; GCFNumber now names the new column.
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    Globals.ThisAddIn.Application.Range(GCFNumber & "1").Select()
                    ' The new header is the field name plus "_SeqNo". A whole-cell search for the
                    ' field name does not match it, so later lookups still find the data column.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GCFString & "_SeqNo"


                    ' Added in the same order as SelectedColName, which the summary query relies
                    ' on when it pairs the two lists by index.
                    SelectedUniqueColName.Add(GCFString & "_SeqNo")

                    Globals.ThisAddIn.Application.Columns(GCFNumber & ":" & GCFNumber & "").EntireColumn.AutoFit

                    Globals.ThisAddIn.Application.Rows("1:1").Select
                    Globals.ThisAddIn.Application.Selection.Find(What:=GCFString & "" & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn. _
                        xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                        SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                        SearchFormat:=False).Select
                    ' The second search finds the field's data column in its new position, one
                    ' column right of GCFNumber.
                    Dim GCFNumber2 As String = Globals.ThisAddIn.Application.Selection.Address
                    GCFNumber2 = GlobalVariable1.REMOVEALPHA(GCFNumber2)
                    Dim StartRowNo As Integer = 0
                    Dim SeenCounts As New System.Collections.Generic.Dictionary(Of String, Integer)(StringComparer.CurrentCultureIgnoreCase)
                    ' Counts each value's occurrences in row order, so A, B, A gives 1, 1, 2.
                    ' Equal values need not be next to each other.
                    For i = 2 To UsedRowsCount
                        ' The dictionary ignores case, so "abc" and "ABC" count as the same
                        ' value.
                        Dim CellValue As String = Globals.ThisAddIn.Application.Range(GCFNumber2 & "" & i & "").Value
                        ' Empty cells read as Nothing and are counted under the empty-string key,
                        ' so all blanks share one sequence.
                        If CellValue Is Nothing Then CellValue = ""
                        ' When the value was seen before, TryGetValue loads its stored count into
                        ' StartRowNo, so the next number is that count plus one.
                        If SeenCounts.TryGetValue(CellValue, StartRowNo) Then
                            StartRowNo += 1
                        Else
                            StartRowNo = 1
                        End If
                        SeenCounts(CellValue) = StartRowNo
                        ' The number goes into the _SeqNo cell on the same row. A value seen three
                        ' times ends with 3 on its last row, so any number above 1 marks a repeat.
                        Globals.ThisAddIn.Application.Range(GCFNumber & "" & i & "").Value = StartRowNo
                    Next

                Next

                ' This closes the progress display used while numbering; the group-by section
                ' starts its own.
                EndProgressBar()

                Try
                    ' With Chk_GroupBy checked, one summary is exported per checked field, and a
                    ' failure for one field is shown before the loop moves on to the next.
                    If Chk_GroupBy.Checked = True Then
                        STartProgressBar()
                        For groupCount As Integer = 0 To SelectedColName.Count - 1
                            Dim SQLStr As String
                            GFName = "IdentifyDuplicates_QuickSummarise"
                            Dim groupSheetName As String
                            groupSheetName = sheetName
                            Try
                                ' For field Amount on Sheet1 the query reads: Select
                                ' [Amount],Count([Amount_SeqNo]) As Count_Amount_SeqNo From
                                ' [Sheet1$] Group By [Amount] Order By [Amount] Desc. This gives
                                ' each distinct value with the number of rows that hold it, and
                                ' the [Sheet$] form names the worksheet as a table.
                                SQLStr = "Select [" & SelectedColName(groupCount).ToString + "],Count([" & SelectedUniqueColName(groupCount).ToString + "]) As Count_" & SelectedUniqueColName(groupCount).ToString + " From [" & groupSheetName & "$] Group By [" & SelectedColName(groupCount).ToString + "] Order By [" & SelectedColName(groupCount).ToString + "] Desc"

                                gREQryStr = SQLStr
                                Dim tHPop As New FrmNavigate
                                STartProgressBar()
                                With (tHPop)
                                    ' gREQryStr and GFName are set before FrmResultsEarlyBinding
                                    ' runs, and the results are read from cDs only when it returns
                                    ' True.
                                    If FrmResultsEarlyBinding() Then


                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False

                                            tHPop.LoadClassify()
                                            tHPop.ExportToExcel()


                                            ' Whatever sheet is active after ExportToExcel is
                                            ' recorded both as the created sheet and as
                                            ' IdentifyDupShtName.
                                            CreatedSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name

                                            IdentifyDupShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

                                            '-------New Section added for replace the value (eCE_DupIdent)name by blank(Newly Replace)
                                            Try
                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                Globals.ThisAddIn.Application.DisplayAlerts = False

                                                ' Clears the placeholders from the exported
                                                ' summary; the source sheet gets its blanks back
                                                ' from RestoreBlankPlaceholders after all passes.
                                                If Rb_WithBlank.Checked = True Then
                                                    ' Placeholders are cleared on the active sheet by
                                                    ' finding each field's header in its row 1. If a
                                                    ' header is missing there, Find returns Nothing and
                                                    ' the Catch ends the loop for the remaining fields.
                                                    For intOldRow As Integer = 0 To cboFieldToDetect.CheckedItems.Count - 1 Step 1
                                                        Dim GCFNumber, GCFString As String

                                                        GCFString = cboFieldToDetect.CheckedItems(intOldRow).ToString
                                                        If gCFNum.Contains(GCFString) Then
                                                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                            Globals.ThisAddIn.Application.Selection.Find(What:=GCFString & "" & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn. _
                                                                xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                                                                SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                                                SearchFormat:=False).Select
                                                            GCFNumber = Globals.ThisAddIn.Application.Selection.Address

                                                            '--Removing ($) Symbol from Cell name
                                                            GCFNumber = GlobalVariable1.REMOVEALPHA(GCFNumber)

                                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(GCFNumber & ":" & GCFNumber & "").Select
                                                            ' Whole-cell matching means only cells equal to the
                                                            ' placeholder are emptied, not values that merely
                                                            ' contain it.
                                                            Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:= _
                                                                XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, _
                                                                SearchFormat:=False, ReplaceFormat:=False)

                                                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()

                                                        ElseIf gCFStr.Contains(GCFString) Then

                                                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                            Globals.ThisAddIn.Application.Selection.Find(What:=GCFString & "" & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn. _
                                                                xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                                                                SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                                                SearchFormat:=False).Select
                                                            GCFNumber = Globals.ThisAddIn.Application.Selection.Address

                                                            '--Removing ($) Symbol from Cell name
                                                            GCFNumber = GlobalVariable1.REMOVEALPHA(GCFNumber)

                                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(GCFNumber & ":" & GCFNumber & "").Select
                                                            Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:= _
                                                                XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, _
                                                                SearchFormat:=False, ReplaceFormat:=False)

                                                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                                                        End If
                                                    Next
                                                ElseIf Rb_WithoutBlank.Checked = True Then
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If

                                End With
                                ' A new FrmNavigate is created for every field and disposed at the
                                ' end of that field's pass.
                                tHPop.Dispose()
                            Catch ex As Exception
                                ' An error for one field ends that field's pass with a message,
                                ' and the For loop continues with the next field.
                                EndProgressBar()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try

                        Next
                        EndProgressBar()

                    End If
                Catch ex As Exception
                    EndProgressBar()
                End Try

                ' Blanks in the source sheet are restored only here, after every summary has been
                ' exported, so the grouping query read the placeholders as ordinary values.
                If Rb_WithBlank.Checked = True Then
                    RestoreBlankPlaceholders(sourceSheet)
                End If

                ' The form is closed before alerts and screen updating are switched back on; Exit
                ' Sub then skips the query setup that follows.
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True

                Exit Sub

            End If
            Try
                ' gRESelFld_ToDis is replaced with a new list on each call. gReIncrVal is appended
                ' to as a comma-separated list, so "Name,Amount," is trimmed to "Name,Amount".
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) Then

                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)

                        gReIncrVal = gReIncrVal & Lst_SelInputFld.Items(i).ToString & ","


                    End If
                Next

                ' With nothing checked, Substring(0, -1) on an empty string throws, as does
                ' .Length on Nothing. The Catch swallows either error, and the vbNullString check
                ' below reports the missing selection.
                gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)

            Catch ex As Exception

            End Try

            If gReIncrVal = vbNullString Then
                MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' In Details mode, gReMaxVal gets one " AND [F]=a.[F] " term per checked field, so
            ' Amount and Date give " AND [Amount]=a.[Amount]  AND [Date]=a.[Date] ".
            If RadioDetails.Checked = True Then
                gRePeriodType = "Details"

                GFName = "DupIdentification"


                For i = 0 To cboFieldToDetect.Items.Count - 1
                    If cboFieldToDetect.GetItemChecked(i) Then
                        gReMaxVal = gReMaxVal & " AND [" & cboFieldToDetect.Items.Item(i).ToString & "]=a.[" & cboFieldToDetect.Items.Item(i).ToString & "] "
                    End If
                Next

            ElseIf RadioSummary.Checked = True Then
                gRePeriodType = "Summary"
                GFName = "DupIdentification"

                For i = 0 To cboFieldToDetect.Items.Count - 1
                    If cboFieldToDetect.GetItemChecked(i) Then

                        '--This Changes not related to Server Connection part---

                        If Server_Connection.Svr_sCAAT_Active = False Then

                            ' In Summary mode, each checked field adds " Count(isnull([F]))>1
                            ' And", but only while Svr_sCAAT_Active is False.
                            gReMaxVal = gReMaxVal & " Count(isnull([" & cboFieldToDetect.Items.Item(i).ToString & "]))>1 And"

                        End If

                    End If
                Next
                Try
                    ' This drops the trailing " And", which is the last four characters. If no
                    ' term was added, the string is too short, Substring throws, and the Catch
                    ' leaves gReMaxVal as it was.
                    gReMaxVal = gReMaxVal.Substring(0, gReMaxVal.Length - 4)
                Catch ex As Exception
                End Try

                ' gReSecFld is the first bracketed field of gReFirstFld, such as "[Amount]" from
                ' "[Amount],[Date]"; it is set only in Summary mode.
                Dim strsplitarr As String() = gReFirstFld.Split(",")
                gReSecFld = strsplitarr.ElementAt(0)

            End If

            gReMinVal = cboSortBy.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            gReTblNo = gCurrentFileNo
            ' gReCondtoDisp keeps the user's condition for display, while gReActualcond holds the
            ' WHERE clause text. A range from 10 to 20 with condition [Amount]>0 gives " WHERE
            ' [Amount]>0 AND  sc_no BETWEEN 10 AND 20". With neither option checked, both keep the
            ' trimmed condition text set above.
            If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = vbNullString
                gReActualcond = vbNullString

            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

            End If
            ' The checks run in order: a gReGroupBy that contains the whole gReFirstFld list is
            ' rejected first, then one that contains gReSecFld. Either rejection exits before the
            ' form is closed.
            If Not IsNothing(gReGroupBy) Then
                If gReGroupBy.Contains(gReFirstFld) Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                ElseIf gReGroupBy.Contains(gReSecFld) Then
                    MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
            ' Closing is the last step of the query path, and the values set above stay in the
            ' shared globals for the caller.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Empties the placeholders written into the blank cells of each checked column of srcSheet. It
    ''' searches the passed sheet directly with Range.Find, without selecting anything, so it does
    ''' not depend on which sheet is active. Fields in neither gCFNum nor gCFStr, or whose header is
    ''' not in row 1, are skipped.
    ''' </summary>
    Private Sub RestoreBlankPlaceholders(ByVal srcSheet As Worksheet)
        For Each fieldItem As Object In cboFieldToDetect.CheckedItems
            Dim fieldName As String = fieldItem.ToString
            Dim placeholder As String = ""
            ' gCFNum is checked first, so a field listed in both gets the numeric placeholder;
            ' this is the same order used when the blanks were filled.
            If gCFNum.Contains(fieldName) Then
                placeholder = "1020304050"
            ElseIf gCFStr.Contains(fieldName) Then
                placeholder = "eCE_DupIdent"
            End If
            ' The whole-cell match finds the field's own header and not the inserted
            ' "<field>_SeqNo" header, so the replace runs on the data column.
            Dim headerCell As Range = srcSheet.Range("1:1").Find(What:=fieldName, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, MatchCase:=False)
            If placeholder <> "" AndAlso headerCell IsNot Nothing Then
                headerCell.EntireColumn.Replace(What:=placeholder, Replacement:="", LookAt:=XlLookAt.xlWhole, MatchCase:=False)
            End If
        Next
    End Sub

End Class
