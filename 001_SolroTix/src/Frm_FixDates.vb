' Converts the values in one chosen worksheet column into dates, in one of three modes picked by
' radio buttons, and writes them either to a new column or over the source cells. Load offers the
' fields from the shared field lists. Picking a field reads its row-2 value as the example, and in
' the unrecognised-format mode it also builds a character mask whose length is kept in
' LengthOfMask for the position validators. The fix-date mode lets Excel's DATEVALUE convert the
' column through filled-down formulas. The unrecognised mode cuts day, month and year out of each
' value by the 1-based character positions the user enters, and the remaining mode parses each
' value with CDate; the format combo previews the result before OK writes every row from 2 down.
' Under Option Compare Text, the = and <> string tests in this file ignore case.
Option Compare Text
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel
Public Class Frm_FixDates
    ''' <summary>
    ''' Length of the mask in txt_DateMask, set each time a field is picked. It stays 0 when no mask
    ''' is built, which happens outside the unrecognised-format mode or when the sample is shorter
    ''' than the column's longest value. Then every nonzero position typed into the six boxes is
    ''' flagged as beyond the mask.
    ''' </summary>
    Dim LengthOfMask As Integer = 0
    ''' <summary>
    ''' Fills the field combo and selects the format placeholder. The empty Catch means an error
    ''' part-way leaves the combo partly filled, with no message.
    ''' </summary>
    Private Sub Frm_FixDates_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Every branch sets the same QuickTip text, so the product flag checked here makes no
        ' difference to it.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Fix Date(s)"

        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Fix Date(s)"

        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Fix Date(s)"

        Else
            QuickTip = "Fix Date(s)"

        End If
        Try

            Stylize(Me)
            ' With no fields there is nothing to offer, so the form closes at once, and Exit Sub
            ' keeps the rest of the load from running.
            If (gCFAllFields.Count = 0) Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Close()
                Exit Sub
            End If

            ' Both branches walk gCFOrderFields in order and add a field only when it appears in
            ' gCFDate, gCFNum, gCFMoney or gCFStr, so a field in none of these lists is never
            ' offered. The count test only chooses between two loops that do the same work.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFAllFields.Count - 1
                    If gCFDate.Contains(gCFOrderFields(i)) Or gCFNum.Contains(gCFOrderFields(i)) Or gCFMoney.Contains(gCFOrderFields(i)) Or gCFStr.Contains(gCFOrderFields(i)) Then
                        Cbo_Date.Items.Add(gCFOrderFields(i))
                    Else

                    End If
                Next
            Else
                For i = 0 To gCFOrderFields.Count - 1

                    If gCFDate.Contains(gCFOrderFields(i)) Or gCFNum.Contains(gCFOrderFields(i)) Or gCFMoney.Contains(gCFOrderFields(i)) Or gCFStr.Contains(gCFOrderFields(i)) Then
                        Cbo_Date.Items.Add(gCFOrderFields(i))
                    Else

                    End If
                Next
            End If

            ' Index 0 is the entry Btn_OK refuses in the two custom modes, so the user must pick
            ' another format before OK will run.
            cb_DateFormat.SelectedIndex = 0
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Closing does not by itself undo the Excel settings that Btn_OK switches off, so Cancel turns
    ''' alerts and screen updating back on after Close.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Runs on each field pick. It clears the previous positions and preview, finds the field's
    ''' column, reads its row-2 value as the sample and turns that sample into a character mask. The
    ''' mask and LengthOfMask set here are what the position validators compare against, so a field
    ''' must be picked before positions are entered.
    ''' </summary>
    Private Sub Cbo_Date_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbo_Date.SelectedIndexChanged
        ' Any box that held text raises its TextChanged validator as it is emptied.
        txt_DayFrom.Text = ""
        txt_DayTo.Text = ""
        txt_MonthFrom.Text = ""
        txt_MonthTo.Text = ""
        txt_YearFrom.Text = ""
        txt_YearTo.Text = ""
        ' When the index actually changes, this raises cb_DateFormat_SelectedIndexChanged while
        ' the example label still holds the previous field's sample.
        cb_DateFormat.SelectedIndex = 0
        lbl_ExampleInput.Text = ""
        txt_DateMask.Text = ""
        Btn_OK.Enabled = True
        Dim eCAATArray As New ArrayList
        Dim FldName As String = Nothing
        Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        FldName = Cbo_Date.SelectedItem.ToString
        ' Match with type 0 needs an exact header match in row 1 and returns its 1-based position,
        ' which is used as the column number. Called through WorksheetFunction, a missing header
        ' raises an exception instead of returning an error value.
        Dim ColvalueFldName As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(FldName, Globals.ThisAddIn.Application.Sheets(SheetName).Rows(1), 0)

        Dim FieldValue As String = Nothing
        ' A date cell comes back as a Date and is turned into a string in the current culture's
        ' format, so the example text can differ from what the cell displays.
        FieldValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, ColvalueFldName).Value
        FldName = "[" & Cbo_Date.SelectedItem & "]"
        Try
            ' Each pattern is tested against a single character below, so the anchors only require
            ' that one character to match. The letter class covers ASCII letters only, so an
            ' accented letter falls through to S.
            Dim LetterPattern As String = "^[a-zA-Z]"
            Dim NumberPattern As String = "^[0-9]"
            Dim SpacePattern As String = " "
            Dim FieldMask As String = Nothing
            Dim CheckFieldValue As String = Nothing
            ' For a field listed in gCFDate, the sample becomes its OLE Automation serial number,
            ' so a cell holding 1 January 2021 gives 44197 and a mask of NNNNN. Assigning the
            ' Double to an Integer rounds away any time-of-day fraction.
            If gCFDate.Contains(Cbo_Date.SelectedItem.ToString()) = True Then

                ' The column is the one Match found for the header above.
                Dim dateTime1 As Date = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, ColvalueFldName).Value()

                Dim ToOADate As Integer = dateTime1.ToOADate
                CheckFieldValue = CStr(ToOADate)
            Else

                ' Other fields are located by their place in gCFOrderFields rather than by the
                ' header match above, which requires that list to follow the sheet's column order.
                ' If the name occurs more than once, the last match wins.
                For i = 0 To gCFOrderFields.Count - 1
                    If gCFOrderFields(i) = Cbo_Date.SelectedItem.ToString() Then
                        CheckFieldValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i + 1).Value()

                    End If
                Next


            End If
            Dim CheckFieldValueArray() As Char
            Dim hi As String = Nothing
            ' If no field matched, CheckFieldValue is still Nothing and this call throws. The
            ' empty Catch then leaves the mask and example blank and LengthOfMask at its previous
            ' value.
            CheckFieldValueArray = CheckFieldValue.ToString()

            ' Each character maps to one mask letter: C for a letter, N for a digit, _ for a space
            ' and S for anything else. For example, 12-Jan-2021 gives NNSCCCSNNNN and 12.01.2021
            ' gives NNSNNSNNNN, so mask positions line up one-to-one with the characters the
            ' position boxes refer to.
            For i = 0 To CheckFieldValueArray.Count - 1
                Dim alPha As String = Nothing
                alPha = CheckFieldValueArray(i)

                Dim matc1 As Match = Regex.Match(alPha, LetterPattern)
                Dim matc2 As Match = Regex.Match(alPha, NumberPattern)
                Dim matc3 As Match = Regex.Match(alPha, SpacePattern)
                If matc1.Success _
  Then
                    hi = hi & "C"
                ElseIf matc2.Success Then
                    hi = hi & "N"

                ElseIf matc3.Success Then
                    hi = hi & "_"


                Else
                    hi = hi & "S"


                End If
            Next
            ' The mask is shown only when the sample is as long as the column's longest value, so
            ' positions read off it fit the widest entries. If the column holds 1012021 and
            ' 12012021 and row 2 holds the 7-character one, no mask or example appears. Outside
            ' this mode only the example is shown.
            If rb_UnrecognisedFormat.Checked = True Then
                If getLengthOFString(CInt(ColvalueFldName)) = hi.Length Then
                    txt_DateMask.Text = hi
                    lbl_ExampleInput.Text = FieldValue

                End If

            Else
                lbl_ExampleInput.Text = FieldValue
            End If

            txt_dateFormat.MaxLength = txt_DateMask.Text.Length
            ' This carries the new mask length to the six TextChanged validators, and it becomes 0
            ' whenever no mask was shown.
            LengthOfMask = txt_DateMask.Text.Length
            Btn_OK.Enabled = True
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' All flags lead to the same FixDate.html topic and differ only in the help file. When several
    ''' flags are set, the first true one in the order BI, TS, Pro wins.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then

            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FixDate.html")
        ElseIf eCAAT_TS_SelectState = True Then

            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FixDate.html")
        ElseIf eCAAT_Pro_SelectState = True Then

            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FixDate.html")
        Else

            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FixDate.html")
        End If
    End Sub

    ''' <summary>
    ''' Tries a fixed list of exact patterns in order and shows the first that parses, so an
    ''' ambiguous value is read by the earlier pattern. 20210102 parses as yyyyMMdd to 2 January
    ''' 2021 before yyyyddMM is tried, and 01022021 parses as MMddyyyy to 2 January before ddMMyyyy.
    ''' The output layout depends on which pattern matched, and a value that matches none shows the
    ''' invalid-format text.
    ''' </summary>
    Private Sub btn_Continue_Click(sender As System.Object, e As System.EventArgs)
        Dim DateString As String = Nothing

        DateString = lbl_ExampleInput.Text
        Dim ToParse As DateTime
        If DateTime.TryParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("yyyy/MM/dd")


        ElseIf DateTime.TryParseExact(DateString, "yyyyddMM", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("yyyy/MM/dd")

        ElseIf DateTime.TryParseExact(DateString, "MMddyyyy", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("MM/dd/yyyy")

        ElseIf DateTime.TryParseExact(DateString, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("dd/MM/yyyy")

        ElseIf DateTime.TryParseExact(DateString, "ddMMMyyyy", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("dd/MMM/yyyy")

        ElseIf DateTime.TryParseExact(DateString, "MMMddyyyy", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("dd/MM/yyyy")

        ElseIf DateTime.TryParseExact(DateString, "yyyyddMMM", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("dd/MM/yyyy")
        Else
            txt_op.Text = "Invalid Date format"

        End If

    End Sub

    ''' <summary>
    ''' Re-parses the example with whatever custom .NET format has been typed so far, under
    ''' invariant culture. A partial or non-matching format leaves txt_op showing its last
    ''' successful result. A success is always laid out as dd/MM/yyyy, with the current culture's
    ''' date separator in place of the slashes.
    ''' </summary>
    Private Sub txt_dateFormat_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_dateFormat.TextChanged
        Dim DateString As String = Nothing

        DateString = lbl_ExampleInput.Text
        Dim ToParse As DateTime
        If DateTime.TryParseExact(DateString, Me.txt_dateFormat.Text, System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, ToParse) Then
            txt_op.Text = ToParse.ToString("dd/MM/yyyy")

        End If

    End Sub

    ''' <summary>
    ''' Lets only backspace (code 8) and the digits 0 to 9 (codes 48 to 57) through. Setting Handled
    ''' drops any other typed character before it reaches the box.
    ''' </summary>
    Private Sub txt_DayFrom_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DayFrom.KeyPress
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as txt_DayFrom; the four position boxes below repeat it
    ''' unchanged.
    ''' </summary>
    Private Sub txt_DayTo_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DayTo.KeyPress
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txt_MonthFrom_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_MonthFrom.KeyPress
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txt_MonthTo_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_MonthTo.KeyPress
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txt_YearFrom_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_YearFrom.KeyPress
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txt_YearTo_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_YearTo.KeyPress
        If (Asc(e.KeyChar) <> 8) Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Previews the chosen format against the example. In the unrecognised mode each piece is cut
    ''' out by its 1-based inclusive positions, so its length is to - from + 1. With example
    ''' 12012021 and day 1-2, month 3-4, year 5-8, the pieces are 12, 01 and 2021, which parse as 12
    ''' January 2021 and show as 12-Jan-2021 under dd-MMM-yyyy. An empty or out-of-range position
    ''' throws, and the empty Catch leaves txt_op blank.
    ''' </summary>
    Private Sub cb_DateFormat_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_DateFormat.SelectedIndexChanged
        Try
            If (rb_UnrecognisedFormat.Checked = True) Then
                txt_op.Text = ""
                Dim DateString As String = Nothing


                DateString = lbl_ExampleInput.Text
                Dim DayString As String = DateString.Substring(CInt(Me.txt_DayFrom.Text) - 1, CInt(txt_DayTo.Text) - CInt(Me.txt_DayFrom.Text) + 1)
                Dim MonthString As String = DateString.Substring(CInt(txt_MonthFrom.Text) - 1, CInt(txt_MonthTo.Text) - CInt(Me.txt_MonthFrom.Text) + 1)
                Dim YearString As String = DateString.Substring(CInt(txt_YearFrom.Text) - 1, CInt(txt_YearTo.Text) - CInt(Me.txt_YearFrom.Text) + 1)

                Dim delivery As DateTime = Nothing
                ' The joined string is read day first whatever the current culture, as OK reads it.
                delivery = Date.ParseExact(DayString & "/" & MonthString & "/" & YearString, {"d/M/yyyy", "d/MMM/yyyy", "d/M/yy", "d/MMM/yy"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
                ' The same combo text serves here as a .NET format string and in Btn_OK as an
                ' Excel number format. Invariant culture keeps month names in English and the
                ' slashes literal.
                Dim selectedformat As String = cb_DateFormat.SelectedItem.ToString()
                txt_op.Text = delivery.ToString(selectedformat, System.Globalization.CultureInfo.InvariantCulture)
            ElseIf (Rb_MSPFormat.Checked = True) Then
                Dim DateString As String = Nothing
                DateString = lbl_ExampleInput.Text
                Dim delivery As DateTime = Nothing
                ' CDate reads the example by the current culture, so 01/02/2021 is 1 February or 2
                ' January depending on the system's date order. Btn_OK's matching mode reads each
                ' cell the same way.
                delivery = CDate(DateString)
                Dim selectedformat As String = cb_DateFormat.SelectedItem.ToString()
                txt_op.Text = delivery.ToString(selectedformat, System.Globalization.CultureInfo.InvariantCulture)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Validates the inputs, then converts rows 2 to TotalRow of the chosen field by the checked
    ''' mode and writes them to a new column or the existing one. At the end, screen updating and
    ''' alerts are switched back on and the form closes. The outer Catch does the same and then
    ''' falls through to that final cleanup as well.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        EmptyGlobalVariables()
        ' The fix-date branch writes its new column at totalColumns + 1 and counts back to the
        ' source from there, while the other modes use gCFOrderFields.Count + 1. Both require the
        ' used range to start in column A and the field list to match the header row.
        Dim totalColumns As Int32 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        Try
            Dim datePattern As String = ""
            datePattern = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            ' The used-range row count includes the header row, so when the sheet starts at row 1
            ' the loops from row 2 to TotalRow cover every data row.
            Dim TotalRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim FieldName As String = Convert.ToString(Cbo_Date.SelectedItem)
            ' Convert.ToString turns a missing selection into an empty string, so having no pick
            ' leads to this message rather than a null error.
            If FieldName = "" Then
                MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' FieldPostion is the field's 1-based column number, taken from gCFOrderFields. It
            ' stays 0 if the name is not found, and the last match wins for a repeated name.
            Dim FieldPostion As Integer = 0
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields(i).ToString() = FieldName.ToString() Then
                    FieldPostion = i + 1
                End If
            Next
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Demo mode caps the work at row 5000, so a sheet with 12000 used rows is processed
            ' only from row 2 to 5000.
            If gREeCAATDemo = True Then
                If TotalRow > 5000 Then
                    TotalRow = 5000
                End If
            Else
            End If

            ' Both custom modes write through a chosen format, so the placeholder at index 0 is
            ' rejected. The fix-date mode uses m/d/yyyy and skips this check.
            If rb_UnrecognisedFormat.Checked = True Or Rb_MSPFormat.Checked = True Then
                If Me.cb_DateFormat.SelectedIndex = 0 Then
                    MessageBox.Show("Select the Date format to display.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If (rb_UnrecognisedFormat.Checked = True) Then
                ' Only emptiness is checked here. Order and bounds are left to the Substring
                ' calls, and a failure there makes that row be skipped.
                If txt_DayFrom.Text = "" Or txt_DayTo.Text = "" Or txt_MonthFrom.Text = "" Or txt_MonthTo.Text = "" Or txt_YearFrom.Text = "" Or txt_YearTo.Text = "" Then
                    MessageBox.Show("Enter the character position for the respective fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            StartPrB()
            ' DATEVALUE is applied through a formula filled down a column and then frozen as
            ' values, so the conversion follows Excel's own reading of the text rather than the
            ' parsing in this class.
            If Rb_FixDate.Checked = True Then
                'Fetching the FIRST date of the column selected by the user
                Try
                    ' The formulas below read dots as slashes, so DATEVALUE can read values such as
                    ' 12.01.2021 while the source column itself is left as it is.
                    If Rb_AddNewColumn.Checked = True Then

                        Dim GetFieldName As String = Nothing
                        ' The new header is the field name plus _1, passed through
                        ' CheckListOfFieldName, and it goes in the first column past the used
                        ' range.
                        Dim tfldName As String = Cbo_Date.SelectedItem.ToString() & CStr("_1")
                        Dim t_tfldName As String = CheckListOfFieldName(tfldName)
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, totalColumns + 1).value = t_tfldName ' Caption


                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                            ' Find searches the header row for the caption just written, using a
                            ' partial match and starting after the active cell. The found cell's
                            ' address goes through REMOVEALPHA, and the result is used as the
                            ' column part of addresses such as GetFieldName & "2" below.
                            Globals.ThisAddIn.Application.Selection.Find(What:=t_tfldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, _
               LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:= _
               False, SearchFormat:=False).Select()
                            GetFieldName = Globals.ThisAddIn.Application.Selection.Address
                            GetFieldName = REMOVEALPHA(GetFieldName)


                        Catch ex As Exception

                        End Try
                        Globals.ThisAddIn.Application.Columns(totalColumns + 1).entirecolumn.select()
                        ' The column gets a date format before the formulas go in, so the serial
                        ' numbers DATEVALUE returns display as dates.
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                        Try
                            ' SPE is how far left the source lies from the new column. With 10
                            ' used columns and the field at column 3, the new column is 11 and SPE
                            ' is 8, so RC[-8] points at column 3 in every row.
                            Dim SPE As Integer = totalColumns - FieldPostion + 1
                            ' A blank source cell gives an empty string rather than an error. Text
                            ' that DATEVALUE cannot read becomes #VALUE!, which the search below
                            ' looks for.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(GetFieldName & "2").FormulaR1C1 = "=IF(RC[-" & SPE & "]<>"""",DATEVALUE(SUBSTITUTE(RC[-" & SPE & "],""."",""/"")),"""")"
                            Globals.ThisAddIn.Application.ActiveSheet.Range(GetFieldName & "2").Select()
                            ' The relative R1C1 reference keeps the same offset as it is filled
                            ' down to TotalRow. Copying the block and pasting values over itself
                            ' then replaces the formulas with their results, so the new column no
                            ' longer changes with the source. Turning CutCopyMode off ends the
                            ' copy state.
                            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(GetFieldName & "2:" & GetFieldName & TotalRow & ""), Type:=Excel.XlAutoFillType.xlFillDefault)
                            Globals.ThisAddIn.Application.ActiveSheet.Range(GetFieldName & "2:" & GetFieldName & TotalRow & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(GetFieldName & "2").Select()
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                        Catch ex As Exception

                        End Try

                        Try
                            ' The date format is applied again after the values are pasted.
                            Globals.ThisAddIn.Application.Cells(1, totalColumns + 1).EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                        Catch ex As Exception

                        End Try

                        Globals.ThisAddIn.Application.Cells(1, totalColumns + 1).EntireColumn.Select()


                        Try
                            ' One unreadable cell is enough to discard the whole new column and
                            ' send the user to the custom option. Resetting the field combo to
                            ' index 0 also raises the field-pick handler when the index changes.
                            Globals.ThisAddIn.Application.Selection.Find(What:="#VALUE!", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, _
               LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:= _
               False, SearchFormat:=False).Activate()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            ' This deletes the new column written at totalColumns + 1.
                            Globals.ThisAddIn.Application.Cells(1, totalColumns + 1).EntireColumn.Delete()
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                            EndPrb()
                            MessageBox.Show("Please use Custom Format option to fix the date", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Cbo_Date.SelectedIndex = 0
                            Exit Sub
                        Catch ex As Exception

                        End Try


                    ElseIf Rb_ReplaceColumn.Checked = True Then
                        ' The source column gets the date format first, because its own cells
                        ' receive the converted values later.
                        Globals.ThisAddIn.Application.Columns(FieldPostion).entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"

                        Try
                            ' A blank helper column is inserted right after the source and
                            ' labelled FixDateColumn, shifting later columns one place right. Its
                            ' formula's RC[-1] is therefore always the source cell in the same
                            ' row.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(FieldPostion + 1).EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, FieldPostion + 1).Select()
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "FixDateColumn"
                            Dim ValueCagedFieldName As String = Nothing
                            Try
                                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                                ' The helper header is found the same way as the new column's
                                ' caption, and the address text from REMOVEALPHA supplies the
                                ' column part of the ranges below.
                                Globals.ThisAddIn.Application.Selection.Find(What:="FixDateColumn", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, _
                  LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:= _
                  False, SearchFormat:=False).Select()
                                ValueCagedFieldName = CStr(Globals.ThisAddIn.Application.Selection.Address)
                                ValueCagedFieldName = REMOVEALPHA(ValueCagedFieldName)


                            Catch ex As Exception

                            End Try

                            Globals.ThisAddIn.Application.ActiveSheet.Range(ValueCagedFieldName & "2").Select()
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(RC[-1]<>"""",DATEVALUE(SUBSTITUTE(RC[-1],""."",""/"")),"""")"

                            Globals.ThisAddIn.Application.ActiveSheet.Range(ValueCagedFieldName & "2").Select()
                            ' AutoFill copies the RC[-1] formula down to TotalRow, giving one
                            ' helper cell for each data row.
                            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ValueCagedFieldName & "2:" & ValueCagedFieldName & TotalRow & ""), Type:=Excel.XlAutoFillType.xlFillDefault)
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ValueCagedFieldName & "2:" & ValueCagedFieldName & TotalRow & "").Select()
                            ' Values are pasted back over the source from row 2 down, replacing
                            ' the original text. The helper column is deleted afterwards, so the
                            ' columns shift back. A failed DATEVALUE ends the job first, with the source
                            ' column untouched.
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountIf(Globals.ThisAddIn.Application.Selection, "#VALUE!") > 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(ValueCagedFieldName & ":" & ValueCagedFieldName & "").Delete()
                                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                                EndPrb()
                                MessageBox.Show("Please use Custom Format option to fix the date", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Cbo_Date.SelectedIndex = 0
                                Exit Sub
                            End If
                            ' The copy takes the helper range selected above, rows 2 to TotalRow,
                            ' and the paste starts at row 2 of the source, so each result lands in
                            ' the source cell of its own row.
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, FieldPostion).Select()
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                            Globals.ThisAddIn.Application.CutCopyMode = False


                            Try
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(ValueCagedFieldName & ":" & ValueCagedFieldName & "").Delete()
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try

                        Try
                            ' Once the helper column is gone, the source is back at FieldPostion,
                            ' so the same index formats it again.
                            Globals.ThisAddIn.Application.Columns(FieldPostion).entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                        Catch ex As Exception

                        End Try

                        Globals.ThisAddIn.Application.Columns(FieldPostion).EntireColumn.Select()
                        ' This uses the same Find-then-Activate test as the add-new-column branch,
                        ' so a throw here means no #VALUE! was found. When one is found, only the
                        ' message is shown.
                        Try
                            Globals.ThisAddIn.Application.Selection.Find(What:="#VALUE!", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, _
                  LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:= _
                  False, SearchFormat:=False).Activate()
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                            EndPrb()
                            MessageBox.Show("Please use Custom Format option to fix the date", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Cbo_Date.SelectedIndex = 0
                            Exit Sub
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception
                    ' After a failure inside this mode, Excel's screen updating and alerts come
                    ' back on, and Exit Try moves on to the final cleanup after the mode branches.
                    Globals.ThisAddIn.Application.ScreenUpdating = True

                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Try
                End Try


            ElseIf (rb_UnrecognisedFormat.Checked = True) Then

                ' The new column goes at gCFOrderFields.Count + 1, the first column past the known
                ' fields.
                If (Rb_AddNewColumn.Checked = True) Then
                    Dim tfldName As String = Cbo_Date.SelectedItem.ToString() & CStr("_1")
                    Dim t_tfldName As String = CheckListOfFieldName(tfldName)
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).value = t_tfldName ' Caption
                    Dim day As String = ""
                    Dim month As String = ""
                    Dim year As String = ""
                    Dim TotDayMonthYear As String = ""
                    Dim TotDayMonthYeareCap As String = ""
                    Dim dt As Date = Nothing
                    Dim DateFormat As String = ""
                    DateFormat = cb_DateFormat.SelectedItem.ToString()
                    ' In an Excel number format a plain / stands for the system date separator, so
                    ' escaping it as \/ makes Excel show a literal slash. For example, d/m/yyyy
                    ' from the combo becomes d\/m\/yyyy.
                    DateFormat = DateFormat.Replace("/", "\/")


                    For i As Integer = 2 To TotalRow
                        Try
                            ' Assigning the cell's Value to a String turns a numeric cell into its
                            ' digit text, so a stored number such as 1022021 has no leading zero.
                            Dim datecol As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Value()
                            If datecol <> Nothing Or datecol <> "" Then
                                ' A value whose length differs from the mask gets one 0 in front,
                                ' so 1022021 against an 8-character mask becomes 01022021 and the
                                ' day falls at positions 1-2. Only one zero is ever added,
                                ' whatever the difference.
                                If txt_DateMask.Text.Length = datecol.Length Then
                                Else
                                    datecol = "0" & datecol
                                End If
                                ' Positions are 1-based and inclusive, so Substring takes from - 1
                                ' as the start and to - from + 1 as the length. A piece that runs
                                ' past the end throws, and the row is skipped by the Catch.
                                day = datecol.Substring(CInt(Me.txt_DayFrom.Text) - 1, CInt(txt_DayTo.Text) - CInt(Me.txt_DayFrom.Text) + 1)
                                month = datecol.Substring(CInt(Me.txt_MonthFrom.Text) - 1, CInt(txt_MonthTo.Text) - CInt(Me.txt_MonthFrom.Text) + 1)
                                year = datecol.Substring(CInt(Me.txt_YearFrom.Text) - 1, CInt(txt_YearTo.Text) - CInt(Me.txt_YearFrom.Text) + 1)
                                Try
                                    ' A numeric month becomes its English abbreviation, so 01
                                    ' gives Jan. A month that is already text, such as Jan, fails
                                    ' CInt and the Catch keeps it unchanged, so both forms reach
                                    ' the same dd-MMM-yyyy parse.
                                    month = New DateTime(1, CInt(month), 1).ToString("MMM", CultureInfo.InvariantCulture)
                                Catch ex As Exception

                                End Try

                                TotDayMonthYear = day & "-" & month & "-" & year
                                Dim strTodayMonthYear As String = TotDayMonthYear
                                ' The joined text must match dd-MMM-yyyy exactly under invariant
                                ' culture, so the day piece needs two digits. A day of 31 with
                                ' month 02, or any other impossible date, throws and leaves that
                                ' row's output cell unwritten.
                                dt = DateTime.ParseExact(strTodayMonthYear, "dd-MMM-yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)

                                ' The date is written as text such as 12-Jan-2021. The text-date
                                ' error check is then switched off for that cell, so Excel shows
                                ' no error marker on it.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, gCFOrderFields.Count + 1).Value = dt.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture)
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, gCFOrderFields.Count + 1).Errors(Excel.XlErrorChecks.xlTextDate).Ignore = True

                            End If


                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Columns(gCFOrderFields.Count + 1).entirecolumn.select()
                    ' The combo's format, with its slashes escaped, is applied to the whole output
                    ' column, followed by fixed alignment settings.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = DateFormat
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Excel.Constants.xlRight
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                ElseIf (Rb_ReplaceColumn.Checked = True) Then
                    ' Same slicing as the add branch, but results are written back over the source
                    ' cells, and no leading 0 is added when a value is shorter than the mask.
                    Dim dt As Date = Nothing
                    Dim datecol As String = ""
                    Dim day As String = ""
                    Dim month As String = ""
                    Dim year As String = ""
                    Dim TotDayMonthYear As String = ""
                    Dim strTodayMonthYear As String = TotDayMonthYear
                    Dim DateFormat As String = ""
                    DateFormat = cb_DateFormat.SelectedItem.ToString()
                    DateFormat = DateFormat.Replace("/", "\/")

                    For i As Integer = 2 To TotalRow
                        Try
                            datecol = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Value()
                            If datecol <> Nothing Or datecol <> "" Then
                                day = datecol.Substring(CInt(Me.txt_DayFrom.Text) - 1, CInt(txt_DayTo.Text) - CInt(Me.txt_DayFrom.Text) + 1)
                                month = datecol.Substring(CInt(Me.txt_MonthFrom.Text) - 1, CInt(txt_MonthTo.Text) - CInt(Me.txt_MonthFrom.Text) + 1)
                                year = datecol.Substring(CInt(Me.txt_YearFrom.Text) - 1, CInt(txt_YearTo.Text) - CInt(Me.txt_YearFrom.Text) + 1)
                                Try
                                    month = New DateTime(1, CInt(month), 1).ToString("MMM", CultureInfo.InvariantCulture)
                                Catch ex As Exception

                                End Try

                                TotDayMonthYear = day & "-" & month & "-" & year
                                dt = DateTime.ParseExact(TotDayMonthYear, "dd-MMM-yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)

                                ' Each converted date overwrites its own source cell, and a row
                                ' that fails to parse keeps its original value.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Value = dt.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture)
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Errors(Excel.XlErrorChecks.xlTextDate).Ignore = True
                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Columns(FieldPostion).entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = DateFormat
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Excel.Constants.xlRight
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                End If
            ElseIf Rb_MSPFormat.Checked = True Then
                ' The converted date goes to gCFOrderFields.Count + 1. When the day option is
                ' checked, a second new column at Count + 2 gets the weekday.
                If (Rb_AddNewColumn.Checked = True) Then
                    Dim tfldName As String = Cbo_Date.SelectedItem.ToString() & CStr("_1")
                    Dim t_tfldName As String = CheckListOfFieldName(tfldName)
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).value = t_tfldName ' Caption

                    If chk_DayInseperateColumn.Checked = True Then
                        Dim t_DayFldName As String = CheckListOfFieldName(Cbo_Date.SelectedItem.ToString() & "_Day")
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 2).value = t_DayFldName ' Caption

                    End If

                    Dim datecol As String = ""
                    Dim dt As Date = Nothing
                    Dim day As String = ""
                    Dim month As String = ""
                    Dim year As String = ""
                    Dim TotDayMonthYear As String = ""
                    Dim TotDayMonthYeareCap As String = ""
                    Dim DateFormat As String = ""
                    DateFormat = cb_DateFormat.SelectedItem.ToString()
                    DateFormat = DateFormat.Replace("/", "\/")


                    For i As Integer = 2 To TotalRow

                        Try
                            datecol = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Value()
                            If datecol <> Nothing Or datecol <> "" Then
                                ' CDate reads each value by the current culture, so the same text
                                ' can give a different date on a machine with another date order.
                                ' A value it cannot read throws, and that row is left empty in the
                                ' output.
                                dt = CDate(datecol)
                                day = dt.Day
                                month = dt.Month
                                year = dt.Year
                                TotDayMonthYear = dt.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture)

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, gCFOrderFields.Count + 1).Value = TotDayMonthYear
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, gCFOrderFields.Count + 1).Errors(Excel.XlErrorChecks.xlTextDate).Ignore = True
                                If chk_DayInseperateColumn.Checked = True Then
                                    ' ddd without a culture gives the weekday abbreviation in the
                                    ' current culture, unlike the invariant-culture date text
                                    ' beside it.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, gCFOrderFields.Count + 2).Value = dt.ToString("ddd")
                                End If
                            End If

                        Catch ex As Exception

                        End Try

                    Next

                    Globals.ThisAddIn.Application.Columns(gCFOrderFields.Count + 1).entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = DateFormat

                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Excel.Constants.xlRight
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                ElseIf (Rb_ReplaceColumn.Checked = True) Then

                    Dim datecol As String = ""
                    Dim dt As Date = Nothing
                    Dim day As String = ""
                    Dim month As String = ""
                    Dim year As String = ""
                    Dim TotDayMonthYear As String = ""
                    Dim strTodayMonthYear As String = TotDayMonthYear
                    Dim DateFormat As String = ""
                    DateFormat = cb_DateFormat.SelectedItem.ToString()
                    DateFormat = DateFormat.Replace("/", "\/")
                    Dim t_DayFldName As String = ""
                    ' Here the date replaces the source, so the weekday column, when asked for, is
                    ' the first one past the fields, at Count + 1.
                    If chk_DayInseperateColumn.Checked = True Then
                        t_DayFldName = CheckListOfFieldName(Cbo_Date.SelectedItem.ToString() & "_Day")
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).value = t_DayFldName ' Caption

                    End If

                    For i As Integer = 2 To TotalRow

                        Try

                            datecol = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Value()
                            If datecol <> Nothing Or datecol <> "" Then
                                dt = CDate(datecol)
                                TotDayMonthYear = dt.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture)

                                ' The source cell is overwritten with the invariant dd-MMM-yyyy
                                ' text, while cells CDate cannot read keep their original value.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Value = TotDayMonthYear
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FieldPostion).Errors(Excel.XlErrorChecks.xlTextDate).Ignore = True

                                If chk_DayInseperateColumn.Checked = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, gCFOrderFields.Count + 1).Value = dt.ToString("ddd")
                                End If
                            End If


                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Columns(FieldPostion).entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = DateFormat
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Excel.Constants.xlRight
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With


                End If
            End If
        Catch ex As Exception
            ' On any failure the progress display is ended and Excel's settings are restored
            ' before the form closes. Execution then continues into the cleanup below as well.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Close()
        End Try

        ' The final cleanup selects A1, autofits every column, restores screen updating and
        ' alerts, and closes the form.
        EndPrb()
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.columns.AutoFit()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Close()
    End Sub

    ''' <summary>
    ''' Shows the mask, example, six position boxes, format combo and preview for this mode, and
    ''' hides the weekday option, which the unrecognised branch of Btn_OK never reads. Unchecking
    ''' hides only the position inputs and brings the weekday option back. The format combo and
    ''' preview are left to the handler of the newly checked button.
    ''' </summary>
    Private Sub rb_UnrecognisedFormat_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_UnrecognisedFormat.CheckedChanged
        If rb_UnrecognisedFormat.Checked = True Then
            lbl_labelExInput.Visible = True
            lbl_ExampleInput.Visible = True
            lbl_dateMask.Visible = True
            txt_DateMask.Visible = True
            lbl_day.Visible = True
            txt_DayFrom.Visible = True
            lbl_dayto.Visible = True
            txt_DayTo.Visible = True
            lbl_month.Visible = True
            txt_MonthFrom.Visible = True
            lbl_monthTo.Visible = True
            txt_MonthTo.Visible = True
            lbl_Year.Visible = True
            txt_YearFrom.Visible = True
            lbl_YearTo.Visible = True
            txt_YearTo.Visible = True
            Label12.Visible = True
            Label5.Visible = True
            cb_DateFormat.Visible = True
            txt_op.Visible = True
            chk_DayInseperateColumn.Visible = False


        Else
            lbl_labelExInput.Visible = False
            lbl_ExampleInput.Visible = False
            lbl_dateMask.Visible = False
            txt_DateMask.Visible = False
            lbl_day.Visible = False
            txt_DayFrom.Visible = False
            lbl_dayto.Visible = False
            txt_DayTo.Visible = False
            lbl_month.Visible = False
            txt_MonthFrom.Visible = False
            lbl_monthTo.Visible = False
            txt_MonthTo.Visible = False
            lbl_Year.Visible = False
            txt_YearFrom.Visible = False
            lbl_YearTo.Visible = False
            txt_YearTo.Visible = False
            chk_DayInseperateColumn.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Mirrors the handler above for the CDate mode. The position inputs are hidden because that
    ''' mode reads whole values, and the weekday option appears because only this mode's branches of
    ''' Btn_OK write a day column.
    ''' </summary>
    Private Sub Rb_MSPFormat_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_MSPFormat.CheckedChanged
        If Rb_MSPFormat.Checked = True Then
            lbl_labelExInput.Visible = False
            lbl_ExampleInput.Visible = False
            lbl_dateMask.Visible = False
            txt_DateMask.Visible = False
            lbl_day.Visible = False
            txt_DayFrom.Visible = False
            lbl_dayto.Visible = False
            txt_DayTo.Visible = False
            lbl_month.Visible = False
            txt_MonthFrom.Visible = False
            lbl_monthTo.Visible = False
            txt_MonthTo.Visible = False
            lbl_Year.Visible = False
            txt_YearFrom.Visible = False
            lbl_YearTo.Visible = False
            txt_YearTo.Visible = False
            chk_DayInseperateColumn.Visible = True
            Label12.Visible = True
            Label5.Visible = True
            cb_DateFormat.Visible = True
            txt_op.Visible = True
        Else
            lbl_labelExInput.Visible = True
            lbl_ExampleInput.Visible = True
            lbl_dateMask.Visible = True
            txt_DateMask.Visible = True
            lbl_day.Visible = True
            txt_DayFrom.Visible = True
            lbl_dayto.Visible = True
            txt_DayTo.Visible = True
            lbl_month.Visible = True
            txt_MonthFrom.Visible = True
            lbl_monthTo.Visible = True
            txt_MonthTo.Visible = True
            lbl_Year.Visible = True
            txt_YearFrom.Visible = True
            lbl_YearTo.Visible = True
            txt_YearTo.Visible = True
            chk_DayInseperateColumn.Visible = False


        End If

    End Sub

    ''' <summary>
    ''' Returns the longest non-blank text length in a column, from row 2 to the used-range row
    ''' count, for comparison with the row-2 sample; for values 1012021, 12012021 and a blank cell
    ''' it returns 8. A column with no non-blank cells leaves the list empty, and Max on an empty
    ''' list throws, which the caller's Catch absorbs.
    ''' </summary>
    Protected Function getLengthOFString(ByVal ColNum As Integer) As Integer
        Dim AList As New List(Of Integer)
        Dim CVal As String = ""
        Dim TotalCount As Integer = 0
        TotalCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        For i As Integer = 2 To TotalCount
            CVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, ColNum).Value()
            ' An empty cell reads as Nothing, which VB treats as equal to "", so blank cells never
            ' add a length.
            If CVal <> "" Then
                AList.Add(CVal.Length)
            End If
        Next
        Return AList.Max

    End Function
    ''' <summary>
    ''' Each position box re-checks itself against the mask length and the other five boxes on every
    ''' change. Blank or unparsable boxes count as 0, so clearing this box while another is also
    ''' blank shows the already-entered mark. Only exact equality of positions is tested, and the
    ''' marks do not block anything, because Btn_OK checks only that the boxes are filled.
    ''' </summary>
    Private Sub txt_DayFrom_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_DayFrom.TextChanged
        ' Because the errors are cleared first, only the box edited last can show a mark; an
        ' earlier box's mark disappears even if its clash remains.
        ErrorProvider1.Clear()
        Dim day_from As Integer = 0
        Int32.TryParse(Me.txt_DayFrom.Text, day_from)
        Dim day_to As Integer = 0
        Int32.TryParse(Me.txt_DayTo.Text, day_to)
        Dim month_from As Integer = 0
        Int32.TryParse(Me.txt_MonthFrom.Text, month_from)
        Dim month_to As Integer = 0
        Int32.TryParse(Me.txt_MonthTo.Text, month_to)
        Dim year_from As Integer = 0
        Int32.TryParse(Me.txt_YearFrom.Text, year_from)
        Dim year_to As Integer = 0
        Int32.TryParse(Me.txt_YearTo.Text, year_to)


        ' A position past the end of the mask is flagged first, and the duplicate checks run only
        ' when the position fits.
        If day_from > LengthOfMask Then
            ErrorProvider1.SetError(Me.txt_DayFrom, "The position cannot be greater than the length of the Mask")
        Else

            If (day_from = day_to) Then
                ErrorProvider1.SetError(Me.txt_DayFrom, "The position is already entered.")
                Exit Sub

            ElseIf (day_from = month_from) Then
                ErrorProvider1.SetError(Me.txt_DayFrom, "The position is already entered.")
                Exit Sub

            ElseIf (day_from = month_to) Then
                ErrorProvider1.SetError(Me.txt_DayFrom, "The position is already entered.")
                Exit Sub

            ElseIf (day_from = year_from) Then
                ErrorProvider1.SetError(Me.txt_DayFrom, "The position is already entered.")
                Exit Sub

            ElseIf (day_from = year_to) Then
                ErrorProvider1.SetError(Me.txt_DayFrom, "The position is already entered.")
                Exit Sub

            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks as for txt_DayFrom, applied to day_to against the mask length and the other five
    ''' positions.
    ''' </summary>
    Private Sub txt_DayTo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_DayTo.TextChanged
        ErrorProvider1.Clear()
        Dim day_from As Integer = 0
        Int32.TryParse(Me.txt_DayFrom.Text, day_from)
        Dim day_to As Integer = 0
        Int32.TryParse(Me.txt_DayTo.Text, day_to)
        Dim month_from As Integer = 0
        Int32.TryParse(Me.txt_MonthFrom.Text, month_from)
        Dim month_to As Integer = 0
        Int32.TryParse(Me.txt_MonthTo.Text, month_to)
        Dim year_from As Integer = 0
        Int32.TryParse(Me.txt_YearFrom.Text, year_from)
        Dim year_to As Integer = 0
        Int32.TryParse(Me.txt_YearTo.Text, year_to)


        If (day_to > LengthOfMask) Then
            ErrorProvider1.SetError(Me.txt_DayTo, "The position cannot be greater than the length of the Mask")
            Exit Sub
        Else

            If (day_to = day_from) Then
                ErrorProvider1.SetError(Me.txt_DayTo, "The position is already entered.")
                Exit Sub

            ElseIf (day_to = month_from) Then
                ErrorProvider1.SetError(Me.txt_DayTo, "The position is already entered.")
                Exit Sub

            ElseIf (day_to = month_to) Then
                ErrorProvider1.SetError(Me.txt_DayTo, "The position is already entered.")
                Exit Sub

            ElseIf (day_to = year_from) Then
                ErrorProvider1.SetError(Me.txt_DayTo, "The position is already entered.")
                Exit Sub

            ElseIf (day_to = year_to) Then
                ErrorProvider1.SetError(Me.txt_DayTo, "The position is already entered.")
                Exit Sub

            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks for txt_MonthFrom: month_from is compared with both day positions, the other
    ''' month end and both year positions.
    ''' </summary>
    Private Sub txt_MonthFrom_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_MonthFrom.TextChanged
        ErrorProvider1.Clear()
        Dim day_from As Integer = 0
        Int32.TryParse(Me.txt_DayFrom.Text, day_from)
        Dim day_to As Integer = 0
        Int32.TryParse(Me.txt_DayTo.Text, day_to)
        Dim month_from As Integer = 0
        Int32.TryParse(Me.txt_MonthFrom.Text, month_from)
        Dim month_to As Integer = 0
        Int32.TryParse(Me.txt_MonthTo.Text, month_to)
        Dim year_from As Integer = 0
        Int32.TryParse(Me.txt_YearFrom.Text, year_from)
        Dim year_to As Integer = 0
        Int32.TryParse(Me.txt_YearTo.Text, year_to)


        If month_from > LengthOfMask Then
            ErrorProvider1.SetError(Me.txt_MonthFrom, "The position cannot be greater than the length of the Mask")
        Else

            If (month_from = day_from) Then
                ErrorProvider1.SetError(Me.txt_MonthFrom, "The position is already entered.")
                Exit Sub

            ElseIf (month_from = day_to) Then
                ErrorProvider1.SetError(Me.txt_MonthFrom, "The position is already entered.")
                Exit Sub

            ElseIf (month_from = month_to) Then
                ErrorProvider1.SetError(Me.txt_MonthFrom, "The position is already entered.")
                Exit Sub

            ElseIf (month_from = year_from) Then
                ErrorProvider1.SetError(Me.txt_MonthFrom, "The position is already entered.")
                Exit Sub

            ElseIf (month_from = year_to) Then
                ErrorProvider1.SetError(Me.txt_MonthFrom, "The position is already entered.")
                Exit Sub

            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks for txt_MonthTo against the mask length and the five other positions.
    ''' </summary>
    Private Sub txt_MonthTo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_MonthTo.TextChanged
        ErrorProvider1.Clear()
        Dim day_from As Integer = 0
        Int32.TryParse(Me.txt_DayFrom.Text, day_from)
        Dim day_to As Integer = 0
        Int32.TryParse(Me.txt_DayTo.Text, day_to)
        Dim month_from As Integer = 0
        Int32.TryParse(Me.txt_MonthFrom.Text, month_from)
        Dim month_to As Integer = 0
        Int32.TryParse(Me.txt_MonthTo.Text, month_to)
        Dim year_from As Integer = 0
        Int32.TryParse(Me.txt_YearFrom.Text, year_from)
        Dim year_to As Integer = 0
        Int32.TryParse(Me.txt_YearTo.Text, year_to)


        If month_to > LengthOfMask Then
            ErrorProvider1.SetError(Me.txt_MonthTo, "The position cannot be greater than the length of the Mask")
        Else

            If (month_to = day_from) Then
                ErrorProvider1.SetError(Me.txt_MonthTo, "The position is already entered.")
                Exit Sub

            ElseIf (month_to = day_to) Then
                ErrorProvider1.SetError(Me.txt_MonthTo, "The position is already entered.")
                Exit Sub

            ElseIf (month_to = month_from) Then
                ErrorProvider1.SetError(Me.txt_MonthTo, "The position is already entered.")
                Exit Sub

            ElseIf (month_to = year_from) Then
                ErrorProvider1.SetError(Me.txt_MonthTo, "The position is already entered.")
                Exit Sub

            ElseIf (month_to = year_to) Then
                ErrorProvider1.SetError(Me.txt_MonthTo, "The position is already entered.")
                Exit Sub

            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks for txt_YearFrom against the mask length and the five other positions.
    ''' </summary>
    Private Sub txt_YearFrom_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_YearFrom.TextChanged
        ErrorProvider1.Clear()
        Dim day_from As Integer = 0
        Int32.TryParse(Me.txt_DayFrom.Text, day_from)
        Dim day_to As Integer = 0
        Int32.TryParse(Me.txt_DayTo.Text, day_to)
        Dim month_from As Integer = 0
        Int32.TryParse(Me.txt_MonthFrom.Text, month_from)
        Dim month_to As Integer = 0
        Int32.TryParse(Me.txt_MonthTo.Text, month_to)
        Dim year_from As Integer = 0
        Int32.TryParse(Me.txt_YearFrom.Text, year_from)
        Dim year_to As Integer = 0
        Int32.TryParse(Me.txt_YearTo.Text, year_to)


        If year_from > LengthOfMask Then
            ErrorProvider1.SetError(Me.txt_YearFrom, "The position cannot be greater than the length of the Mask")
        Else

            If (year_from = day_from) Then
                ErrorProvider1.SetError(Me.txt_YearFrom, "The position is already entered.")
                Exit Sub

            ElseIf (year_from = day_to) Then
                ErrorProvider1.SetError(Me.txt_YearFrom, "The position is already entered.")
                Exit Sub

            ElseIf (year_from = month_from) Then
                ErrorProvider1.SetError(Me.txt_YearFrom, "The position is already entered.")
                Exit Sub

            ElseIf (year_from = month_to) Then
                ErrorProvider1.SetError(Me.txt_YearFrom, "The position is already entered.")
                Exit Sub

            ElseIf (year_from = year_to) Then
                ErrorProvider1.SetError(Me.txt_YearFrom, "The position is already entered.")
                Exit Sub

            Else
            End If
        End If
    End Sub

    Private Sub txt_YearTo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_YearTo.TextChanged
        ErrorProvider1.Clear()
        Dim day_from As Integer = 0
        Int32.TryParse(Me.txt_DayFrom.Text, day_from)
        Dim day_to As Integer = 0
        Int32.TryParse(Me.txt_DayTo.Text, day_to)
        Dim month_from As Integer = 0
        Int32.TryParse(Me.txt_MonthFrom.Text, month_from)
        Dim month_to As Integer = 0
        Int32.TryParse(Me.txt_MonthTo.Text, month_to)
        Dim year_from As Integer = 0
        Int32.TryParse(Me.txt_YearFrom.Text, year_from)
        Dim year_to As Integer = 0
        Int32.TryParse(Me.txt_YearTo.Text, year_to)


        If year_to > LengthOfMask Then
            ErrorProvider1.SetError(Me.txt_YearTo, "The position cannot be greater than the length of the Mask")
        Else

            If (year_to = day_from) Then
                ErrorProvider1.SetError(Me.txt_YearTo, "The position is already entered.")
                Exit Sub
            ElseIf (year_to = day_to) Then
                ErrorProvider1.SetError(Me.txt_YearTo, "The position is already entered.")
                Exit Sub
            ElseIf (year_to = month_from) Then
                ErrorProvider1.SetError(Me.txt_YearTo, "The position is already entered.")
                Exit Sub
            ElseIf (year_to = month_to) Then
                ErrorProvider1.SetError(Me.txt_YearTo, "The position is already entered.")
                Exit Sub
            ElseIf (Me.txt_YearFrom.Text = Me.txt_YearTo.Text) Then
                ErrorProvider1.SetError(Me.txt_YearTo, "The position is already entered.")
                Exit Sub
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' The fix-date mode needs no example, mask, positions, format combo or weekday option, so all
    ''' of them are hidden. Nothing is shown again here when the button is unchecked, because the
    ''' two other mode handlers set their own controls.
    ''' </summary>
    Private Sub Rb_FixDate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_FixDate.CheckedChanged
        Try
            If Rb_FixDate.Checked = True Then

                lbl_labelExInput.Visible = False
                lbl_ExampleInput.Visible = False
                lbl_dateMask.Visible = False
                lbl_day.Visible = False
                lbl_month.Visible = False
                lbl_Year.Visible = False
                chk_DayInseperateColumn.Visible = False

                Label12.Visible = False
                Label5.Visible = False

                txt_DateMask.Visible = False
                txt_DayFrom.Visible = False
                lbl_dayto.Visible = False
                txt_DayTo.Visible = False
                txt_MonthFrom.Visible = False
                lbl_monthTo.Visible = False
                txt_MonthTo.Visible = False
                txt_YearFrom.Visible = False
                lbl_YearTo.Visible = False
                txt_YearTo.Visible = False
                cb_DateFormat.Visible = False
                txt_op.Visible = False


            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and is disposed by Using once it closes.
        Using objQT As Frm_TipOftheDay = New Frm_TipOftheDay()
            objQT.ShowDialog()
        End Using
    End Sub
End Class
