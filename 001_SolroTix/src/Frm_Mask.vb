' Lets the user pick a field, turns the value in row 2 of that column into a character mask, and
' then checks every data row of a copy of the sheet against that mask. Each character maps to C
' for an ASCII letter, N for a digit, _ for a space and S for anything else, and this mapping is
' repeated in the combo handler, in Btn_OK_Click and in eLambda_ByMask_Function. Btn_OK_Click
' copies the active sheet and adds a result column to the right of the used range. It walks rows
' from the bottom up to row 2, writes "Wrong Pattern" where a row's mask differs, and when
' Chk_WrongPatten is checked it deletes the rows that do match. If txtCondition (filled by
' CmdFX_Click) holds text, the result sheet is then queried with it; when eLambda_Status is "True"
' the whole pass runs instead over each listed workbook and worksheet, with column numbers taken
' from shared state such as gCFOrderFields and gCFDate.
Option Compare Text
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_Mask
    ''' <summary>
    ''' Set on load to the name of the workbook that was active when the form opened.
    ''' </summary>
    Dim Cp As String = Nothing
    Public PriColName As New ArrayList
    Public PriColType As New ArrayList

    Public FieldLen As Integer
    ''' <summary>
    ''' Fills the field combo and clears the mask; with no fields at all it shows a message and
    ''' closes the form before anything else runs.
    ''' </summary>
    Private Sub Frm_Mask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If GlobalVariable1.eCAAT_BI_SelectState Then
            GlobalVariable1.QuickTip = "Out Of Mask"
        Else
            GlobalVariable1.QuickTip = "Out Of Mask"
        End If

        ' Any exception here is swallowed, so the combo can be left partly filled with no message.
        Try
            Stylize(Me)
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            ' The combo follows gCFOrderFields when that list holds every field, otherwise
            ' gCFAllFields. The checks later use gCFOrderFields positions as column numbers.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    CBOMask.Items.Add(gCFOrderFields(i))
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1
                    CBOMask.Items.Add(gCFAllFields(i))
                Next
            End If
            TextMask.Text = ""

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the expected mask from the sample value in row 2, the first row under the header, of
    ''' the chosen column, and shows it in TextMask.
    ''' </summary>
    Private Sub CBOMask_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOMask.SelectedIndexChanged

        Dim XX As Object = Nothing
        XX = "[" & CBOMask.SelectedItem & "]" 'Here We are going to Concatinate
        Try
            ' Only ASCII letters match this pattern, so an accented letter falls through to S.
            ' Each pattern is applied to one character at a time, so the ^ anchor only pins the
            ' test to that character.
            Dim Cap As String = "^[a-zA-Z]" ' Here I Have set the BAckcs  
            Dim NumberChar As String = "^[0-9]" 'Here I have set Numeric BACKCS
            ' Matches only the space character itself; a tab or other whitespace character is
            ' coded as S.
            Dim SpaceCharacter As String = " "
            Dim sde8 As String = Nothing
            Dim Data As String = Nothing
            ' When Svr_sCAAT_Active is True no sample is read, Data stays Nothing, the conversion
            ' below throws, and the empty Catch leaves TextMask and Btn_OK as they were.
            If Svr_sCAAT_Active = False Then
                If gCFDate.Contains(CBOMask.SelectedItem.ToString) Then
                    Dim date1 As Date
                    ' Date columns are turned into their serial day number, rounded, so the mask
                    ' is built from digits. For example, a serial of 45000.6 becomes 45001 and
                    ' gives "NNNNN". The column comes from the field's position in gCFOrderFields.
                    date1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, gCFOrderFields.IndexOf(CBOMask.SelectedItem.ToString) + 1).Value
                    ' Math.Round on a Double rounds halves to even, so a serial of 45000.5 gives
                    ' 45000 while 45001.5 gives 45002; the rounded Double is then narrowed to
                    ' Integer.
                    Dim dateConvrt As Integer = Math.Round(date1.ToOADate)
                    Data = dateConvrt
                Else
                    ' Matches the field by name against gCFOrderFields, case-insensitively under
                    ' Option Compare Text; if no entry matches, or the cell is empty, Data stays
                    ' Nothing and the Catch ends the handler.
                    For k = 0 To gCFOrderFields.Count - 1
                        If gCFOrderFields(k) = CBOMask.SelectedItem.ToString Then
                            Data = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, k + 1).Value
                        End If
                    Next
                End If
            End If
            ' The string is split into its characters. For example "AB 12-x" gives C, C, _, N, N,
            ' S, C, so the mask becomes "CC_NNSC".
            Dim char1() As Char = Data.ToString
            For avl = 0 To char1.Count - 1
                Dim Match As String = Nothing
                Match = char1(avl)
                Dim MatC As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, Cap)
                Dim MatN As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, NumberChar)
                Dim MatS As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, SpaceCharacter)
                ' The order of the tests decides the code: letter first, then digit, then space,
                ' and S for everything else.
                If MatC.Success = True Then
                    sde8 &= "C"
                ElseIf MatN.Success = True Then
                    sde8 &= "N"
                ElseIf MatS.Success = True Then
                    sde8 &= "_"
                Else
                    sde8 &= "S"
                End If
            Next
            ' Btn_OK_Click compares each row against whatever TextMask.Text holds when it is
            ' clicked, not against a stored copy of this value.
            TextMask.Text = sde8
            Btn_OK.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the template-modified flag and turns back on the Excel alert and screen-updating
    ''' settings that the OK path turns off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Runs the mask check on a new copy of the active sheet, then optionally filters that copy
    ''' with the condition from txtCondition.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Dim r As Integer

        ' In eLambda mode the multi-workbook routine does all the work, and the saved-template
        ' step below is skipped.
        If eLambda_Status = "True" Then
            eLambda_ByMask_Function()
            Exit Sub
        End If

        Try
            ' When a saved template is being updated, it is marked modified and its selected row
            ' removed before the check runs again.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try
        EmptyGlobalVariables()
        Dim sheetname As String = Nothing
        If Svr_sCAAT_Active = False Then
            ' tabname carries a trailing "$", so "Sheet1$" gives "Sheet1"; this is the sheet
            ' reactivated if the result copy is deleted.
            sheetname = tabname.Replace("$", "")
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = False
        StartPrB()

        Try
            If Svr_sCAAT_Active = False Then
                ' Despite its name, SheetLength holds the active sheet's name. Copying with After:
                ' makes Excel activate the new copy, so every ActiveSheet call that follows works
                ' on the copy and leaves the source untouched.
                Dim SheetLength As Object = Globals.ThisAddIn.Application.ActiveSheet.name
                objExcel.ActiveWorkbook.Sheets(SheetLength).Copy(after:=objExcel.ActiveWorkbook.Sheets(SheetLength))
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim sheetTobechanged As String = ListOfSheetNames(SheetLength & "_OutOfMask")


                Dim Sheet_Name As String = Nothing
                ' Excel sheet names are limited to 31 characters, so a name that long falls back
                ' to one built from "OutOfMask" alone. If ListOfSheetNames returns its input
                ' unchanged, a 21-character sheet name plus the 10 characters of "_OutOfMask"
                ' already reaches 31.
                If Len(sheetTobechanged) >= 31 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames("OutOfMask")
                    Sheet_Name = Globals.ThisAddIn.Application.ActiveSheet.Name
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames(SheetLength & "_OutOfMask")
                    Sheet_Name = Globals.ThisAddIn.Application.ActiveSheet.Name
                End If
                objExcel.activeworkbook.save()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Dim ocpy As Integer = 0
                Try
                    Dim Rownu As Integer = 0
                    Try
                        Dim Disp As Integer = 0
                        Dim COL3 As Integer = 0
                        ' For the selected field, the result column is placed just right of the
                        ' used range and r starts at the last used row. With 8 used columns and
                        ' 120 used rows, the header goes in column 9 and checking starts at row
                        ' 120.
                        For Disp = 0 To gCFOrderFields.Count - 1
                            If LCase(Me.CBOMask.SelectedItem.ToString) = LCase(gCFOrderFields(Disp).ToString) Then
                                COL3 = Disp + 1

                                Dim RCnt0 As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                r = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                ' If no field matches, Rownu and r stay 0, so the While loop below
                                ' never runs and no row is checked.
                                Rownu = RCnt0 + 1
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Rownu).Value = CheckListOfFieldName("OutOfMask")
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Rownu).font.bold = True
                            End If
                        Next
                    Catch ex1 As Exception

                    End Try

                    Dim Rown1 As String = Nothing

                    ' This reads the combo's text, while the loop above used SelectedItem; both
                    ' are compared to gCFOrderFields by name.
                    Rown1 = Me.CBOMask.Text.ToString

                    'now identify the coloumn with the name
                    Dim Cap As String = "^[a-zA-Z]" ' Here I Have set the BAckcs
                    Dim NumberChar As String = "^[0-9]" 'Here I have set Numeric BACKCS
                    Dim SpaceCharacter As String = " "
                    Dim Data As String = Nothing


                    ' In demo mode checking starts at row 5000 at most, so rows below it get no
                    ' result.
                    If gREeCAATDemo = True Then
                        If r > 5000 Then
                            r = 5000
                        End If
                    End If

                    For yR = 0 To gCFOrderFields.Count - 1
                        If Rown1 = gCFOrderFields(yR).ToString Then
                            Try
                                ' Rows are walked from the bottom up to row 2, so deleting row r
                                ' never moves the rows still to be visited above it, and the
                                ' header in row 1 is never checked.
                                While r >= 2
                                    Data = Nothing
                                    Try
                                        Dim Field_Data As String = Nothing
                                        ' A date cell is coded from its rounded serial number in
                                        ' the same way as the sample in the combo handler. A cell
                                        ' that cannot be read as a Date throws, and the Catch
                                        ' below marks that row.
                                        If gCFDate.Contains(CBOMask.SelectedItem.ToString) Then
                                            Dim Date1 As Date
                                            Date1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, yR + 1).Value
                                            Dim ODate As Integer = Math.Round(Date1.ToOADate)
                                            Field_Data = ODate

                                        Else
                                            ' Other values go through VB string conversion; for
                                            ' example, with a period as the decimal separator, a
                                            ' numeric 12.5 becomes "12.5" and maps to "NNSN".
                                            Field_Data = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, yR + 1).Value
                                        End If

                                        Dim char1() As Char = Field_Data
                                        For avl = 0 To char1.Count - 1
                                            Dim Match As String = Nothing
                                            Match = char1(avl)
                                            Dim Matc As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, Cap)
                                            Dim Matn As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, NumberChar)
                                            Dim Mats As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, SpaceCharacter)
                                            If Matc.Success = True Then
                                                Data &= "C"
                                            ElseIf Matn.Success = True Then
                                                Data &= "N"
                                            ElseIf Mats.Success = True Then
                                                Data &= "_"
                                            Else
                                                Data &= "S"
                                            End If
                                        Next
                                        ' Option Compare Text makes this test ignore case, so a
                                        ' mask typed as "cnn" matches "CNN". A row must produce a
                                        ' mask of exactly the same length; for example "AB123"
                                        ' gives "CCNNN", which differs from "CCNN".
                                        If Data <> TextMask.Text Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(r, Rownu).value = "Wrong Pattern"
                                            r -= 1

                                        Else
                                            ' With the box checked, matching rows are deleted, so
                                            ' the copy keeps only the header and the rows marked
                                            ' "Wrong Pattern".
                                            If Chk_WrongPatten.Checked = True Then
                                                Globals.ThisAddIn.Application.ActiveSheet.rows(r).entirerow.delete()
                                                r -= 1
                                            Else
                                                r -= 1
                                            End If

                                        End If

                                    Catch ex As Exception
                                        ' A row whose value could not be read or converted is
                                        ' reported the same way as a mismatch, and r still moves
                                        ' up so the loop ends.
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, Rownu).value = "Wrong Pattern"
                                        r -= 1

                                    End Try
                                End While
                                Globals.ThisAddIn.Application.Columns(Rownu).EntireColumn.AutoFit()
                            Catch ex2 As Exception

                            End Try
                            ' Only the first field whose name matches is processed.
                            Exit For
                        End If
                    Next
                Catch ex3 As Exception

                End Try

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' If deleting left only the header, the copy is removed, the user is told, the
                ' source sheet is reactivated, and Exit Try jumps to the shared cleanup at the
                ' end.
                If Chk_WrongPatten.Checked Then

                    Dim rowsCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                    If rowsCount <= 1 Then
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.name).delete()
                        EndPrb()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).activate()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Try
                    Else

                    End If
                End If
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' The workbook is saved before the query string is built and bound. With
                ' Sheet_Name "Sales_OutOfMask" and condition "[Amount] > 100", the query reads
                ' "Select * FROM [Sales_OutOfMask$]  WHERE [Amount] > 100".
                If Trim(txtCondition.Text) <> "" Then
                    StartProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    Qry = "Select * " & "FROM" & " [" & Sheet_Name & "$] " & gReActualcond & ""
                    gREQryStr = Qry
                    GFName = "ByMask"
                    Dim frm As New FrmNavigate
                    With frm
                        ' A harmonised result closes the form at once; an empty result set only
                        ' shows a message; otherwise the results form is shown modally and then
                        ' disposed.
                        If FrmResultsEarlyBinding() = True Then
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            Else
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                            End If
                        Else
                            EndProgressBar()
                            MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        EndProgressBar()
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            End If

        Catch ex As Exception

        End Try

        ' Reached after a normal run, after either Exit Try, or after an exception swallowed by
        ' the outer Catch; it stops the progress bar, closes the form and turns the Excel display
        ' settings back on.
        EndPrb()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub
    ''' <summary>
    ''' Help is shown only when Svr_sCAAT_Active is False, and the topic depends on
    ''' eCAAT_BI_SelectState.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "OutOfCharacterMask.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByMask.html")
            End If
        End If
        Me.Show()
    End Sub
    ''' <summary>
    ''' Stores the chosen field, the mask and the state of Chk_WrongPatten ("1" or "0" in
    ''' gRePeriodType) in the shared gRe variables. It clears the audit-log variables, copies the
    ''' gRe values into them, and adds a template log entry only when eCTemp is "Yes". Returns True
    ''' when every step ran, False if any threw.
    ''' </summary>
    Private Function Load_eC_Template_Values() As Boolean
        Load_eC_Template_Values = False
        Try


            Dim ComboBox1 As String = Nothing
            ComboBox1 = Me.CBOMask.Text.ToString
            GFName = "OutOfMask"
            gReFirstFld = ComboBox1
            gReSecFld = TextMask.Text
            If Chk_WrongPatten.Checked = True Then
                gRePeriodType = "1"
            Else
                gRePeriodType = "0"
            End If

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
            If eCTemp = "Yes" Then
                temp_GFunName = "Outliers- By Bounds"
                AddTo_TemplateLog(1)
            End If
            Load_eC_Template_Values = True
        Catch ex As Exception


            Load_eC_Template_Values = False
        End Try

        Return Load_eC_Template_Values
    End Function

    ''' <summary>
    ''' The radio buttons set Display_Condition before the filter dialog opens; if neither is
    ''' checked it keeps its previous value. After the dialog closes, gSoAPAnalyticalFilter is
    ''' copied into txtCondition, which the OK path uses as the WHERE clause.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Try
            If Rb_DefaultCondition.Checked = True Then
                Display_Condition = "Default"
            ElseIf Rb_ResultCondition.Checked = True Then
                Display_Condition = "ResultForm"
                FunName = "ByMask"

            End If
        Catch ex As Exception

        End Try
        Dim frm As New FrmAnaliticalFilter
        frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frm.Dispose()


    End Sub

    ''' <summary>
    ''' The Using block disposes the tip form once its dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using ffm As New Frm_TipOftheDay
            ffm.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Runs the same mask check as Btn_OK_Click over each workbook in eLambda_WorkbookNames and
    ''' each sheet in eLambda_WorksheetNames. The field and mask chosen on this form are applied to
    ''' every sheet, with the column found by position in gCFOrderFields. Results are exported
    ''' through FrmNavigate without showing it.
    ''' </summary>
    Private Sub eLambda_ByMask_Function()
        Dim r As Integer
        EmptyGlobalVariables()

        Dim sheetname As String = Nothing
        If Svr_sCAAT_Active = False Then
            sheetname = tabname.Replace("$", "")
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = False
        StartPrB()
        ' Each listed workbook is activated by window caption. If that fails, the workbook is
        ' skipped.
        For x = 0 To eLambda_WorkbookNames.Count - 1
            Dim Worbook_Title As String = eLambda_WorkbookNames(x).ToString

            Try
                Globals.ThisAddIn.Application.Windows(Worbook_Title & "").Activate()
            Catch ex As Exception
                Continue For
            End Try

            ' Records the full path of the workbook now active in the shared variable s.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Dim y_All_WorkSheet_Names As New ArrayList
            ' Listed sheet names that are absent from this workbook are skipped by the Contains
            ' test below.
            Try
                For Each WrkSheet1 In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    y_All_WorkSheet_Names.Add(WrkSheet1.Name)
                Next
            Catch ex As Exception

            End Try
            For i = 0 To eLambda_WorksheetNames.Count - 1
                Dim x_eLambda_WorksheetNames As String = eLambda_WorksheetNames(i).ToString

                If y_All_WorkSheet_Names.Contains(x_eLambda_WorksheetNames) Then


                    WINCER_PF.processThread.Show("Loading " & """" & x_eLambda_WorksheetNames & """" & " Results...Please Wait")
                    ' tabname and sheetname are pointed at the current sheet, so later steps and
                    ' the reactivation after an empty result use it rather than the first sheet.
                    tabname = x_eLambda_WorksheetNames & "$"
                    sheetname = x_eLambda_WorksheetNames

                    Try
                        If Svr_sCAAT_Active = False Then
                            ' Unlike the single-sheet path, the source here is the listed sheet by
                            ' name, not whatever sheet is active; the copy then becomes the active
                            ' sheet.
                            Dim SheetLength As Object = x_eLambda_WorksheetNames
                            objExcel.ActiveWorkbook.Sheets(SheetLength).Copy(after:=objExcel.ActiveWorkbook.Sheets(SheetLength))
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Dim sheetTobechanged As String = ListOfSheetNames(SheetLength & "_OutOfMask")


                            Dim Sheet_Name As String = Nothing
                            If Len(sheetTobechanged) >= 31 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames("OutOfMask")
                                Sheet_Name = Globals.ThisAddIn.Application.ActiveSheet.Name
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames(SheetLength & "_OutOfMask")
                                Sheet_Name = Globals.ThisAddIn.Application.ActiveSheet.Name
                            End If
                            objExcel.activeworkbook.save()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Dim ocpy As Integer = 0
                            Try
                                Dim Rownu As Integer = 0
                                Try
                                    Dim Disp As Integer = 0
                                    Dim COL3 As Integer = 0
                                    For Disp = 0 To gCFOrderFields.Count - 1
                                        If LCase(Me.CBOMask.SelectedItem.ToString) = LCase(gCFOrderFields(Disp).ToString) Then
                                            COL3 = Disp + 1

                                            Dim RCnt0 As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                            ' r is reset for each sheet only inside this match; it
                                            ' starts at the last used row of the current copy.
                                            r = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                            Rownu = RCnt0 + 1
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Rownu).Value = CheckListOfFieldName("OutOfMask")
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Rownu).font.bold = True
                                        End If
                                    Next
                                Catch ex1 As Exception

                                End Try

                                Dim Rown1 As String = Nothing

                                Rown1 = Me.CBOMask.Text.ToString

                                'now identify the coloumn with the name
                                Dim Cap As String = "^[a-zA-Z]" ' Here I Have set the BAckcs
                                Dim NumberChar As String = "^[0-9]" 'Here I have set Numeric BACKCS
                                Dim SpaceCharacter As String = " "
                                Dim Data As String = Nothing


                                If gREeCAATDemo = True Then
                                    If r > 5000 Then
                                        r = 5000
                                    End If
                                End If

                                For yR = 0 To gCFOrderFields.Count - 1
                                    If Rown1 = gCFOrderFields(yR).ToString Then
                                        Try
                                            ' As in Btn_OK_Click, walking bottom-up keeps row
                                            ' numbers stable while matching rows are deleted.
                                            While r >= 2
                                                Data = Nothing
                                                Try
                                                    Dim Field_Data As String = Nothing
                                                    If gCFDate.Contains(CBOMask.SelectedItem.ToString) Then
                                                        Dim Date1 As Date
                                                        Date1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, yR + 1).Value
                                                        Dim ODate As Integer = Math.Round(Date1.ToOADate)
                                                        Field_Data = ODate

                                                    Else
                                                        Field_Data = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, yR + 1).Value
                                                    End If

                                                    Dim char1() As Char = Field_Data
                                                    For avl = 0 To char1.Count - 1
                                                        Dim Match As String = Nothing
                                                        Match = char1(avl)
                                                        Dim Matc As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, Cap)
                                                        Dim Matn As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, NumberChar)
                                                        Dim Mats As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Match, SpaceCharacter)
                                                        If Matc.Success = True Then
                                                            Data &= "C"
                                                        ElseIf Matn.Success = True Then
                                                            Data &= "N"
                                                        ElseIf Mats.Success = True Then
                                                            Data &= "_"
                                                        Else
                                                            Data &= "S"
                                                        End If
                                                    Next
                                                    If Data <> TextMask.Text Then
                                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, Rownu).value = "Wrong Pattern"
                                                        r -= 1

                                                    Else
                                                        If Chk_WrongPatten.Checked = True Then
                                                            Globals.ThisAddIn.Application.ActiveSheet.rows(r).entirerow.delete()
                                                            r -= 1
                                                        Else
                                                            r -= 1
                                                        End If

                                                    End If

                                                Catch ex As Exception
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(r, Rownu).value = "Wrong Pattern"
                                                    r -= 1

                                                End Try
                                            End While
                                            Globals.ThisAddIn.Application.Columns(Rownu).EntireColumn.AutoFit()
                                        Catch ex2 As Exception

                                        End Try
                                        Exit For
                                    End If
                                Next
                            Catch ex3 As Exception

                            End Try

                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            If Chk_WrongPatten.Checked Then

                                Dim rowsCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                                If rowsCount <= 1 Then
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.name).delete()
                                    EndPrb()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).activate()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    ' Exit Try here drops to the per-sheet progress-bar stop and
                                    ' save below, and the loop moves on to the next listed sheet.
                                    Exit Try
                                Else

                                End If
                            End If
                            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                            If Trim(txtCondition.Text) <> "" Then
                                StartProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                gReCondtoDisp = Trim(txtCondition.Text)
                                gReActualcond = " WHERE " & Trim(txtCondition.Text)
                                Qry = "Select * " & "FROM" & " [" & Sheet_Name & "$] " & gReActualcond & ""
                                gREQryStr = Qry
                                GFName = "ByMask"
                                Dim frm As New FrmNavigate
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        ' An empty result only shows a message and the loop
                                        ' continues. Otherwise the classification lists are
                                        ' cleared and the results are classified and exported
                                        ' without showing the form.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        Else
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            .LoadClassify()
                                            .ExportToExcel()
                                        End If
                                    Else
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        ' A binding failure leaves the whole routine, so no
                                        ' remaining sheet or workbook is processed and the final
                                        ' cleanup does not run.
                                        Exit Sub
                                    End If

                                End With
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                End If

                ' Runs for every listed sheet name, whether or not the sheet exists in this
                ' workbook, so the active workbook is saved once per name.
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next

        ' Final cleanup after all workbooks: stops the progress bar, closes the form and turns
        ' Excel alerts and screen updating back on.
        EndPrb()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub



End Class
