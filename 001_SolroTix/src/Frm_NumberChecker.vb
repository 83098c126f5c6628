' Compares two chosen numeric columns of a worksheet and colors the characters where their values
' differ. The load handler fills the first column list from the number and money column globals,
' and each choice there refills the second list with every other column. OK runs the missing-digit
' check on the current sheet and opens a separate results form for the transposition check; in
' eLambda mode it instead repeats the missing-digit check over every listed sheet of every listed
' workbook. The missing-digit check queries the rows where the two columns differ, writes them to
' a new sheet placed after the source, aligns each pair of values from the right and colors the
' differing characters, deleting the result sheet when it has no data rows. Screen updating and
' alerts are switched off while sheets are built and switched back on before the form closes;
' Option Compare Text makes the string comparisons below ignore case.
Option Compare Text
Imports ADODB

''' <summary>
''' Dialog holding the two column choices and the two check options; its handlers read and change
''' shared globals such as tabname, s, the column lists and the saved-template flags.
''' </summary>
Public Class Frm_NumberChecker
    ''' <summary>
    ''' Set on load to the name of the workbook that is active when the form opens.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Number columns followed by money columns; the source for both column lists.
    ''' </summary>
    Public store_ColumnVal As New ArrayList
    ''' <summary>
    ''' Setting the first list's SelectedIndex to 0 raises cmb_Column1_SelectedIndexChanged, so the
    ''' second list is also filled before the form shows, and either list being empty closes the
    ''' form from inside this chain.
    ''' </summary>
    Private Sub Frm_NumberChecker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' The eLambda path only runs the missing-digit check, so the transposition option is
        ' hidden there.
        If eLambda_Status = "True" Then
            Me.chk_TranspositionErrorCheck.Visible = False
        End If

        ' Both branches set the same tip text.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Verify Numbers"

        Else
            QuickTip = "Verify Numbers"

        End If
        Dim loopCount As Integer
        ' The number columns are added before the money columns, which fixes the order shown in
        ' both lists.
        For loopCount = 0 To gCFNum.Count - 1
            store_ColumnVal.Add(gCFNum(loopCount))
        Next
        For loopCount = 0 To gCFMoney.Count - 1
            store_ColumnVal.Add(gCFMoney(loopCount))
        Next
        Try
            For i As Integer = 0 To store_ColumnVal.Count - 1
                cmb_Column1.Items.Add(store_ColumnVal(i))
            Next
            ' With no number or money columns this throws ArgumentOutOfRangeException, which is
            ' caught below to show a message and close.
            cmb_Column1.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Cannot perform this operation as there are no number columns", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Checks that an option is chosen, runs the missing-digit check on the sheet named by the
    ''' global tabname, then hands the transposition check to Frm_NumberCheckerResult.
    ''' </summary>
    Private Sub btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok.Click
        'Frm_Selection_NumberChecker
        If eLambda_Status = "True" Then
            ' The eLambda routine does its own validation, progress bar and closing, so this
            ' handler stops here.
            eLambda_VerifyNumber_Function()
            Exit Sub
        End If
        EmptyGlobalVariables()
        StartPrB()
        Dim tabname1 As String
        ' Apostrophes are stripped before the name is used in the query and, without its "$", as
        ' the worksheet name; a Nothing tabname makes Replace throw, which is swallowed and leaves
        ' tabname1 Nothing.
        tabname1 = tabname
        Try
            tabname1 = tabname1.Replace("'", "")
        Catch ex As Exception

        End Try

        ' The progress bar already started is ended before the message, and the form stays open so
        ' an option can be chosen.
        If chk_MissingDigitCheck.Checked = False And chk_TranspositionErrorCheck.Checked = False Then
            EndPrb()
            MessageBox.Show("Select any one option ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Both stay off until the restore at the end of the missing-digit block or the common
            ' exit below.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Try
                ' Errors while removing the saved-template row are ignored so the check itself
                ' still runs.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()

                End If
            Catch ex As Exception

            End Try

            ' When Svr_sCAAT_Active is True neither check runs and control falls through to the
            ' common exit.
            If Svr_sCAAT_Active = False Then
                If chk_MissingDigitCheck.Checked = True Then
                    Dim Sqlstring As String
                    Dim rs As Recordset
                    Dim Sheetname_1 As String
                    Sqlstring = Nothing
                    ' Only rows whose two chosen columns differ are returned; with tabname Sheet1$
                    ' and columns A and B this reads Select * from [Sheet1$] where [A]<>[B].
                    Sqlstring = "Select * from  [" & tabname1 & "] where [" & cmb_Column1.SelectedItem.ToString & "]<>[" & cmb_Column2.SelectedItem.ToString & "]"
                    Dim temp_name1 As String = tabname1.Replace("$", "")
                    ' The recordset comes from GetContentFromDB123Jet with the global s as its
                    ' source and is written out by NewSheet below.
                    rs = GetContentFromDB123Jet(s, Sqlstring)
                    Dim Sheet_Num As String
                    Dim newWorkSheet As Object
                    Sheetname_1 = Nothing
                    ' The result sheet name is built from the source sheet name with its "$"
                    ' removed.
                    Sheetname_1 = "NC_MissingNumber" & temp_name1

                    Try
                        ' The new sheet goes after the source sheet and becomes the active sheet
                        ' that the rename and NewSheet act on. If the Add fails, the check stops
                        ' before any sheet is renamed or written.
                        newWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(temp_name1))
                    Catch ex As Exception
                        EndPrb()
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        MessageBox.Show("Cannot add the result sheet to this workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try
                    Sheet_Num = Sheetname_1
                    Sheet_Num = ListOfSheetNames(Trim(Sheet_Num))
                    ' Excel sheet names are limited to 31 characters; "NC_MissingNumber" alone
                    ' takes 16, so a source name over 15 characters pushes the name to the limit
                    ' and it is cut to its first 31 characters.
                    If Len(Sheet_Num) >= 32 Then Sheet_Num = Sheet_Num.Remove(31)
' The loop only leaves once the rename succeeds; each failed rename passes the name through
' ListOfSheetNames again before retrying.
TryAgain2:
                    Try
                        Sheet_Num = ListOfSheetNames(Sheet_Num)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = (Sheet_Num)
                    Catch ex As Exception
                        Sheet_Num = ListOfSheetNames(Sheet_Num)
                        GoTo TryAgain2
                    End Try
                    ' NewSheet gets the recordset while the renamed sheet is active; every step
                    ' after it reads that sheet's used range, with column headers in row 1 and
                    ' data from row 2.
                    NewSheet(rs)
                    Globals.ThisAddIn.Application.ActiveSheet.usedrange.select()
                    ' The whole used range takes the text format "@" before values are written
                    ' back into single cells below.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                    Dim initialval As Integer = 0
                    Dim Secondval As Integer = 0
                    Dim Str As String = cmb_Column1.SelectedItem.ToString
                    Dim Str2 As String = cmb_Column2.SelectedItem.ToString
                    Dim colCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                    ' Each header in row 1 is matched case-insensitively against both chosen
                    ' names; a later match overwrites an earlier one, and a name with no match
                    ' leaves its index at 0.
                    For index_ = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index_).Value.ToString = cmb_Column1.SelectedItem.ToString Then
                            initialval = index_
                        End If
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index_).Value.ToString = cmb_Column2.SelectedItem.ToString Then
                            Secondval = index_
                        End If
                    Next
                    Dim loopCountRows As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' In demo mode the scan stops at row 5000, so at most 4999 data rows below the
                    ' header are marked.
                    If gREeCAATDemo = True Then
                        If loopCountRows > 5000 Then loopCountRows = 5000
                    End If
                    ' Each data row is compared character by character and the differing
                    ' characters are colored in one of the two cells.
                    For loopIndexoutter1 = 2 To loopCountRows

                        Dim Org = Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, initialval).Value.ToString
                        Dim sec_val = Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, Secondval).Value.ToString

                        Dim is_Transpose As Boolean = False
                        Dim orgValueArr() As Char = Org.ToCharArray()
                        Dim secvalArr() As Char = sec_val.ToCharArray()
                        Dim str_org As String
                        Dim str_sec As String
                        str_org = Org
                        str_sec = sec_val
                        ' Reversing both values lines them up at their last character, so index 0
                        ' compares the rightmost digits; for 1000 against 100 the indexes 2 and 3
                        ' differ, marking the first two characters of 1000.
                        str_org = StrReverse(str_org)
                        str_sec = StrReverse(str_sec)
                        Dim arr_org() As Char = str_org.ToCharArray()
                        Dim arr_sec() As Char = str_sec.ToCharArray()
                        Dim str_const As String = Nothing
                        Dim str_val As String = Nothing
                        Dim str_Replacement As String = Nothing
                        Dim pendingProcess_ As Boolean = False

                        ' When the first value is longer, the loop runs over its length; indexes
                        ' past the end of the second value throw IndexOutOfRangeException, and the
                        ' catch records them as differences, so the extra leading characters of
                        ' the first value are marked.
                        If arr_org.Length > arr_sec.Length Then
                            For str_count As Integer = 0 To arr_org.Length - 1
                                Try
                                    If arr_sec(str_count) <> arr_org(str_count) Then
                                        ' Indexes are appended as decimal text separated by commas
                                        ' and split apart below, so each maps back to one
                                        ' position.
                                        str_const = str_const & str_count & ","
                                        str_val = str_val & arr_org(str_count) & ""

                                    End If
                                Catch ex As Exception
                                    str_const = str_const & str_count & ","
                                    str_val = str_val & arr_org(str_count) & ""
                                End Try
                            Next
                            ' A row with no differing position is left untouched and the loop
                            ' moves to the next row.
                            If str_const = Nothing Then Continue For

                            Dim str_arry As String() = str_const.TrimEnd(","c).Split(","c)
                            Dim StrNum As Integer = str_arry.Length - 1
                            For I As Integer = 0 To StrNum
                                Dim str_Id As String = str_arry(I)
                                ' Length - index turns a reversed 0-based index into a 1-based
                                ' position from the left. For "12345" against "1245" the indexes
                                ' 2, 3, 4 become 3, 2, 1, so the 1, 2 and 3 of "12345" are colored.
                                str_Replacement = str_Replacement & (arr_org.Length - CInt(str_Id)) & ","
                            Next
                            If pendingProcess_ = True Then GoTo reflash_


                            If str_Replacement = Nothing Then Continue For
                            Dim str_arry1 As String() = str_Replacement.TrimEnd(","c).Split(","c)
                            ' The value is written back into the text-formatted cell before single
                            ' characters are formatted through Characters.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, initialval).FormulaR1C1 = Org
                            For Each j As String In str_arry1
                                Dim indexNo1 As Integer = CType(j, Integer)
                                ' Each position is a 1-based character index from the left, as
                                ' Characters expects for Start.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, initialval).Characters(Start:=indexNo1, Length:=1).Font.Color = &HFF0000FF

                            Next
                        ElseIf arr_org.Length < arr_sec.Length Then
                            ' When the first value is shorter, differences are taken over the
                            ' second value's length and marked in the second column; for 245
                            ' against 1245 only index 3 differs, giving position 1, so the 1 of
                            ' 1245 is colored.
                            For str_count As Integer = 0 To arr_sec.Length - 1
                                Try
                                    If arr_sec(str_count) <> arr_org(str_count) Then
                                        str_const = str_const & str_count & ","
                                        str_val = str_val & arr_sec(str_count) & ""

                                    End If
                                Catch ex As Exception
                                    str_const = str_const & str_count & ","
                                    str_val = str_val & arr_sec(str_count) & ""

                                End Try
                            Next
                            If str_const = Nothing Then Continue For
                            Dim str_arry As String() = str_const.TrimEnd(","c).Split(","c)
                            For Each strx As String In str_arry
                                str_Replacement = str_Replacement & (arr_sec.Length - CInt(strx)) & ","
                            Next
                            ' The flag sends this row to the coloring block at reflash_, which
                            ' writes into the second column.
                            pendingProcess_ = True

                        ElseIf arr_org.Length = arr_sec.Length Then
                            ' With equal lengths no index falls outside either array, so only real
                            ' character differences are recorded.
                            For str_count As Integer = 0 To arr_sec.Length - 1
                                Try
                                    If arr_sec(str_count) <> arr_org(str_count) Then
                                        str_const = str_const & str_count & ","
                                        str_val = str_val & arr_sec(str_count) & ""
                                    End If
                                Catch ex As Exception
                                    str_const = str_const & str_count & ","
                                    str_val = str_val & arr_sec(str_count) & ""
                                End Try
                            Next

                            If str_const = Nothing Then Continue For
                            Dim str_arry As String() = str_const.TrimEnd(","c).Split(","c)
                            For Each strx As String In str_arry
                                ' Equal lengths are marked in the comparison value: 1234 against
                                ' 1243 gives indexes 0 and 1, positions 4 and 3, so the 3 and 4 of
                                ' 1243 are colored.
                                str_Replacement = str_Replacement & (arr_sec.Length - CInt(strx)) & ","

                            Next
                            ' Equal-length rows are also colored in the second column by the block
                            ' at reflash_.
                            pendingProcess_ = True
                        End If
' Reached by the shorter and equal-length branches; the longer-first branch has already colored
' its cell.
reflash_:
                        If pendingProcess_ = True Then
                            If str_Replacement = Nothing Then Continue For

                            Dim str_arry1 As String() = str_Replacement.TrimEnd(","c).Split(","c)
                            ' As in the first column, the value is rewritten before its characters
                            ' are colored.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, Secondval).FormulaR1C1 = sec_val
                            For Each j As String In str_arry1
                                Dim indexNo1 As Integer = CType(j, Integer)
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, Secondval).Characters(Start:=indexNo1, Length:=1).Font.Color = &HFF0000FF
                            Next
                        End If



                    Next


                    ' Fewer than two used rows means only the header or nothing was written, so
                    ' the result sheet is deleted; alerts are off, so Excel does not ask to
                    ' confirm the deletion.
                    If Globals.ThisAddIn.Application.ActiveSheet.UsedRange.rows.Count < 2 Then
                        Globals.ThisAddIn.Application.Sheets(Sheet_Num).Select()
                        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                    Else
                        ' With results present, the source sheet is selected again and every
                        ' column whose header is listed in gCFDate gets the m/d/yyyy format there.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        Globals.ThisAddIn.Application.Sheets(temp_name1).Select()

                        For Cell = 0 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1


                            ' The header value is looked up in gCFDate as it stands; only an exact
                            ' match of a listed entry triggers the date format.
                            If gCFDate.Contains(Globals.ThisAddIn.Application.ActiveSheet.cells(1, Cell + 1).value) = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Cell + 1).entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                                Globals.ThisAddIn.Application.Cells(1, 1).select()
                            End If
                        Next
                        Globals.ThisAddIn.Application.Cells(1, 1).select()

                    End If
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True

                End If
                ' The progress bar is ended before the transposition form opens.
                EndPrb()


                ' When both options are checked this runs after the missing-digit sheet is built;
                ' the results form gets the two column names and is modal, so this form closes
                ' only after it returns, and any error from it is ignored.
                If chk_TranspositionErrorCheck.Checked = True Then
                    Try
                        Dim obj As New Frm_NumberCheckerResult
                        obj.Column1 = cmb_Column1.SelectedItem.ToString
                        obj.column2 = cmb_Column2.SelectedItem.ToString
                        obj.ShowDialog()
                        Me.Close()
                    Catch ex As Exception

                    End Try

                End If
            End If
            ' Common exit for every path that passed the option check.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the second list with every stored column except the one chosen first; the
    ''' comparison ignores case, and each entry equal to the choice is dropped.
    ''' </summary>
    Private Sub cmb_Column1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Column1.SelectedIndexChanged
        Try

            cmb_Column2.Items.Clear()
            For i As Integer = 0 To store_ColumnVal.Count - 1
                If store_ColumnVal(i) = cmb_Column1.SelectedItem.ToString Then
                    Continue For
                Else
                    cmb_Column2.Items.Add(store_ColumnVal(i))
                End If
            Next
            ' With only one number or money column the second list is empty, so this throws and
            ' the form closes after the message.
            cmb_Column2.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Cannot perform this operation as there is only one numeric column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Clears the template-modified flag and turns screen updating and alerts back on after the
    ''' form closes.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        'Frm_Selection_NumberChecker
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Help opens only when Svr_sCAAT_Active is False; BI mode uses its own help file and topic.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "NumberChecker.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "VerifyNumbers.html")
            End If

        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog returns.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the missing-digit check for every pair of workbook in eLambda_WorkbookNames and sheet
    ''' in eLambda_WorksheetNames, saving each workbook as it goes.
    ''' </summary>
    Private Sub eLambda_VerifyNumber_Function()
        'Frm_Selection_NumberChecker
        EmptyGlobalVariables()
        StartPrB()
        Dim tabname1 As String = tabname
        Try
            tabname1 = tabname1.Replace("'", "")
        Catch ex As Exception

        End Try
        ' Validation happens before screen updating and alerts are switched off, so the early exit
        ' leaves them unchanged.
        If chk_MissingDigitCheck.Checked = False And chk_TranspositionErrorCheck.Checked = False Then
            EndPrb()
            MessageBox.Show("Select any one option ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' Each listed workbook is made active in turn so that ActiveWorkbook and ActiveSheet below
        ' refer to it.
        For x1 As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim wb_Name As String = eLambda_WorkbookNames(x1).ToString
            Try
                ' Workbooks are found by window caption; if activation fails, that workbook is skipped.
                Globals.ThisAddIn.Application.Windows(wb_Name & "").Activate()
            Catch ex As Exception
                Continue For
            End Try
            ' The global s is reset to this workbook's full path before any of its sheets are
            ' queried.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' Sheet names are collected first; if listing fails part-way, sheets missing from the
            ' list are skipped below.
            Dim sheetLists As New ArrayList
            Try
                For Each CurrentSheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    sheetLists.Add(CurrentSheet.Name)
                Next
            Catch ex As Exception

            End Try
            For x2 As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim SheetName1 As String = eLambda_WorksheetNames(x2).ToString
                ' A listed sheet absent from this workbook jumps to SkipSheet, which still ends
                ' the progress bar and saves the workbook.
                If Not sheetLists.Contains(SheetName1) Then
                    GoTo SkipSheet
                End If

                ' Each processed sheet gets its own progress message.
                WINCER_PF.processThread.Show("Loading """ & SheetName1 & """ Results" & "...Please Wait")
                '_______________________________________________________________________
                tabname = SheetName1 & "$"
                tabname1 = tabname.Replace("'", "")

                If Svr_sCAAT_Active = False Then
                    If chk_MissingDigitCheck.Checked = True Then
                        Dim Sqlstring As String
                        Dim rs As Recordset
                        Dim Sheetname_1 As String
                        Sqlstring = Nothing
                        ' Every sheet is queried with the same two column names chosen in the
                        ' form.
                        Sqlstring = "Select * from  [" & tabname1 & "] where [" & cmb_Column1.SelectedItem.ToString & "]<>[" & cmb_Column2.SelectedItem.ToString & "]"
                        Dim temp_name1 As String = tabname1.Replace("$", "")
                        rs = GetContentFromDB123Jet(s, Sqlstring)
                        Dim Sheet_Num As String
                        Dim newWorkSheet As Object
                        Sheetname_1 = Nothing
                        Sheetname_1 = "NC_MissingNumber" & temp_name1

                        Try
                            ' If the result sheet cannot be added, a message is shown and
                            ' processing moves on to the next listed sheet instead of ending the
                            ' whole run.
                            newWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(temp_name1))
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Cannot add the result sheet to this workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo SkipSheet
                        End Try
                        Sheet_Num = Sheetname_1
                        Sheet_Num = ListOfSheetNames(Trim(Sheet_Num))
                        ' The same 31-character cut as the single-sheet path applies to each
                        ' result sheet name.
                        If Len(Sheet_Num) >= 32 Then Sheet_Num = Sheet_Num.Remove(31)
' Repeats until the rename succeeds, passing the name through ListOfSheetNames after each failure.
TryAgain2:
                        Try
                            Sheet_Num = ListOfSheetNames(Sheet_Num)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = (Sheet_Num)
                        Catch ex As Exception
                            Sheet_Num = ListOfSheetNames(Sheet_Num)
                            GoTo TryAgain2
                        End Try
                        ' The rest of this block reads the sheet that NewSheet filled from the
                        ' recordset.
                        NewSheet(rs)
                        Globals.ThisAddIn.Application.ActiveSheet.usedrange.select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                        Dim initialval As Integer = 0
                        Dim Secondval As Integer = 0
                        Dim Str As String = cmb_Column1.SelectedItem.ToString
                        Dim Str2 As String = cmb_Column2.SelectedItem.ToString
                        Dim colCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                        ' Column indexes are found again for each sheet, since the chosen columns
                        ' can sit in different positions on different sheets.
                        For index_ = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index_).Value.ToString = cmb_Column1.SelectedItem.ToString Then
                                initialval = index_
                            End If
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index_).Value.ToString = cmb_Column2.SelectedItem.ToString Then
                                Secondval = index_
                            End If
                        Next
                        Dim loopCountRows As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        ' The demo cap of 5000 rows applies to each sheet separately.
                        If gREeCAATDemo = True Then
                            If loopCountRows > 5000 Then loopCountRows = 5000
                        End If
                        ' Row-by-row marking matches the single-sheet path.
                        For loopIndexoutter1 = 2 To loopCountRows

                            Dim Org = Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, initialval).Value.ToString
                            Dim sec_val = Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, Secondval).Value.ToString

                            Dim is_Transpose As Boolean = False
                            Dim orgValueArr() As Char = Org.ToCharArray()
                            Dim secvalArr() As Char = sec_val.ToCharArray()
                            Dim str_org As String
                            Dim str_sec As String
                            str_org = Org
                            str_sec = sec_val
                            ' Both values are reversed so their rightmost characters share index
                            ' 0.
                            str_org = StrReverse(str_org)
                            str_sec = StrReverse(str_sec)
                            Dim arr_org() As Char = str_org.ToCharArray()
                            Dim arr_sec() As Char = str_sec.ToCharArray()
                            Dim str_const As String = Nothing
                            Dim str_val As String = Nothing
                            Dim str_Replacement As String = Nothing
                            Dim pendingProcess_ As Boolean = False

                            ' The longer first value is colored in the first column; its extra
                            ' leading characters are recorded through the caught out-of-range
                            ' reads.
                            If arr_org.Length > arr_sec.Length Then
                                For str_count As Integer = 0 To arr_org.Length - 1
                                    Try
                                        If arr_sec(str_count) <> arr_org(str_count) Then
                                            str_const = str_const & str_count & ","
                                            str_val = str_val & arr_org(str_count) & ""

                                        End If
                                    Catch ex As Exception
                                        str_const = str_const & str_count & ","
                                        str_val = str_val & arr_org(str_count) & ""
                                    End Try
                                Next
                                ' Rows with no differing position are skipped.
                                If str_const = Nothing Then Continue For

                                Dim str_arry As String() = str_const.TrimEnd(","c).Split(","c)
                                Dim StrNum As Integer = str_arry.Length - 1
                                For I As Integer = 0 To StrNum
                                    Dim str_Id As String = str_arry(I)
                                    str_Replacement = str_Replacement & (arr_org.Length - CInt(str_Id)) & ","
                                Next
                                If pendingProcess_ = True Then GoTo reflash_


                                If str_Replacement = Nothing Then Continue For
                                Dim str_arry1 As String() = str_Replacement.TrimEnd(","c).Split(","c)
                                ' The value is rewritten into the text-formatted cell before its
                                ' characters are colored.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, initialval).FormulaR1C1 = Org
                                For Each j As String In str_arry1
                                    Dim indexNo1 As Integer = CType(j, Integer)
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, initialval).Characters(Start:=indexNo1, Length:=1).Font.Color = &HFF0000FF

                                Next
                            ElseIf arr_org.Length < arr_sec.Length Then
                                ' A shorter first value leads to coloring in the second column at
                                ' reflash_.
                                For str_count As Integer = 0 To arr_sec.Length - 1
                                    Try
                                        If arr_sec(str_count) <> arr_org(str_count) Then
                                            str_const = str_const & str_count & ","
                                            str_val = str_val & arr_sec(str_count) & ""

                                        End If
                                    Catch ex As Exception
                                        str_const = str_const & str_count & ","
                                        str_val = str_val & arr_sec(str_count) & ""

                                    End Try
                                Next
                                ' Rows with no differing position are skipped.
                                If str_const = Nothing Then Continue For
                                Dim str_arry As String() = str_const.TrimEnd(","c).Split(","c)
                                For Each strx As String In str_arry
                                    str_Replacement = str_Replacement & (arr_sec.Length - CInt(strx)) & ","
                                Next
                                pendingProcess_ = True

                            ElseIf arr_org.Length = arr_sec.Length Then
                                ' Equal lengths compare every index without out-of-range reads and
                                ' mark the second column.
                                For str_count As Integer = 0 To arr_sec.Length - 1
                                    Try
                                        If arr_sec(str_count) <> arr_org(str_count) Then
                                            str_const = str_const & str_count & ","
                                            str_val = str_val & arr_sec(str_count) & ""
                                        End If
                                    Catch ex As Exception
                                        str_const = str_const & str_count & ","
                                        str_val = str_val & arr_sec(str_count) & ""
                                    End Try
                                Next

                                If str_const = Nothing Then Continue For
                                Dim str_arry As String() = str_const.TrimEnd(","c).Split(","c)
                                For Each strx As String In str_arry
                                    str_Replacement = str_Replacement & (arr_sec.Length - CInt(strx)) & ","

                                Next
                                pendingProcess_ = True
                            End If
reflash_:
                            ' Colors the second column for the shorter and equal-length branches.
                            If pendingProcess_ = True Then
                                If str_Replacement = Nothing Then Continue For

                                Dim str_arry1 As String() = str_Replacement.TrimEnd(","c).Split(","c)
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, Secondval).FormulaR1C1 = sec_val
                                For Each j As String In str_arry1
                                    Dim indexNo1 As Integer = CType(j, Integer)
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(loopIndexoutter1, Secondval).Characters(Start:=indexNo1, Length:=1).Font.Color = &HFF0000FF
                                Next
                            End If

                        Next
                        ' A result sheet with no data rows is deleted without a prompt, since
                        ' alerts are off.
                        If Globals.ThisAddIn.Application.ActiveSheet.UsedRange.rows.Count < 2 Then
                            Globals.ThisAddIn.Application.Sheets(Sheet_Num).Select()
                            Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                            ' The source sheet is selected again and its gCFDate columns get the
                            ' date format.
                            Globals.ThisAddIn.Application.Sheets(temp_name1).Select()

                            For Cell = 0 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1


                                If gCFDate.Contains(Globals.ThisAddIn.Application.ActiveSheet.cells(1, Cell + 1).value) = True Then

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Cell + 1).entirecolumn.select()
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                                    Globals.ThisAddIn.Application.Cells(1, 1).select()
                                End If
                            Next
                            Globals.ThisAddIn.Application.Cells(1, 1).select()

                        End If
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True

                    End If
                End If
SkipSheet:
                ' Reached after every listed sheet, processed or skipped, so the workbook is saved
                ' once per listed sheet.
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' The workbook is saved again after all its listed sheets are done.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Next
        ' Display settings are restored and the form closes only after every listed workbook is
        ' handled.
        EndPrb()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub
End Class
