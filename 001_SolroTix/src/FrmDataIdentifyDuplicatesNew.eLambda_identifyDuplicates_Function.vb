' Runs duplicate identification over every listed workbook and worksheet, in one of two modes
' chosen by Rb_AddUniqueInAll. In that mode each listed source sheet is sorted by the checked
' fields. A <field>_SeqNo column is inserted before each checked field to number every value's
' occurrences, and an optional grouped count query is run per field. Otherwise the form's choices
' become global query parts (gReFirstFld, gReMaxVal, gReActualcond and others), which are copied
' into the audit-log globals. Each listed sheet is then queried through FrmResultsEarlyBinding and
' exported by FrmNavigate, and can be numbered, copied to a new workbook, pivoted and
' group-counted. Both modes share the checked-field lists, switch off Excel's screen updating and
' alerts, and save each workbook as they go; Option Compare Text makes the = and <> string tests
' below ignore case.
Option Compare Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports WINCER_PF
Imports WK = Microsoft.Office.Interop

Partial Public Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form's choices, validates them and then works directly on the running Excel
    ''' application. Problems are reported by message box; only some early exits also set
    ''' DialogResult to None, so a caller cannot always tell an early exit from a completed run.
    ''' </summary>
    Private Sub eLambda_identifyDuplicates_Function()
        Dim i, v As Integer
        ' gReFirstFld, gReIncrVal and gReMaxVal are built below by appending to their current
        ' values, so whatever they hold on entry becomes part of the result; EmptyGlobalVariables
        ' runs before any of that appending.
        EmptyGlobalVariables()

        ' Builds gReFirstFld in list order as bracketed, comma-joined names; with Name and City
        ' checked it becomes "[Name],[City]" once the trailing comma is trimmed below. The
        ' brackets let names containing spaces be used as query columns.
        For i = 0 To cboFieldToDetect.Items.Count - 1
            If cboFieldToDetect.GetItemChecked(i) = True Then
                gReFirstFld &= "[" & cboFieldToDetect.Items(i).ToString & "],"
            End If
        Next
        ' If gReFirstFld is still Nothing here, TrimEnd throws and the catch treats that as no
        ' field having been checked. With at least one checked field the string ends in a comma,
        ' which TrimEnd removes.
        Try
            gReFirstFld = gReFirstFld.TrimEnd(",")
        Catch ex As Exception
            MessageBox.Show("Please Select at least one field for detect Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = WK.Excel.XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps a modally shown form open, so the user can
            ' correct the choice instead of the dialog closing.
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End Try
        ' At least one output option must be chosen. If neither is, the message is shown and the
        ' method ends through the End If below, without touching Excel or DialogResult.
        If Rb_ResultForm.Checked = False And Rb_ExcelSheet.Checked = False Then
            MessageBox.Show("Please select atleast one option to display results in", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If Rb_ExcelSheet.Checked = True Then
                ' A new-workbook run needs both a save location and a name, because the exported
                ' sheets are later saved with SaveAs to the location joined directly to the file
                ' name, so the location must already end with a path separator.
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
            Try
                ' SelectedColName is rebuilt from the checked items in checked order. The group-by
                ' loops later index it in step with SelectedUniqueColName, so the k-th entries of
                ' the two lists must describe the same field.
                SelectedColName.Clear()
                For i = 0 To cboFieldToDetect.CheckedItems.Count - 1
                    SelectedColName.Add(cboFieldToDetect.CheckedItems(i).ToString)
                Next
            Catch ex As Exception
            End Try
            Try
                ' Screen updating and alerts are switched off here and turned back on only at the
                ' end of whichever mode runs, by the statements after its workbook loop.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                For i = 0 To cboFieldToDetect.CheckedItems.Count - 1
                    Dim cCName As String = cboFieldToDetect.CheckedItems(i).ToString
                    ' Fields listed in gCFNum or gCFStr have a fixed value blanked in their column
                    ' on the active sheet: whole-cell, case-insensitive matches of "1020304050"
                    ' for a field in gCFNum, and of "eCE_DupIdent" for one in gCFStr. A name in
                    ' both lists takes only the first branch, and a field in neither is left
                    ' alone.
                    If gCFNum.Contains(cCName) = "True" Then
                        ' The header is found by searching row 1 for a cell whose whole formula
                        ' text equals the field name. Find's result is selected at once, so a
                        ' missing header throws, and the enclosing Try then ends the blanking for
                        ' all remaining fields.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                            :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                            , SearchFormat:=False).Select
                        Dim cAddr As String = Globals.ThisAddIn.Application.Selection.Address
                        ' REMOVEALPHA's result is used as the column part of addresses, as in
                        ' Columns(x & ":" & x), so the whole column under the found header is
                        ' selected next.
                        cAddr = REMOVEALPHA(cAddr)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr & ":" & cAddr & "").Select
                        ' LookAt xlWhole restricts the replacement to cells holding exactly this
                        ' value; cells that only contain it within longer text stay unchanged. The
                        ' selection is then put back on A1 before the next field is searched.
                        Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:= _
                            WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                            , ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                    ElseIf gCFStr.Contains(cCName) = "True" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                            :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                            , SearchFormat:=False).Select
                        Dim cAddr1 As String = Globals.ThisAddIn.Application.Selection.Address
                        cAddr1 = REMOVEALPHA(cAddr1)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr1 & ":" & cAddr1 & "").Select
                        Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:= _
                            WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                            , ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                    End If
                Next
            Catch ex As Exception
            End Try
            ' All-rows mode numbers every row of each listed source sheet, rather than an exported
            ' result. The query globals prepared in the other branch are not built on this path.
            If Rb_AddUniqueInAll.Checked = True Then
                processThread.Show("Adding Unique Serial No...Please Wait...")
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Each listed workbook is handled in turn. The one whose name equals Cp is used as
                ' already open; every other one is opened from eLambda_Filepath joined directly to
                ' its name, which makes it the active workbook for the steps that follow.
                For i = 0 To eLambda_WorkbookNames.Count - 1
                    Dim ia As String = eLambda_WorkbookNames.Item(i).ToString
                    If ia = Cp Then
                    Else
                        Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & ia)
                    End If
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim SheetsA As New ArrayList
                    Try
                        ' Sheet names are gathered first so that listed sheets missing from this
                        ' workbook can be skipped. ArrayList.Contains compares with String.Equals,
                        ' so this match is exact and case-sensitive, unlike the Option Compare
                        ' Text comparisons elsewhere.
                        For Each SheetE In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetsA.Add(SheetE.Name)
                        Next
                    Catch ex As Exception
                    End Try
                    For v = 0 To eLambda_WorksheetNames.Count - 1
                        Dim iv As String = eLambda_WorksheetNames.Item(v).ToString
                        ' A listed name absent from this workbook goes straight to the save below,
                        ' so the workbook is still saved once for it.
                        If SheetsA.Contains(iv) Then
                            processThread.Show("Loading " & Chr(34) & iv & Chr(34) & " Results...Please Wait")
                            ' tabname receives the sheet name with a trailing "$", the same form
                            ' used in the bracketed FROM clauses of the queries here, e.g. "Data$"
                            ' for a sheet named Data.
                            [tabname] = iv & "$"
                            Dim actsheet As String
                            ' Sorting and numbering below act on the active sheet, so sheet iv is
                            ' activated first.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(iv).Activate()
                            actsheet = Globals.ThisAddIn.Application.ActiveSheet.Name

                            Try
                                Dim rcount As String
                                Dim srange As String
                                Dim strarray As String()
                                ' rcount is the used range's row count and serves as the last row
                                ' to sort and to number; the sort keys and the numbering both
                                ' start at row 2, leaving the header row out.
                                rcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                srange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                                ' A used range address such as "$A$1:$H$120" is split at the colon
                                ' and its dollar signs removed, giving "H120" as the bottom-right
                                ' corner. A one-cell used range has no colon, so strarray(1) fails
                                ' and the catch below skips the sort for that sheet.
                                strarray = srange.Split(":")
                                strarray(1) = strarray(1).Replace("$", "")

                                '' sort function
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(actsheet).Sort.SortFields.Clear()
                                ' One ascending key is added per checked field, in checked order,
                                ' so the first checked field is the primary key and later ones
                                ' break ties. The sheet's SortFields are cleared first because
                                ' keys added to a Sort object stay there between sorts.
                                For Tp_scol = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                    Dim ORGCOLUM = ""
                                    ORGCOLUM = cboFieldToDetect.CheckedItems(Tp_scol).ToString
                                    Globals.ThisAddIn.Application.Rows("1:1").Select
                                    Globals.ThisAddIn.Application.Selection.Find(What:=ORGCOLUM & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                        :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                        , SearchFormat:=False).Select
                                    Dim CORGCOLUM As String = Globals.ThisAddIn.Application.Selection.Address
                                    CORGCOLUM = REMOVEALPHA(CORGCOLUM)
                                    ' Each key covers the field's column from row 2 to rcount. For
                                    ' example, a header found in C with 120 used rows gives the
                                    ' key range "C2:C120".
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(actsheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(CORGCOLUM & "2:" & CORGCOLUM & "" & rcount & ""), SortOn:= _
                                    WK.Excel.XlSortOn.xlSortOnValues, Order:=WK.Excel.XlSortOrder.xlAscending, DataOption:= _
                                    WK.Excel.XlSortDataOption.xlSortNormal)
                                Next

                                '' sorting after groupby data
                                With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(actsheet).Sort
                                    ' The sort range runs from A2 to the used range's corner, and
                                    ' Header is xlNo because row 1 is already outside the range.
                                    ' Whole rows from column A to the corner column move together,
                                    ' so each record stays intact.
                                    .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("" & "A2:" & strarray(1) & ""))
                                    .Header = WK.Excel.XlYesNoGuess.xlNo
                                    .MatchCase = False
                                    .Orientation = WK.Excel.Constants.xlBoth
                                    .SortMethod = WK.Excel.XlSortMethod.xlPinYin
                                    .Apply()
                                End With
                            Catch ex As Exception

                            End Try
                            '' Add Sq.No Column
                            For Tp_snocol = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                ' The row count bounds the numbering loop below; inserting a
                                ' column for an earlier field does not change it.
                                Dim rcount As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                Dim COLUMN = cboFieldToDetect.CheckedItems(Tp_snocol).ToString

                                '' Adding Sqn.No In First Row
                                Globals.ThisAddIn.Application.Rows("1:1").Select
                                ' Every checked field must appear as a whole-cell header in row 1
                                ' of the active sheet, because Find's result is selected directly.
                                ' No Try encloses this numbering loop, so a missing header raises
                                ' an exception out of this method.
                                Globals.ThisAddIn.Application.Selection.Find(What:=COLUMN & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                    :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                    , SearchFormat:=False).Select
                                Dim COLUMNA As String = Globals.ThisAddIn.Application.Selection.Address
                                COLUMNA = REMOVEALPHA(COLUMNA)

                                ' Inserting at the header's column shifts the field and everything
                                ' to its right one column over, so the new empty column sits just
                                ' left of the field. Example: a header Name in C moves to D, C1
                                ' gets "Name_SeqNo", and the next Find locates Name in D.
                                Globals.ThisAddIn.Application.Columns(COLUMNA & ":" & COLUMNA & "").Select
                                Globals.ThisAddIn.Application.Selection.Insert(Shift:=WK.Excel.XlDirection.xlToRight, CopyOrigin:=WK.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                Globals.ThisAddIn.Application.Range(COLUMNA & 1).Select
                                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = COLUMN & "_SeqNo"
                                ' The same <field>_SeqNo name is appended to
                                ' SelectedUniqueColName, where the group-by query looks it up by
                                ' the field's position. Each processed sheet appends the same
                                ' names in the same order, so the first entries still pair with
                                ' SelectedColName.
                                SelectedUniqueColName.Add(COLUMN & "_SeqNo")
                                Globals.ThisAddIn.Application.Columns(COLUMNA & ":" & COLUMNA & "").EntireColumn.AutoFit()
                                Globals.ThisAddIn.Application.Rows("1:1").Select
                                ' Row 1 is searched again because the insert moved the field. srn
                                ' is the field's new column, which is read from, while COLUMNA now
                                ' addresses the inserted column, which is written to.
                                Globals.ThisAddIn.Application.Selection.Find(What:=COLUMN & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                    :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                    , SearchFormat:=False).Select
                                Dim srn As String = Globals.ThisAddIn.Application.Selection.Address
                                srn = REMOVEALPHA(srn)
                                Dim cvalue As Integer = 0
                                ' seen maps each value met so far to its latest number. An empty
                                ' cell reads as Nothing and is stored under the empty string, so
                                ' blank cells are numbered 1, 2, 3 among themselves like any other
                                ' repeated value.
                                Dim seen As New Dictionary(Of String, Integer)(StringComparer.CurrentCultureIgnoreCase)
                                ' Each value's occurrences are numbered in row order, so equal
                                ' values need not be next to each other. Example: A, A, B, A give
                                ' 1, 2, 1, 3, sorted or not.
                                For r = 2 To CInt(rcount)
                                    ' Value is assigned to a String, so a numeric cell is
                                    ' converted to its text before lookup; a number 10 and the
                                    ' text "10" therefore share one count.
                                    Dim CurrentValue As String = Globals.ThisAddIn.Application.Range(srn & r & "").Value
                                    ' The dictionary ignores case, so "abc" after "ABC" counts as a
                                    ' repeat.
                                    If CurrentValue Is Nothing Then CurrentValue = ""
                                    ' When the value is found, TryGetValue sets cvalue to its
                                    ' stored number, and the increment continues that value's
                                    ' sequence; a value met for the first time restarts at 1.
                                    If seen.TryGetValue(CurrentValue, cvalue) Then
                                        cvalue = cvalue + 1
                                    Else
                                        cvalue = 1
                                    End If
                                    seen(CurrentValue) = cvalue
                                    ' The number goes in the inserted column on the same row, so
                                    ' any row numbered above 1 repeats the value of an earlier row
                                    ' in that field.
                                    Globals.ThisAddIn.Application.Range(COLUMNA & r & "").Value = cvalue

                                Next
                            Next
                            EndProgressBar()
                            Try
                                ' With Chk_GroupBy set, one grouped count query runs per checked
                                ' field, pairing SelectedColName(k) with SelectedUniqueColName(k)
                                ' by position.
                                If Chk_GroupBy.Checked = True Then
                                    STartProgressBar()
                                    For LoopNoGroup = 0 To SelectedColName.Count - 1
                                        GFName = "IdentifyDuplicates_QuickSummarise"
                                        ' name is the listed sheet, so every pass queries the
                                        ' source data.
                                        Dim name As String = iv
                                        Try
                                            ' For field Name on sheet Data this gives: Select
                                            ' [Name],Count([Name_SeqNo]) As Count_Name_SeqNo From
                                            ' [Data$] Group By [Name] Order By [Name] Desc, i.e.
                                            ' how many rows hold each value, listed in descending
                                            ' value order.
                                            Dim cquery As String = "Select [" & SelectedColName(LoopNoGroup).ToString & "],Count([" & SelectedUniqueColName(LoopNoGroup).ToString & "]) As Count_" & SelectedUniqueColName(LoopNoGroup).ToString & " From [" & name & "$] Group By [" & SelectedColName(LoopNoGroup).ToString & "] Order By [" & SelectedColName(LoopNoGroup).ToString & "] Desc"
                                            ' The query is handed over through gREQryStr, and
                                            ' FrmResultsEarlyBinding is called next. When it
                                            ' returns True, the code reads the rows from
                                            ' cDs.Tables(0), so a True result must leave them
                                            ' there.
                                            gREQryStr = cquery
                                            Dim FrmNavi As New FrmNavigate
                                            STartProgressBar()
                                            With FrmNavi
                                                If FrmResultsEarlyBinding() = True Then
                                                    ' An empty result only shows a message and exports
                                                    ' nothing; the loop then moves on to the next field.
                                                    If cDs.Tables(0).Rows.Count = 0 Then
                                                        EndProgressBar()
                                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Else
                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                                        ' LoadClassify and then ExportToExcel run on FrmNavi
                                                        ' in this order, and the code afterwards takes the
                                                        ' active sheet as the exported result.
                                                        .LoadClassify()

                                                        .ExportToExcel()

                                                        CreatedSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                                                        Try
                                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                                            Globals.ThisAddIn.Application.DisplayAlerts = False

                                                            ' The exported result gets the same fixed-value
                                                            ' blanking as the source sheet, with any error
                                                            ' ignored.
                                                            For i1 = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                                                Dim cCName As String = cboFieldToDetect.CheckedItems(i1).ToString
                                                                If gCFNum.Contains(cCName) = "True" Then
                                                                    Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                                    Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                                        :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                                        , SearchFormat:=False).Select
                                                                    Dim cAddr As String = Globals.ThisAddIn.Application.Selection.Address
                                                                    cAddr = REMOVEALPHA(cAddr)
                                                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr & ":" & cAddr & "").Select
                                                                    Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:= _
                                                                        WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                                                        , ReplaceFormat:=False)
                                                                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                                                ElseIf gCFStr.Contains(cCName) = "True" Then
                                                                    Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                                    Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                                        :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                                        , SearchFormat:=False).Select
                                                                    Dim cAddr1 As String = Globals.ThisAddIn.Application.Selection.Address
                                                                    cAddr1 = REMOVEALPHA(cAddr1)
                                                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr1 & ":" & cAddr1 & "").Select
                                                                    Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:= _
                                                                        WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                                                        , ReplaceFormat:=False)
                                                                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                End If
                                            End With
                                            ' Dispose runs only when the Try body completes. A
                                            ' thrown error goes to the catch below, which shows
                                            ' its message and continues with the next field.
                                            FrmNavi.Dispose()
                                        Catch ex As Exception
                                            EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try
                                    Next
                                    EndProgressBar()
                                End If
                            Catch ex As Exception
                                EndProgressBar()
                            End Try
                        End If

                        '' Code for save workbook
                        EndProgressBar()
                        ' The active workbook is saved once per entry in eLambda_WorksheetNames,
                        ' whether or not that sheet exists in it.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    ' The workbook named Cp stays open after processing; every other listed
                    ' workbook, opened above, is closed after its last save.
                    If ia = Cp Then
                        Continue For
                    Else
                        Globals.ThisAddIn.Application.Workbooks(ia).Close()
                    End If

                Next
                ' The form is closed only after every workbook has been processed, and then
                ' Excel's alerts and screen updating are restored for this mode.
                Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Else

                Try
                    ' Each checked item of Lst_SelInputFld goes into a new gRESelFld_ToDis list
                    ' and into gReIncrVal as a comma-joined list, e.g. "Name,City,Amount" after
                    ' Substring cuts the trailing comma. If Substring fails, the catch leaves
                    ' gReIncrVal as it was built.
                    gRESelFld_ToDis = New ArrayList
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                            gReIncrVal &= Lst_SelInputFld.Items(i).ToString & ","
                        End If
                    Next
                    gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                Catch ex As Exception
                End Try
                ' At least one display field is required. Otherwise the cursor is reset and
                ' DialogResult None keeps the dialog open for another try.
                If gReIncrVal = Nothing Then
                    MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = WK.Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                ' Details mode builds gReMaxVal as a match between each checked field and the same
                ' field of alias a, e.g. " AND [Name]=a.[Name]  AND [City]=a.[City] " for Name and
                ' City. Each part starts with AND, so the text can only stand after another
                ' condition.
                If RadioDetails.Checked Then
                    gRePeriodType = "Details"
                    GFName = "DupIdentification"
                    For i = 0 To cboFieldToDetect.Items.Count - 1
                        If cboFieldToDetect.GetItemChecked(i) = True Then
                            gReMaxVal = gReMaxVal & " AND [" & cboFieldToDetect.Items(i).ToString & "]=a.[" & cboFieldToDetect.Items(i).ToString & "] "
                        End If
                    Next
                ElseIf RadioSummary.Checked Then
                    ' Summary mode adds one Count(isnull(...))>1 test per checked field, joined by
                    ' And, and only while Svr_sCAAT_Active is False; gReSecFld then becomes the
                    ' first bracketed name of gReFirstFld.
                    gRePeriodType = "Summary"
                    GFName = "DupIdentification"
                    For i = 0 To cboFieldToDetect.Items.Count - 1
                        If cboFieldToDetect.GetItemChecked(i) = True Then
                            If Svr_sCAAT_Active = False Then
                                gReMaxVal = gReMaxVal & " Count(isnull([" & cboFieldToDetect.Items(i).ToString & "]))>1 And"
                            End If

                        End If
                    Next
                    Try
                        ' Substring drops the last four characters, the trailing " And"; Name and
                        ' City give " Count(isnull([Name]))>1 And Count(isnull([City]))>1". If
                        ' gReMaxVal is shorter than four characters, the call throws and the catch
                        ' leaves it unchanged.
                        gReMaxVal = gReMaxVal.Substring(0, gReMaxVal.Length - 4)
                    Catch ex As Exception
                    End Try
                    Dim arStr2() As String
                    ' gReSecFld keeps its brackets: from "[Name],[City]" it becomes "[Name]".
                    arStr2 = gReFirstFld.Split(",")
                    gReSecFld = arStr2.ElementAt(0)
                End If
                ' The sort field, condition and range texts are copied from the controls into
                ' globals, and the branches below then rewrite the two condition globals.
                gReMinVal = cboSortBy.Text
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = Trim(txtCondition.Text)
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text
                gReTblNo = gCurrentFileNo
                ' There are four cases. All rows with no condition clears both globals; all rows
                ' with a condition prefixes WHERE; a range adds sc_no BETWEEN from AND to, after
                ' any condition. Example: condition Amt>100 with range 10 to 20 gives " WHERE
                ' Amt>100 AND  sc_no BETWEEN 10 AND 20". With neither option checked, the trimmed
                ' text stays without WHERE.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                ' When gReGroupBy has been set, it must not contain the whole gReFirstFld text or
                ' the first field gReSecFld. Either match stops the run with a message naming that
                ' text and keeps the dialog open.
                If IsNothing(gReGroupBy) = False Then
                    If gReGroupBy.Contains(gReFirstFld) = True Then
                        MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = WK.Excel.XlMousePointer.xlDefault
                        DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    ElseIf gReGroupBy.Contains(gReSecFld) = True Then
                        MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = WK.Excel.XlMousePointer.xlDefault
                        DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                End If
                ' Me.Close closes the form, but the method keeps running. The audit-log globals
                ' are filled next from the query globals just built.
                Me.Close()
                ' The ALg globals mirror the gRe globals one for one, and GFName fills both the
                ' check and the type-of-function fields.
                EmptyAuditLogVariables()
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld
                ' Cp records the workbook active now. The code returns to it to delete classify
                ' sheets after copying them out, and after a failed copy.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                For i = 0 To eLambda_WorkbookNames.Count - 1
                    Dim ia As String = eLambda_WorkbookNames.Item(i).ToString
                    Try
                        ' In this branch the workbooks must already be open. If activation fails,
                        ' that workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(ia).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim SheetsA As New ArrayList
                    Try
                        For Each SheetE In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetsA.Add(SheetE.Name)
                        Next
                    Catch ex As Exception
                    End Try
                    For v = 0 To eLambda_WorksheetNames.Count - 1
                        Dim iv As String = eLambda_WorksheetNames.Item(v).ToString
                        ' Only listed sheets present in this workbook are queried; a missing sheet
                        ' still gets the blanking and save below.
                        If SheetsA.Contains(iv) Then
                            processThread.Show("Loading " & Chr(34) & iv & Chr(34) & " Results...Please Wait")
                            [tabname] = iv & "$"
                            Dim FrmNavi As New FrmNavigate
                            STartProgressBar()
                            With FrmNavi
                                ' Queries run only while Svr_sCAAT_Active is False; otherwise a
                                ' present sheet gets nothing beyond the blanking and save below.
                                If Svr_sCAAT_Active = False Then
                                    If FrmResultsEarlyBinding() = True Then
                                        ' A HarmoniseSheetStatus of "HarmonisedTrue" after the
                                        ' query ends the whole run. The jump to
                                        ' RestoreExcelSettings leaves all remaining sheets and
                                        ' workbooks unprocessed and skips their saves and the
                                        ' cursor reset.
                                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                            Me.Close()
                                            EndProgressBar()
                                            GoTo RestoreExcelSettings
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Only the Excel-sheet output exports here; with the
                                            ' result-form option alone, a found result is not
                                            ' exported in this method and only the progress bar is
                                            ' ended.
                                            If Rb_ExcelSheet.Checked = True Then
                                                ' AryClassifyFld and AryClassifyDel are cleared
                                                ' before LoadClassify so entries from an earlier
                                                ' sheet do not carry over. After the export, their
                                                ' counts decide which sheets are copied and which
                                                ' are deleted.
                                                AryClassifyFld.Clear()
                                                AryClassifyDel.Clear()

                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False

                                                .LoadClassify()

                                                .ExportToExcel()

                                                ' CreatedSheetName is the sheet active after the
                                                ' export, and it becomes the source of this sheet's
                                                ' group-by queries below.
                                                CreatedSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                                                Try
                                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False

                                                    For i1 = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                                        Dim cCName As String = cboFieldToDetect.CheckedItems(i1).ToString
                                                        If gCFNum.Contains(cCName) = "True" Then
                                                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                            Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                                :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                                , SearchFormat:=False).Select
                                                            Dim cAddr As String = Globals.ThisAddIn.Application.Selection.Address
                                                            cAddr = REMOVEALPHA(cAddr)
                                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr & ":" & cAddr & "").Select
                                                            Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:= _
                                                                WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                                                , ReplaceFormat:=False)
                                                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                                        ElseIf gCFStr.Contains(cCName) = "True" Then
                                                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                            Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                                :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                                , SearchFormat:=False).Select
                                                            Dim cAddr1 As String = Globals.ThisAddIn.Application.Selection.Address
                                                            cAddr1 = REMOVEALPHA(cAddr1)
                                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr1 & ":" & cAddr1 & "").Select
                                                            Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:= _
                                                                WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                                                , ReplaceFormat:=False)
                                                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                                ' Numbering here runs on the exported result sheet,
                                                ' which is active, not on the source, and no sort is
                                                ' done first.
                                                If Rb_AddUniqueInDuplicates.Checked = True Then
                                                    processThread.Show("Adding Unique Serial No...Please Wait...")
                                                    '' Adding Unique Column No
                                                    For Tp_snocol = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                                        Dim rcount As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                                        Dim COLUMN = cboFieldToDetect.CheckedItems(Tp_snocol).ToString

                                                        '' Adding Sqn.No In First Row
                                                        Globals.ThisAddIn.Application.Rows("1:1").Select
                                                        Globals.ThisAddIn.Application.Selection.Find(What:=COLUMN & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                            :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                            , SearchFormat:=False).Select
                                                        Dim COLUMNA As String = Globals.ThisAddIn.Application.Selection.Address
                                                        COLUMNA = REMOVEALPHA(COLUMNA)

                                                        Globals.ThisAddIn.Application.Columns(COLUMNA & ":" & COLUMNA & "").Select
                                                        ' The column insertion and numbering follow all-rows
                                                        ' mode: the new column sits just left of the field,
                                                        ' and each value's occurrences on the result are
                                                        ' counted from 1.
                                                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=WK.Excel.XlDirection.xlToRight, CopyOrigin:=WK.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                                                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                                        Globals.ThisAddIn.Application.Range(COLUMNA & 1).Select
                                                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = COLUMN & "_SeqNo"
                                                        SelectedUniqueColName.Add(COLUMN & "_SeqNo")
                                                        Globals.ThisAddIn.Application.Columns(COLUMNA & ":" & COLUMNA & "").EntireColumn.AutoFit()
                                                        Globals.ThisAddIn.Application.Rows("1:1").Select
                                                        Globals.ThisAddIn.Application.Selection.Find(What:=COLUMN & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                            :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                            , SearchFormat:=False).Select
                                                        Dim srn As String = Globals.ThisAddIn.Application.Selection.Address
                                                        srn = REMOVEALPHA(srn)
                                                        Dim cvalue As Integer = 0
                                                        Dim seen As New Dictionary(Of String, Integer)(StringComparer.CurrentCultureIgnoreCase)
                                                        ' Each value's occurrences are counted in row
                                                        ' order; equal values need not be next to each other.
                                                        For r = 2 To CInt(rcount)
                                                            Dim CurrentValue As String = Globals.ThisAddIn.Application.Range(srn & r & "").Value
                                                            If CurrentValue Is Nothing Then CurrentValue = ""
                                                            If seen.TryGetValue(CurrentValue, cvalue) Then
                                                                cvalue = cvalue + 1
                                                            Else
                                                                cvalue = 1
                                                            End If
                                                            seen(CurrentValue) = cvalue
                                                            Globals.ThisAddIn.Application.Range(COLUMNA & r & "").Value = cvalue

                                                        Next
                                                    Next
                                                    EndProgressBar()
                                                End If

                                                'eLambda IdentifyDuplicates QuickSummarization Code Start
                                                Try
                                                    ' New-workbook output copies the classify sheets
                                                    ' into a new workbook and saves it in Open XML
                                                    ' format in the chosen location.
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        Dim ExcelSheetLoc_WBLoc As String = ExcelSheetLoc_WBLocation
                                                        ' The file name joins the sheet name, the 1-based
                                                        ' workbook position and the entered name. For
                                                        ' example, sheet Sales in the second listed workbook
                                                        ' with name Dups.xlsx gives "Sales_2_Dups.xlsx".
                                                        NewFileName = iv & "_" & (i + 1) & "_" & ExcelSheetLoc_WBName
                                                        Dim sheetcount As Integer = 0
                                                        sheetcount = AryClassifyFld.Count
                                                        ' Copy with no destination puts the selected sheets
                                                        ' into a new workbook that becomes active, and
                                                        ' SaveAs then saves that workbook. The Select Case
                                                        ' handles counts of one and two, selecting the
                                                        ' sheets and activating the first before copying.
                                                        Select Case sheetcount
                                                            Case 1
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).activate
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                            Case 2
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).select
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).activate
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                                        End Select
                                                        ' ChDir sets the process's current folder to the
                                                        ' location. SaveAs gets the location joined directly
                                                        ' to the file name, together with the Open XML
                                                        ' workbook format.
                                                        ChDir(ExcelSheetLoc_WBLoc)
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ExcelSheetLoc_WBLoc & NewFileName, WK.Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                    End If
                                                Catch ex As Exception
                                                    EndProgressBar()
                                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    ' On any failure, the message is shown, Cp is made
                                                    ' active again and Continue For moves to the next
                                                    ' listed sheet. This skips the deletion, reports,
                                                    ' group-by, blanking, save and FrmNavi.Dispose for
                                                    ' this sheet.
                                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                    Continue For
                                                End Try
                                                Try
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        ' Back in Cp, each sheet named in AryClassifyDel is
                                                        ' deleted with alerts off, so Excel asks for no
                                                        ' confirmation. The new workbook is then made active
                                                        ' again by its file name, and errors here are
                                                        ' ignored.
                                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                        For DelLoop = 0 To AryClassifyDel.Count - 1
                                                            Dim Dels As String = Nothing
                                                            Dels = AryClassifyDel.Item(DelLoop).ToString

                                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                                            Globals.ThisAddIn.Application.Sheets(Dels).Delete
                                                        Next
                                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                    End If

                                                Catch ex As Exception
                                                End Try
                                                ' When 3D reports are chosen, EmpCol and
                                                ' PivotTableMacro run on the active workbook (the
                                                ' new one in new-workbook mode), which is saved at
                                                ' once.
                                                If Chk_3DReports.Checked = True Then
                                                    EmpCol()
                                                    PivotTableMacro()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                                End If

                                                'eLambda IdentifyDuplicates QuickSummarization Code End
                                                EndProgressBar()
                                                Try
                                                    If Chk_GroupBy.Checked = True Then
                                                        STartProgressBar()
                                                        ' CreatedSheetName is copied first because each
                                                        ' export inside the loop overwrites it; every
                                                        ' field's query therefore reads the sheet exported
                                                        ' before the loop began.
                                                        Dim GroupSrcSheet As String = CreatedSheetName
                                                        For LoopNoGroup = 0 To SelectedColName.Count - 1
                                                            GFName = "IdentifyDuplicates_QuickSummarise"
                                                            Dim name As String = GroupSrcSheet
                                                            Try
                                                                ' The same query as in the all-rows branch, built
                                                                ' from the sheet exported above for this listed
                                                                ' sheet.
                                                                Dim cquery As String = "Select [" & SelectedColName(LoopNoGroup).ToString & "],Count([" & SelectedUniqueColName(LoopNoGroup).ToString & "]) As Count_" & SelectedUniqueColName(LoopNoGroup).ToString & " From [" & name & "$] Group By [" & SelectedColName(LoopNoGroup).ToString & "] Order By [" & SelectedColName(LoopNoGroup).ToString & "] Desc"
                                                                ' Each field gets its own FrmNavigate, disposed
                                                                ' after a completed pass. An empty result or an
                                                                ' error is reported, and the loop goes on with the
                                                                ' next field.
                                                                gREQryStr = cquery
                                                                Dim FrmNaviGroup As New FrmNavigate
                                                                STartProgressBar()
                                                                With FrmNaviGroup
                                                                    If FrmResultsEarlyBinding() = True Then
                                                                        If cDs.Tables(0).Rows.Count = 0 Then
                                                                            EndProgressBar()
                                                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                                        Else
                                                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                                                            Globals.ThisAddIn.Application.ScreenUpdating = False

                                                                            .LoadClassify()

                                                                            .ExportToExcel()

                                                                            CreatedSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                                                                            Try
                                                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                                                Globals.ThisAddIn.Application.DisplayAlerts = False

                                                                                For i1 = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                                                                    Dim cCName As String = cboFieldToDetect.CheckedItems(i1).ToString
                                                                                    If gCFNum.Contains(cCName) = "True" Then
                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                                                        Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                                                            :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                                                            , SearchFormat:=False).Select
                                                                                        Dim cAddr As String = Globals.ThisAddIn.Application.Selection.Address
                                                                                        cAddr = REMOVEALPHA(cAddr)
                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr & ":" & cAddr & "").Select
                                                                                        Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:= _
                                                                                            WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                                                                            , ReplaceFormat:=False)
                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                                                                    ElseIf gCFStr.Contains(cCName) = "True" Then
                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                                                        Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                                                                            :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                                                                            , SearchFormat:=False).Select
                                                                                        Dim cAddr1 As String = Globals.ThisAddIn.Application.Selection.Address
                                                                                        cAddr1 = REMOVEALPHA(cAddr1)
                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr1 & ":" & cAddr1 & "").Select
                                                                                        Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:= _
                                                                                            WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                                                                            , ReplaceFormat:=False)
                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                                                                    End If
                                                                                Next
                                                                            Catch ex As Exception
                                                                            End Try
                                                                        End If
                                                                    End If
                                                                End With
                                                                FrmNaviGroup.Dispose()
                                                            Catch ex As Exception
                                                                EndProgressBar()
                                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                            End Try
                                                        Next
                                                        EndProgressBar()
                                                    End If
                                                Catch ex As Exception
                                                    EndProgressBar()
                                                End Try
                                            End If
                                            EndProgressBar()
                                        End If
                                    Else
                                        ' A failed query skips this sheet; later workbooks and
                                        ' sheets are still processed.
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Continue For
                                    End If

                                End If

                            End With
                            FrmNavi.Dispose()
                        End If
                        ' After each listed name, present or not, the blanking runs again on
                        ' whatever sheet is active, and then the active workbook is saved.
                        Try
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            For i1 = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                Dim cCName As String = cboFieldToDetect.CheckedItems(i1).ToString
                                If gCFNum.Contains(cCName) = "True" Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                    Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                        :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                        , SearchFormat:=False).Select
                                    Dim cAddr As String = Globals.ThisAddIn.Application.Selection.Address
                                    cAddr = REMOVEALPHA(cAddr)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr & ":" & cAddr & "").Select
                                    Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:= _
                                        WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                        , ReplaceFormat:=False)
                                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                ElseIf gCFStr.Contains(cCName) = "True" Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                    Globals.ThisAddIn.Application.Selection.Find(What:=cCName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=WK.Excel.XlFindLookIn.xlFormulas, LookAt _
                                        :=WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, SearchDirection:=WK.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                        , SearchFormat:=False).Select
                                    Dim cAddr1 As String = Globals.ThisAddIn.Application.Selection.Address
                                    cAddr1 = REMOVEALPHA(cAddr1)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(cAddr1 & ":" & cAddr1 & "").Select
                                    Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:= _
                                        WK.Excel.XlLookAt.xlWhole, SearchOrder:=WK.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                                        , ReplaceFormat:=False)
                                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        '' Code for save workbook
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                    ' A final save is made per workbook after all listed sheets. Unlike all-rows
                    ' mode, workbooks are left open here.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                EndProgressBar()
                Me.Cursor = Cursors.Default
' In this mode both the normal end and the HarmonisedTrue jump reach this label, so Excel's alerts
' and screen updating are switched back on either way.
RestoreExcelSettings:
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        End If
    End Sub
End Class
