' Profiles the character layout of one worksheet column in the Excel add-in and highlights rows
' whose layout differs from a reference. On load the form fills its field list from the global
' field collections, minus date fields, and sets a default yellow highlight colour. The colour
' picker overwrites the shared intResult and R, G, B fields, which the OK handler later uses for
' both the cell fill and the colour filter. Pressing OK checks the chosen reference mode, appends
' a pattern column and a length column after the used range of the active sheet, fills them row by
' row, shades the pattern cells that do not match and can filter on that shade. When
' eLambda_Status is "True" the same sequence runs for each listed worksheet in each listed
' workbook, and Option Compare Text makes the plain = string comparisons in this file
' case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel
Imports PRISAREX_PF

''' <summary>
''' Form-level state carries over between events: the colour picked here is read by the OK handler,
''' and the store_CharValues list built at load decides which combo text counts as a known field.
''' </summary>
Public Class Frm_InconsistentDataFormat


    ''' <summary>
    ''' Colour as a Win32 integer laid out 0x00BBGGRR, so red is the lowest byte; the value is
    ''' written straight to Interior.Color, which uses the same layout.
    ''' </summary>
    Dim intResult As Long
    ''' <summary>
    ''' R, G and B are split out of intResult each time a colour is applied, so RGB(R, G, B) in the
    ''' colour filter rebuilds the same integer.
    ''' </summary>
    Dim R As Long
    Dim G As Long
    Dim B As Long
    Dim RangeFrom As String = Nothing
    Dim RangeTo As String = Nothing
    ''' <summary>
    ''' Field names offered in cbo_InputValue; the OK handlers only build patterns when the combo
    ''' text equals one of these entries.
    ''' </summary>
    Dim store_CharValues As ArrayList = New ArrayList
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Pattern text being built; it is reset to Nothing before each cell so patterns never carry
    ''' over between rows, and it is reused for the combo text when no field matched.
    ''' </summary>
    Dim res As String = Nothing

    Private Sub Frm_InconsistentDataFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then

        End If

        ' Every branch assigns the same tip text, so the product flags do not change QuickTip
        ' here.
        If eCAAT_Pro_SelectState = True Then

            QuickTip = "Inconsistent Data Format"

        ElseIf eCAAT_BI_SelectState = True Then

            QuickTip = "Inconsistent Data Format"

        ElseIf eCAAT_TS_SelectState = True Then

            QuickTip = "Inconsistent Data Format"

        Else

            QuickTip = "Inconsistent Data Format"

        End If

        ' The combo and its backing list are both rebuilt, so reopening the form does not
        ' duplicate entries.
        cbo_InputValue.Items.Clear()
        store_CharValues = New ArrayList

        Try
            Stylize(Me)


            ' When the two global collections have the same size the ordered list is used, which
            ' keeps the combo in the order the OK handler uses to turn a field into a column
            ' number; otherwise every field from gCFAllFields is listed.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = (0) To gCFAllFields.Count - (1)
                    store_CharValues.Add(gCFOrderFields.Item(i))
                Next
            Else
                For i = (0) To gCFAllFields.Count - (1)
                    store_CharValues.Add(gCFAllFields.Item(i))
                Next
            End If

            ' Date fields are removed from the choices; ArrayList.Remove deletes only the first
            ' equal entry and does nothing when the name is absent.
            For c = 0 To gCFDate.Count - 1
                store_CharValues.Remove(gCFDate.Item(c))
            Next

            For j = (0) To store_CharValues.Count - (1)
                cbo_InputValue.Items.Add(store_CharValues.Item(j).ToString)
            Next

            ' Preselects the first field; if no fields remain, the assignment throws and the empty
            ' Catch leaves the combo with nothing selected.
            cbo_InputValue.SelectedIndex = 0
        Catch ex As Exception

        End Try

        Try
            ' Default highlight colour: 65535 is 0x00FFFF, which splits into R = 65535 Mod 256 =
            ' 255, G = (65535 \ 256) Mod 256 = 255 and B = (65535 \ 65536) Mod 256 = 0, so the
            ' swatch starts yellow.
            intResult = 65535

            R = intResult Mod 256
            G = (intResult \ 256) Mod 256
            B = (intResult \ 65536) Mod 256
            PictureBox1.BackColor = Color.FromArgb(R, G, B)
        Catch ex As Exception

        End Try
        Try
            Dim s As String = Globals.ThisAddIn.Application.Selection.Address
            s = s.Replace("$", "")
        Catch ex As Exception
        End Try


    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        ' Marks the saved template as not modified, closes the form and turns screen updating and
        ' alerts back on, since the OK handler switches them off while it works.
        SavedTemplate_ModifiedStatus = "False"
        Try
            Me.Close()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_SelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectColor.Click
        Try
            ' Cancelling the dialog leaves intResult and the swatch unchanged.
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' ToWin32 packs the colour as 0x00BBGGRR; pure blue (0, 0, 255) gives 16711680,
                ' which the lines below split back into R = 0, G = 0 and B = 255.
                intResult = ColorTranslator.ToWin32(ColorDialog1.Color)

            Else
                Exit Sub
            End If

            Try
                R = intResult Mod 256
                G = (intResult \ 256) Mod 256
                B = (intResult \ 65536) Mod 256
                PictureBox1.BackColor = Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub


    Private Sub Chk_SelectFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectFilter.CheckedChanged
        Try
            ' The filter list only ever holds the field chosen in cbo_InputValue; if nothing is
            ' selected, SelectedItem is Nothing, ToString throws and the empty Catch leaves
            ' Cbo_FilterOn visible but empty.
            If Chk_SelectFilter.Checked = True Then

                Cbo_FilterOn.Visible = True
                Cbo_FilterOn.Items.Clear()
                Cbo_FilterOn.Items.Add(cbo_InputValue.SelectedItem.ToString)
                Cbo_FilterOn.SelectedIndex = 0

            ElseIf Chk_SelectFilter.Checked = False Then

                Cbo_FilterOn.Visible = False

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        ' The help file is picked by the first product flag that is set, checked in the order BI,
        ' TS, Pro, with a general file as the fallback; every branch opens the same topic.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "InconsistentDataFormat.html")

        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "InconsistentDataFormat.html")

        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "InconsistentDataFormat.html")

        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "InconsistentDataFormat.html")


        End If

    End Sub


    ''' <summary>
    ''' Default mode compares each row against the pattern in row 2, so neither the address box nor
    ''' the format box is shown.
    ''' </summary>
    Private Sub rb_DefaultFirstCell_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_DefaultFirstCell.CheckedChanged
        If rb_DefaultFirstCell.Checked = True Then
            lbl_CellAddress.Visible = False
            txt_CellAddress.Visible = False
            lbl_SelectFormat.Visible = False
            txt_SpecificFormat.Visible = False
            Label6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Cell mode needs an address whose row number supplies the reference pattern.
    ''' </summary>
    Private Sub rb_SelectCell_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SelectCell.CheckedChanged
        If rb_SelectCell.Checked = True Then
            lbl_CellAddress.Visible = True
            txt_CellAddress.Visible = True
            lbl_SelectFormat.Visible = False
            txt_SpecificFormat.Visible = False
            Label6.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless reading Range(reference) on the active sheet sets a positive Err.Number;
    ''' On Error Resume Next lets execution reach that check instead of raising, so an address such
    ''' as "B7" passes and text Excel cannot parse as a range fails.
    ''' </summary>
    Public Function checkIfRangeExists(ByVal reference As String) As Boolean
        checkIfRangeExists = False
        Dim Rg As Microsoft.Office.Interop.Excel.Range
        On Error Resume Next

        Rg = Globals.ThisAddIn.Application.ActiveSheet.Range(reference)

        If Err.Number > 0 Then

        Else
            checkIfRangeExists = True
        End If

    End Function

    Private Sub txt_CellAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_CellAddress.TextChanged
        ' Editing the address clears the invalid-address marker that the OK handlers set.
        ErrorProvider1.Clear()
    End Sub

    Private Sub rb_SpecificFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SpecificFormat.CheckedChanged
        If rb_SpecificFormat.Checked = True Then
            lbl_SelectFormat.Visible = True
            txt_SpecificFormat.Visible = True
            lbl_CellAddress.Visible = False
            txt_CellAddress.Visible = False
            Label6.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Single-sheet run on the active sheet; when eLambda_Status is "True" the work goes to
    ''' eLambda_Highlights_DataFormat_Function, which repeats these steps over many workbooks and
    ''' sheets.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        If eLambda_Status = "True" Then
            eLambda_Highlights_DataFormat_Function()
        Else
            EmptyGlobalVariables()
            res = Nothing
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Dim result As Integer = 0
            Dim errorcode As Integer = 0
            Try

                Dim FieldName As String = Nothing
                Dim SheetName As String = Nothing
                Dim Col As Integer = 0
                Dim Row As Integer = 0
                Dim TotalRows As Integer = 0
                Dim size = 0


                ' Input is checked before any sheet change, so a blank or unparsable address stops
                ' the run with nothing written.
                If rb_SelectCell.Checked = True Then

                    If txt_CellAddress.Text = "" Then
                        MessageBox.Show("Enter the cell address.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    Else
                        ErrorProvider1.Clear()
                        If checkIfRangeExists(txt_CellAddress.Text) = False Then
                            ErrorProvider1.SetError(txt_CellAddress, "The Cell Address is invalid.")
                            Exit Sub
                        End If
                    End If

                End If

                If rb_SpecificFormat.Checked = True Then

                    If txt_SpecificFormat.Text = "" Then
                        MessageBox.Show("Enter the specific data format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    Else

                        ' CheckFormatValidity accepts only the letters N, C and S in either case,
                        ' so only formats made of those letters reach the sheet comparison.
                        If CheckFormatValidity(txt_SpecificFormat.Text) = False Then
                            MessageBox.Show("Enter valid data format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Exit Sub
                        End If
                    End If
                End If

                Try
                    ' When a saved template is being updated, its selected row is deleted and the
                    ' template is flagged as modified before the new run.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try

                ' Alerts and screen updating stay off for the whole run and are turned back on at
                ' the end of this handler.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                StartPrB()
                Try
                    ' Finds the chosen field's position in gCFOrderFields, compared
                    ' case-insensitively, and uses it as the sheet column: index 0 is column A, so
                    ' the third field gives Col = 3 (column C).
                    For i = (0) To gCFOrderFields.Count - (1)
                        If LCase(cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields.Item(i).ToString) Then

                            FieldName = cbo_InputValue.SelectedItem.ToString
                            Col = i + 1

                            ' Output goes just past the used range: with a used range five columns
                            ' wide, size = 6, so column F gets the Format Character header and
                            ' column G gets Field Length.
                            Dim space As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                            ' Row is the used-range row count and becomes the last row processed;
                            ' row 1 is treated as the header.
                            Row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            size = space + 1

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size).Value = CheckListOfFieldName("Format Character")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size).font.bold = True

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size + 1).Value = CheckListOfFieldName("Field Length")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size + 1).font.bold = True

                        End If
                    Next

                Catch ex As Exception

                End Try

                ' In demo mode at most rows 2 to 5000 are processed.
                If gREeCAATDemo = True Then
                    If (Row > 5000) Then
                        Row = 5000
                    End If
                End If
                Dim str As String = Nothing
                str = cbo_InputValue.Text.ToString
                ' Each pattern is anchored to the start of a one-character string, so it tests
                ' just that character; only ASCII letters and digits are mapped, and any other
                ' character, including spaces and accented letters, is copied unchanged.
                Dim alphaPattern As String = "^[a-zA-Z]"
                Dim digitPattern As String = "^[0-9]"
                ' The pattern columns are filled only when the combo text equals an entry of
                ' store_CharValues; errorcode = 1 records that a match was found.
                For t = (0) To store_CharValues.Count - (1)
                    If str = store_CharValues.Item(t).ToString Then

                        Try
                            For x = 2 To Row


                                res = Nothing
                                Try

                                    ' An empty cell has no value, so ToString throws; the Catch
                                    ' then writes length 0 and leaves the format cell empty.
                                    Dim arr = Globals.ThisAddIn.Application.ActiveSheet.Cells(x, Col).value.ToString

                                    Dim arr1() As Char
                                    arr1 = arr.ToCharArray


                                    ' Example: "AB-12" becomes "CC-NN", and its length 5 is
                                    ' written in the next column.
                                    For I = 0 To Linq.Enumerable.Count(arr1) - 1
                                        Dim tempStr As String = Nothing
                                        tempStr = arr1(I)
                                        Dim alpha As Match = Regex.Match(tempStr, alphaPattern)
                                        Dim digit As Match = Regex.Match(tempStr, digitPattern)
                                        If (alpha.Success) Then
                                            res = res & "C"

                                        ElseIf (digit.Success) Then
                                            res = res & "N"
                                        Else
                                            res = res & tempStr
                                        End If

                                    Next

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(x, size).value = res
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(x, size + 1).Value = Len(res)
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(x, size + 1).Value = 0
                                End Try

                            Next
                            ' Both new columns are sized to their content once all rows are
                            ' written.
                            Globals.ThisAddIn.Application.Columns(size).EntireColumn.AutoFit()
                            Globals.ThisAddIn.Application.Columns(size + 1).EntireColumn.AutoFit()
                        Catch ex As Exception

                        End Try

                        errorcode = 1
                        Exit For
                    End If

                Next

                SheetName = Globals.ThisAddIn.Application.ActiveSheet.Name

                ' Three reference modes follow; in each, every row from 2 to Row whose pattern
                ' differs from the reference is selected and filled with intResult, and matching
                ' rows are left as they are.
                If rb_DefaultFirstCell.Checked = True Then

                    Try
                        Dim strfirstcell As String = ""
                        ' The reference is the pattern computed for row 2, the first data row.
                        strfirstcell = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, size).Value

                        For i = 2 To Row
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Value = strfirstcell Then
                                Continue For
                            Else

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Select()
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = Excel.XlPattern.xlPatternSolid
                                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                    .Color = intResult
                                    ' R, G and B are refreshed from intResult here so the colour
                                    ' filter below matches the fill just applied.
                                    R = intResult Mod 256
                                    G = (intResult \ 256) Mod 256
                                    B = (intResult \ 65536) Mod 256
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With
                            End If
                        Next

                    Catch ex As Exception

                    End Try

                ElseIf rb_SelectCell.Checked = True Then
                    Dim cellAddr As String = ""
                    Dim strCellVal As String = ""
                    Dim strNum As String = ""
                    Dim intNum As Integer = 0
                    Try
                        cellAddr = txt_CellAddress.Text


                        ' Only the digits of the address are kept to find the reference row, so
                        ' "B7" reads the pattern in row 7 of the format column and "AB12" reads
                        ' row 12; the column letters are ignored.
                        Dim words As Char() = cellAddr.ToCharArray()

                        For Each letter As Char In words
                            If Char.IsDigit(letter) Then strNum &= letter
                        Next
                        ' An address with no digits makes Integer.Parse throw, and the empty Catch
                        ' then skips highlighting for this mode.
                        intNum = Integer.Parse(strNum)

                        strCellVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(intNum, size).Value


                        For i = 2 To Row
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Value = strCellVal Then
                                Continue For
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Select()
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = Excel.XlPattern.xlPatternSolid
                                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                    .Color = intResult
                                    R = intResult Mod 256
                                    G = (intResult \ 256) Mod 256
                                    B = (intResult \ 65536) Mod 256
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With
                            End If
                        Next

                    Catch ex As Exception

                    End Try


                ElseIf rb_SpecificFormat.Checked = True Then

                    Try
                        Dim strspecificformat As String = ""
                        ' The typed format is compared with each generated pattern; under Option
                        ' Compare Text a typed "ccnn" matches "CCNN".
                        strspecificformat = txt_SpecificFormat.Text

                        For i = 2 To Row
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Value = strspecificformat Then
                                Continue For
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Select()
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = Excel.XlPattern.xlPatternSolid
                                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                    .Color = intResult
                                    R = intResult Mod 256
                                    G = (intResult \ 256) Mod 256
                                    B = (intResult \ 65536) Mod 256
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With
                            End If
                        Next

                    Catch ex As Exception

                    End Try

                End If

                ' With the filter box ticked, AutoFilter is applied from the Format Character
                ' header and rows are filtered to cells whose fill is RGB(R, G, B); Field equals
                ' the sheet column number because the filter range starts at column A.
                If Chk_SelectFilter.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, size).Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=size, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                End If


                ' If the combo text matched no listed field, nothing was written to the sheet; the
                ' combo text itself is turned into a pattern in res and the form stays open,
                ' otherwise the form closes.
                If errorcode = 0 Then
                    Dim chars As Char() = cbo_InputValue.Text.ToString.ToCharArray()

                    For i = 0 To Linq.Enumerable.Count(chars) - 1
                        Dim tempStr As String = Nothing
                        tempStr = chars(i)
                        Dim alpha As Match = Regex.Match(tempStr, alphaPattern)
                        Dim digit As Match = Regex.Match(tempStr, digitPattern)
                        If (alpha.Success) Then
                            res = res & "C"
                        ElseIf (digit.Success) Then
                            res = res & "N"
                        Else
                            res = res & tempStr
                        End If
                    Next

                Else
                    Me.Close()
                End If

                ' EndPrb is called at the end of the Try, in its Catch and once more below, so the
                ' progress display is closed whether or not the body threw.
                EndPrb()
            Catch ex As Exception
                EndPrb()
            End Try
            EndPrb()
            ' Cursor, screen updating and alerts are restored even after a failed run, because
            ' these lines sit outside the Try.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when every character is N, C or S; under Option Compare Text the test
    ''' against the lower-case letters also accepts upper case, so "CCNN" and "ccnn" pass while
    ''' "CC-NN" fails at the hyphen. An empty string skips the loop and returns True; the OK
    ''' handlers reject empty text before calling.
    ''' </summary>
    Protected Function CheckFormatValidity(ByVal Str As String) As Boolean
        Dim Result As Boolean = True
        Dim Temp As Char() = Str.ToCharArray()
        Dim CharValues As ArrayList = New ArrayList
        For Each C As Char In Temp
            If CStr(C) = LCase("N") Or CStr(C) = LCase("C") Or CStr(C) = LCase("S") Then
                Result = True
            Else
                Result = False
                Exit For
            End If
        Next

        CheckFormatValidity = Result
    End Function

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click

        ' The tip dialog is shown modally and disposed when it closes.
        Using f As Frm_TipOftheDay = New Frm_TipOftheDay()
            f.ShowDialog()
        End Using

    End Sub


    ''' <summary>
    ''' Multi-workbook form of the OK action: input is checked once, then in each workbook of
    ''' eLambda_WorkbookNames whose window can be activated, each worksheet of
    ''' eLambda_WorksheetNames that exists there is activated and gets the same pattern columns,
    ''' highlighting and optional filter that Btn_OK_Click applies to the active sheet.
    ''' </summary>
    Private Sub eLambda_Highlights_DataFormat_Function()
        EmptyGlobalVariables()
        res = Nothing
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Dim result As Integer = 0
        ' errorcode, Col, Row and size are declared once for the whole run, so values set on one
        ' sheet are still present when a later sheet is processed.
        Dim errorcode As Integer = 0
        Try

            Dim FieldName As String = Nothing
            Dim SheetName As String = Nothing
            Dim Col As Integer = 0
            Dim Row As Integer = 0
            Dim TotalRows As Integer = 0
            Dim size = 0


            If rb_SelectCell.Checked = True Then

                If txt_CellAddress.Text = "" Then
                    MessageBox.Show("Enter the cell address.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                Else
                    ErrorProvider1.Clear()
                    If checkIfRangeExists(txt_CellAddress.Text) = False Then
                        ErrorProvider1.SetError(txt_CellAddress, "The Cell Address is invalid.")
                        Exit Sub
                    End If
                End If

            End If

            If rb_SpecificFormat.Checked = True Then

                If txt_SpecificFormat.Text = "" Then
                    MessageBox.Show("Enter the specific data format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                Else

                    If CheckFormatValidity(txt_SpecificFormat.Text) = False Then
                        MessageBox.Show("Enter valid data format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                End If
            End If

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            StartPrB()
            ' Workbooks are visited in list order; every step below acts on whichever workbook and
            ' sheet are active at that moment.
            For eLambda_index As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim currentWorkbookName As String = eLambda_WorkbookNames(eLambda_index).ToString()

                Try
                    ' If activation fails, that workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(If(currentWorkbookName, "")).Activate()

                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                ' Names of the sheets in this workbook, used so that listed sheets missing here
                ' are skipped instead of being activated.
                Dim currentWorkbookWorksheetNames As ArrayList = New ArrayList
                Try
                    For Each xSheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        currentWorkbookWorksheetNames.Add(xSheet.Name)
                    Next
                Catch ex As Exception

                End Try

                For eLambda_Index_1 As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim currentSheetName As String = eLambda_WorksheetNames(eLambda_Index_1).ToString()

                    ' ArrayList.Contains uses Object.Equals, so the sheet name must match in case;
                    ' Option Compare Text does not apply to this check.
                    If currentWorkbookWorksheetNames.Contains(CObj(currentSheetName)) Then

                        ' The progress message shows the sheet name in double quotes, using
                        ' Chr(34).
                        processThread.Show("Loading " & Chr(34) & currentSheetName & Chr(34) & " Results...Please Wait")

                        tabname = currentSheetName & "$"
                        ' The sheet is activated because the pattern and highlight code below
                        ' reads and writes ActiveSheet.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currentSheetName).Activate()


                        Try
                            ' Same column lookup and header writing as Btn_OK_Click, repeated
                            ' against the sheet just activated.
                            For i = (0) To gCFOrderFields.Count - (1)
                                If LCase(cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields.Item(i).ToString) Then

                                    FieldName = cbo_InputValue.SelectedItem.ToString
                                    Col = i + 1

                                    Dim space As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                                    Row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                    size = space + 1

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size).Value = CheckListOfFieldName("Format Character")
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size).font.bold = True

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size + 1).Value = CheckListOfFieldName("Field Length")
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, size + 1).font.bold = True


                                End If
                            Next


                        Catch ex As Exception

                        End Try

                        If gREeCAATDemo = True Then
                            If (Row > 5000) Then
                                Row = 5000
                            End If
                        End If

                        Dim str As String = Nothing
                        str = cbo_InputValue.Text.ToString
                        Dim alphaPattern As String = "^[a-zA-Z]"
                        Dim digitPattern As String = "^[0-9]"

                        ' Same per-row pattern building as Btn_OK_Click: letters become C, digits
                        ' become N, other characters are kept, and the length goes in the next
                        ' column.
                        For t = (0) To store_CharValues.Count - (1)

                            If str = store_CharValues.Item(t).ToString Then

                                Try
                                    For x = 2 To Row
                                        res = Nothing


                                        Try

                                            Dim arr = Globals.ThisAddIn.Application.ActiveSheet.Cells(x, Col).value.ToString
                                            Dim arr1() As Char
                                            arr1 = arr.ToCharArray


                                            For I = 0 To Linq.Enumerable.Count(arr1) - 1
                                                Dim tempStr As String = Nothing
                                                tempStr = arr1(I)
                                                Dim alpha As Match = Regex.Match(tempStr, alphaPattern)
                                                Dim digit As Match = Regex.Match(tempStr, digitPattern)
                                                If (alpha.Success) Then
                                                    res = res & "C"

                                                ElseIf (digit.Success) Then
                                                    res = res & "N"
                                                Else
                                                    res = res & tempStr
                                                End If

                                            Next

                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(x, size).value = res
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(x, size + 1).Value = Len(res)

                                        Catch ex As Exception
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(x, size + 1).Value = 0
                                        End Try

                                    Next

                                    Globals.ThisAddIn.Application.Columns(size).EntireColumn.AutoFit()
                                    Globals.ThisAddIn.Application.Columns(size + 1).EntireColumn.AutoFit()

                                Catch ex As Exception

                                End Try

                                errorcode = 1
                                Exit For
                            End If

                        Next
                        SheetName = Globals.ThisAddIn.Application.ActiveSheet.Name

                        ' The reference modes and fill steps match Btn_OK_Click and use the colour
                        ' held in intResult for every sheet.
                        If rb_DefaultFirstCell.Checked = True Then

                            Try

                                Dim strfirstcell As String = ""
                                strfirstcell = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, size).Value

                                For i = 2 To Row
                                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Value = strfirstcell Then
                                        Continue For
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior
                                            .Pattern = Excel.XlPattern.xlPatternSolid
                                            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = (intResult \ 256) Mod 256
                                            B = (intResult \ 65536) Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0
                                        End With
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        ElseIf rb_SelectCell.Checked = True Then

                            Dim cellAddr As String = ""
                            Dim strCellVal As String = ""
                            Dim strNum As String = ""
                            Dim intNum As Integer = 0

                            Try
                                cellAddr = txt_CellAddress.Text

                                Dim words As Char() = cellAddr.ToCharArray()

                                For Each letter As Char In words
                                    If Char.IsDigit(letter) Then strNum &= letter
                                Next
                                intNum = Integer.Parse(strNum)

                                strCellVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(intNum, size).Value

                                For i = 2 To Row
                                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Value = strCellVal Then
                                        Continue For
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior
                                            .Pattern = Excel.XlPattern.xlPatternSolid
                                            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = (intResult \ 256) Mod 256
                                            B = (intResult \ 65536) Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0
                                        End With
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        ElseIf rb_SpecificFormat.Checked = True Then
                            Try

                                Dim strspecificformat As String = ""
                                strspecificformat = txt_SpecificFormat.Text

                                For i = 2 To Row
                                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Value = strspecificformat Then
                                        Continue For
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i, size).Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior

                                            .Pattern = Excel.XlPattern.xlPatternSolid
                                            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = (intResult \ 256) Mod 256
                                            B = (intResult \ 65536) Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0


                                        End With
                                    End If
                                Next


                            Catch ex As Exception

                            End Try

                        End If

                        If Chk_SelectFilter.Checked = True Then
                            Globals.ThisAddIn.Application.Cells(1, size).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=size, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                        End If

                        ' Since errorcode is not reset between sheets, the combo-text fallback
                        ' runs only while no earlier sheet has matched the field; once one has,
                        ' this branch calls Me.Close instead.
                        If errorcode = 0 Then
                            Dim chars As Char() = cbo_InputValue.Text.ToString.ToCharArray()

                            For i = 0 To Linq.Enumerable.Count(chars) - 1
                                Dim tempStr As String = Nothing
                                tempStr = chars(i)
                                Dim alpha As Match = Regex.Match(tempStr, alphaPattern)
                                Dim digit As Match = Regex.Match(tempStr, digitPattern)
                                If (alpha.Success) Then
                                    res = res & "C"
                                ElseIf (digit.Success) Then
                                    res = res & "N"
                                Else
                                    res = res & tempStr
                                End If
                            Next

                        Else
                            Me.Close()
                        End If
                        EndPrb()

                    End If
                    ' EndProgressBar and Save run for every listed sheet name, including names
                    ' absent from this workbook, and the workbook is saved once more after its
                    ' sheet loop.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next


        Catch ex As Exception
            EndPrb()
        End Try
        ' The form closes after all workbooks, including when the run stopped on an exception.
        Me.Close()
        EndPrb()

        ' Cursor, screen updating and alerts are restored outside the Try, so this happens on both
        ' the normal and the failing path.
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
End Class
