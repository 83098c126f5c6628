' Adds two columns to the active Excel sheet for each chosen non-date field: a pattern column,
' where every ASCII letter becomes C, every ASCII digit becomes N and any other character is kept,
' and a length column for that pattern. It can also filter the sheet to rows whose pattern differs
' from the first data row. The load handler builds store_CharValues from the gCF* globals; the
' checklist and input combo are filled from it, and the OK paths match field names against it
' while building each pattern in the shared res field. btn_OK_Click hands off to
' eLambda_IdentifyFormat_Function for the multi-workbook run, or to LoadTo_eC_Template when
' recording a template; otherwise it writes the columns itself and, when a condition is typed,
' queries tabname and opens FrmNavigate. Option Compare Text makes every = comparison of strings
' here case-insensitive. The two T-SQL strings define server functions doing the same N and C
' substitution, and Check_Function_Exists_Or_Not creates them.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Public Class Frm_FormattingCharacters
    ''' <summary>
    ''' Set on load to the name of the workbook that is active when the form opens.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Field names offered by the form, with date fields removed; the checklist and the input combo
    ''' are filled from it, and the OK paths compare the chosen name against it to decide between
    ''' the sheet pass and the single-text fallback.
    ''' </summary>
    Dim store_CharValues As New ArrayList
    ''' <summary>
    ''' Pattern being built, shared by all handlers; each is reset to Nothing before a row or field,
    ''' so a concatenation starts from an empty string.
    ''' </summary>
    Dim res As String = Nothing
    Dim FN_FORMAT_NUMBER_CHARACTER As String = " CREATE FUNCTION [dbo].[FN_FORMAT_NUMBER_CHARACTER] (@INPUT_STRING varchar(300))" & vbCrLf & _
        "RETURNS VARCHAR(300)" & vbCrLf & _
        "AS " & vbCrLf & _
        "BEGIN" & vbCrLf & _
        "--declare @testString varchar(100)," & vbCrLf & _
        "DECLARE @NEWSTRING VARCHAR(300) " & vbCrLf & _
        "-- set @teststring = '@abc?example(test)'" & vbCrLf & _
        "SET @NEWSTRING = @INPUT_STRING ; " & vbCrLf & _
        "With SPECIAL_CHARACTER as" & vbCrLf & _
        "(" & vbCrLf & _
        "SELECT '0' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '1' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '2' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '3' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '4' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '5' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '6' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '7' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '8' as SpChar" & vbCrLf & _
        "UNION ALL " & vbCrLf & _
        "SELECT '9' as SpChar" & vbCrLf & _
        ")" & vbCrLf & _
        "SELECT @NEWSTRING = Replace(@NEWSTRING, SpCHAR, 'N') FROM SPECIAL_CHARACTER " & vbCrLf & _
        "return @NEWSTRING " & vbCrLf & _
        "END"

    ''' <summary>
    ''' T-SQL that creates the matching function for letters a to z, each replaced by C through the
    ''' same row-by-row assignment; for example, 'ab-12' becomes 'CC-12'. Whether capitals are also
    ''' replaced depends on the database collation, since the CTE lists only lower-case letters.
    ''' </summary>
    Dim FN_FORMAT_ALBHAPET_CHARACTER As String = "Create FUNCTION [dbo].[FN_FORMAT_ALBHAPET_CHARACTER] (@INPUT_STRING varchar(300))" & vbCrLf & _
            "RETURNS VARCHAR(300)" & vbCrLf & _
            "AS " & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "--declare @testString varchar(100)," & vbCrLf & _
            "DECLARE @NEWSTRING VARCHAR(300) " & vbCrLf & _
            "-- set @teststring = '@abc?example(test)'" & vbCrLf & _
            "SET @NEWSTRING = @INPUT_STRING ; " & vbCrLf & _
            "With SPECIAL_CHARACTER as " & vbCrLf & _
            "(" & vbCrLf & _
            "SELECT 'a' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'b' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'c' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'd' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'e' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'f' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'g' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'h' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'i' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'j' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'k' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'l' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'm' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'n' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'o' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'p' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'q' as StrChar " & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'r' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 's' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 't' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'u' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'v' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'w' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'x' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'y' as StrChar" & vbCrLf & _
            "UNION ALL " & vbCrLf & _
            "SELECT 'z' as StrChar" & vbCrLf & _
            ")" & vbCrLf & _
            "SELECT @NEWSTRING = Replace(@NEWSTRING, STRCHAR, 'C') FROM SPECIAL_CHARACTER  " & vbCrLf & _
            "return @NEWSTRING " & vbCrLf & _
            "END"

    ''' <summary>
    ''' Fills the field lists before the user acts; every later handler relies on store_CharValues
    ''' and on the checklist built here.
    ''' </summary>
    Private Sub Frm_FormattingCharacters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Only the Pro state gets "Format"; the BI, TS and default branches all set "Identify
        ' Format".
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Format"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Identify Format"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Identify Format"
        Else
            QuickTip = "Identify Format"
        End If

        ' The result label stays hidden until the fallback path shows the pattern of a name that
        ' is not a known field.
        lb_Result.Visible = False
        cbo_InputValue.Items.Clear()
        ' A new list on each load keeps names from an earlier opening of the form from being
        ' offered again.
        store_CharValues = New ArrayList
        Try
            Stylize(Me)
            ' When the ordered list has as many entries as the full list, the ordered names are
            ' used so the list follows the sheet's column order; otherwise the full list is taken
            ' as it stands.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i As Integer = 0 To gCFAllFields.Count - 1
                    store_CharValues.Add(gCFOrderFields(i))
                Next
            Else
                For grpv As Integer = 0 To gCFAllFields.Count - 1
                    store_CharValues.Add(gCFAllFields(grpv))
                Next
            End If
            ' ArrayList.Remove drops the first equal entry and does nothing when the name is
            ' absent, so a date field listed twice would still appear once.
            For rgpv As Integer = 0 To gCFDate.Count - 1
                store_CharValues.Remove(gCFDate(rgpv))
            Next
            For i As Integer = 0 To store_CharValues.Count - 1
                cbo_InputValue.Items.Add(store_CharValues(i).ToString)
            Next
            ' With no fields left, SelectedIndex = 0 throws, the outer Catch swallows it, and the
            ' checklist and exception checkbox below are never set up.
            cbo_InputValue.SelectedIndex = 0

            Try
                Chlb_SelectFields.Items.Clear()

                For i As Integer = 0 To store_CharValues.Count - 1
                    Chlb_SelectFields.Items.Add(store_CharValues(i).ToString)
                Next

            Catch ex As Exception

            End Try

            ' Setting Checked to False raises Chk_Identify_Exceptions_CheckedChanged when the box
            ' was ticked, which empties and disables the exception column combo.
            If Svr_sCAAT_Active = False Then
                Chk_Identify_Exceptions.Checked = False
                Chk_Identify_Exceptions.Visible = True
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Main run. The eLambda batch mode goes first, then the template recording mode, and only then
    ''' the direct sheet pass over every field ticked in the checklist.
    ''' </summary>
    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' The batch routine takes over completely and does its own progress, filtering and restore
        ' of Excel settings.
        If eLambda_Status = "True" Then
            eLambda_IdentifyFormat_Function()
            Exit Sub
        End If

        If Chk_Identify_Exceptions.Checked Then
            ' Index 0 of the exception combo is the placeholder added in
            ' Chk_Identify_Exceptions_CheckedChanged; the comparison ignores case because of
            ' Option Compare Text.
            If Cbo_IdentifyExceptions.SelectedItem.ToString = "--Select Column Name--" Then
                MessageBox.Show("Please select valid column to Identify Exceptions", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Try
            ' When a saved template is being edited, its selected row is removed and the modified
            ' flag set before the run records or applies anything new.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        ' Nothing below runs while Svr_sCAAT_Active is True; control then falls straight through
        ' to RestoreAlerts.
        If Svr_sCAAT_Active = False Then
            Try
                ' In template mode the settings are stored by LoadTo_eC_Template and the form
                ' closes without touching the sheet.
                If eCTemp = "Yes" Then
                    LoadTo_eC_Template()

                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' Receives the used range's column count; Lastrowc, one past it, is where the new
            ' columns go.
            Dim lRow As Long

            ' Alerts and repainting stay off for the whole pass and are switched back on at
            ' CleanUp and RestoreAlerts.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Try
                ' Each ticked field gets its own pair of columns. Because UsedRange grows after
                ' each pair is written, the second field's pair lands two columns further right;
                ' for example, 5 used columns give columns 6 and 7, then 8 and 9.
                For v As Integer = 0 To (Chlb_SelectFields.CheckedItems.Count - 1) Step 1
                    Dim Fld As String = Nothing
                    Fld = Chlb_SelectFields.CheckedItems(v).ToString
                    ' Globals are emptied and the progress bar restarted for every field, not once
                    ' per run.
                    EmptyGlobalVariables()
                    StartPrB()
                    res = Nothing
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Dim mintspace As Integer = 0
                    Try
                        Dim FldCol As Integer = 0
                        Dim Lastrowc As Integer = 0
                        Dim Lastcol As Integer
                        Try
                            ' The field's position in gCFOrderFields plus one is used as its sheet
                            ' column, so index 0 maps to column A. Lastcol takes the used range's
                            ' row count and bounds the row loop. A field absent from the list
                            ' leaves FldCol, Lastrowc and Lastcol at 0, and the row loop below
                            ' then runs no iterations.
                            For i As Integer = 0 To gCFOrderFields.Count - 1
                                If LCase(Fld) = LCase(gCFOrderFields(i).ToString) Then
                                    FldCol = i + 1
                                    lRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                    Lastcol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                    Lastrowc = lRow + 1
                                    ' Headers are the field name plus "_Format" and "_Length",
                                    ' passed through CheckListOfFieldName, and are bolded; row 1
                                    ' is the header row, and data starts at row 2.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).Value = CheckListOfFieldName(Fld & "_Format")
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).font.bold = True
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc + 1).Value = CheckListOfFieldName(Fld & "_Length")
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc + 1).font.bold = True
                                End If
                            Next

                        Catch ex As Exception

                        End Try
                        ' In demo mode at most rows 2 to 5000 are processed, since Lastcol is the
                        ' last row index.
                        If gREeCAATDemo Then
                            If Lastcol > 5000 Then
                                Lastcol = 5000
                            End If
                        End If

                        Dim Chr As String = Nothing
                        Chr = Fld

                        ' Each pattern is tested against one character only, so these match
                        ' exactly the ASCII letters and digits; accented letters, spaces and
                        ' punctuation fall through and are copied unchanged.
                        Dim myRegex As String = "^[a-zA-Z]"
                        Dim DigitRegex As String = "^[0-9]"
                        ' Fld comes from the checklist, which was filled from store_CharValues, so
                        ' a match is expected here; mintspace records whether one was found.
                        For s As Integer = 0 To (store_CharValues.Count - 1) Step 1
                            If (Chr) = store_CharValues(s).ToString Then
                                Try
                                    ' Rows run from 2, below the header, to Lastcol, the used row
                                    ' count.
                                    For sr As Integer = 2 To Lastcol Step 1
                                        res = Nothing
                                        Try
                                            ' An empty cell's value is Nothing, so ToString throws
                                            ' and the Catch writes 0 as the length, leaving the
                                            ' format cell blank.
                                            Dim Text1 As String = (Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, FldCol).value).ToString
                                            ' Worked case: "AB-12 x" gives C, C, kept "-", N, N,
                                            ' kept space, C, so the result is "CC-NN C" with
                                            ' length 7.
                                            For Each ch As Char In Text1
                                                Dim myMatch As Match
                                                Dim myDigitMatch As Match
                                                Dim Res2 As String = Nothing
                                                Res2 = CStr(ch)
                                                myMatch = Regex.Match(Res2, myRegex)
                                                myDigitMatch = Regex.Match(Res2, DigitRegex)
                                                If myMatch.Success Then
                                                    res = res & "C"
                                                ElseIf myDigitMatch.Success Then
                                                    res = res & "N"
                                                Else
                                                    res = res & Res2
                                                End If
                                            Next
                                            ' The pattern goes in the first new column and its
                                            ' length in the second, on the same row as the source
                                            ' value.
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc).value = res
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc + 1).value = Len(res)
                                        Catch ex As Exception
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc + 1).value = 0
                                        End Try
                                    Next
                                    ' Both new columns are resized once, after all rows are
                                    ' written.
                                    Globals.ThisAddIn.Application.Columns(Lastrowc).EntireColumn.AutoFit()
                                    Globals.ThisAddIn.Application.Columns(Lastrowc + 1).EntireColumn.AutoFit()
                                Catch ex As Exception

                                End Try
                                ' Marks the field as handled and closes the form; the matching
                                ' loop ends at the first equal name.
                                mintspace = 1
                                Exit For
                            End If
                        Next
                        ' Fallback when the name matched no known field: the name itself is
                        ' converted and shown in the label instead of writing to the sheet; for
                        ' example, "Ab1" shows "Result: CCN".
                        If mintspace = 0 Then
                            Dim arrayOfCharValues As Char() = Fld
                            For Each ch As Char In arrayOfCharValues
                                Dim myMatch As Match
                                Dim myDigitMatch As Match
                                Dim Res2 As String = Nothing
                                Res2 = CStr(ch)
                                myMatch = Regex.Match(Res2, myRegex)
                                myDigitMatch = Regex.Match(Res2, DigitRegex)
                                If myMatch.Success Then
                                    res = res & "C"
                                ElseIf myDigitMatch.Success Then
                                    res = res & "N"
                                Else
                                    res = res & Res2
                                End If
                            Next
                            lb_Result.Visible = True
                            lb_Result.Text = "Result: " & res
                        Else
                            Me.Close()
                        End If

                        EndPrb()


                    Catch ex As Exception
                        EndPrb()
                    End Try

                Next

                ' Exception filtering runs once, after every ticked field has its columns.
                Try
                    Dim FirstColm As String = Nothing

                    ' Captured after the new columns exist, so the filter range below covers them.
                    Dim alpha1 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                    If Chk_Identify_Exceptions.Checked Then
                        Dim CstmField As String = ""
                        CstmField = Cbo_IdentifyExceptions.SelectedItem.ToString & "_Format"

                        ' Row 1 is searched for the whole header text "<column>_Format", ignoring
                        ' case, and the found cell is selected so its address can be read.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=CstmField & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
                            :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
                            XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                        ' The selected cell's address is passed through REMOVEALPHA, and the
                        ' result is used as a column reference in the range strings below.
                        Dim FldColName As String = Globals.ThisAddIn.Application.Selection.Address
                        FldColName = REMOVEALPHA(FldColName)
                        ' The single letters A to Z are mapped here. Any wider column is read from
                        ' the sheet after the chain.
                        Dim FldNO As Integer = 0
                        If FldColName = "A" Then
                            FldNO = 1
                        ElseIf FldColName = "B" Then
                            FldNO = 2
                        ElseIf FldColName = "C" Then
                            FldNO = 3
                        ElseIf FldColName = "D" Then
                            FldNO = 4
                        ElseIf FldColName = "E" Then
                            FldNO = 5
                        ElseIf FldColName = "F" Then
                            FldNO = 6
                        ElseIf FldColName = "G" Then
                            FldNO = 7
                        ElseIf FldColName = "H" Then
                            FldNO = 8
                        ElseIf FldColName = "I" Then
                            FldNO = 9
                        ElseIf FldColName = "J" Then
                            FldNO = 10
                        ElseIf FldColName = "K" Then
                            FldNO = 11
                        ElseIf FldColName = "L" Then
                            FldNO = 12
                        ElseIf FldColName = "M" Then
                            FldNO = 13
                        ElseIf FldColName = "N" Then
                            FldNO = 14
                        ElseIf FldColName = "O" Then
                            FldNO = 15
                        ElseIf FldColName = "P" Then
                            FldNO = 16
                        ElseIf FldColName = "Q" Then
                            FldNO = 17
                        ElseIf FldColName = "R" Then
                            FldNO = 18
                        ElseIf FldColName = "S" Then
                            FldNO = 19
                        ElseIf FldColName = "T" Then
                            FldNO = 20
                        ElseIf FldColName = "U" Then
                            FldNO = 21
                        ElseIf FldColName = "V" Then
                            FldNO = 22
                        ElseIf FldColName = "W" Then
                            FldNO = 23
                        ElseIf FldColName = "X" Then
                            FldNO = 24
                        ElseIf FldColName = "Y" Then
                            FldNO = 25
                        ElseIf FldColName = "Z" Then
                            FldNO = 26
                        End If
                        ' For a reference not matched by the chain, the column number is taken
                        ' from the sheet itself.
                        If FldNO = 0 Then FldNO = Globals.ThisAddIn.Application.ActiveSheet.Range(FldColName & "1").Column
                        Globals.ThisAddIn.Application.ActiveSheet.Range(FldColName & "1").Select()
                        ' Selection.AutoFilter toggles Excel's filter on the region around the
                        ' selected header cell.
                        Globals.ThisAddIn.Application.Selection.AutoFilter()
                        Globals.ThisAddIn.Application.ActiveSheet.Range(FldColName & "2").Select()
                        ' The first data row's pattern becomes the reference value for the filter.
                        FirstColm = Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1
                        ' For example, a row 2 pattern of "CCNN" gives the criterion "<>CCNN", so
                        ' only rows whose pattern differs from the first row remain visible.
                        FirstColm = "<>" & FirstColm & ""
                        ' The field number is counted from the left edge of the used range, which
                        ' matches the sheet column number when that range starts at column A.
                        Globals.ThisAddIn.Application.ActiveSheet.Range(alpha1).AutoFilter(Field:=FldNO, Criteria1:= _
                       FirstColm, Operator:=XlAutoFilterOperator.xlFilterValues)
                        Globals.ThisAddIn.Application.ActiveSheet.Range(FldColName & "1").Select()
                    End If

                Catch ex As Exception

                End Try

                ' Without exception filtering, AutoFilter is toggled on the region around A1.
                If Chk_Identify_Exceptions.Checked = False Then
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                End If

                ' A typed condition adds a query step; the workbook is saved first, and the
                ' condition is kept both for display and as a WHERE clause.
                If Not Trim(txtCondition.Text) = "" Then

                    STartProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    'Condition
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    ' With tabname "Sheet1$" and condition "Amount > 100", the query becomes
                    ' "Select * FROM [Sheet1$]  WHERE Amount > 100".
                    Qry = "Select * FROM [" & tabname & "] " & gReActualcond & ""
                    gREQryStr = Qry

                    GFName = "IdentifyFormat"

                    Dim fm As New FrmNavigate
                    With fm
                        ' FrmResultsEarlyBinding's result decides the branch; on success its data
                        ' is read from cDs.Tables(0) to check for an empty result.
                        If FrmResultsEarlyBinding() Then
                            ' A harmonised sheet closes the form and jumps to RestoreAlerts,
                            ' skipping CleanUp's progress and cursor reset.
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                GoTo RestoreAlerts
                            End If
                            ' An empty result shows a message and goes to CleanUp without opening
                            ' the navigation form.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo CleanUp
                            End If
                        Else
                            EndProgressBar()
                            MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo CleanUp
                        End If
                        EndProgressBar()

                        ' The results form is shown modally and disposed once the user closes it.
                        .ShowDialog()
                        .Dispose()
                    End With
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

' Reached normally, on an empty result, or after a binding error; it ends the progress display and
' restores the cursor and Excel settings.
CleanUp:
            EndPrb()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If
' Runs on every path that reaches the end of the handler, including the server mode where the
' sheet pass is skipped.
RestoreAlerts:
        Globals.ThisAddIn.Application.DisplayAlerts = True

        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    ''' <summary>
    ''' The modified flag is reset so an edited template is not treated as changed, then the form
    ''' closes and Excel's alerts and repainting are switched back on.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True

        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click

        ' Help opens only outside server mode; the BI state is checked before Pro here, unlike in
        ' the load handler, and BI uses a different topic file name.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Identify_Format.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "IdentifyFormat.html")
            ElseIf eCAAT_TS_SelectState = True Then

                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "IdentifyFormat.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "IdentifyFormat.html")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the server for the number function and creates both functions when it is absent. It
    ''' returns True only if the function already existed; it returns False after creating the
    ''' functions, and also on any exception, including a failed CREATE.
    ''' </summary>
    Private Function Check_Function_Exists_Or_Not()
        Try
            Dim _exists As Boolean = False
            Using sqlConnection As New SqlConnection
                sqlConnection.ConnectionString = Svr_ConnectionString
                sqlConnection.Open()
                Using cmd As New SqlCommand
                    cmd.Connection = sqlConnection

                    ' Type 'FN' in sysobjects means a scalar function; any returned row sets
                    ' _exists.
                    cmd.CommandText = "SELECT * FROM sysobjects WHERE type = 'FN' and name = 'FN_FORMAT_NUMBER_CHARACTER' "
                    Dim reader = cmd.ExecuteReader
                    While reader.Read
                        _exists = True
                    End While
                    reader.Close()
                    cmd.Cancel()

                End Using

                ' Only the number function's presence is tested; both CREATE statements run in
                ' order on the same open connection when it is missing.
                If Not _exists Then
                    Using cmd As New SqlCommand
                        cmd.Connection = sqlConnection

                        cmd.CommandText = FN_FORMAT_NUMBER_CHARACTER
                        cmd.ExecuteNonQuery()
                        cmd.Cancel()

                        cmd.CommandText = FN_FORMAT_ALBHAPET_CHARACTER
                        cmd.ExecuteNonQuery()
                        cmd.Cancel()
                    End Using
                End If
            End Using
            Return _exists

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Records the current settings for a template instead of running them: the selected input
    ''' field, the length and exception checkboxes as "yes" or "no", and the full field list. These
    ''' are copied into the AL* audit globals. The nested Trys mean any failure, such as no selected
    ''' input field, silently skips the rest.
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try
            EmptyGlobalVariables()
            EmptyAuditLogVariables()
            Try
                gReFirstFld = cbo_InputValue.SelectedItem.ToString

                ' The length checkbox is stored in gReMaxVal and the exception checkbox in
                ' gReMinVal; whatever reads the template must use the same mapping.
                If Chk_FindLength.Checked = True Then
                    gReMaxVal = "yes"
                Else
                    gReMaxVal = "no"
                End If
                If Chk_Identify_Exceptions.Checked = True Then
                    gReMinVal = "yes"
                Else
                    gReMinVal = "no"
                End If

                Try

                    ' The full field list, including date fields, is saved for display, not
                    ' store_CharValues.
                    gRESelFld_ToDis = New ArrayList
                    For i As Integer = 0 To (gCFAllFields.Count - 1) Step 1
                        gRESelFld_ToDis.Add(gCFAllFields(i))
                    Next

                Catch ex As Exception

                End Try


                GFName = "Identify Format"

                ' Each audit log global is copied from its gRe counterpart, so the other values
                ' carry whatever those globals hold at this point.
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

                ' The log entry is added only in template mode, with the function name set to
                ' "Identify Format".
                If eCTemp = "Yes" Then
                    temp_GFunName = "Identify Format"
                    AddTo_TemplateLog(1)
                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Lets the user build a condition in FrmAnaliticalFilter and copies the result, from
    ''' gSoAPAnalyticalFilter, into the condition box.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim Fm As FrmAnaliticalFilter
        Try
            ' The radio buttons pick the filter form's mode; with neither checked,
            ' Display_Condition keeps its previous value.
            If Rb_DefaultCondition.Checked = True Then

                Display_Condition = "Default"
            ElseIf Rb_ResultCondition.Checked = True Then

                Display_Condition = "ResultForm"
                FunName = "IdentifyFormat"
            End If
        Catch ex As Exception

        End Try

        ' The dialog is modal, so gSoAPAnalyticalFilter is read only after the user closes it.
        Fm = New FrmAnaliticalFilter
        Fm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        Fm.Dispose()
    End Sub

    ''' <summary>
    ''' The Using block disposes the tip form when its modal dialog returns.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using frmQuickTip As New Frm_TipOftheDay
            frmQuickTip.ShowDialog()
        End Using
    End Sub


    ''' <summary>
    ''' Batch run over every workbook in eLambda_WorkbookNames and every sheet name in
    ''' eLambda_WorksheetNames, using the single field from cbo_InputValue. Each sheet gets
    ''' "Format_Character" and "Field_Length" columns, an optional exception filter and an optional
    ''' condition export. The workbook is saved after each sheet and after each workbook, and the
    ''' form closes at the end.
    ''' </summary>
    Private Sub eLambda_IdentifyFormat_Function()

        Dim lRowc As Long
        ' Alerts and repainting stay off across all workbooks and are restored only after the
        ' outer loop.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        EmptyGlobalVariables()
        StartPrB()

        For t = 0 To (eLambda_WorkbookNames.Count - 1) Step 1

            Dim SelWb_ToBind As String = eLambda_WorkbookNames(t).ToString

            Try
                ' If activation fails, the workbook is skipped.
                Globals.ThisAddIn.Application.Windows(SelWb_ToBind).Activate()
            Catch ex As Exception
                Continue For
            End Try


            ' Stores the active workbook's full path in the field s.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            Dim ws As Object
            ' Built once per workbook, so sheet names requested but missing from it are skipped.
            Dim Available_eLambda_WorksheetNames As New ArrayList
            Try
                For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets()
                    Available_eLambda_WorksheetNames.Add(ws.Name)
                Next
            Catch ex As Exception

            End Try

            For t1 = 0 To (eLambda_WorksheetNames.Count - 1) Step 1
                Dim SheetName As String = eLambda_WorksheetNames(t1).ToString
                ' A missing sheet jumps to HH, which still ends the progress bar and saves the
                ' workbook.
                If Not Available_eLambda_WorksheetNames.Contains(SheetName) Then
                    GoTo HH
                End If


                ' SheetName is used for this message and for tabname; the cell reads and writes
                ' below use whichever sheet is active.
                WINCER_PF.processThread.Show("Loading """ & SheetName & """ Results...Please Wait")

                ' The "$" suffix forms the table name the condition query selects from.
                tabname = SheetName & "$"
                res = Nothing
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Dim mintspace As Integer = 0
                Dim FldCol As Integer = 0
                Dim Lastrowc As Integer = 0
                Dim Lastcol As Integer
                Try

                    Try
                        ' The column is found by the combo's SelectedItem; if that is Nothing the
                        ' exception is swallowed, and FldCol and Lastcol stay 0, so no rows are
                        ' written.
                        For i As Integer = 0 To gCFOrderFields.Count - 1
                            If LCase(cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                                FldCol = i + 1
                                lRowc = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                Lastcol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                Lastrowc = lRowc + 1
                                ' Fixed header names are used here, not names built from the field
                                ' as in btn_OK_Click.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).Value = CheckListOfFieldName("Format_Character")
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).font.bold = True
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc + 1).Value = CheckListOfFieldName("Field_Length")
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc + 1).font.bold = True
                            End If
                        Next

                    Catch ex As Exception

                    End Try
                    If gREeCAATDemo Then
                        If Lastcol > 5000 Then
                            Lastcol = 5000
                        End If
                    End If

                    Dim Chr As String = Nothing
                    ' The name is compared through the combo's Text, not its SelectedItem, so text
                    ' typed into the combo that is not a field name leads to the label fallback
                    ' below.
                    Chr = cbo_InputValue.Text.ToString

                    Dim myRegex As String = "^[a-zA-Z]"
                    Dim DigitRegex As String = "^[0-9]"

                    ' Same per-row conversion as in btn_OK_Click: rows 2 to Lastcol, C for
                    ' letters, N for digits, other characters kept, and length 0 for empty cells.
                    For s As Integer = 0 To (store_CharValues.Count - 1) Step 1
                        If (Chr) = store_CharValues(s).ToString Then
                            Try
                                For sr As Integer = 2 To Lastcol Step 1
                                    res = Nothing
                                    Try
                                        Dim Text1 As String = (Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, FldCol).value).ToString
                                        For Each ch As Char In Text1
                                            Dim myMatch As Match
                                            Dim myDigitMatch As Match
                                            Dim Res2 As String = Nothing
                                            Res2 = CStr(ch)
                                            myMatch = Regex.Match(Res2, myRegex)
                                            myDigitMatch = Regex.Match(Res2, DigitRegex)
                                            If myMatch.Success Then
                                                res = res & "C"
                                            ElseIf myDigitMatch.Success Then
                                                res = res & "N"
                                            Else
                                                res = res & Res2
                                            End If
                                        Next
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc).value = res
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc + 1).value = Len(res)
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc + 1).value = 0
                                    End Try
                                Next
                                Globals.ThisAddIn.Application.Columns(Lastrowc).EntireColumn.AutoFit()
                                Globals.ThisAddIn.Application.Columns(Lastrowc + 1).EntireColumn.AutoFit()
                            Catch ex As Exception

                            End Try
                            mintspace = 1
                            Exit For
                        End If
                    Next

                    ' Here the filter field number is Lastrowc itself, the new format column, so
                    ' no header search is needed.
                    Try
                        Dim FirstColm As String = Nothing
                        Dim alpha1 As String = Nothing
                        alpha1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                        If Chk_Identify_Exceptions.Checked Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, Lastrowc).Select()
                            FirstColm = Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1
                            ' As in btn_OK_Click, "<>" plus row 2's pattern keeps rows whose
                            ' pattern differs from the first data row.
                            FirstColm = "<>" & FirstColm & ""
                            Globals.ThisAddIn.Application.ActiveSheet.Range(alpha1).AutoFilter(Field:=Lastrowc, Criteria1:= _
                            FirstColm, Operator:=XlAutoFilterOperator.xlFilterValues)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).Select()
                        End If

                    Catch ex As Exception

                    End Try

                    ' For a name that matched no field, its converted text is shown in the label;
                    ' otherwise the form is closed while the loops carry on.
                    If mintspace = 0 Then
                        Dim arrayOfCharValues As Char() = cbo_InputValue.Text.ToString
                        For Each ch As Char In arrayOfCharValues
                            Dim myMatch As Match
                            Dim myDigitMatch As Match
                            Dim Res2 As String = Nothing
                            Res2 = CStr(ch)
                            myMatch = Regex.Match(Res2, myRegex)
                            myDigitMatch = Regex.Match(Res2, DigitRegex)
                            If myMatch.Success Then
                                res = res & "C"
                            ElseIf myDigitMatch.Success Then
                                res = res & "N"
                            Else
                                res = res & Res2
                            End If
                        Next
                        lb_Result.Visible = True
                        lb_Result.Text = "Result: " & res
                    Else
                        Me.Close()
                    End If

                    ' A condition triggers, per sheet, a save and a query against tabname, then
                    ' the results are exported through FrmNavigate's LoadClassify and
                    ' ExportToExcel without showing the form.
                    If Not Trim(txtCondition.Text) = "" Then

                        STartProgressBar()

                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        'Condition
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text)
                        Qry = "Select * FROM [" & tabname & "] " & gReActualcond & ""
                        gREQryStr = Qry

                        GFName = "IdentifyFormat"
                        Dim fm As New FrmNavigate
                        With fm
                            If FrmResultsEarlyBinding() Then

                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    ' The classify lists are emptied before each export so entries
                                    ' from the previous sheet are not reused.
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                End If
                            Else
                                EndProgressBar()
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' On a binding failure the form is disposed and control skips to
                                ' HH, so the filter toggle below is skipped for this sheet.
                                .Dispose()
                                GoTo HH
                            End If
                            .Dispose()
                        End With
                    End If

                    ' Without exception filtering, AutoFilter is toggled on A1's region, as in
                    ' btn_OK_Click.
                    If Chk_Identify_Exceptions.Checked = False Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        Globals.ThisAddIn.Application.Selection.AutoFilter()

                    End If

                    EndPrb()

                Catch ex As Exception
                    EndPrb()
                End Try
' Common end of each sheet, reached normally, for a missing sheet, or after a binding error; the
' active workbook is saved each time.
HH:
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' A further save after all of the workbook's sheets are done.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next
        ' Closes the form once all workbooks are processed, then ends the progress bar and
        ' restores the cursor, repainting and alerts.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' Single-field form of the OK logic, using cbo_InputValue and the fixed "Format_Character" and
    ''' "Field_Length" headers. It has no Handles clause, so a click reaches it only through an
    ''' explicit AddHandler.
    ''' </summary>
    Private Sub btn_OK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' As in btn_OK_Click, batch mode runs and returns before anything else.
        If eLambda_Status = "True" Then
            eLambda_IdentifyFormat_Function()
            Exit Sub
        End If

        Try
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        ' Server mode skips the whole pass, as in btn_OK_Click.
        If Svr_sCAAT_Active = False Then
            Try
                If eCTemp = "Yes" Then
                    LoadTo_eC_Template()

                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            EmptyGlobalVariables()
            StartPrB()
            res = Nothing
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Dim mintspace As Integer = 0
            Try
                Dim FldCol As Integer = 0
                Dim lRow As Long
                Dim Lastrowc As Integer = 0
                Dim Lastcol As Integer
                Try
                    ' Column lookup as in btn_OK_Click: position plus one gives the sheet column,
                    ' and the used range's row count bounds the rows.
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        If LCase(cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                            FldCol = i + 1
                            lRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            Lastcol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            Lastrowc = lRow + 1
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).Value = CheckListOfFieldName("Format_Character")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).font.bold = True
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc + 1).Value = CheckListOfFieldName("Field_Length")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc + 1).font.bold = True
                        End If
                    Next

                Catch ex As Exception

                End Try
                If gREeCAATDemo Then
                    If Lastcol > 5000 Then
                        Lastcol = 5000
                    End If
                End If

                Dim Chr As String = Nothing
                Chr = cbo_InputValue.Text.ToString

                Dim myRegex As String = "^[a-zA-Z]"
                Dim DigitRegex As String = "^[0-9]"
                For s As Integer = 0 To (store_CharValues.Count - 1) Step 1
                    ' A match with store_CharValues selects the sheet pass; otherwise the typed
                    ' name is converted and shown in the label.
                    If (Chr) = store_CharValues(s).ToString Then
                        Try
                            For sr As Integer = 2 To Lastcol Step 1
                                res = Nothing
                                Try
                                    Dim Text1 As String = (Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, FldCol).value).ToString
                                    For Each ch As Char In Text1
                                        Dim myMatch As Match
                                        Dim myDigitMatch As Match
                                        Dim Res2 As String = Nothing
                                        Res2 = CStr(ch)
                                        myMatch = Regex.Match(Res2, myRegex)
                                        myDigitMatch = Regex.Match(Res2, DigitRegex)
                                        If myMatch.Success Then
                                            res = res & "C"
                                        ElseIf myDigitMatch.Success Then
                                            res = res & "N"
                                        Else
                                            res = res & Res2
                                        End If
                                    Next
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc).value = res
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc + 1).value = Len(res)
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(sr, Lastrowc + 1).value = 0
                                End Try
                            Next
                            Globals.ThisAddIn.Application.Columns(Lastrowc).EntireColumn.AutoFit()
                            Globals.ThisAddIn.Application.Columns(Lastrowc + 1).EntireColumn.AutoFit()
                        Catch ex As Exception

                        End Try
                        mintspace = 1
                        Exit For
                    End If
                Next
                Try
                    Dim FirstColm As String = Nothing

                    ' Filtering uses Lastrowc directly as the field number, as in the batch
                    ' routine.
                    Dim alpha1 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                    If Chk_Identify_Exceptions.Checked Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).Select()
                        Globals.ThisAddIn.Application.Selection.AutoFilter()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, Lastrowc).Select()
                        FirstColm = Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1
                        FirstColm = "<>" & FirstColm & ""
                        Globals.ThisAddIn.Application.ActiveSheet.Range(alpha1).AutoFilter(Field:=Lastrowc, Criteria1:= _
                        FirstColm, Operator:=XlAutoFilterOperator.xlFilterValues)

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Lastrowc).Select()
                    End If

                Catch ex As Exception

                End Try

                If mintspace = 0 Then
                    Dim arrayOfCharValues As Char() = cbo_InputValue.Text.ToString
                    For Each ch As Char In arrayOfCharValues
                        Dim myMatch As Match
                        Dim myDigitMatch As Match
                        Dim Res2 As String = Nothing
                        Res2 = CStr(ch)
                        myMatch = Regex.Match(Res2, myRegex)
                        myDigitMatch = Regex.Match(Res2, DigitRegex)
                        If myMatch.Success Then
                            res = res & "C"
                        ElseIf myDigitMatch.Success Then
                            res = res & "N"
                        Else
                            res = res & Res2
                        End If
                    Next
                    lb_Result.Visible = True
                    lb_Result.Text = "Result: " & res
                Else
                    Me.Close()
                End If
                ' The condition step matches btn_OK_Click's, but an empty result or a binding
                ' error leaves with Exit Sub rather than jumping to a label.
                If Not Trim(txtCondition.Text) = "" Then

                    STartProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    'Condition
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    Qry = "Select * FROM [" & tabname & "] " & gReActualcond & ""
                    gREQryStr = Qry
                    GFName = "IdentifyFormat"

                    Dim fm As New FrmNavigate
                    With fm

                        ' A harmonised sheet closes the form and jumps to RestoreAlerts, as in
                        ' btn_OK_Click.
                        If FrmResultsEarlyBinding() Then
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                GoTo RestoreAlerts
                            End If
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                        Else
                            EndProgressBar()
                            MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        EndProgressBar()
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
                ' Without exception filtering, AutoFilter is toggled on A1's region.
                If Chk_Identify_Exceptions.Checked = False Then
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()

                End If
                EndPrb()
            Catch ex As Exception
                EndPrb()
            End Try
            EndPrb()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If
RestoreAlerts:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Ticks or clears every entry of the field checklist through SelectAll or UnSelectAll.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Chlb_SelectFields)
        Else
            UnSelectAll(Chlb_SelectFields)
        End If
    End Sub

    ''' <summary>
    ''' Fills the exception column combo from the fields ticked at the moment the box is checked;
    ''' fields ticked later are not added until the box is unchecked and checked again.
    ''' </summary>
    Private Sub Chk_Identify_Exceptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Identify_Exceptions.CheckedChanged
        If Chk_Identify_Exceptions.Checked Then
            Cbo_IdentifyExceptions.Items.Clear()
            ' The placeholder sits at index 0, and btn_OK_Click refuses to run while it is
            ' selected.
            Cbo_IdentifyExceptions.Items.Add("--Select Column Name--")
            For i1 As Integer = 0 To (Chlb_SelectFields.CheckedItems.Count - 1) Step 1
                Dim ColName As String = Chlb_SelectFields.CheckedItems(i1).ToString
                Cbo_IdentifyExceptions.Items.Add(ColName)
            Next
            Cbo_IdentifyExceptions.SelectedIndex = 0
            Cbo_IdentifyExceptions.Enabled = True
        Else
            ' Unchecking empties and disables the combo, so btn_OK_Click's filter step is skipped.
            Try
                Cbo_IdentifyExceptions.Items.Clear()
            Catch ex As Exception

            End Try
            Cbo_IdentifyExceptions.Enabled = False
        End If
    End Sub

End Class
