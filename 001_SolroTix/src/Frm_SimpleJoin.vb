' Runs a quick join between two sheets of the active Excel workbook. The load handler fills the
' primary-field, secondary-sheet and output-option controls, and picking a secondary sheet reads
' its columns over OLE DB to fill the secondary-field and add-column lists. On OK, buttonOK_Click
' writes one INDEX/MATCH column per chosen secondary column onto the primary sheet, freezes it to
' values and saves. It then builds a SQL query over those columns into gREQryStr for the results
' grid or for exported result sheets, and finally deletes the added columns. Class fields carry
' the added headers, column positions and sheet name between these steps, and Option Compare Text
' makes every string = in the file case-insensitive.
Option Compare Text
Imports System.Reflection
Imports SolroTix.ExtensionMethods
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Joins the primary sheet to a chosen secondary sheet by adding one lookup column per selected
''' secondary column. It then filters on those columns for the chosen outputs and finally deletes
''' them again.
''' </summary>
Public Class Frm_SimpleJoin
    ''' <summary>
    ''' Sheet names gathered during load; they become the autocomplete source of the secondary
    ''' combo.
    ''' </summary>
    Dim lst As New List(Of String)
    Dim MySource As New AutoCompleteStringCollection
    ''' <summary>
    ''' Name of the active sheet after the join loop, which is the primary sheet; the All in primary
    ''' copy and the column removal both use it.
    ''' </summary>
    Dim ActShtName As String = Nothing
    ''' <summary>
    ''' Headers of the lookup columns added to the primary sheet, in the order they were added.
    ''' </summary>
    Dim TotCreatedCol As New ArrayList
    ''' <summary>
    ''' Secondary column names as listed in Chlb_SecondaryFields; the add-column list is rebuilt
    ''' from them.
    ''' </summary>
    Dim SecondaryShtFlds As New ArrayList
    Dim OutputOption As String = Nothing
    ''' <summary>
    ''' 1-based header position, in the secondary sheet, of the column to fetch; OrgPositionFld
    ''' below holds the relative offset from the new column back to the primary key.
    ''' </summary>
    Dim PositionFld As String = Nothing
    Dim OrgPositionFld As String = Nothing

    Private Sub Frm_SimpleJoin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All three branches set the same tip text, so the edition flags do not change it here.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Quick Join"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Quick Join"
        Else
            QuickTip = "Quick Join"
        End If


        Try
            Stylize(Me)

            cboJoinPriFiles.Items.Clear()
            cboJoinSecFiles.Items.Clear()

            ' tabname holds the primary table name in OLE DB form; stripping every $ and ' turns,
            ' for example, 'My Sheet$' into My Sheet, the plain worksheet name the join later
            ' passes to Worksheets().
            Dim PriTabName As String = tabname
            PriTabName = PriTabName.Replace("$", "")
            PriTabName = PriTabName.Replace("'", "")

            cboJoinPriFiles.Items.Add(PriTabName)
            cboJoinPriFiles.Focus()
            ' The primary list holds only this one entry, so index 0 always selects it.
            cboJoinPriFiles.SelectedIndex = 0

            '**************************************************************************************************
            'Adding fields to the Primary file check List box''

            Chlb_PrimaryFields.Items.Clear()

            ' The ordered field list is used only when it holds as many names as the full list;
            ' otherwise the full list fills the box.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    Chlb_PrimaryFields.Items.Add(gCFOrderFields(i))
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1
                    Chlb_PrimaryFields.Items.Add(gCFAllFields(i))
                Next
            End If

            '**************************************************************************************************

            lst.Clear()
            MySource.Clear()

            ' Every sheet of the active workbook is offered as a secondary candidate, with the
            ' same $ and ' stripping as the primary name.
            Dim noOfSheets As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

            For i As Integer = 1 To noOfSheets
                Dim ArrValue As String = Nothing
                ArrValue = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString()
                ArrValue = ArrValue.Replace("$", "")
                ArrValue = ArrValue.Replace("'", "")

                cboJoinSecFiles.Items.Add(ArrValue)
                lst.Add(ArrValue)
            Next i
            ' The sheet named by AVSheet is taken out of the drop-down, while lst, and so the
            ' autocomplete source built from it, still holds every sheet name.
            cboJoinSecFiles.Items.Remove(AVSheet)
            Try
                MySource.AddRange(lst.ToArray)
                cboJoinSecFiles.AutoCompleteCustomSource = MySource
                cboJoinSecFiles.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                cboJoinSecFiles.AutoCompleteSource = AutoCompleteSource.CustomSource
            Catch ex As Exception

            End Try
            ' Selecting the first entry raises cboJoinSecFiles_SelectedIndexChanged, which loads
            ' that sheet's columns. An error anywhere above skips the rest of the setup without a
            ' message.
            cboJoinSecFiles.SelectedIndex = 0

        Catch ex As Exception

        End Try
        ' This sits outside the Try, so it runs even when loading failed; when the value changes
        ' to checked, Chk_SelectAll_CheckedChanged ticks all three output boxes.
        Chk_SelectAll.Checked = True
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' Alerts and screen updating stay off for the whole join and are turned back on at the end
        ' of this handler.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' An unselected combo returns Nothing, which VB's = treats as equal to vbNullString, so
        ' this also catches no selection.
        If cboJoinSecFiles.SelectedItem = vbNullString Then
            MessageBox.Show("Please select secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Only the first checked item of each field list is used as a join key; the ItemCheck
        ' handlers keep at most one checked.
        If Chlb_PrimaryFields.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select primary file field to join", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Chlb_SecondaryFields.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select secondary file field to join", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' CboGroupBy's checked items are the secondary columns to bring over; each becomes one
        ' added lookup column.
        If CboGroupBy.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select Column to Add (Secondary File)", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Chk_FullyMatched.Checked = False And Chk_AllInPrimary.Checked = False And Chk_NotInSecondary.Checked = False Then
            MessageBox.Show("Please select at least one option from the Output Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            ' When the saved-template status string is "True", the template is marked modified and
            ' its row deleted before the join; any error there is ignored so the join still runs.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        STartProgressBar()
        Try
            TotCreatedCol.Clear()
            ' Each checked column goes through the whole build in turn: header, formula, fill,
            ' value paste and #N/A replacement.
            For i = 0 To CboGroupBy.CheckedItems.Count - 1
                Dim SelGroupFldVar As String = Nothing

                SelGroupFldVar = CboGroupBy.CheckedItems(i).ToString

                Try
                    ' "0" is MATCH's match_type argument, which means exact match only.
                    OutputOption = "0"
                    Dim formatarray As New ArrayList
                    Dim totalcolumns As Integer = 0
                    Try
                        ' The primary sheet's used column count, taken here, places the new
                        ' lookup column.
                        Dim numColumns = Globals.ThisAddIn.Application.Worksheets(cboJoinPriFiles.SelectedItem.ToString).UsedRange.Columns.Count
                        ' On a second or later pass, numColumns already includes the columns added
                        ' before, so count and the offset below follow the new column's place.
                        totalcolumns = CInt(numColumns)
                        For j = 1 To numColumns
                            If Globals.ThisAddIn.Application.Worksheets(cboJoinPriFiles.SelectedItem.ToString).Cells(1, j).value IsNot Nothing Then
                                formatarray.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinPriFiles.SelectedItem.ToString).Cells(1, j).value)
                            End If
                        Next
                        Dim count As Integer = Nothing
                        ' count is the column the new lookup column will occupy, one past the used
                        ' range.
                        count = numColumns + 1
                        Dim CountArray = formatarray.Count
                        ' Walking from the last header to the first, the last assignment is the
                        ' leftmost match. Example with five non-blank headers and the key second:
                        ' count = 6, z = 2, so OrgPositionFld = 2 - 6 = -4, the RC[-4] offset from
                        ' column 6 back to column 2.
                        For z = CountArray To 1 Step -1
                            Dim k As Integer = z - 1
                            ' This compares the checked key. Option Compare Text makes header
                            ' matches case-insensitive.
                            If Chlb_PrimaryFields.CheckedItems(0).ToString = formatarray(k).ToString Then
                                OrgPositionFld = CStr(z - count)
                            End If
                        Next
                    Catch ex As Exception
                        ' A failure while reading headers ends the progress bar, but the join goes
                        ' on with whatever positions were already set.
                        EndProgressBar()
                    End Try

                    ' Tcolumns holds the used row count and TRows the used column count of the
                    ' active sheet, which the code expects to be the primary sheet; the header
                    ' goes in the first free column, TRows + 1.
                    Dim Tcolumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim TRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, TRows + 1) = SelGroupFldVar
                    TotCreatedCol.Add(SelGroupFldVar)
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, TRows + 1).Select()
                    ' Repstr comes from the address of the new header cell after REMOVEALPHA; the
                    ' code then uses it as the column reference, as in Repstr & "2" for the first
                    ' data cell.
                    Dim Repstr As Object = Globals.ThisAddIn.Application.Selection.Address()
                    Repstr = REMOVEALPHA(Repstr)

                    ' The secondary sheet is activated to read its used row count; totalrows
                    ' bounds both lookup ranges in the formula.
                    Globals.ThisAddIn.Application.Sheets(cboJoinSecFiles.SelectedItem).Activate
                    Dim totalrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim formatarray1 As New ArrayList
                    ' KeyFld starts at "1", so when the checked secondary key is not found among
                    ' the headers, the first column becomes the match column.
                    Dim KeyFld As String = "1"
                    Try
                        Dim numColumns1 = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns.Count
                        For j = 1 To numColumns1
                            If Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, j).value IsNot Nothing Then
                                formatarray1.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, j).value)
                            End If
                        Next
                        ' KeyFld and PositionFld are the 1-based positions of the checked key and
                        ' the chosen header, so a header third among the non-blank headers gives 3.
                        For x = 0 To formatarray1.Count - 1
                            ' Searching forward, a later matching header overrides an earlier one,
                            ' so the rightmost match wins. PositionFld keeps its previous value
                            ' when no header matches.
                            If SelGroupFldVar = formatarray1(x).ToString Then
                                PositionFld = CStr(x + 1)
                            End If
                            If Chlb_SecondaryFields.CheckedItems(0).ToString = formatarray1(x).ToString Then
                                KeyFld = CStr(x + 1)
                            End If
                        Next
                    Catch ex As Exception
                        EndProgressBar()
                    End Try

                    ' Back on the primary sheet, the formula goes into row 2, under the new
                    ' header.
                    Globals.ThisAddIn.Application.Sheets(cboJoinPriFiles.SelectedItem).Activate
                    Globals.ThisAddIn.Application.Range(Repstr & "2").Select()
                    ' Example result: =INDEX('Sales'!R1C3:R100C3,MATCH(RC[-4],'Sales'!R1C1:R100C1,0)).
                    ' The sheet name is quoted so that names with spaces work.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=INDEX('" & cboJoinSecFiles.SelectedItem.ToString & "'!R1C" & PositionFld & ":R" & totalrows & "C" & PositionFld & ",MATCH(RC[" & OrgPositionFld & "],'" & cboJoinSecFiles.SelectedItem.ToString & "'!R1C" & KeyFld & ":R" & totalrows & "C" & KeyFld & "," & OutputOption & "))"

                    Globals.ThisAddIn.Application.Range(Repstr & "2").Select()
                    ' AutoFill copies the formula from row 2 down to Tcolumns, the primary sheet's
                    ' used row count; the relative RC[...] reference makes each row read its own
                    ' key.
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(Repstr & "2:" & Repstr & "" & Tcolumns & ""))

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.Columns(Repstr & ":" & Repstr & "").Select()
                    ' Copying the column and pasting values over it replaces the formulas with
                    ' their results, so the added column no longer depends on the secondary sheet.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range(Repstr & "1").Select()

                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.CutCopyMode = False

                    Globals.ThisAddIn.Application.Columns(Repstr & ":" & Repstr & "").Select()
                    ' Keys with no match return #N/A and are turned into 0, so the queries below
                    ' can test = 0 or <> 0. A found value that is itself 0, or a blank cell, which
                    ' INDEX returns as 0, looks the same as no match.
                    Globals.ThisAddIn.Application.Selection.Replace(What:="#N/A", _
                                                            Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, _
                                                            MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.Columns(Repstr & ":" & Repstr & "").EntireColumn.AutoFit()


                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                    EndProgressBar()

                End Try

            Next i
            ' The workbook is saved after all lookup columns are written and before the queries
            ' run.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name()
        Catch ex As Exception

        End Try

        GFName = "Quick Join"
        ' Closing the form does not end this handler; the query and export steps below still run.
        Me.Close()
        Try
            '*********************************************
            EmptyAuditLogVariables()
            '*********************************************

            If Chk_FullyMatched.Checked = True And Chk_AllInPrimary.Checked = False And Chk_NotInSecondary.Checked = False Then
                Dim FSQString As String = Nothing
                For i = 0 To TotCreatedCol.Count - 1

                    Dim FullyStr As String = "[" & TotCreatedCol(i).ToString & "]"
                    FSQString &= FullyStr & " <> 0 And "
                Next

                ' TrimEnd removes trailing characters from the set space, d, n, A and stops at the
                ' 0, so "[Price] <> 0 And [City] <> 0 And " becomes "[Price] <> 0 And [City] <>
                ' 0".
                FSQString = FSQString.TrimEnd(" ", "d", "n", "A", " ")

                ' The Where clause keeps rows where every added column is nonzero, that is, where
                ' each lookup found a value.
                Dim FSiQryStr As String = "Select * From [" & tabname & "] Where " & FSQString & ""

                gREQryStr = FSiQryStr

                Dim FrmNavigat As New FrmNavigate
                STartProgressBar()
                With FrmNavigat
                    ' FrmResultsEarlyBinding runs the query held in gREQryStr; on False its
                    ' message in WINCER_Err_Msg is shown. No rows or a failure jumps straight to
                    ' the column removal.
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo RemoveAddedColumns
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        GoTo RemoveAddedColumns
                    End If
                    ' The audit log gets the row count before the grid is shown modally.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    EndProgressBar()
                    FrmNavigat.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            ElseIf Chk_FullyMatched.Checked = False And Chk_AllInPrimary.Checked = True And Chk_NotInSecondary.Checked = False Then
                ' All in primary needs no filter: every primary row, with its added lookup
                ' columns, is returned.
                Dim FSQString As String = "Select * From [" & tabname & "]"

                gREQryStr = FSQString

                Dim FrmNavigat As New FrmNavigate
                STartProgressBar()
                With FrmNavigat
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo RemoveAddedColumns
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        GoTo RemoveAddedColumns
                    End If
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    EndProgressBar()
                    FrmNavigat.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            ElseIf Chk_FullyMatched.Checked = False And Chk_AllInPrimary.Checked = False And Chk_NotInSecondary.Checked = True Then
                Dim FSQString As String = Nothing
                For i = 0 To TotCreatedCol.Count - 1

                    Dim FullyStr As String = "[" & TotCreatedCol(i).ToString & "]"
                    ' Here every added column must be 0, so only rows where no lookup found a
                    ' match are kept.
                    FSQString &= FullyStr & " = 0 And "
                Next

                FSQString = FSQString.TrimEnd(" ", "d", "n", "A", " ")

                Dim FSiQryStr As String = "Select * From [" & tabname & "] Where " & FSQString & ""

                gREQryStr = FSiQryStr

                Dim FrmNavigat As New FrmNavigate
                STartProgressBar()
                With FrmNavigat
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo RemoveAddedColumns
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        GoTo RemoveAddedColumns
                    End If
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    EndProgressBar()
                    FrmNavigat.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            Else
                ' With several outputs, each chosen one is exported as a sheet instead of shown in
                ' a grid; ShtName gives the base name for the new sheet.
                If Chk_FullyMatched.Checked = True Then
                    Dim FSQString As String = Nothing
                    For i = 0 To TotCreatedCol.Count - 1

                        Dim FullyStr As String = "[" & TotCreatedCol(i).ToString & "]"
                        FSQString &= FullyStr & " <> 0 And "
                    Next

                    FSQString = FSQString.TrimEnd(" ", "d", "n", "A", " ")

                    Dim FSiQryStr As String = "Select * From [" & tabname & "] Where " & FSQString & ""

                    gREQryStr = FSiQryStr

                    Dim FrmNavigat As New FrmNavigate
                    STartProgressBar()
                    With FrmNavigat
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                ShtName = "QJ_FullyMatched"
                                ' An empty result still yields a sheet, holding only the No Record
                                ' Found text.
                                LoadEmptySheet()
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ShtName = "QJ_FullyMatched"

                                FrmNavigat.LoadClassify()
                                FrmNavigat.ExportToExcel()
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            ' Exit Sub here returns before the column removal and the restore
                            ' steps at the end of the handler.
                            Exit Sub
                        End If

                    End With
                End If
                ' This copy is taken while the added lookup columns are still on the sheet, before
                ' they are removed below. ListOfSheetNames picks the name, as in LoadEmptySheet.
                If Chk_AllInPrimary.Checked = True Then
                    Globals.ThisAddIn.Application.Sheets(ActShtName).Select
                    ' Copy places the duplicate right after the primary sheet and makes it active,
                    ' so the rename and tab color that follow apply to the copy.
                    Globals.ThisAddIn.Application.Sheets(ActShtName).Copy(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ActShtName))
                    Globals.ThisAddIn.Application.ActiveSheet.Name() = ListOfSheetNames("QJ_AllInPrimary")
                    Globals.ThisAddIn.Application.Range("A2").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                End If
                If Chk_NotInSecondary.Checked = True Then
                    Dim FSQString As String = Nothing
                    For i = 0 To TotCreatedCol.Count - 1

                        Dim FullyStr As String = "[" & TotCreatedCol(i).ToString & "]"
                        FSQString &= FullyStr & " = 0 And "
                    Next

                    FSQString = FSQString.TrimEnd(" ", "d", "n", "A", " ")

                    Dim FSiQryStr As String = "Select * From [" & tabname & "] Where " & FSQString & ""

                    gREQryStr = FSiQryStr

                    Dim FrmNavigat As New FrmNavigate
                    STartProgressBar()
                    With FrmNavigat
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                ShtName = "QJ_NotInSecondary"
                                LoadEmptySheet()
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ShtName = "QJ_NotInSecondary"
                                FrmNavigat.LoadClassify()
                                FrmNavigat.ExportToExcel()
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                    End With
                End If
            End If

            ' The added columns are removed so that the primary sheet ends up with its original
            ' columns. Find searches the header row backwards for a whole match, so the rightmost
            ' such header, which is the added one, is matched first. Any failure stops the
            ' remaining deletions silently.
RemoveAddedColumns:
            Try
                ' ActShtName is activated again because the exports above may have left another
                ' sheet active.
                Globals.ThisAddIn.Application.Sheets(ActShtName).Activate

                For itr As Integer = 0 To TotCreatedCol.Count - 1
                    Dim colname As String = Nothing
                    colname = TotCreatedCol(itr).ToString
                    ' Header text is matched whole and without case, against the cells' formulas.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(1).Find(colname, Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlWhole, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlPrevious, False, Missing.Value, False).Select()
                    Dim MyAddress As Object = Globals.ThisAddIn.Application.Selection.Address()
                    ' As with Repstr, the address is reduced by REMOVEALPHA and used as the column
                    ' reference for the whole-column delete.
                    MyAddress = REMOVEALPHA(MyAddress)
                    Globals.ThisAddIn.Application.Columns(MyAddress & ":" & MyAddress).Select()
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        EndProgressBar()
        ' The final save writes the primary sheet without the added columns, together with any new
        ' result sheets.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
   

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Cancel marks the saved template as not modified and restores the Excel alert and screen
        ' settings that buttonOK_Click may have turned off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click

        ' Each edition flag picks its own help file; all of them open the same QuickJoin topic.
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "QuickJoin.html")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "QuickJoin.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "QuickJoin.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        Using frm = New Frm_TipOftheDay()
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub cboJoinSecFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJoinSecFiles.SelectedIndexChanged

        ' lstCastColName collects the non-blank header texts of row 1 as shown in Excel; they may
        ' later replace the OLE DB names.
        Dim lstCastColName As New ArrayList
        Try
            Dim numColumns = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns.Count
            For jiStr = 1 To numColumns
                If Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, jiStr).value IsNot Nothing Then
                    lstCastColName.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, jiStr).value)
                End If
            Next
        Catch ex As Exception

        End Try

        Dim oleDBConn As New OleDb.OleDbConnection
        Try
            Dim lstSecondryColName As New ArrayList
            Chlb_SecondaryFields.Items.Clear()
            Dim dtShtNames As New DataTable
            Dim dt As New DataTable
            Dim shtIdx As Integer

            ' The workbook file named by s is opened through the ACE provider with HDR=YES, so the
            ' first row becomes the column names OLE DB reports.
            oleDBConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            oleDBConn.Open()
            ' dtShtNames lists the workbook's tables; only the first row's TABLE_TYPE is checked
            ' below.
            dtShtNames = oleDBConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})


            Try
                Dim STARTCharValidate As String = Nothing
                Dim YesNo As String = Nothing
                YesNo = cboJoinSecFiles.SelectedItem
                ' A fully numeric sheet name is accepted, but a name that only starts with a digit
                ' makes the form save the workbook and close without loading fields.
                If IsNumeric(YesNo) Then
                    setabname = cboJoinSecFiles.SelectedItem
                Else
                    STARTCharValidate = cboJoinSecFiles.SelectedItem.Substring(0, 1)
                    If STARTCharValidate = "0" Or STARTCharValidate = "1" Or STARTCharValidate = "2" Or
                        STARTCharValidate = "3" Or STARTCharValidate = "4" Or STARTCharValidate = "5" Or
                        STARTCharValidate = "6" Or STARTCharValidate = "7" Or STARTCharValidate = "8" Or
                        STARTCharValidate = "9" Then
                        MessageBox.Show("Secondary sheet name having first character as numeric, So please rename the selected worksheet and perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                        Me.Close()
                        Exit Sub
                    Else
                        setabname = cboJoinSecFiles.SelectedItem
                    End If
                End If
            Catch ex As Exception

            End Try

            ' The OLE DB table name adds $ and quotes names with spaces: Sales becomes Sales$, My
            ' Sales becomes 'My Sales$', and 123 becomes '123$' in the next step.
            setabname = cboJoinSecFiles.SelectedItem
            If setabname.Contains(" ") = True Then
                setabname = "'" & setabname & "$'"
            Else
                setabname += "$"
            End If

            Try
                Dim YesNo As String = Nothing
                YesNo = cboJoinSecFiles.SelectedItem
                If IsNumeric(YesNo) Then
                    setabname = "'" & setabname & "'"
                End If
            Catch ex As Exception

            End Try

            ' The column schema is limited to the table name built above.
            dt = oleDBConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            For columns As Integer = 0 To dt.Rows.Count - 1
                ' shtIdx is never changed, so every column is tested against the TABLE_TYPE of the
                ' first schema row; if that row is not a TABLE, no fields are listed.
                Select Case dtShtNames.Rows(shtIdx)("TABLE_TYPE").ToString
                    Case "TABLE"
                        ' Each listed DATA_TYPE code adds the column name to both lists in schema
                        ' order; a column with any other code is left out.
                        Select Case dt.Rows(columns)("DATA_TYPE")
                            Case 130, 201, 129, 202
                                Chlb_SecondaryFields.Items.Add((dt.Rows(columns)("COLUMN_NAME").ToString))
                                lstSecondryColName.Add(dt.Rows(columns)("COLUMN_NAME").ToString)
                            Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                Chlb_SecondaryFields.Items.Add((dt.Rows(columns)("COLUMN_NAME").ToString))
                                lstSecondryColName.Add(dt.Rows(columns)("COLUMN_NAME").ToString)
                            Case 7, 133, 135, 131
                                Chlb_SecondaryFields.Items.Add((dt.Rows(columns)("COLUMN_NAME").ToString))
                                lstSecondryColName.Add((dt.Rows(columns)("COLUMN_NAME").ToString))
                            Case 6
                                Chlb_SecondaryFields.Items.Add((dt.Rows(columns)("COLUMN_NAME").ToString))
                                lstSecondryColName.Add(dt.Rows(columns)("COLUMN_NAME").ToString)
                        End Select


                End Select
            Next

            oleDBConn.Close()

            ' OK is enabled only after the column schema has been read without error.
            buttonOK.Enabled = True

            ' Header-row text replaces the OLE DB column names only when both lists have the same
            ' length. Otherwise the OLE DB names stay in both lists. CboGroupBy is filled from
            ' SecondaryShtFlds.
            SecondaryShtFlds.Clear()
            If lstSecondryColName.Count = lstCastColName.Count Then
                Chlb_SecondaryFields.Items.Clear()
                For i = 0 To lstCastColName.Count - 1
                    Chlb_SecondaryFields.Items.Add(lstCastColName(i).ToString)
                    SecondaryShtFlds.Add(lstCastColName(i).ToString)
                Next
            Else
                SecondaryShtFlds.AddRange(lstSecondryColName)
            End If

        Catch ex As Exception

        Finally
            oleDBConn.Close()
        End Try


    End Sub
   
    ''' <summary>
    ''' Checking an item unchecks all the others, making the list single-choice. Those unchecks
    ''' raise ItemCheck with Unchecked, so the loop does not run again.
    ''' </summary>
    Private Sub Chlb_PrimaryFields_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Chlb_PrimaryFields.ItemCheck
        If e.NewValue = CheckState.Checked Then
            For i = 0 To Chlb_PrimaryFields.Items.Count - 1
                If Not i = e.Index Then
                    Chlb_PrimaryFields.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub
   
    ''' <summary>
    ''' The same single-choice rule applies to the secondary key list.
    ''' </summary>
    Private Sub Chlb_SecondaryFields_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Chlb_SecondaryFields.ItemCheck
        If e.NewValue = CheckState.Checked Then
            For i = 0 To Chlb_SecondaryFields.Items.Count - 1
                If Not i = e.Index Then
                    Chlb_SecondaryFields.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub
   
    ''' <summary>
    ''' The add-column list is rebuilt from SecondaryShtFlds on every selection change, leaving out
    ''' the selected key. It follows the highlighted item, which may differ from the checked key.
    ''' </summary>
    Private Sub Chlb_SecondaryFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chlb_SecondaryFields.SelectedIndexChanged

        Dim j As Integer = 0
        CboGroupBy.Items.Clear()
        If Chlb_SecondaryFields.SelectedItem Is Nothing Then Exit Sub
        Dim SelCTFld = Chlb_SecondaryFields.SelectedItem.ToString
        For k = 0 To SecondaryShtFlds.Count - 1
            If SelCTFld = SecondaryShtFlds(k).ToString Then
                Continue For
            Else
                CboGroupBy.Items.Add(SecondaryShtFlds(k).ToString)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Select-all sets all three output boxes to its own state in both directions.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            Chk_FullyMatched.Checked = True
            Chk_AllInPrimary.Checked = True
            Chk_NotInSecondary.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then
            Chk_FullyMatched.Checked = False
            Chk_AllInPrimary.Checked = False
            Chk_NotInSecondary.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Writes a placeholder sheet when a multi-output query returns no rows. The row check is made
    ''' on a newly created FrmNavigate that is never shown.
    ''' </summary>
    Private Sub LoadEmptySheet()

        Dim FrmNavigat As New FrmNavigate
        With FrmNavigat
            If .DataGridView1.RowCount = 0 Then
                ' The new sheet is added after the active one and named by ListOfSheetNames from
                ' ShtName; a naming error is ignored.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                Dim ArrValue As String = ShtName
                Dim NewShtName As String = Nothing
                Try
                    NewShtName = ListOfSheetNames(ArrValue)
                    Globals.ThisAddIn.Application.ActiveSheet.Name() = NewShtName
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.Sheets(NewShtName).Select()
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            End If
        End With
        ' The form cursor is reset to the default afterwards.
        Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Closing the drop-down on each key press leaves typed text to the SuggestAppend autocomplete
    ''' set up in the load handler.
    ''' </summary>
    Private Sub cboJoinSecFiles_KeyDown(sender As Object, e As KeyEventArgs) Handles cboJoinSecFiles.KeyDown
        cboJoinSecFiles.DroppedDown = False
    End Sub


End Class
