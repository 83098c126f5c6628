Option Compare Text

Imports Microsoft.Office.Interop
Imports WINCER_PF

Partial Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This copies the current query settings into the audit-log fields and runs the query. For
    ''' sheet output it exports the result, empties set values in the selected columns, optionally
    ''' numbers repeated values, saves a new workbook, builds pivot reports and adds grouped counts.
    ''' </summary>
    Private Sub Generate_Navigate_Result()

        Call EmptyAuditLogVariables()

        ' These are copied after EmptyAuditLogVariables and before GFName is changed to the
        ' quick-summarise name below, so the audit fields keep this run's function name.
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

#Disable Warning BC42016 ' Conversion from 'String' to 'Double' is not allowed when using the Strict option or the Option Strict statement.
        ' This is captured before the export so the source workbook can be reactivated by name
        ' after sheets are copied into a new workbook, which then becomes the active one.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
#Enable Warning BC42016 ' Conversion from 'String' to 'Double' is not allowed when using the Strict option or the Option Strict statement.

        Dim FrmNav As New FrmNavigate
        Call STartProgressBar()
        With FrmNav
            ' When the server connection is active, the query and export are skipped. Only the
            ' navigation dialog and the clean-up after Local run.
            If Server_Connection.Svr_sCAAT_Active = True Then
            Else

                ' A False result shows WINCER_Err_Msg and leaves before anything in the workbook
                ' changes.
                If FrmResultsEarlyBinding() = True Then
                    ' A harmonised result closes this form and jumps to the clean-up at Local,
                    ' skipping the export, the audit log and the dialog.
                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                        Me.Close()
                        EndProgressBar()
                        GoTo Local
                    Else
                        ' This exits before alerts and screen updating are turned off, so nothing
                        ' needs restoring here.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            Call EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        If Rb_ExcelSheet.Checked = True Then
                            ' These are cleared so that sheet names from an earlier run are not
                            ' copied or deleted by the steps below.
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            ' Alerts stay off through the sheet deletes and SaveAs below, and are
                            ' restored before Exit Sub.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            .LoadClassify()
                            .ExportToExcel()

#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                            ' This is read right after ExportToExcel, so it is whatever sheet the
                            ' export left active.
                            CreatedSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.

#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                            IdentifyDupShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.

                            Try
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                ' Only the with-blank option gets this clean-up. The without-blank
                                ' branch changes nothing.
                                If Rb_WithBlank.Checked Then

                                    For i = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                        Dim CrCol As String
                                        CrCol = cboFieldToDetect.CheckedItems(i).ToString()
                                        ' A column listed in both gCFNum and gCFStr gets only the
                                        ' numeric replacement. A column in neither list is left
                                        ' unchanged.
                                        If gCFNum.Contains(CrCol) = True Then
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                            ' Find searches row 1 for the exact header, ignoring
                                            ' case. If no header matches, Find returns Nothing,
                                            ' the Select call throws, and the catch below skips
                                            ' the remaining columns.
                                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                            Globals.ThisAddIn.Application.Selection.Find(What:=CrCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                                                , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                            Dim AddrCol As String = Globals.ThisAddIn.Application.Selection.Address
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                            ' The result is used as a bare column reference, such
                                            ' as "C" in "C:C" and "C2".
                                            AddrCol = REMOVEALPHA(AddrCol)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(AddrCol & ":" & AddrCol).Select
                                            ' This is a whole-cell match: only cells whose entire
                                            ' value equals this text are emptied. Cells containing
                                            ' it within a longer value stay as they are.
                                            Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
    Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                            ' Putting the selection back on A1 means the next
                                            ' header search starts from a known cell.
                                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                        ElseIf gCFStr.Contains(CrCol) = True Then
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                            Globals.ThisAddIn.Application.Selection.Find(What:=CrCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                                                , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                            Dim AddrCol As String = Globals.ThisAddIn.Application.Selection.Address
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                            AddrCol = REMOVEALPHA(AddrCol)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(AddrCol & ":" & AddrCol).Select
                                            Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
    Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                        End If
                                    Next

                                ElseIf Rb_WithoutBlank.Checked = True Then

                                End If
                            Catch ex As Exception

                            End Try

#Region "Adding Unique Serial No..."

                            If Rb_AddUniqueInDuplicates.Checked = True Then
                                processThread.Show("Adding Unique Serial No...Please Wait...")
                                Dim CurRows As String
                                For i = 0 To cboFieldToDetect.CheckedItems.Count - 1

                                    Dim CrColStr As String
                                    ' The loop below uses this as the last row number, which is
                                    ' correct only while the used range starts in row 1.
                                    CurRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                                    CrColStr = cboFieldToDetect.CheckedItems(i).ToString()

                                    ''Adding Column at Start
                                    Globals.ThisAddIn.Application.Rows("1:1").Select
                                    Globals.ThisAddIn.Application.Selection.Find(What:=CrColStr, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
SearchFormat:=False).Select
                                    Dim AddrColRes As String = Globals.ThisAddIn.Application.Selection.Address
                                    AddrColRes = REMOVEALPHA(AddrColRes)
                                    Globals.ThisAddIn.Application.Columns(AddrColRes & ":" & AddrColRes).Select
                                    ' Inserting at the header's column shifts the original column
                                    ' right, so the new column sits just before it.
                                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                                                Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                                    ' The format is reset so the sequence numbers do not take the
                                    ' format copied from the neighbouring column.
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                    Globals.ThisAddIn.Application.Range(AddrColRes & 1).Select()
                                    ' For a column named Amount the header becomes Amount_SeqNo.
                                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CrColStr & "_SeqNo"
                                    ' The group-by query pairs this list with SelectedColName by
                                    ' index, so both must hold matching entries at the same
                                    ' positions.
                                    SelectedUniqueColName.Add(CrColStr & "_SeqNo")
                                    Globals.ThisAddIn.Application.Columns(AddrColRes & ":" & AddrColRes).EntireColumn.AutoFit()

                                    ' The inserted column pushed the original column one place
                                    ' right, so its header is searched again to get its new
                                    ' letter. The whole-cell match skips the new "_SeqNo" header.
                                    Globals.ThisAddIn.Application.Rows("1:1").Select
                                    Globals.ThisAddIn.Application.Selection.Find(What:=CrColStr, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
SearchFormat:=False).Select
                                    Dim BCol As String = Globals.ThisAddIn.Application.Selection.Address
                                    BCol = REMOVEALPHA(BCol)

                                    ' Each value's occurrences are numbered in row order, so A, A,
                                    ' B, A gives 1, 2, 1, 3. Equal values need not be next to each
                                    ' other.
                                    Dim Cnt As Integer = 0 ''Row Count Value
                                    Dim Seen As New Dictionary(Of String, Integer)(StringComparer.CurrentCultureIgnoreCase)
                                    For RowDat As Integer = 2 To CurRows
                                        Dim Str2 As String = CStr(Globals.ThisAddIn.Application.Range(BCol & RowDat).Value)
                                        ' The dictionary ignores case, so "abc" and "ABC" count as
                                        ' the same value.
                                        If Str2 Is Nothing Then Str2 = ""
                                        If Seen.TryGetValue(Str2, Cnt) Then
                                            Cnt = Cnt + 1
                                        Else
                                            Cnt = 1
                                        End If
                                        Seen(Str2) = Cnt
                                        Globals.ThisAddIn.Application.Range(AddrColRes & RowDat).Value = Cnt
                                    Next
                                Next
                                EndProgressBar()
                            End If
#End Region


                            Try


                                ' An error while copying or saving is shown, and the run ends
                                ' there, so the sheet deletion below does not run.
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim WbLoc As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName
                                    Dim WbCnt As Integer

                                    WbCnt = AryClassifyFld.Count
                                    ' Only one or two sheet names are copied. With any other count
                                    ' nothing is copied here.
                                    Select Case WbCnt
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            ' Copying sheets with no destination creates a new
                                            ' workbook holding them and makes it active. The
                                            ' SaveAs below acts on that workbook.
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        Case Else
                                            ''Nothing to be done
                                    End Select

                                    ChDir(WbLoc)
                                    ' The folder and file name are joined with no separator, so
                                    ' ExcelSheetLoc_WBLocation must end with a backslash. With
                                    ' alerts off, an existing file of that name is replaced
                                    ' without a prompt.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WbLoc & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                End If
                            Catch ex As Exception
                                Call EndProgressBar()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub

                            End Try


                            ''Deleting extra temp sheets created
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then

                                    ' The temporary sheets are in the source workbook, so it is
                                    ' activated before they are deleted.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                    For i = 0 To AryClassifyDel.Count - 1
                                        Dim ShtCng As String = Nothing
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                        ShtCng = AryClassifyDel(i).ToString()
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                        ' Without this, each delete would ask for confirmation.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(ShtCng).Delete()
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                    Next
                                    ' NewFileName must match the name Excel gives the saved
                                    ' workbook for this lookup to succeed.
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                End If
                            Catch ex As Exception

                            End Try

                            ' Save acts on whichever workbook is active at this point. After a
                            ' new-workbook save, that is the copy reactivated above.
                            If Chk_3DReports.Checked = True Then
                                Call EmpCol()
                                Call PivotTableMacro()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            End If

                            Call EndProgressBar()

                            Try
                                '''Code to Identify Duplicate Names ''''''''''''''''''''''
                                If Chk_GroupBy.Checked = True Then

                                    Call STartProgressBar()
                                    ' Each pass reads SelectedUniqueColName(dup), which is filled
                                    ' only when unique serial numbers were added above. An error
                                    ' in one pass is shown inside the loop, and the remaining
                                    ' columns still run.
                                    Dim ShtNameSec As String  ''Temp Sheet Name
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                    ' This is read once before the passes, so every pass
                                    ' queries the sheet that was active when grouping began.
                                    ShtNameSec = Globals.ThisAddIn.Application.ActiveSheet.Name
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                    For dup = 0 To SelectedColName.Count - 1
                                        GFName = "IdentifyDuplicates_QuickSummarise"

                                        Try
                                            Dim QryStc As String
                                            ' For column Vendor on sheet Dups this builds: Select
                                            ' [Vendor],Count([Vendor_SeqNo]) As Count_Vendor_SeqNo
                                            ' From [Dups$] Group By [Vendor] Order By [Vendor]
                                            ' Desc. Names go inside the brackets as they are, so a
                                            ' name containing ] closes the bracket early.
                                            QryStc = "Select [" & SelectedColName(dup).ToString & "],Count([" & SelectedUniqueColName(dup).ToString & "]) As Count_" & SelectedUniqueColName(dup).ToString & " From [" & ShtNameSec & "$] Group By [" & SelectedColName(dup).ToString & "] Order By [" & SelectedColName(dup).ToString & "] Desc"
                                            gREQryStr = QryStc
                                            Dim FrmNav1 As New FrmNavigate
                                            Call STartProgressBar()
                                            With FrmNav1
                                                If FrmResultsEarlyBinding() = True Then
                                                    ' Unlike the first query, an empty result here only
                                                    ' shows a message and moves on to the next column.
                                                    If cDs.Tables(0).Rows.Count = 0 Then
                                                        Call EndProgressBar()
                                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Else

                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                                        .LoadClassify()
                                                        .ExportToExcel()

#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                                        CreatedSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.

#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                                        IdentifyDupShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.

                                                        Try
                                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                                            If Rb_WithBlank.Checked Then

                                                                For i = 0 To cboFieldToDetect.CheckedItems.Count - 1
                                                                    Dim CrCol As String
                                                                    CrCol = cboFieldToDetect.CheckedItems(i).ToString()
                                                                    If gCFNum.Contains(CrCol) = True Then
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                                                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                                        Globals.ThisAddIn.Application.Selection.Find(What:=CrCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                                                        , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                                                        Dim AddrCol As String = Globals.ThisAddIn.Application.Selection.Address
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                                                        AddrCol = REMOVEALPHA(AddrCol)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(AddrCol & ":" & AddrCol).Select
                                                                        Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
            Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                                                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                                                    ElseIf gCFStr.Contains(CrCol) = True Then
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                                                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                                                                        Globals.ThisAddIn.Application.Selection.Find(What:=CrCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                                                        , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                                                        Dim AddrCol As String = Globals.ThisAddIn.Application.Selection.Address
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                                                                        AddrCol = REMOVEALPHA(AddrCol)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(AddrCol & ":" & AddrCol).Select
                                                                        Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
            Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                                                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                                                                    End If
                                                                Next

                                                            ElseIf Rb_WithoutBlank.Checked = True Then

                                                            End If
                                                        Catch ex As Exception

                                                        End Try

                                                    End If
                                                End If
                                            End With
                                            FrmNav1.Dispose()
                                        Catch ex As Exception
                                            Call EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try

                                    Next

                                    Call EndProgressBar()
                                End If
                            Catch ex As Exception
                                Call EndProgressBar()
                            End Try

                            ' The clean-ups above act on the exported sheets, so the source sheet
                            ' gets its blanks back here.
                            If Rb_WithBlank.Checked = True Then
                                RestoreBlankPlaceholders(Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(ActiveSheetName))
                            End If

                            ' This path ends here, so the audit log, the dialog and the clean-up
                            ' after Local are not reached.
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            .Dispose()
                            Exit Sub
                        End If
                        ' This is reached when the result is not exported to a sheet. Execution
                        ' continues to the audit log and the dialog.
                        Call EndProgressBar()

                    End If

                Else
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call EndProgressBar()
                    Exit Sub
                End If
            End If

            If Server_Connection.Svr_sCAAT_Active = True Then
            Else
                ' This logs the number of rows in the first result table. It is skipped when the
                ' server connection is active.
                Call AddToAuditLog(cDs.Tables(0).Rows.Count)
            End If
            Call EndProgressBar()
            ' The dialog is modal, so the form is disposed only after the user closes it.
            .ShowDialog()
            .Dispose()
            FrmNav = Nothing
            Call EndProgressBar()
            Me.Cursor = Cursors.Default
        End With

' This is reached after the dialog and from the harmonised branch. It repeats the column clean-up
' on whatever sheet is active then.
Local:
        Try

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If Rb_WithBlank.Checked Then

                For i = 0 To cboFieldToDetect.CheckedItems.Count - 1
                    Dim CrCol As String
                    CrCol = cboFieldToDetect.CheckedItems(i).ToString()
                    If gCFNum.Contains(CrCol) = True Then
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        Globals.ThisAddIn.Application.Selection.Find(What:=CrCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                                                , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                        Dim AddrCol As String = Globals.ThisAddIn.Application.Selection.Address
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                        AddrCol = REMOVEALPHA(AddrCol)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(AddrCol & ":" & AddrCol).Select
                        Globals.ThisAddIn.Application.Selection.Replace(What:="1020304050", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
    Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                    ElseIf gCFStr.Contains(CrCol) = True Then
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        Globals.ThisAddIn.Application.Selection.Find(What:=CrCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                                                , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                        Dim AddrCol As String = Globals.ThisAddIn.Application.Selection.Address
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' is not allowed when using the Strict option or the Option Strict statement.
                        AddrCol = REMOVEALPHA(AddrCol)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(AddrCol & ":" & AddrCol).Select
                        Globals.ThisAddIn.Application.Selection.Replace(What:="eCE_DupIdent", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
    Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is not allowed when using the Strict option or the Option Strict statement.
                    End If
                Next

            ElseIf Rb_WithoutBlank.Checked = True Then

            End If
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


End Class
