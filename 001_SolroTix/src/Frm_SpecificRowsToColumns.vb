' Folds chosen rows of a sheet into extra columns. Rows that share a value in the group-by column
' are summed by matching text in a category column, and each group's sums are written onto one
' anchor row. The load and selection handlers fill the column lists and enable the input boxes,
' while the text-changed and load-values handlers capture up to four match terms into the load*
' fields. The OK handler then copies the sheet, works only on the copy, deletes the emptied rows
' and formats the new columns. Screen updating and alerts are switched off while Excel is driven,
' and the OK and Cancel handlers switch them back on.
Option Compare Text
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports System.Runtime.InteropServices
Imports WINCER_PF
Public Class Frm_SpecificRowsToColumns

#Region " Variables Declaration "
    ''' <summary>
    ''' Working copies of the four match terms. They are set from the load* fields each time OK
    ''' runs, and replaced by placeholder text when a term is empty or its output column was not
    ''' created.
    ''' </summary>
    Dim firstField As String = Nothing
    Dim secField As String = Nothing
    Dim thirdField As String = Nothing
    Dim fourthfield As String = Nothing
    ''' <summary>
    ''' Terms captured either from the match text boxes as they are typed or from the cells read by
    ''' the load-values button. They keep their values across OK attempts and are emptied when
    ''' reading a cell fails.
    ''' </summary>
    Dim loadFirstVal As String = Nothing
    Dim loadSecVal As String = Nothing
    Dim loadThirdVal As String = Nothing
    Dim loadFourthVal As String = Nothing
#End Region
    ''' <summary>
    ''' Category and group-by lists get only the ordered fields also found in gCFAllFields, and the
    ''' value list gets only those also found in gCFNum. Each list is led by "None", so index 0
    ''' means no choice. Any failure leaves the lists partly filled with no message.
    ''' </summary>
    Private Sub Frm_SpecificRowsToColumns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState Then
            QuickTip = "Row Values To Columns"
        ElseIf eCAAT_TS_SelectState Then
            QuickTip = "Row Values To Columns"
        Else
            QuickTip = "Row Values To Columns"
        End If

        Try
            cb_ConvertColumn.Items.Add("None")
            cb_GroupByCols.Items.Add("None")
            For coun As Integer = 0 To gCFOrderFields.Count - 1
                If gCFAllFields.Contains(gCFOrderFields.Item(coun).ToString()) Then
                    cb_ConvertColumn.Items.Add(gCFOrderFields.Item(coun))
                    cb_GroupByCols.Items.Add(gCFOrderFields.Item(coun))
                End If
            Next
            cb_ConvertColumn.SelectedIndex = 0
            cb_GroupByCols.SelectedIndex = 0

            cb_ValueColumn.Items.Add("None")
            For coun As Integer = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields.Item(coun).ToString()) Then
                    cb_ValueColumn.Items.Add(gCFOrderFields.Item(coun))
                End If
            Next
            cb_ValueColumn.SelectedIndex = 0
            ' Selecting the first count entry also raises the count list's SelectedIndexChanged
            ' handler, which sets which input boxes start enabled.
            cb_NoOFInputFields.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Bound to Click rather than CheckedChanged, so it opens the file dialog every time the option
    ''' is clicked, even when it is already selected. The sheet list is filled by the dialog's
    ''' FileOk handler, not here.
    ''' </summary>
    Private Sub Rb_SelectWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectWorkbook.Click
        If Rb_SelectWorkbook.Checked = True Then
            OpenFileDialog1.ShowDialog()
            lbl_SelectWorksheet.Visible = True
            lbl_workbookPath.Visible = True
            cb_Sheets.Visible = True
            txt_workbookPath.Visible = True
        Else
            lbl_SelectWorksheet.Visible = False
            lbl_workbookPath.Visible = False
            cb_Sheets.Visible = False
            txt_workbookPath.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the choices, then works on a copy of the active sheet, or of the chosen sheet in
    ''' the active workbook. New header columns are appended right of the used range, each group's
    ''' amounts are summed per matching term onto its anchor row, emptied rows are deleted and the
    ''' new columns formatted. On any error a message is shown, and the copy with its partial
    ''' changes stays in the workbook.
    ''' </summary>
    Private Sub btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok.Click
        Try
            If Rb_SelectWorkbook.Checked Then
                If txt_workbookPath.Text = "" Or txt_workbookPath.Text = Nothing Then
                    MessageBox.Show("Please select the workbook to perform the function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                ElseIf cb_Sheets.SelectedItem = "None" Then
                    MessageBox.Show("Please select the sheet name to perform the function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
            End If
            If cb_ConvertColumn.SelectedItem = "None" Then
                MessageBox.Show("Please select the column to convert.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf cb_ValueColumn.SelectedItem = "None" Then
                MessageBox.Show("Please select the column with values.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf cb_GroupByCols.SelectedItem = "None" Then
                MessageBox.Show("Please select the Group by column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf cb_NoOFInputFields.SelectedItem.ToString() = "---Select---" Then
                MessageBox.Show("Please select the No of fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub

            End If
            processThread.Show("Loading Results...Please wait.")

            Dim selsheetnameSp As String
            ' With the active-sheet option nothing is activated, so the sheet in front is used.
            ' Otherwise the chosen sheet is activated in the active workbook, which Workbooks.Open
            ' in FileOk made the opened file.
            If Rb_Activesheet.Checked = True Then
            ElseIf Rb_SelectWorkbook.Checked = True Then
                selsheetnameSp = Nothing
                selsheetnameSp = cb_Sheets.SelectedItem.ToString()
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(selsheetnameSp).Activate()
            End If

            Dim actsheet As String = Nothing
            Dim cpsheetname As String = Nothing
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            actsheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' Copying a sheet after itself makes the copy the active sheet, so every ActiveSheet
            ' call that follows acts on the copy and the original stays untouched.
            Globals.ThisAddIn.Application.Sheets(actsheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(actsheet))

            Try
                ' Renaming fails if the name is taken or longer than 31 characters, and the
                ' current second is then appended, the sheet's name shortened to fit. If that also
                ' fails, the outer handler reports the error.
                Globals.ThisAddIn.Application.ActiveSheet.Name = actsheet & "_copy"
            Catch ex As Exception
                ' For a sheet named Sales whose Sales_copy already exists, at second 7 the suffix
                ' is _copy7 and the name becomes Sales_copy7. A 30-character name keeps its first
                ' 25 characters, so the result is exactly 31.
                Dim suffix As String = "_copy" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = actsheet.Substring(0, Math.Min(actsheet.Length, 31 - suffix.Length)) & suffix
            End Try

            cpsheetname = Globals.ThisAddIn.Application.ActiveSheet.name

            Dim lastR As Integer = 1
            Dim Lastc As Integer = 1
            ' UsedRange counts are used as the last row and column, which equals cell positions
            ' only when the used range starts at A1. Headers are read from row 1 and data from row
            ' 2 down.
            lastR = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Lastc = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' Despite the names, these hold the column numbers of the optional output columns,
            ' with 0 meaning the column was not created.
            Dim igstContrirow As Integer = 0
            Dim sgstContrirow As Integer = 0
            Dim cgstContrirow As Integer = 0
            Dim cessContrirow As Integer = 0

            ' Layout of the new headers: category labels at Lastc+1, the Others total at Lastc+2,
            ' then one column per non-empty header box in the fixed order IGST, SGST, CGST, Cess
            ' with no gaps. For example, with Lastc = 5 and only the IGST and CGST boxes filled,
            ' IGST lands in column 8 and CGST in 9, while SGST and Cess stay 0.
            Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + 1).Value = txt_LedCol.Text
            Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + 2).Value = txt_TaxableValues.Text

            Dim i As Integer = 2
            ' An empty box compares equal to Nothing in VB string comparison, so a blank header
            ' box creates no column.
            If txt_IGST.Text <> Nothing Then
                i = i + 1
                Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + i).Value = txt_IGST.Text

                igstContrirow = Lastc + i
            End If

            If txt_SGST.Text <> Nothing Then
                i = i + 1
                Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + i).Value = txt_SGST.Text

                sgstContrirow = Lastc + i
            End If


            If txt_CGST.Text <> Nothing Then
                i = i + 1
                Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + i).Value = txt_CGST.Text

                cgstContrirow = Lastc + i
            End If


            If txt_Cess.Text <> Nothing Then
                i = i + 1
                Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + i).Value = txt_Cess.Text

                cessContrirow = Lastc + i
            End If


            Dim othervalue As String = Nothing
            Dim mymonthfromDate As String
            Dim addr As String = Nothing
            Dim othertaxablevalues As String = Nothing
            Dim mymonthTONew As String = Nothing
            Dim addr1 As String = Nothing
            Dim colvalue As Double = 0
            Dim igstcontri As Double = 0
            Dim cgstcontri As Double = 0
            Dim sgstcontri As Double = 0
            Dim cessContri As Double = 0
            Dim othercontri As Double = 0
            Dim multiplevalues As Double = 0
            Dim roaddr As Integer = 0
            Dim colConvert As String = cb_ConvertColumn.SelectedItem.ToString()
            Dim colValueCol As String = cb_ValueColumn.SelectedItem.ToString()
            Dim GroupValCol As String = cb_GroupByCols.SelectedItem.ToString()

            ' Header matching obeys Option Compare Text and so ignores case. The loop stops at
            ' Lastc, so the new headers are never searched. If a name occurs twice the rightmost
            ' column wins, and a name not found leaves its index at column 1.
            Dim cnvrtCol As Integer = 1
            Dim ValCol As Integer = 1
            Dim GroupCol As Integer = 1
            For z As Integer = 1 To Lastc
                If Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, z).Value = colConvert Then
                    cnvrtCol = z
                End If
                If Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, z).Value = colValueCol Then
                    ValCol = z
                End If
                If Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, z).Value = GroupValCol Then
                    GroupCol = z
                End If
            Next

            ' Terms come from the load* fields, not from the header boxes, so editing a header
            ' does not change what is matched, unless the header is cleared and has no column.
            firstField = loadFirstVal
            secField = loadSecVal
            thirdField = loadThirdVal
            fourthfield = loadFourthVal

            ' Contains with an empty string is always true, so an empty term would swallow every
            ' category. Empty terms, and terms whose output column was not created, are therefore
            ' set to the text Nothing, which matches only categories containing that word, since
            ' both sides are lowercased.
            If firstField = "" Or igstContrirow = 0 Then
                firstField = "Nothing"
            End If
            If secField = "" Or sgstContrirow = 0 Then
                secField = "Nothing"
            End If
            If thirdField = "" Or cgstContrirow = 0 Then
                thirdField = "Nothing"
            End If
            If fourthfield = "" Or cessContrirow = 0 Then
                fourthfield = "Nothing"
            End If

            ' Single pass down the data. Each row's group value is compared with the next row's,
            ' so a change marks the last row of a group; the bottom row is compared with the empty
            ' row beneath the data.
            For RCount As Integer = 2 To lastR
                ' Appending an empty string turns an empty cell into text before lowercasing, so a
                ' blank category matches no term and falls to Others.
                othervalue = LCase(Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount, cnvrtCol).Value & "")

                mymonthfromDate = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount, GroupCol).Value
                mymonthTONew = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount + 1, GroupCol).Value

                ' Reading into Double turns an empty cell into 0. A text value in the value column
                ' throws, and the outer handler reports the error.
                colvalue = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount, ValCol).Value
                multiplevalues = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount, ValCol + 1).Value
                ' A nonzero value in the cell right of the value column marks the anchor row that
                ' receives the group's results. Its own amount is neither summed nor cleared, and
                ' a later anchor in the same group replaces an earlier one.
                If multiplevalues <> 0 Or multiplevalues <> 0 Then
                    roaddr = RCount
                Else
                    ' Terms are tried in order, so a category containing two terms counts only
                    ' toward the first. Rows matching none add to Others, labelled with the first
                    ' such category met in the group, in lowercase.
                    If othervalue.Contains(LCase(firstField)) Then
                        igstcontri = igstcontri + colvalue
                    ElseIf othervalue.Contains(LCase(secField)) Then
                        sgstcontri = sgstcontri + colvalue
                    ElseIf othervalue.Contains(LCase(thirdField)) Then
                        cgstcontri = cgstcontri + colvalue
                    ElseIf othervalue.Contains(LCase(fourthfield)) Then
                        cessContri = cessContri + colvalue
                    Else
                        If othertaxablevalues = "" Or othertaxablevalues = vbNullString Then
                            othertaxablevalues = othervalue
                        End If
                        othercontri = othercontri + colvalue
                    End If

                    ' Clearing each folded row's amount lets the deletion pass below remove that
                    ' row.
                    Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount, ValCol).Value = ""
                End If

                ' Results are written only at a group's last row, and only if the group had an
                ' anchor. Without an anchor, the running sums and the Others label carry on into
                ' the next group.
                If mymonthfromDate = mymonthTONew Then
                    Continue For
                Else
                    ' Example: group Apr has row 2 Sales 100 with 118 beside it, row 3 "IGST
                    ' output" 18 and row 4 Freight 5, and the first term is igst. Row 2 becomes
                    ' the anchor, row 3 adds 18 to the IGST sum and row 4 adds 5 to Others as
                    ' freight. At row 4, where the next group is May, row 2 receives freight, 5
                    ' and 18 in the new columns.
                    If roaddr <> 0 Then
                        Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(roaddr, Lastc + 1).Value = othertaxablevalues
                        Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(roaddr, Lastc + 2).Value = othercontri

                        ' A zero tax sum leaves its cell blank, while the Others total is always
                        ' written, even when it is 0.
                        If igstcontri <> 0 Then
                            Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(roaddr, igstContrirow).Value = igstcontri
                        End If

                        If sgstcontri <> 0 Then
                            Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(roaddr, sgstContrirow).Value = sgstcontri
                        End If

                        If cgstcontri <> 0 Then
                            Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(roaddr, cgstContrirow).Value = cgstcontri
                        End If

                        If cessContri <> 0 Then
                            Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(roaddr, cessContrirow).Value = cessContri
                        End If

                        ' Resetting here, inside the anchor branch only, is what keeps one group's
                        ' sums out of the next.
                        igstcontri = 0
                        cgstcontri = 0
                        sgstcontri = 0
                        cessContri = 0
                        othercontri = 0
                        roaddr = 0
                        othertaxablevalues = ""

                    End If
                End If
            Next
            'process to delete blank rows
            Dim cellvalue As String = Nothing
            Dim cellvalue1 As String = Nothing

            ' Runs bottom-up so a deletion does not shift rows still to be checked. A row goes
            ' when both the value cell and its right-hand neighbour read as empty. Anchor rows,
            ' the header row and any row whose neighbour holds a value, even 0, stay.
            For RCount As Integer = lastR To 1 Step -1
                cellvalue = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount, ValCol).Value
                cellvalue1 = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(RCount, ValCol + 1).Value

                If cellvalue = Nothing And cellvalue1 = Nothing Then
                    Globals.ThisAddIn.Application.Sheets(cpsheetname).Rows((RCount) & ":" & (RCount)).Delete
                End If

            Next

            Dim StartColumn As String = Nothing
            Dim EndColumn As String = Nothing

            ' Cell addresses come back absolute, such as $G$1, so the second piece after splitting
            ' on $ is the column letters. With Lastc = 5 the range is G:K, covering the Others
            ' column and the four possible tax columns after it.
            StartColumn = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + 2).Address
            StartColumn = Split(StartColumn, "$", -1, CompareMethod.Text)(1)
            EndColumn = Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, Lastc + 6).Address
            EndColumn = Split(EndColumn, "$", -1, CompareMethod.Text)(1)

            Globals.ThisAddIn.Application.Sheets(cpsheetname).Columns(StartColumn & ":" & EndColumn).Select
            Globals.ThisAddIn.Application.Selection.Style = "Comma"

            '--------auto fit column width after updating cell contents
            Globals.ThisAddIn.Application.Sheets(cpsheetname).Columns.Autofit
            Globals.ThisAddIn.Application.Sheets(cpsheetname).Cells(1, 1).Select  '---select the first cell after consolidating the values

            ' On success the form closes after screen updating and alerts are restored. The catch
            ' path restores them too but keeps the form open so the inputs can be corrected.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            EndPrb()
            MessageBox.Show("Could not perform the function..Please check your inputs", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens the picked file, which becomes the active workbook, and lists its sheets after "None".
    ''' Setting index 0 raises the sheet-list handler, which reloads the column lists. On success
    ''' screen updating and alerts stay off until OK or Cancel turns them back on; on failure they
    ''' are restored at once.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        Try
            processThread.Show("Opening selected workbook...Please wait.")
            cb_Sheets.Items.Clear()
            txt_workbookPath.Text = OpenFileDialog1.FileName
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Workbooks.Open(txt_workbookPath.Text)
            cb_Sheets.Items.Add("None")
            For count As Integer = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                cb_Sheets.Items.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(count).Name)
            Next
            cb_Sheets.SelectedIndex = 0
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            EndPrb()
        Catch ex As Exception
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("Could not open the selected workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the three column lists after LoadGlobalVariables, this time from every entry of
    ''' gCFAllFields and gCFNum, without the gCFOrderFields filter used on load. Resetting the
    ''' category list to "None" also runs its handler, which clears the header boxes. Errors are
    ''' swallowed.
    ''' </summary>
    Private Sub cb_Sheets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Sheets.SelectedIndexChanged
        Try
            processThread.Show("Loading..Please wait.")
            cb_ConvertColumn.Items.Clear()
            cb_ValueColumn.Items.Clear()
            cb_GroupByCols.Items.Clear()

            LoadGlobalVariables()

            cb_ConvertColumn.Items.Add("None")
            cb_GroupByCols.Items.Add("None")

            Dim coun As Integer
            For coun = 0 To gCFAllFields.Count - 1
                cb_ConvertColumn.Items.Add(gCFAllFields.Item(coun))
                cb_GroupByCols.Items.Add(gCFAllFields.Item(coun))
            Next
            cb_ConvertColumn.SelectedIndex = 0
            cb_GroupByCols.SelectedIndex = 0

            cb_ValueColumn.Items.Add("None")
            For coun = 0 To gCFNum.Count - 1
                cb_ValueColumn.Items.Add(gCFNum.Item(coun))
            Next
            cb_ValueColumn.SelectedIndex = 0
            EndPrb()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only hides the workbook controls. Clicking the workbook option again reopens the file dialog
    ''' through that option's Click handler.
    ''' </summary>
    Private Sub Rb_Activesheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Activesheet.CheckedChanged
        If Rb_Activesheet.Checked = True Then
            lbl_SelectWorksheet.Visible = False
            lbl_workbookPath.Visible = False
            cb_Sheets.Visible = False
            txt_workbookPath.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing a category column fills default header names: the column name with _1 for the
    ''' labels, for example Ledger_1, and Others for the totals. Going back to None disables both
    ''' and clears every header box, including the four tax ones.
    ''' </summary>
    Private Sub cb_ConvertColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ConvertColumn.SelectedIndexChanged
        If cb_ConvertColumn.SelectedIndex <> 0 Then
            txt_LedCol.Enabled = True
            txt_TaxableValues.Enabled = True
            txt_LedCol.Text = cb_ConvertColumn.SelectedItem.ToString() & "_" & 1
            txt_TaxableValues.Text = "Others"
        Else
            txt_LedCol.Enabled = False
            txt_TaxableValues.Enabled = False
            txt_LedCol.Text = ""
            txt_TaxableValues.Text = ""
            txt_IGST.Text = ""
            txt_CGST.Text = ""
            txt_SGST.Text = ""
            txt_Cess.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Restoring screen updating and alerts here matters, because opening a workbook leaves them
    ''' switched off.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Turns screen updating and alerts back on and moves the form behind Excel so the sheet can be
    ''' seen.
    ''' </summary>
    Private Sub Btn_selectFirstField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.SendToBack()

    End Sub

    ''' <summary>
    ''' Each match box feeds two places: the matching header box, as the default name of the output
    ''' column, and the load* field that OK matches against. Editing the header box afterwards
    ''' changes only the header.
    ''' </summary>
    Private Sub txt_FirstField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_FirstField.TextChanged
        txt_IGST.Text = txt_FirstField.Text
        loadFirstVal = txt_FirstField.Text
    End Sub

    Private Sub txt_secondField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_secondField.TextChanged
        txt_SGST.Text = txt_secondField.Text

        loadSecVal = txt_secondField.Text

    End Sub

    Private Sub txt_thirdField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_thirdField.TextChanged
        txt_CGST.Text = txt_thirdField.Text
        loadThirdVal = txt_thirdField.Text
    End Sub

    Private Sub txt_FourthField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_FourthField.TextChanged
        txt_Cess.Text = txt_FourthField.Text

        loadFourthVal = txt_FourthField.Text

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when an option is set and when it is cleared, so switching options
    ''' runs this handler and the values handler, and each clears every box. When the count does not
    ''' parse, everything stays disabled. Otherwise only the address boxes up to the count are
    ''' enabled, and the header boxes wait for the load button.
    ''' </summary>
    Private Sub Rb_CellAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_CellAddress.CheckedChanged
        Btn_LoadValues.Enabled = True
        txt_FirstField.Text = "" : txt_secondField.Text = "" : txt_thirdField.Text = "" : txt_FourthField.Text = ""
        txt_FirstFieldCA.Text = "" : txt_SecFieldCA.Text = "" : txt_ThridFieldCA.Text = "" : txt_FourthFieldCA.Text = ""
        txt_IGST.Text = "" : txt_SGST.Text = "" : txt_CGST.Text = "" : txt_Cess.Text = ""

        txt_FirstField.Enabled = False : txt_secondField.Enabled = False : txt_thirdField.Enabled = False : txt_FourthField.Enabled = False
        txt_FirstFieldCA.Enabled = False : txt_SecFieldCA.Enabled = False : txt_ThridFieldCA.Enabled = False : txt_FourthFieldCA.Enabled = False
        txt_IGST.Enabled = False : txt_SGST.Enabled = False : txt_CGST.Enabled = False : txt_Cess.Enabled = False

        Dim noInputFlds As Integer = 1
        Try
            noInputFlds = CInt(cb_NoOFInputFields.SelectedItem.ToString())
        Catch ex As Exception
            Exit Sub
        End Try
        If Rb_CellAddress.Checked = True Then
            Select Case (noInputFlds)
                Case 1
                    txt_FirstFieldCA.Enabled = True
                Case 2
                    txt_FirstFieldCA.Enabled = True
                    txt_SecFieldCA.Enabled = True
                Case 3
                    txt_FirstFieldCA.Enabled = True
                    txt_SecFieldCA.Enabled = True
                    txt_ThridFieldCA.Enabled = True
                Case 4
                    txt_FirstFieldCA.Enabled = True
                    txt_SecFieldCA.Enabled = True
                    txt_ThridFieldCA.Enabled = True
                    txt_FourthFieldCA.Enabled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Lets through only backspace (code 8) and the digits 1 to 4 (codes 49 to 52); typing 5, code
    ''' 53, is suppressed.
    ''' </summary>
    Private Sub txt_NoOfInputFields_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 49 Or Asc(e.KeyChar) > 52 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disables every box, then enables the first N pairs for the chosen count N: match box plus
    ''' header box under the values option, address box plus header box otherwise. The count text is
    ''' converted to Integer implicitly, and only 1 to 4 enable anything.
    ''' </summary>
    Private Sub cb_NoOFInputFields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_NoOFInputFields.SelectedIndexChanged
        txt_FirstField.Enabled = False : txt_secondField.Enabled = False : txt_thirdField.Enabled = False : txt_FourthField.Enabled = False
        txt_FirstFieldCA.Enabled = False : txt_SecFieldCA.Enabled = False : txt_ThridFieldCA.Enabled = False : txt_FourthFieldCA.Enabled = False
        txt_IGST.Enabled = False : txt_SGST.Enabled = False : txt_CGST.Enabled = False : txt_Cess.Enabled = False
        Dim noInputFlds As Integer = 1
        If cb_NoOFInputFields.SelectedItem.ToString() <> "---Select---" Then
            noInputFlds = cb_NoOFInputFields.SelectedItem.ToString()
            If Rb_Values.Checked = True Then
                Select Case (noInputFlds)
                    Case 1
                        txt_FirstField.Enabled = True
                        txt_IGST.Enabled = True
                    Case 2
                        txt_FirstField.Enabled = True
                        txt_IGST.Enabled = True
                        txt_secondField.Enabled = True
                        txt_SGST.Enabled = True
                    Case 3
                        txt_FirstField.Enabled = True
                        txt_IGST.Enabled = True
                        txt_secondField.Enabled = True
                        txt_SGST.Enabled = True
                        txt_thirdField.Enabled = True
                        txt_CGST.Enabled = True
                    Case 4
                        txt_FirstField.Enabled = True
                        txt_IGST.Enabled = True
                        txt_secondField.Enabled = True
                        txt_SGST.Enabled = True
                        txt_thirdField.Enabled = True
                        txt_CGST.Enabled = True
                        txt_FourthField.Enabled = True
                        txt_Cess.Enabled = True
                End Select
            Else
                Select Case (noInputFlds)
                    Case 1
                        txt_FirstFieldCA.Enabled = True
                        txt_IGST.Enabled = True
                    Case 2
                        txt_FirstFieldCA.Enabled = True
                        txt_IGST.Enabled = True
                        txt_SecFieldCA.Enabled = True
                        txt_SGST.Enabled = True
                    Case 3
                        txt_FirstFieldCA.Enabled = True
                        txt_IGST.Enabled = True
                        txt_SecFieldCA.Enabled = True
                        txt_SGST.Enabled = True
                        txt_ThridFieldCA.Enabled = True
                        txt_CGST.Enabled = True
                    Case 4
                        txt_FirstFieldCA.Enabled = True
                        txt_IGST.Enabled = True
                        txt_SecFieldCA.Enabled = True
                        txt_SGST.Enabled = True
                        txt_ThridFieldCA.Enabled = True
                        txt_CGST.Enabled = True
                        txt_FourthFieldCA.Enabled = True
                        txt_Cess.Enabled = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the cell-address handler for typed match values. It clears all boxes,
    ''' disables the load button, and when this option is selected enables match and header boxes up
    ''' to the count.
    ''' </summary>
    Private Sub Rb_Values_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Values.CheckedChanged
        Btn_LoadValues.Enabled = False
        txt_FirstField.Text = "" : txt_secondField.Text = "" : txt_thirdField.Text = "" : txt_FourthField.Text = ""
        txt_FirstFieldCA.Text = "" : txt_SecFieldCA.Text = "" : txt_ThridFieldCA.Text = "" : txt_FourthFieldCA.Text = ""
        txt_IGST.Text = "" : txt_SGST.Text = "" : txt_CGST.Text = "" : txt_Cess.Text = ""
        txt_FirstField.Enabled = False : txt_secondField.Enabled = False : txt_thirdField.Enabled = False : txt_FourthField.Enabled = False
        txt_FirstFieldCA.Enabled = False : txt_SecFieldCA.Enabled = False : txt_ThridFieldCA.Enabled = False : txt_FourthFieldCA.Enabled = False
        txt_IGST.Enabled = False : txt_SGST.Enabled = False : txt_CGST.Enabled = False : txt_Cess.Enabled = False
        Dim noInputFlds As Integer = 1
        Try
            noInputFlds = CInt(cb_NoOFInputFields.SelectedItem.ToString())
        Catch ex As Exception
            Exit Sub
        End Try
        If Rb_Values.Checked = True Then
            Select Case (noInputFlds)
                Case 1
                    txt_FirstField.Enabled = True
                    txt_IGST.Enabled = True
                Case 2
                    txt_FirstField.Enabled = True
                    txt_IGST.Enabled = True
                    txt_secondField.Enabled = True
                    txt_SGST.Enabled = True
                Case 3
                    txt_FirstField.Enabled = True
                    txt_IGST.Enabled = True
                    txt_secondField.Enabled = True
                    txt_SGST.Enabled = True
                    txt_thirdField.Enabled = True
                    txt_CGST.Enabled = True
                Case 4
                    txt_FirstField.Enabled = True
                    txt_IGST.Enabled = True
                    txt_secondField.Enabled = True
                    txt_SGST.Enabled = True
                    txt_thirdField.Enabled = True
                    txt_CGST.Enabled = True
                    txt_FourthField.Enabled = True
                    txt_Cess.Enabled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' For each enabled address box, reads the cell at that address on the active sheet into both
    ''' the header box and the load* term. An address that Range rejects clears both, so that term
    ''' becomes the placeholder at OK. The active sheet is the one in front when the button is
    ''' pressed, which is not necessarily the sheet chosen in the sheet list.
    ''' </summary>
    Private Sub Btn_LoadValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LoadValues.Click
        If txt_FirstFieldCA.Enabled = True Then
            txt_IGST.Enabled = True
            Dim rangeStr As String = Nothing
            rangeStr = txt_FirstFieldCA.Text
            Try
                txt_IGST.Text = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value
                loadFirstVal = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value
            Catch ex As Exception
                txt_IGST.Text = ""
                loadFirstVal = ""
            End Try
        End If
        If txt_SecFieldCA.Enabled = True Then
            txt_SGST.Enabled = True
            Dim rangeStr As String = Nothing
            rangeStr = txt_SecFieldCA.Text
            Try
                txt_SGST.Text = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value

                loadSecVal = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value
            Catch ex As Exception
                txt_SGST.Text = ""
                loadSecVal = ""
            End Try
        End If

        If txt_ThridFieldCA.Enabled = True Then
            txt_CGST.Enabled = True
            Dim rangeStr As String = Nothing
            rangeStr = txt_ThridFieldCA.Text
            Try
                txt_CGST.Text = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value
                loadThirdVal = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value


            Catch ex As Exception
                txt_CGST.Text = ""
                loadThirdVal = ""
            End Try
        End If

        If txt_FourthFieldCA.Enabled = True Then
            txt_Cess.Enabled = True
            Dim rangeStr As String = Nothing
            rangeStr = txt_FourthFieldCA.Text
            Try
                txt_Cess.Text = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value
                loadFourthVal = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Value

            Catch ex As Exception
                txt_Cess.Text = ""
                loadFourthVal = ""
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Opens the same topic in the help file for the current mode, checking the BI flag first, then
    ''' TS, then falling back to the default file.
    ''' </summary>
    Private Sub Btn_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_help.Click
        If eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TransposeRowsToValues.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "TransposeRowsToValues.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TransposeRowsToValues.html")
        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes the tip form once its modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using TipoftheDay As New Frm_TipOftheDay
            TipoftheDay.ShowDialog()
        End Using
    End Sub
End Class
