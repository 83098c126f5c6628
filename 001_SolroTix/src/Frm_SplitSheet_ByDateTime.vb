' Splits a chosen date/time column into a separate date part and time part. It works either on
' Excel worksheets or as a SQL query against a server table. The form fills CboSplitBy from
' gCFDate, and OK then takes one of four routes: the eLambda batch over listed workbooks and
' sheets, the server query built in Ok_Button_Click_Event_For_sCAAT, template recording through
' LoadTo_eC_Template, or a direct edit of the active sheet. Both worksheet routes insert helper
' columns headed SS_Date and SS_Time to the left of the field. They then move the helper values
' next to the field or past the last column, and drop the part that was not asked for. Choices
' reach the rest of the add-in through shared globals such as gReFirstFld, gReMaxVal, gQrySQL and
' their AL-prefixed audit copies. Option Compare Text makes the = and <> string tests below
' case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports WINCER_PF
Public Class Frm_SplitSheet_ByDateTime
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Puts the placeholder at index 0, then adds each name from gCFDate in list order. When
    ''' gCFDate is empty, a message is shown and the method returns before SelectedIndex is set, so
    ''' nothing is selected and OK later reports a missing field. Errors while filling are caught
    ''' and ignored, so the list keeps whatever was added before the failure.
    ''' </summary>
    Private Sub Frm_SplitSheet_ByDateTime_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then

        End If
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Split By Date/Time"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Split By Date/Time"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Split By Date/Time"
        Else
            QuickTip = "Split By Date/Time"
        End If
        Try
            Stylize(Me)
            CboSplitBy.Items.Clear()
            CboSplitBy.Items.Add("--Please Select Column Name--")
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' Server mode and local mode add the same date names in the same order.
                If Svr_sCAAT_Active = True Then
                    For i As Integer = 0 To gCFDate.Count - 1
                        CboSplitBy.Items.Add(gCFDate.Item(i).ToString)
                    Next
                ElseIf Svr_sCAAT_Active = False Then
                    Dim x As Object = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    For i As Integer = 0 To gCFDate.Count - 1
                        CboSplitBy.Items.Add(gCFDate.Item(i).ToString)
                    Next
                End If
            End If

            ' Selecting index 0 shows the placeholder, so the user must choose a real field before
            ' any route goes ahead.
            CboSplitBy.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tries the routes in this order: the eLambda batch when eLambda_Status is "True", the server
    ''' query when Svr_sCAAT_Active is set, template recording when eCTemp is "Yes", and otherwise
    ''' the in-place split of the active sheet. Only the last route edits the sheet in this method.
    ''' It turns off Excel alerts and screen updating first, and at the end it restores them, the
    ''' cursor and the progress bar.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
#Region "eLambda"
        If eLambda_Status = "True" Then
            ' The batch routine checks the field, edits every listed sheet and closes the form
            ' itself, so nothing below runs.
            eLambda_SplitSheet_ByDateTime_Function()
            Exit Sub
        End If
#End Region
        If Svr_sCAAT_Active = True Then
            Try
                ' This runs before the main field check, so the saved-template row is deleted only
                ' when a field is selected.
                If SavedTemplate_UpdateStatus = "True" AndAlso SplitFieldSelected() Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If

            Catch ex As Exception

            End Try
            ' The server routine checks the field itself and closes the form itself.
            Ok_Button_Click_Event_For_sCAAT()
        Else
            Try
                If eCTemp = "Yes" Then
                    Try
                        ' This runs before the field check, so the saved-template row is deleted only
                        ' when a field is selected.
                        If SavedTemplate_UpdateStatus = "True" AndAlso SplitFieldSelected() Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If

                    Catch ex As Exception

                    End Try
                    ' Stores the settings in the template globals and log without touching the
                    ' sheet. The form closes only when a real field was chosen; otherwise it stays
                    ' open with the error icon that LoadTo_eC_Template set.
                    LoadTo_eC_Template()
                    If Not SplitFieldSelected() Then Exit Sub
                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Dim irow As Integer
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            EmptyGlobalVariables()
            gReActualcond = Nothing
            ErrorProvider1.Clear()
            irow = 0
            ' Row count of the used range, read before any column is inserted. It sets how far the
            ' helper formulas are filled: if the used range starts at row 1 and holds 101 rows,
            ' the fill covers rows 2 to 101.
            irow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Try
                Dim Range As String = Nothing
                Dim RangeAry As New ArrayList
                ' Returns early with the error icon on the combo box and the form still open, so
                ' the user can pick a field and press OK again.
                If CboSplitBy.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(CboSplitBy, "Please select Date Field to Split")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                ElseIf CboSplitBy.SelectedItem = "--Please Select Column Name--" Then
                    ErrorProvider1.SetError(CboSplitBy, "Please select any Date field to Split")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
                Try
                    ' This runs after the field check, so the saved-template row is deleted only when the
                    ' split goes ahead.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If

                Catch ex As Exception

                End Try

                'If transactional templates are divided in date and time if SS_ time and SS_date is not Existing
                STartProgressBar()
                Dim ValEnd As String = Nothing
                Dim FA As String = Nothing
                Dim BR() As String
                Try
                    ' Selects the first cell after the active cell whose formula text contains the
                    ' field name, matching part of the text and ignoring case. If nothing matches,
                    ' Find returns Nothing, Select throws, and the catch below skips building the
                    ' helper columns.
                    Globals.ThisAddIn.Application.Cells.Find(What:="" & CboSplitBy.SelectedItem & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()

                    Dim ValMain As String = Nothing
                    ValMain = Globals.ThisAddIn.Application.Selection.Address
                    ' The result of REMOVEALPHA is used as a column reference in the Columns(x:x)
                    ' call that follows.
                    ValEnd = REMOVEALPHA(ValMain)

                    Globals.ThisAddIn.Application.Columns(ValEnd & ":" & ValEnd).Select()
                    ' Inserting at the field's own column pushes the field one place right, so the
                    ' new empty column takes the field's old position. For a field in C, C becomes
                    ' the new column and the field moves to D.
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    ValEnd = Globals.ThisAddIn.Application.Selection.Address
                    ' A whole column's address reads like $C:$C, so splitting at the colon and
                    ' keeping the first part gives the column that was just inserted.
                    BR = ValEnd.Split(":")
                    FA = BR(0)
                    FA = REMOVEALPHA(FA)
                    Globals.ThisAddIn.Application.Range("" & FA & "1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "SS_Time"
                    Globals.ThisAddIn.Application.Range("" & FA & "2").Select()
                    ' RC[1] points one column right, at the field that was moved. A blank source
                    ' cell gives an empty string; any other value keeps only its hour, minute and
                    ' second.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(ISBLANK(RC[1]),"""",TIME(HOUR(RC[1]),MINUTE(RC[1]),SECOND(RC[1])))"
                    ' Fills the row-2 formula down to row irow. Relative references keep each row
                    ' reading the field value in its own row.
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & FA & "2:" & FA & "" & irow & ""))
                    Globals.ThisAddIn.Application.Columns(FA & ":" & FA & "").Select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                    ' Going back to A1 makes the next Find start near the top of the sheet, where
                    ' the header row is.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    ' Finds the new SS_Time header so the second helper column can be inserted to
                    ' its left.
                    Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()

                    Dim valMain1 As String = Nothing
                    Dim valEnd1 As String = Nothing
                    Dim BR1() As String
                    Dim FAC1 As String = Nothing

                    valMain1 = Globals.ThisAddIn.Application.Selection.Address
                    valEnd1 = REMOVEALPHA(valMain1)
                    Globals.ThisAddIn.Application.Columns(valEnd1 & ":" & valEnd1 & "").Select()
                    ' The second insert pushes both SS_Time and the field one more place right.
                    ' With the field first in C, the layout is now C SS_Date, D SS_Time, E field.
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    valEnd1 = Globals.ThisAddIn.Application.Selection.Address
                    BR1 = valEnd1.Split(":")
                    FAC1 = BR1(0)
                    FAC1 = REMOVEALPHA(FAC1)

                    Globals.ThisAddIn.Application.Range("" & FAC1 & "1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "SS_Date"
                    Globals.ThisAddIn.Application.Range("" & FAC1 & "2").Select()
                    ' RC[2] skips over SS_Time to reach the field. The result is text made of day,
                    ' month and year joined by hyphens with no padding, so day 5 of month 3 gives
                    ' text starting 5-3-.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(ISBLANK(RC[2]),"""",DAY(RC[2])&""-""&MONTH(RC[2])&""-""&YEAR(RC[2]))"
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & FAC1 & "2:" & FAC1 & "" & irow & ""))
                    Globals.ThisAddIn.Application.Columns(FAC1 & ":" & FAC1 & "").Select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "[$-F400]h:mm:ss AM/PM"
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try

                Dim ActSheet As String = Nothing
                ActSheet = Globals.ThisAddIn.Application.ActiveSheet.Name

                ' If neither placement button is checked, both helper columns stay where they are,
                ' just left of the field.
                If Rb_NextToInput.Checked = True Then

                    Dim CboSelectedItem As String = Nothing
                    CboSelectedItem = CboSplitBy.SelectedItem.ToString
                    Dim SelectedColNo As Object
                    ' MATCH with type 0 needs an exact header in row 1 and returns its 1-based
                    ' position, so a field that started in C is found at 5 after the two helper
                    ' inserts. If the header is missing, WorksheetFunction.Match raises an error;
                    ' that error is not inside an inner Try, so it ends the run through the outer
                    ' handler.
                    SelectedColNo = Globals.ThisAddIn.Application.WorksheetFunction.Match(CboSelectedItem, Globals.ThisAddIn.Application.Sheets(ActSheet).Rows(1), 0)
                    ' Opens two empty columns just right of the field, F and G in the example, to
                    ' receive the helper values.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(SelectedColNo + 1).Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(SelectedColNo + 1).Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)

                    Try
                        Dim ValSSdate As String = Nothing
                        Dim StrIncludeDate As String = Nothing
                        Dim StrIncludeTime As String = Nothing
                        Dim ValEndIncludeDate As String = Nothing

                        ' Finds the helper headers again, because their columns have moved since
                        ' they were created.
                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        ValSSdate = Globals.ThisAddIn.Application.Selection.Address
                        StrIncludeDate = REMOVEALPHA(ValSSdate)

                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        StrIncludeTime = Globals.ThisAddIn.Application.Selection.Address
                        ValEndIncludeDate = REMOVEALPHA(StrIncludeTime)

                        ' Copies both helper columns as one block, C:D in the example.
                        Globals.ThisAddIn.Application.Columns("" & StrIncludeDate & ":" & ValEndIncludeDate & "").Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Cells(1, SelectedColNo + 1).Select()
                        With Globals.ThisAddIn.Application.Selection
                            ' Pasting values rather than formulas fixes the split results in
                            ' place. Copied formulas would keep their relative offsets and read
                            ' the wrong cells in the new position.
                            .PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        End With
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        ' Deleting the helpers shifts the sheet back two columns. The field
                        ' returns to C, and its copies end up in D (date) and E (time).
                        Globals.ThisAddIn.Application.Columns(StrIncludeDate & ":" & ValEndIncludeDate & "").EntireColumn.Delete()
                        Globals.ThisAddIn.Application.Range("A1").Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    Catch ex As Exception

                    End Try

                    Try
                        Dim valDateJ As String = Nothing
                        Dim D1 As String = Nothing
                        Dim D2 As String = Nothing
                        Dim D3 As String = Nothing
                        ' The date and time copies are found again by header so each one can get
                        ' its own alignment and number format.
                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        valDateJ = Globals.ThisAddIn.Application.Selection.Address
                        D1 = REMOVEALPHA(valDateJ)
                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        D2 = Globals.ThisAddIn.Application.Selection.Address
                        D3 = REMOVEALPHA(D2)
                        Globals.ThisAddIn.Application.Columns(D1 & ":" & D1 & "").Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                        Globals.ThisAddIn.Application.Columns(D3 & ":" & D3 & "").Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "[$-F400]h:mm:ss AM/PM"
                    Catch ed As Exception

                    End Try

                ElseIf Rb_End.Checked = True Then

                    ' Column count of the used range, helper columns included. With original
                    ' columns A to E and the field in C this is 7, so the copies go to H and I.
                    ' After C:D is deleted they move to F and G, straight after the original last
                    ' column, when the used range starts in column A.
                    Dim LastColu As Integer = 0
                    LastColu = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                    Try
                        Dim valDate As String = Nothing
                        Dim T1 As String = Nothing
                        Dim T2 As String = Nothing
                        Dim T3 As String = Nothing

                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        valDate = Globals.ThisAddIn.Application.Selection.Address
                        T1 = REMOVEALPHA(valDate)

                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        T2 = Globals.ThisAddIn.Application.Selection.Address
                        T3 = REMOVEALPHA(T2)

                        ' Selects the two helper columns, which sit side by side with SS_Date on
                        ' the left.
                        Globals.ThisAddIn.Application.Columns("" & T1 & ":" & T3 & "").Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Cells(1, LastColu + 1).Select()
                        With Globals.ThisAddIn.Application.Selection
                            .PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        End With
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        ' Removes the helper columns only after their values have been pasted past
                        ' the last column.
                        Globals.ThisAddIn.Application.Columns(T1 & ":" & T3 & "").EntireColumn.Delete()
                        Globals.ThisAddIn.Application.Range("A1").Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                    Catch ex As Exception

                    End Try

                    Try
                        Dim D1 As String = Nothing
                        Dim D2 As String = Nothing
                        Dim D3 As String = Nothing
                        Dim D4 As String = Nothing
                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        D1 = Globals.ThisAddIn.Application.Selection.Address
                        D2 = REMOVEALPHA(D1)
                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                        D3 = Globals.ThisAddIn.Application.Selection.Address
                        D4 = REMOVEALPHA(D3)
                        Globals.ThisAddIn.Application.Columns(D2 & ":" & D2 & "").Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                        Globals.ThisAddIn.Application.Columns("" & D4 & ":" & D4 & "").Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "[$-F400]h:mm:ss AM/PM"
                    Catch ex As Exception

                    End Try

                End If

                Try

                    ' Both keeps the two new columns. Date removes the SS_Time column, and Time
                    ' removes the SS_Date column.
                    If Rb_Both.Checked = True Then

                    ElseIf Rb_Date.Checked = True Then
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            ' Scans row 1 from column 50 down to column 1, so deleting a column
                            ' never shifts a column that has not been checked yet. Headers beyond
                            ' column 50 are not examined. A cell holding an error value makes the
                            ' comparison throw, and the catch ends the scan.
                            For num = 50 To 1 Step -1

                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, num).Value = "SS_Time" Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(num).Select()
                                    Globals.ThisAddIn.Application.Selection.Delete()
                                End If

                            Next
                        Catch ex As Exception

                        End Try
                    ElseIf Rb_Time.Checked = True Then
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            ' Same backward scan over the first 50 columns, this time removing the
                            ' SS_Date column.
                            For num = 50 To 1 Step -1

                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, num).Value = "SS_Date" Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(num).Select()
                                    Globals.ThisAddIn.Application.Selection.Delete()
                                End If

                            Next
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try

                ' Resizes every column to its new content and leaves the cursor at A1.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch
                ' Any error not caught by an inner Try closes the form, turns Excel alerts and
                ' screen updating back on and shows WINCER_Err_Msg. The common cleanup after End
                ' Try then runs as well.
                EndProgressBar()
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End Try
            ' Normal end of the in-place split: the progress bar stops, the form closes, and Excel
            ' alerts, screen updating and the default cursor come back.
            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        End If
    End Sub

    ''' <summary>
    ''' Marks the saved template as not modified, closes without touching the sheet, and turns Excel
    ''' alerts and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Opens the same topic page in the help file for the active mode: the server file, the BI
    ''' file, the TS file, or the default file.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "SplitSheetDateAndTime.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SplitSheetDateAndTime.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SplitSheetDateAndTime.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SplitSheetDateAndTime.html")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the split settings into the shared template globals instead of editing the sheet. It
    ''' checks the field the same way the other routes do, sets gReFirstFld and gReMaxVal, copies
    ''' gCFAllFields into gRESelFld_ToDis, and mirrors the working globals into their AL copies. It
    ''' writes the template log only when eCTemp is "Yes". The placement buttons are not stored by
    ''' this method.
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try
            EmptyGlobalVariables()
            EmptyAuditLogVariables()
            ' Both invalid selections leave the error icon on the combo box and return before any
            ' global is changed, apart from the earlier clearing calls.
            If CboSplitBy.SelectedItem Is Nothing Then
                ErrorProvider1.SetError(CboSplitBy, "Please select Date Field to Split")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            ElseIf CboSplitBy.SelectedItem = "--Please Select Column Name--" Then
                ErrorProvider1.SetError(CboSplitBy, "Please select any Date field to Split")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            Try
                gReFirstFld = CboSplitBy.SelectedItem.ToString
                Try
                    ' gReMaxVal carries the chosen part as "date", "time" or "both". If none of
                    ' the three buttons is checked, it keeps whatever value it already had.
                    If Rb_Date.Checked = True Then
                        gReMaxVal = "date"
                    ElseIf Rb_Time.Checked = True Then
                        gReMaxVal = "time"
                    ElseIf Rb_Both.Checked = True Then
                        gReMaxVal = "both"
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' A new list is created on each call, so fields from an earlier run are not
                    ' carried over. Fields are copied from gCFAllFields in their original order.
                    gRESelFld_ToDis = New ArrayList
                    For i As Integer = 0 To gCFAllFields.Count - 1
                        gRESelFld_ToDis.Add(gCFAllFields(i))
                    Next
                Catch ex As Exception
                End Try

                ' The same label goes into GFName, the check and type slots of the audit copy, and
                ' temp_GFunName below.
                GFName = "SplitBy-DateTime"
                ' Copies each working global into its AL-prefixed twin so the log entry records
                ' this step's settings, including values this form never sets.
                ALgReFirstFld = gReFirstFld
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld

                If eCTemp = "Yes" Then
                    temp_GFunName = "SplitBy-DateTime"
                    ' The argument 1 is passed unchanged to the shared log routine.
                    AddTo_TemplateLog(1)
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds a SELECT over the fields in gCFOrderFields against the table named in Svr_gReTblNo
    ''' and adds a converted Date column, a Time column or both for the chosen field. In background
    ''' mode the step is only logged and handed on. Otherwise the query runs through Svr_FillDataset
    ''' and the rows are shown in FrmNavigate.
    ''' </summary>
    Private Sub Ok_Button_Click_Event_For_sCAAT()
        Try
            If CboSplitBy.SelectedItem Is Nothing Then
                ErrorProvider1.SetError(CboSplitBy, "Please Select  a Field")
                Exit Sub
            ElseIf CboSplitBy.SelectedItem = "--Please Select Column Name--" Then
                ErrorProvider1.SetError(CboSplitBy, "Please Select a Field")
                Exit Sub
            End If
            gReFirstFld = CboSplitBy.SelectedItem.ToString
            Dim sCAAT_FieldsTo_Analyse_SubQuery As String = Nothing
            Try
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    ' Each name is wrapped in brackets with any ] doubled, so a field named
                    ' Due]Date becomes [Due]]Date]. The loop leaves a trailing comma, which is
                    ' trimmed after it.
                    sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery + "[" + gCFOrderFields.Item(i).ToString.Replace("]", "]]") + "]" + ","
                Next
                sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery.TrimEnd(",")
            Catch ex As Exception

            End Try
            gQrySQL = Nothing

            ' Rebuilds the list so the converted columns come straight after the chosen field. The
            ' name test is case-insensitive under Option Compare Text.
            If Rb_NextToInput.Checked = True Then
                sCAAT_FieldsTo_Analyse_SubQuery = ""
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    Dim FldName As String
                    FldName = Nothing
                    FldName = gCFOrderFields.Item(i).ToString
                    If FldName = CboSplitBy.SelectedItem.ToString Then
                        sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery + "[" + gCFOrderFields.Item(i).ToString.Replace("]", "]]") + "]" + ","
                        If Rb_Date.Checked = True Then
                            ' With fields Id and TxnDate, TxnDate chosen and Date selected, the
                            ' list becomes [Id],[TxnDate],convert(date, [TxnDate]) as [Date].
                            sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery + "convert(date, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "]) as [Date],"
                        ElseIf Rb_Time.Checked = True Then
                            ' The inner convert to time drops the date part, and varchar(8) keeps
                            ' the hh:mm:ss text without fractions of a second.
                            sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery + "convert(varchar(8), convert(time, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "])) as [Time],"
                        ElseIf Rb_Both.Checked = True Then
                            sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery + "convert(date, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "]) as [Date], convert(varchar(8), convert(time, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "])) as [Time],"
                        End If
                    Else
                        sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery + "[" + gCFOrderFields.Item(i).ToString.Replace("]", "]]") + "]" + ","
                    End If
                Next
                sCAAT_FieldsTo_Analyse_SubQuery = sCAAT_FieldsTo_Analyse_SubQuery.TrimEnd(",")
                gQrySQL = "Select " + sCAAT_FieldsTo_Analyse_SubQuery + ""
            ElseIf Rb_End.Checked = True Then
                ' For the end placement, the converted columns follow the full field list built by
                ' the first loop. For example: Select [Id],[TxnDate] , convert(date, [TxnDate]) as
                ' [Date].
                gQrySQL = "Select " + sCAAT_FieldsTo_Analyse_SubQuery + " , "
                If Rb_Date.Checked = True Then
                    gQrySQL = gQrySQL + "convert(date, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "]) as [Date] "
                ElseIf Rb_Time.Checked = True Then
                    gQrySQL = gQrySQL + "convert(varchar(8), convert(time, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "])) as [Time]  "
                ElseIf Rb_Both.Checked = True Then
                    gQrySQL = gQrySQL + "convert(date, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "]) as [Date] , convert(varchar(8), convert(time, [" + CboSplitBy.SelectedItem.ToString.Replace("]", "]]") + "])) as [Time] "
                End If
            End If
            ' The table name gets the same bracket quoting, giving for example From [T1] at the
            ' end of the query.
            gQrySQL = gQrySQL + " From [" + Svr_gReTblNo.Replace("]", "]]") + "] "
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
            ALgReActualFuncName = "SplitByDateTime"
            GFName = "SplitByDateTime"
            If Svr_sCAAT_Active = True Then

                ' The grid is emptied only when the server mode also runs in the background.
                If Svr_sCAAT_Work_In_Background = True Then
                    Empty_Gridview_on_page_Load()
                End If
            End If
            ' In background mode the step is logged and handed to a separate process, with its
            ' arguments joined by single spaces and the connection values each in quotes. The form
            ' then closes without running the query here.
            If Svr_sCAAT_Work_In_Background = True Then
                temp_GFunName = GFName
                AddTo_TemplateLog(1)
                If Svr_sCAAT_Active = True Then
                    If Svr_sCAAT_Work_In_Background = True Then
                        Dim gDefaultPath As String = Nothing
                        ' Builds a per-user folder path from Environment.UserName and passes it to
                        ' the background function log.
                        gDefaultPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\sCAAT_Template\"
                        Insert_Functionlog_To_Database_sCAAT_BackgroundWorker("By Menu", "Analyse", gDefaultPath)
                        MessageBox.Show("Tasks will be performed in the background, you can continue working on the current workbook. Message will be displayed after completion of the tasks.", "eC-Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        processThread.Show("sCAAT Task Running")
                        Dim ArgString As String = Nothing
                        ' Arguments in order: Temp_ID, the literal word Nothing, then
                        ' Svr_Con_Server_Name, Svr_Con_Initial_Catalog, Svr_Con_UName and
                        ' Svr_Con_Pwd.
                        ArgString = Temp_ID & " " & "Nothing" & " """ & Svr_Con_Server_Name & """ """ & Svr_Con_Initial_Catalog & """ """ & Svr_Con_UName & """ """ & Svr_Con_Pwd & """"
                        Dim cmdPInfo As System.Diagnostics.ProcessStartInfo
                        cmdPInfo = New System.Diagnostics.ProcessStartInfo
                        cmdPInfo.FileName = "C:\ProgramData\PRISAREX\eCAAT\Fabrikam_sCAAT.exe"
                        cmdPInfo.Arguments = ArgString
                        ' Process.Start returns at once; the form does not wait for the process to
                        ' finish before closing.
                        System.Diagnostics.Process.Start(cmdPInfo)
                        processThread.Close()
                    End If
                End If
                Me.Close()
                Exit Sub
            End If
            Try
                ' A failed query is ignored here, so cDs keeps its previous value. If that value
                ' is Nothing, the row check below throws and the outer handler shows its message.
                cDs = Svr_FillDataset(gQrySQL, CommandType.Text, Nothing)
            Catch ex As Exception
            End Try
            Dim objfrm1 As New FrmNavigate
            Me.Cursor = Cursors.WaitCursor
            STartProgressBar()
            With objfrm1
                ' An empty result shows a message and leaves the form open so the inputs can be
                ' changed. Otherwise FrmNavigate opens modally, and this form closes once that
                ' dialog returns.
                If cDs.Tables(0).Rows.Count = 0 Then
                    Me.Cursor = Cursors.Default
                    EndProgressBar()
                    MessageBox.Show("Please Check your Inputs", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    EndProgressBar()
                    .ShowDialog()
                End If
            End With
            Me.Cursor = Cursors.Default
            Me.Close()
        Catch ex As Exception
            ' Any other failure resets the cursor, shows a generic message and closes the form.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Please Check Your Inputs", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            EndProgressBar()
            Me.Close()
            Exit Sub
        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed of when it closes.
        Using ash As New Frm_TipOftheDay
            ash.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' True only when a real column is chosen, meaning neither no item nor the placeholder. The
    ''' &lt;&gt; test ignores case.
    ''' </summary>
    Private Function SplitFieldSelected() As Boolean
        Return CboSplitBy.SelectedItem IsNot Nothing AndAlso CboSplitBy.SelectedItem.ToString <> "--Please Select Column Name--"
    End Function

    ''' <summary>
    ''' Runs the same helper-column split as the in-place route on every sheet listed in
    ''' eLambda_WorksheetNames, inside every workbook listed in eLambda_WorkbookNames. Each workbook
    ''' is saved after its sheets are done. A sheet name that is not in the current workbook is
    ''' skipped. An error outside the inner Try blocks stops the whole batch through the outer
    ''' handler.
    ''' </summary>
    Private Sub eLambda_SplitSheet_ByDateTime_Function()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        Try
            Dim Range As String = Nothing
            Dim RangeAry As New ArrayList

            If CboSplitBy.SelectedItem Is Nothing Then
                ErrorProvider1.SetError(CboSplitBy, "Please select Date Field to Split")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            ElseIf CboSplitBy.SelectedItem = "--Please Select Column Name--" Then
                ErrorProvider1.SetError(CboSplitBy, "Please select any Date field to Split")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            ' Workbooks are handled in list order. Each one is reached by activating its window
            ' under the listed name.
            For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim WName As String = eLambda_WorkbookNames(i).ToString
                Try
                    ' If the window cannot be activated, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows("" & WName & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try

                ' Full path of the workbook just activated, stored in the shared variable s.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim sheetsAry As New ArrayList
                Try
                    ' Collects the names of the workbook's sheets so names in the list can be
                    ' checked before activation.
                    For Each sh As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        sheetsAry.Add(sh.Name)
                    Next
                Catch ex As Exception

                End Try

                For r = 0 To eLambda_WorksheetNames.Count - 1
                    Dim WSName As String = eLambda_WorksheetNames(r).ToString
                    ' ArrayList.Contains uses ordinary equality, so this check is case-sensitive
                    ' even under Option Compare Text.
                    If sheetsAry.Contains(WSName) = False Then
                        Continue For
                    End If
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(WSName).Activate()
                    ' Shows the current sheet name in quotes in the progress window.
                    processThread.Show("Loading " & Chr(34) & WSName & "" & Chr(34) & " Results...Please Wait")
                    ' Shared tabname takes the sheet name followed by $, for example Sales$ for a
                    ' sheet named Sales.
                    tabname = WSName + "$"
                    Dim irow As Integer
                    irow = 0
                    ' Used-range row count of this sheet, read before inserting, sets how far the
                    ' helper formulas are filled down.
                    irow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count


                    STartProgressBar()
                    'If transactional templates are divided in date and time if SS_ time and SS_date is not Existing
                    Dim ValEnd As String = Nothing
                    Dim FA As String = Nothing
                    Dim BR() As String
                    Try
                        ' The chosen field name is searched on every sheet. A sheet without it
                        ' skips the helper build, and the Match call below then raises an error
                        ' that ends the batch.
                        Globals.ThisAddIn.Application.Cells.Find(What:="" & CboSplitBy.SelectedItem & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()


                        Dim ValMain As String = Nothing
                        ValMain = Globals.ThisAddIn.Application.Selection.Address
                        ValEnd = REMOVEALPHA(ValMain)

                        Globals.ThisAddIn.Application.Columns(ValEnd & ":" & ValEnd).Select()
                        ' As in the in-place route, the field moves one place right and the empty
                        ' column takes its place. For the field in C, the new column is C and the
                        ' field moves to D.
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                        ValEnd = Globals.ThisAddIn.Application.Selection.Address
                        BR = ValEnd.Split(":")
                        FA = BR(0)
                        FA = REMOVEALPHA(FA)
                        Globals.ThisAddIn.Application.Range("" & FA & "1").Select()
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "SS_Time"
                        Globals.ThisAddIn.Application.Range("" & FA & "2").Select()
                        ' RC[1] reads the field just to the right. Blank cells give an empty
                        ' string; other cells keep only their time of day.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(ISBLANK(RC[1]),"""",TIME(HOUR(RC[1]),MINUTE(RC[1]),SECOND(RC[1])))"
                        Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & FA & "2:" & FA & "" & irow & ""))
                        Globals.ThisAddIn.Application.Columns(FA & ":" & FA & "").Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                        Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()

                        Dim valMain1 As String = Nothing
                        Dim valEnd1 As String = Nothing
                        Dim BR1() As String
                        Dim FAC1 As String = Nothing

                        valMain1 = Globals.ThisAddIn.Application.Selection.Address
                        valEnd1 = REMOVEALPHA(valMain1)
                        Globals.ThisAddIn.Application.Columns(valEnd1 & ":" & valEnd1 & "").Select()
                        ' The second insert gives the layout SS_Date, SS_Time, field, which the
                        ' RC[2] formula below depends on.
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                        valEnd1 = Globals.ThisAddIn.Application.Selection.Address
                        BR1 = valEnd1.Split(":")
                        FAC1 = BR1(0)
                        FAC1 = REMOVEALPHA(FAC1)

                        Globals.ThisAddIn.Application.Range("" & FAC1 & "1").Select()
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "SS_Date"
                        Globals.ThisAddIn.Application.Range("" & FAC1 & "2").Select()
                        ' Two columns to the right is the field, past SS_Time. The result is the
                        ' day, month and year joined by hyphens as text.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(ISBLANK(RC[2]),"""",DAY(RC[2])&""-""&MONTH(RC[2])&""-""&YEAR(RC[2]))"
                        Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & FAC1 & "2:" & FAC1 & "" & irow & ""))
                        Globals.ThisAddIn.Application.Columns(FAC1 & ":" & FAC1 & "").Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "[$-F400]h:mm:ss AM/PM"
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                    Dim ActSheet As String = Nothing
                    ActSheet = Globals.ThisAddIn.Application.ActiveSheet.Name

                    If Rb_NextToInput.Checked = True Then

                        Dim CboSelectedItem As String = Nothing
                        CboSelectedItem = CboSplitBy.SelectedItem.ToString
                        Dim SelectedColNo As Object
                        ' Exact match in row 1; the position counts the two helper columns already
                        ' inserted to the left of the field.
                        SelectedColNo = Globals.ThisAddIn.Application.WorksheetFunction.Match(CboSelectedItem, Globals.ThisAddIn.Application.Sheets(ActSheet).Rows(1), 0)
                        ' Two empty columns right of the field receive the pasted values.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(SelectedColNo + 1).Select()
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(SelectedColNo + 1).Select()
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)

                        Try
                            Dim ValSSdate As String = Nothing
                            Dim StrIncludeDate As String = Nothing
                            Dim StrIncludeTime As String = Nothing
                            Dim ValEndIncludeDate As String = Nothing

                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            ValSSdate = Globals.ThisAddIn.Application.Selection.Address
                            StrIncludeDate = REMOVEALPHA(ValSSdate)

                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            StrIncludeTime = Globals.ThisAddIn.Application.Selection.Address
                            ValEndIncludeDate = REMOVEALPHA(StrIncludeTime)

                            Globals.ThisAddIn.Application.Columns("" & StrIncludeDate & ":" & ValEndIncludeDate & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.Cells(1, SelectedColNo + 1).Select()
                            With Globals.ThisAddIn.Application.Selection
                                ' Values only, so the copies stay correct after the helper columns
                                ' are deleted.
                                .PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                            End With
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            ' After this delete the field returns to its original column, with the
                            ' date part and then the time part directly to its right.
                            Globals.ThisAddIn.Application.Columns(StrIncludeDate & ":" & ValEndIncludeDate & "").EntireColumn.Delete()
                            Globals.ThisAddIn.Application.Range("A1").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                        Catch ex As Exception

                        End Try

                        Try
                            Dim valDateJ As String = Nothing
                            Dim D1 As String = Nothing
                            Dim D2 As String = Nothing
                            Dim D3 As String = Nothing
                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            valDateJ = Globals.ThisAddIn.Application.Selection.Address
                            D1 = REMOVEALPHA(valDateJ)
                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            D2 = Globals.ThisAddIn.Application.Selection.Address
                            D3 = REMOVEALPHA(D2)
                            Globals.ThisAddIn.Application.Columns(D1 & ":" & D1 & "").Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                            Globals.ThisAddIn.Application.Columns(D3 & ":" & D3 & "").Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "[$-F400]h:mm:ss AM/PM"
                        Catch ed As Exception

                        End Try

                    ElseIf Rb_End.Checked = True Then

                        Dim LastColu As Integer = 0
                        ' Includes the two helper columns, which is why the copies end up right
                        ' after the original last column once the helpers are deleted.
                        LastColu = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                        Try
                            Dim valDate As String = Nothing
                            Dim T1 As String = Nothing
                            Dim T2 As String = Nothing
                            Dim T3 As String = Nothing

                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            valDate = Globals.ThisAddIn.Application.Selection.Address
                            T1 = REMOVEALPHA(valDate)

                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            T2 = Globals.ThisAddIn.Application.Selection.Address
                            T3 = REMOVEALPHA(T2)

                            Globals.ThisAddIn.Application.Columns("" & T1 & ":" & T3 & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.Cells(1, LastColu + 1).Select()
                            With Globals.ThisAddIn.Application.Selection
                                .PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                            End With
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            ' Deleting the helper block shifts the pasted copies left by two.
                            Globals.ThisAddIn.Application.Columns(T1 & ":" & T3 & "").EntireColumn.Delete()
                            Globals.ThisAddIn.Application.Range("A1").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                        Catch ex As Exception

                        End Try

                        Try
                            Dim D1 As String = Nothing
                            Dim D2 As String = Nothing
                            Dim D3 As String = Nothing
                            Dim D4 As String = Nothing
                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Date", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            D1 = Globals.ThisAddIn.Application.Selection.Address
                            D2 = REMOVEALPHA(D1)
                            Globals.ThisAddIn.Application.Cells.Find(What:="SS_Time", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False).Select()
                            D3 = Globals.ThisAddIn.Application.Selection.Address
                            D4 = REMOVEALPHA(D3)
                            Globals.ThisAddIn.Application.Columns(D2 & ":" & D2 & "").Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                            Globals.ThisAddIn.Application.Columns("" & D4 & ":" & D4 & "").Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Constants.xlRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "[$-F400]h:mm:ss AM/PM"
                        Catch ex As Exception

                        End Try

                    End If

                    Try

                        ' The Both option keeps both parts. The loops below remove SS_Time for
                        ' Date or SS_Date for Time, checking only the first 50 columns from right
                        ' to left.
                        If Rb_Both.Checked = True Then

                        ElseIf Rb_Date.Checked = True Then
                            Try

                                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                For num = 50 To 1 Step -1

                                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, num).Value = "SS_Time" Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(num).Select()
                                        Globals.ThisAddIn.Application.Selection.Delete()
                                    End If

                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Rb_Time.Checked = True Then
                            Try
                                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                For num = 50 To 1 Step -1

                                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, num).Value = "SS_Date" Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(num).Select()
                                        Globals.ThisAddIn.Application.Selection.Delete()
                                    End If

                                Next
                            Catch ex As Exception

                            End Try
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each sheet ends with its columns resized and A1 selected.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    Globals.ThisAddIn.Application.Range("A1").Select()

                Next
                ' Saves each workbook once all its listed sheets are processed.
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' Saves the active workbook once more after the loop, which is the last workbook whose
            ' window was activated.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Catch
            ' Any error escaping the inner Try blocks stops the rest of the batch, closes the
            ' form, restores Excel alerts and screen updating and shows WINCER_Err_Msg. The
            ' cleanup below then runs as well.
            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        End Try
        EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
    End Sub

End Class
