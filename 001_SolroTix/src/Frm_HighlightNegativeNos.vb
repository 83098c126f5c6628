' Lets the user pick numeric columns of a sheet and either give every cell below the header that
' holds a negative value a solid fill in a chosen color, or add a unique-values conditional format
' in that color, and optionally turn on an AutoFilter by that cell color for one chosen column.
' The load handler fills the column checklist from the shared numeric and money field lists and
' sets a default color. The color button replaces the shared intResult, and R, G and B are split
' out of it again each time it is applied. Btn_OK_Click works on the active sheet unless
' eLambda_Status is "True"; in that case eLambda_HighlightsNegativeNos_Function repeats the same
' work for each listed workbook and sheet and saves them. Excel screen updating and alerts are
' switched off during a run and switched back on before it returns, including in its error
' handlers, and Option Compare Text makes this file's string comparisons ignore case.
Option Compare Text
Imports xcel = Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing
Imports System.Collections
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Diagnostics
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports System.Linq
Imports Control = System.Windows.Forms.Control
Imports TextBox = System.Windows.Forms.TextBox
Imports ComboBox = System.Windows.Forms.ComboBox
Imports ListBox = System.Windows.Forms.ListBox
Imports Button = System.Windows.Forms.Button
Imports RadioButton = System.Windows.Forms.RadioButton
Imports CheckBox = System.Windows.Forms.CheckBox
Imports Label = System.Windows.Forms.Label

Public Class Frm_HighlightNegativeNos

    ''' <summary>
    ''' Packed Win32 color used for every fill and filter: red is the low byte, then green, then
    ''' blue. It is set to 65535 on load and replaced from the color dialog.
    ''' </summary>
    Dim intResult As Long
    ''' <summary>
    ''' R, G and B hold the byte components last split out of intResult. The AutoFilter criterion is
    ''' rebuilt from them with RGB, which packs them back into the same number.
    ''' </summary>
    Dim R As Long
    Dim G As Long
    Dim B As Long
    Dim Cp As String = Nothing
    ''' <summary>
    ''' QuickTip is set from whichever product flag is on, and the rest of the setup runs inside a
    ''' Try whose failures are ignored, so a setup that fails partway still leaves the form open.
    ''' </summary>
    Private Sub Frm_HighlightNegativeNos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Highlight (-ve) / Unique Nos."
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "-ve / Unique Numbers"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "-ve / Unique Numbers"
        Else
            QuickTip = "-ve / Unique Numbers"
        End If
        Try
            Stylize(Me)
            ' With neither numeric nor money fields there is nothing to list, so the user is told
            ' and the form disposes itself before the checklist is built.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.DoEvents()
                Me.Dispose()
                Exit Sub
            End If
            Chkl_NumericCols.Items.Clear()
            ' Columns are listed in gCFOrderFields order, keeping only names found in gCFNum or
            ' gCFMoney. A name found in both lists is added twice.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields.Item(i).ToString()) Then
                    Chkl_NumericCols.Items.Add(gCFOrderFields.Item(i))
                End If
                If gCFMoney.Contains(gCFOrderFields.Item(i).ToString()) Then
                    Chkl_NumericCols.Items.Add(gCFOrderFields.Item(i))
                End If
            Next
            Try
                ' Default color traced: R = 65535 Mod 256 = 255, G = (65535 \ 256) Mod 256 = 255
                ' and B = (65535 \ 65536) Mod 256 = 0, and the preview box is painted with those
                ' components.
                intResult = 65535
                R = intResult Mod &H100
                G = (intResult \ &H100) Mod &H100
                B = (intResult \ &H10000) Mod &H100
                PictureBox1.BackColor = Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The new tick state decides whether the checklist is passed to SelectAll or to UnSelectAll.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked = True Then
            SelectAll(Chkl_NumericCols)
        Else
            UnSelectAll(Chkl_NumericCols)
        End If
    End Sub

    ''' <summary>
    ''' Marks the saved template as not modified and closes without touching the sheet. Screen
    ''' updating and alerts are turned back on whatever state a run left them in.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' In eLambda mode the whole run is handed to eLambda_HighlightsNegativeNos_Function, which
        ' reads the same column ticks, mode and filter choice, and this handler does nothing more.
        If eLambda_Status = "True" Then
            eLambda_HighlightsNegativeNos_Function()
            Exit Sub
        Else
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Try
                ' With no column ticked nothing on the sheet changes, and the display settings
                ' switched off above are restored before returning.
                If Chkl_NumericCols.CheckedItems.Count = 0 Then
                    MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
                Try
                    ' When an existing saved template is being updated, its selected row is removed
                    ' once the columns are chosen, before the run.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                ' Ticked column names are collected as strings in checklist order, and this list
                ' drives the per-column loops below.
                Dim selectedItems As New ArrayList
                For i As Integer = 0 To Chkl_NumericCols.Items.Count - 1
                    If Chkl_NumericCols.GetItemChecked(i) Then
                        selectedItems.Add(Chkl_NumericCols.Items(i).ToString)
                    End If

                Next
                Dim selectedHeader As String = Nothing
                Dim selectedSheet As String = Nothing
                Dim rCnt As Integer = 0
                Dim result1 As Object
                Dim result2 As Object
                ' Only the sheet that is active now is processed. result2 takes the used-range row
                ' count and serves directly as the last row number, so each column range runs from
                ' row 2 down to that row.
                selectedSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
                Globals.ThisAddIn.Application.Worksheets(selectedSheet).Select()
                result2 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                If Rb_NegativeNo.Checked = True Then
                    For i As Integer = 0 To selectedItems.Count - 1
                        selectedHeader = selectedItems(i).ToString
                        ' Match with type 0 finds the exact header text in row 1 and returns its
                        ' column number. A header missing from row 1 makes WorksheetFunction.Match
                        ' throw, which ends the run in the outer Catch.
                        result1 = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                        ' rCnt keeps the column number of the header picked in the filter combo
                        ' box, and the comparison ignores case. If that header is never reached in
                        ' the loop, rCnt stays 0.
                        If Chk_SelectFilter.Checked = True Then
                            If selectedHeader = Cbo_FilterOn.SelectedItem.ToString Then
                                rCnt = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                            End If
                        End If
                        Dim r1 As Excel.Range
                        Dim r2 As Excel.Range
                        Globals.ThisAddIn.Application.Worksheets(selectedSheet).Select()
                        r1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, result1), Globals.ThisAddIn.Application.Cells(result2, result1))
                        r1.Select()
                        r2 = Nothing
                        Dim c As Excel.Range
                        ' Each cell of the selected column range is tested in turn. Only cells
                        ' holding a value below zero are selected and given a solid intResult fill
                        ' with tint and shade reset, while other cells keep their formatting.
                        For Each c In Globals.ThisAddIn.Application.Selection
                            If c.value < 0 Then
                                c.Select()
                                Globals.ThisAddIn.Application.Selection.Interior.Pattern = xcel.XlPattern.xlPatternSolid
                                Globals.ThisAddIn.Application.Selection.Interior.PatternColorIndex = xcel.XlPattern.xlPatternAutomatic
                                Globals.ThisAddIn.Application.Selection.Interior.Color = intResult
                                ' R, G and B are refreshed from intResult so that the color filter
                                ' applied after the loop matches the fill just used.
                                R = intResult Mod &H100
                                G = (intResult \ &H100) Mod &H100
                                B = (intResult \ &H10000) Mod &H100

                                Globals.ThisAddIn.Application.Selection.Interior.TintAndShade = 0
                                Globals.ThisAddIn.Application.Selection.Interior.PatternTintAndShade = 0
                            End If
                        Next c
                    Next
                    ' With filtering on, AutoFilter is toggled from the header of column rCnt and
                    ' then applied over the whole sheet on field rCnt with the fill color as
                    ' criterion, so only rows whose cell in that column has this fill stay
                    ' visible. Example: for intResult 65535, RGB(255, 255, 0) = 255 + 255*256 =
                    ' 65535 again.
                    If Chk_SelectFilter.Checked = True Then
                        Globals.ThisAddIn.Application.Cells(1, rCnt).Select()
                        Globals.ThisAddIn.Application.Selection.AutoFilter()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=rCnt,
                                                                                                     Criteria1:=RGB(R, G, B),
                                                                                                     Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                    End If
                ElseIf Rb_UniqueNo.Checked = True Then
                    ' For each ticked column, existing conditional formats on rows 2 to result2
                    ' are deleted first, so repeated runs do not stack rules. One unique-values
                    ' rule with a solid intResult fill is then added, so the highlight follows
                    ' later edits to the values rather than being painted once.
                    For i As Integer = 0 To selectedItems.Count - 1
                        selectedHeader = selectedItems(i).ToString

                        result1 = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                        If Chk_SelectFilter.Checked = True Then
                            If selectedHeader = Cbo_FilterOn.SelectedItem.ToString Then
                                rCnt = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                            End If
                        End If
                        Dim r1 As Excel.Range
                        Dim r2 As Excel.Range
                        Dim CF As Excel.UniqueValues
                        Globals.ThisAddIn.Application.Worksheets(selectedSheet).Select()
                        r1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, result1), Globals.ThisAddIn.Application.Cells(result2, result1))
                        r1.Select()
                        r1.FormatConditions.Delete()
                        CF = r1.FormatConditions.AddUniqueValues()
                        ' xlUnique makes the rule format values that occur only once within the
                        ' column range.
                        CF.DupeUnique = xcel.XlDupeUnique.xlUnique
                        With CF.Interior
                            .Pattern = xcel.XlPattern.xlPatternSolid
                            .PatternColorIndex = xcel.XlPattern.xlPatternAutomatic
                            .Color = intResult
                            R = intResult Mod &H100
                            G = (intResult \ &H100) Mod &H100
                            B = (intResult \ &H10000) Mod &H100

                            .TintAndShade = 0
                            .PatternTintAndShade = 0
                        End With
                    Next
                    If Chk_SelectFilter.Checked = True Then
                        Globals.ThisAddIn.Application.Cells(1, rCnt).Select()
                        Globals.ThisAddIn.Application.Selection.AutoFilter()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=rCnt,
                                                                                                   Criteria1:=RGB(R, G, B),
                                                                                                   Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                    End If
                End If
                ' After a successful run the selection returns to A1, the form goes away and Excel
                ' display settings are restored.
                Globals.ThisAddIn.Application.Range("A1:A1").Select()
                Me.Dispose()
                Me.Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
                ' Any failure, a missing header included, keeps the highlights already applied,
                ' shows no message and only restores display settings.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the dialog keeps the current color. ToWin32 packs the choice as red + green*256 +
    ''' blue*65536, so the Mod and \ steps recover each byte; for 255 that gives R 255, G 0 and B 0.
    ''' </summary>
    Private Sub Btn_SelectColor_Click(sender As Object, e As EventArgs) Handles Btn_SelectColor.Click
        Try
            If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                intResult = ColorTranslator.ToWin32(ColorDialog1.Color)
            Else
                Exit Sub
            End If
            Try
                R = intResult Mod &H100
                G = (intResult \ &H100) Mod &H100
                B = (intResult \ &H10000) Mod &H100
                PictureBox1.BackColor = Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turning filtering on shows the combo box and fills it with the ticked columns, with the
    ''' first one preselected. With nothing ticked, setting SelectedIndex to 0 throws, the Catch
    ''' swallows it, and the box stays visible and empty.
    ''' </summary>
    Private Sub Chk_SelectFilter_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectFilter.CheckedChanged
        Try
            If Chk_SelectFilter.Checked = True Then
                Cbo_FilterOn.Visible = True
                Cbo_FilterOn.Items.Clear()

                For i As Integer = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems(i).ToString)
                Next
                Cbo_FilterOn.SelectedIndex = 0
            ElseIf Chk_SelectFilter.Checked = False Then
                Cbo_FilterOn.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The filter choices are cleared every time and refilled from the currently ticked columns
    ''' only while filtering is on. ItemCheck also reaches this handler through BeginInvoke.
    ''' </summary>
    Private Sub Chkl_NumericCols_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chkl_NumericCols.SelectedIndexChanged
        Try
            Cbo_FilterOn.Items.Clear()
            If Chk_SelectFilter.Checked = True Then
                For i As Integer = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems(i).ToString)
                Next
                Cbo_FilterOn.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Chkl_NumericCols_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Chkl_NumericCols.ItemCheck
        ' The tick state changes after this event, so the filter choices are rebuilt once it has.
        Me.BeginInvoke(New MethodInvoker(Sub() Chkl_NumericCols_SelectedIndexChanged(sender, EventArgs.Empty)))
    End Sub

    ''' <summary>
    ''' The help file and topic follow the product flags, here checked in the order BI, TS, Pro,
    ''' unlike the Pro-first order in the load handler.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "NegativeUniqueNumbers.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "NegativeUniqueNumbers.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "HighlightNegativeUniqueNumbers.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "NegativeUniqueNumbers.html")
        End If
    End Sub

    ''' <summary>
    ''' The tip window is shown modally, and Using disposes it once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objfrmQuickTip As New Frm_TipOftheDay
            objfrmQuickTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Repeats the negative or unique highlighting for each workbook in eLambda_WorkbookNames and,
    ''' within each one, for each sheet in eLambda_WorksheetNames that the workbook contains, saving
    ''' as it goes. Header positions are looked up again on every sheet, so the same header may sit
    ''' in a different column on each sheet.
    ''' </summary>
    Private Sub eLambda_HighlightsNegativeNos_Function()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        Try
            If Chkl_NumericCols.CheckedItems.Count = 0 Then
                MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            End If
            Dim selectedItems As New ArrayList
            For K As Integer = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(K) Then
                    selectedItems.Add(Chkl_NumericCols.Items(K).ToString)
                End If

            Next

            For i1 As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim selected_workbook As String = eLambda_WorkbookNames.Item(i1).ToString
                Try
                    ' If the window cannot be activated, that workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(selected_workbook).Activate() 'activate each workbook first 
                Catch ex As Exception
                    Continue For
                End Try
                ' The active workbook's full name goes into the shared s. The names of all its
                ' sheets are gathered into allArr, so that each listed sheet can be checked before
                ' it is used.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim allArr As New ArrayList
                Try
                    For Each wrkSht In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        allArr.Add(wrkSht.Name())
                    Next
                Catch ex As Exception

                End Try
                For i As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim selected_worksheets As String = eLambda_WorksheetNames.Item(i).ToString
                    ' A listed sheet missing from this workbook jumps to Skip, which still selects
                    ' A1, ends the progress bar and saves the workbook.
                    If allArr.Contains(selected_worksheets) Then
                    Else
                        GoTo Skip
                    End If
                    ' The progress text names the sheet in quotes, and the shared tabname is set
                    ' to the sheet name followed by $.
                    WINCER_PF.processThread.Show("Loading """ + selected_worksheets + """ Results...Please Wait")
                    tabname = selected_worksheets + "$"
                    Dim selectedHeader As String = Nothing
                    Dim selectedSheet As String = Nothing
                    Dim rCnt As Integer = 0
                    Dim result1 As Object
                    Dim result2 As Object
                    ' The listed sheet is selected and processed.
                    selectedSheet = selected_worksheets
                    Globals.ThisAddIn.Application.Worksheets(selectedSheet).Select()
                    ' As in Btn_OK_Click, the used-range row count of this sheet acts as its last
                    ' row.
                    result2 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    If Rb_NegativeNo.Checked = True Then
                        For n As Integer = 0 To selectedItems.Count - 1
                            selectedHeader = selectedItems(n).ToString
                            ' A header not found on this sheet makes Match throw. The outer Catch
                            ' then stops the whole run, so later sheets and workbooks are not
                            ' processed.
                            result1 = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                            If Chk_SelectFilter.Checked = True Then
                                If selectedHeader = Cbo_FilterOn.SelectedItem.ToString Then
                                    rCnt = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                                End If
                            End If
                            Dim r1 As Excel.Range
                            Dim r2 As Excel.Range
                            Globals.ThisAddIn.Application.Worksheets(selectedSheet).Select()
                            r1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, result1), Globals.ThisAddIn.Application.Cells(result2, result1))
                            r1.Select()
                            r2 = Nothing
                            Dim c As Excel.Range
                            For Each c In Globals.ThisAddIn.Application.Selection
                                If c.value < 0 Then
                                    c.Select()
                                    Globals.ThisAddIn.Application.Selection.Interior.Pattern = xcel.XlPattern.xlPatternSolid
                                    Globals.ThisAddIn.Application.Selection.Interior.PatternColorIndex = xcel.XlPattern.xlPatternAutomatic
                                    Globals.ThisAddIn.Application.Selection.Interior.Color = intResult
                                    R = intResult Mod &H100
                                    G = (intResult \ &H100) Mod &H100
                                    B = (intResult \ &H10000) Mod &H100

                                    Globals.ThisAddIn.Application.Selection.Interior.TintAndShade = 0
                                    Globals.ThisAddIn.Application.Selection.Interior.PatternTintAndShade = 0
                                End If
                            Next c
                        Next
                        ' The color filter is applied per sheet, using the rCnt found on this
                        ' sheet and the R, G and B last computed from intResult.
                        If Chk_SelectFilter.Checked = True Then
                            Globals.ThisAddIn.Application.Cells(1, rCnt).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=rCnt,
                                                                                                         Criteria1:=RGB(R, G, B),
                                                                                                         Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                        End If
                    ElseIf Rb_UniqueNo.Checked = True Then
                        ' As in the single-sheet path, old conditional formats on each column
                        ' range are deleted before one unique-values rule is added.
                        For n As Integer = 0 To selectedItems.Count - 1
                            selectedHeader = selectedItems(n).ToString

                            result1 = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                            If Chk_SelectFilter.Checked = True Then
                                If selectedHeader = Cbo_FilterOn.SelectedItem.ToString Then
                                    rCnt = Globals.ThisAddIn.Application.WorksheetFunction.Match(selectedHeader, Globals.ThisAddIn.Application.Sheets(selectedSheet).Rows(1), 0)
                                End If
                            End If
                            Dim r1 As Excel.Range
                            Dim r2 As Excel.Range
                            Dim CF As Excel.UniqueValues
                            Globals.ThisAddIn.Application.Worksheets(selectedSheet).Select()
                            r1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, result1), Globals.ThisAddIn.Application.Cells(result2, result1))
                            r1.Select()
                            r1.FormatConditions.Delete()
                            CF = r1.FormatConditions.AddUniqueValues()
                            CF.DupeUnique = xcel.XlDupeUnique.xlUnique
                            With CF.Interior
                                .Pattern = xcel.XlPattern.xlPatternSolid
                                .PatternColorIndex = xcel.XlPattern.xlPatternAutomatic
                                .Color = intResult
                                R = intResult Mod &H100
                                G = (intResult \ &H100) Mod &H100
                                B = (intResult \ &H10000) Mod &H100

                                .TintAndShade = 0
                                .PatternTintAndShade = 0
                            End With
                        Next
                        If Chk_SelectFilter.Checked = True Then
                            Globals.ThisAddIn.Application.Cells(1, rCnt).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=rCnt,
                                                                                                       Criteria1:=RGB(R, G, B),
                                                                                                       Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                        End If

                    End If
Skip:
                    ' Each processed or skipped sheet ends with A1 selected, the progress bar
                    ' ended and the workbook saved. The workbook is saved once more after all its
                    ' listed sheets.
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next

        Catch ex As Exception
            ' An error anywhere stops the remaining workbooks, and changes already saved stay
            ' saved.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
        ' These steps run after both success and failure: the progress bar is ended, the form is
        ' closed and the display settings are restored.
        EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
End Class
