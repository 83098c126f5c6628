' Menu actions for an Excel add-in that work on the active workbook, either by changing the
' selected cells directly or by opening a modal dialog. The delimiter swap first saves an undo
' copy of the workbook and keeps its path in the shared UndoFileLocation and UndoFileName. It then
' rewrites each selected cell so that the dot and comma separators change places. The transpose
' action copies the selection onto a new sheet with rows and columns swapped. The other handlers
' share one pattern: call LoadGlobalVariables, test CheckVal and the shared field lists gCFNum,
' gCFDate, gCFStr or gCFAllFields, open their form if the needed list has entries, and record the
' action name with eCAAT_UpdateMostUsedFunctions.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Math
Imports System.Runtime.InteropServices.Marshal

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Turns values such as "1.234,56" into "1,234.56" in the selected cells, after taking an undo
    ''' copy of the workbook; a cell changes only when its text has a dot and the part after the
    ''' first dot holds exactly one comma.
    ''' </summary>
    Public Shared Sub Mnu_SwapDelimiter_Click_new()
        ' Both undo fields are cleared first, so if the copy fails UndoFileLocation stays Nothing
        ' instead of keeping an earlier path, although UndoFileName may already hold the workbook
        ' name.
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try

            Dim BaseupDir As String = Nothing
            ' The folder path includes the current Windows user name, so each user gets a separate
            ' undo folder; it is not created here, and if it is missing SaveCopyAs throws and the
            ' catch leaves no undo copy.
            BaseupDir = "C:\ProgramData\PRISAREX\eCAAT\" + Environment.UserName + "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The name is split at its last dot. "Book1.xlsx"
            ' becomes "Book1_undo.xlsx". A name with no dot throws here, the error is swallowed,
            ' and no undo copy is made.
            Dim u_xplFileName() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            u_xplFileName(0) = u_xplFileName(0) & "_undo"
            ' An undo copy left by an earlier run under the same name is removed before the new
            ' one is saved; File.Delete does not throw when the file is absent.
            System.IO.File.Delete(BaseupDir + "\" + u_xplFileName(0) + "." + u_xplFileName(1))
            UndoFileLocation = BaseupDir + "\" + u_xplFileName(0) + "." + u_xplFileName(1) & ""
            ' SaveCopyAs writes a copy without changing the open workbook's own name or path, so
            ' the edits below still go to the original workbook.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try

        Try
            ' Every exit after this call, including the two message-box exits inside the loop and
            ' the outer catch, calls EndPrb to pair with StartPrB.
            StartPrB()
            Dim crowcount As Integer

            ' Cells are addressed relative to the selection's top-left cell through
            ' Selection.Cells(row, column), so these counts are loop bounds within the selection.
            Dim rowcount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim colcount As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim st_rownum As Integer
            Dim st_colnum As Integer
            Dim selected_col_num As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            ' 1048576 is the row count of a whole-column selection. In that case the used range's
            ' last row is taken, counted from the selection's first row.
            If rowcount = 1048576 Then
                rowcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ' st_rownum comes from the active cell, not from the selection's first row, and is
            ' used only to decide whether the first selected row is skipped as a header.
            st_rownum = Globals.ThisAddIn.Application.ActiveCell.Row
            For crowcount = 1 To rowcount

                For ccolcount = 1 To colcount

                    ' When the active cell is on sheet row 1, the row counter is raised to 2
                    ' before any cell is read, so the first selected row is never changed. After
                    ' that the counter no longer equals 1, so the remaining columns and all later
                    ' rows take the Else branch. With a one-row selection the column loop ends at
                    ' once and nothing changes.
                    If crowcount = 1 And st_rownum = 1 Then

                        crowcount += 1
                        If crowcount > rowcount Then Exit For
                        With Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount)
                            Try
                                ' An empty cell gives Nothing and is skipped.
                                Dim value1_2 As String = Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).value
                                If value1_2 Is Nothing Then Continue For
                                ' Example: "1.234,56" splits on the dot into "1" and "234,56", the
                                ' second part splits on the comma into "234" and "56", and the
                                ' cell receives "1,234.56". A value such as "1.234.567,89" has no
                                ' comma in its second part ("234"), so it is left as it is.
                                Dim t_value_array() As String = value1_2.Split(".")
                                If t_value_array.Length >= 2 Then
                                    Try
                                        Dim size() As String = t_value_array(1).Split(",")
                                        ' A second part without exactly one comma, as in "12.5",
                                        ' leaves the cell untouched, and errors from the split or
                                        ' the write are ignored for this cell only.
                                        If size.Length = 2 Then
                                            Dim t_val = t_value_array(0) + "," + size(0) + "." + size(1)
                                            Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).value = t_val
                                            ' The format applies to the cell's whole sheet column
                                            ' and is set again for each converted cell, so cells
                                            ' in that column outside the selection also get it.
                                            Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).EntireColumn.numberformat = "$0.00"
                                        Else
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' A value with no dot is written back from the String it was
                                    ' read into.
                                    Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).value = value1_2
                                End If
                            Catch ex As Exception
                                ' Any other failure while reading or writing a cell stops the
                                ' whole run with a message, and cells already converted keep their
                                ' new values.
                                EndPrb()
                                MessageBox.Show("The selected column is not a number", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End With
                    Else
                        ' The Else branch does the same conversion for all other rows. Here the
                        ' comma split sits outside the inner Try, so an error there reaches the
                        ' message-box catch instead of being ignored.
                        With Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount)
                            Try
                                Dim value1_2e As String = Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).value
                                If value1_2e Is Nothing Then Continue For
                                Dim t_valuee_array() As String = value1_2e.Split(".")
                                If t_valuee_array.Length >= 2 Then
                                    Dim size1() As String = t_valuee_array(1).Split(",")
                                    If size1.Length = 2 Then
                                        Try
                                            Dim t_val_le = t_valuee_array(0) + "," + size1(0) + "." + size1(1)
                                            Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).value = t_val_le
                                            Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).EntireColumn.numberformat = "$0.00"
                                        Catch ex As Exception
                                        End Try
                                    Else
                                    End If
                                Else
                                    Globals.ThisAddIn.Application.Selection.Cells(crowcount, ccolcount).value = value1_2e
                                End If
                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("The selected column is not a number", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End With
                    End If
                Next
            Next
            EndPrb()
            ' Usage is recorded only when both loops finish, so the message-box exits skip it.
            eCAAT_UpdateMostUsedFunctions("Swap Delimiter")
        Catch ex As Exception
            EndPrb()
            MessageBox.Show("Selected Cells/Column are not in number format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Pastes the current selection, transposed, into cell A1 of a new sheet placed after the
    ''' active one.
    ''' </summary>
    Public Shared Sub Mnu_Transpose_Cells_Click_new()
        Try
            LoadGlobalVariables()
            ' When CheckVal is 1, the copy is skipped, but the clipboard clearing and the usage
            ' record below still run.
            If CheckVal = 1 Then
            ElseIf gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else

                Globals.ThisAddIn.Application.Selection.copy()
                ' Worksheets.Add makes the new sheet active, so the renaming and the paste at
                ' Cells(1, 1) both apply to it, and the range copied just before is still on the
                ' clipboard.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet)
                Dim sheetname As String = "Transpose"
                ' The sheet name is the value ListOfSheetNames returns for the base name
                ' "Transpose".
                Dim str_sheet_name As String = ListOfSheetNames(sheetname)
                Globals.ThisAddIn.Application.ActiveSheet.name = str_sheet_name
                Globals.ThisAddIn.Application.Cells(1, 1).pastespecial(SkipBlanks:=False, Transpose:=True)
            End If
            ' Empties the system clipboard after the paste, so the copied range is not left on it.
            Clipboard.Clear()
            eCAAT_UpdateMostUsedFunctions("Selected Cells")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the column-to-table dialog with no field check and records the usage once the modal
    ''' dialog closes.
    ''' </summary>
    Public Shared Sub Mnu_ColumnToTable_Click_new()
        Try
            LoadGlobalVariables()
            Dim frmColumntotable As New Frm_ColumnToTable
            frmColumntotable.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Column To Table")
        Catch ex As Exception
        End Try
    End Sub

#Region "Analysis"
    ''' <summary>
    ''' After LoadGlobalVariables, CheckVal = 1 skips the form but still records "Stratify -
    ''' Numeric". Otherwise CheckVal is reset to 0 and the form opens only if gCFNum has entries; an
    ''' empty list shows a message and exits before the usage record. Exceptions are caught without
    ''' a message.
    ''' </summary>
    Public Shared Sub Mnu_SatNumericB_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim obj = New FrmStaNumeric()
                    obj.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - Numeric")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Needs both a date field and a numeric field. The date list is checked first, so when both
    ''' lists are empty only the date message appears.
    ''' </summary>
    Public Shared Sub Mnu_SatDateB_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim obj = New FrmStaDate
                    obj.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - Date")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Needs both a character field and a numeric field, checked in that order, with one message
    ''' for the first list found empty.
    ''' </summary>
    Public Shared Sub Mnu_SatCharacterB_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim objstr = New FrmStaCharacter()
                    objstr.ShowDialog()
                End If

            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - Character")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only the numeric list is checked before the key-field stratification form opens; the usage
    ''' record follows the same CheckVal rule as the other handlers.
    ''' </summary>
    Public Shared Sub Mnu_SatKeyfield_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim objstr = New FrmAnaKeyfieldSatisfication()
                    objstr.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - KeyField")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same numeric-field check as the numeric stratification. Because ShowDialog is
    ''' modal, "Summarize - Quick" is recorded only after the form closes.
    ''' </summary>
    Public Shared Sub Mnu_QuickSummarise_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim obj = New FrmSummarize()
                    obj.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Summarize - Quick")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the key-field summary form when gCFNum has entries and records "Summarize - KeyField"
    ''' after it closes, or right away when CheckVal is 1.
    ''' </summary>
    Public Shared Sub Mnu_KeyFiledSummarise_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim obj = New FrmASKeyField
                    obj.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Summarize - KeyField")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Count accepts fields of any type, so it checks gCFAllFields instead of the numeric list.
    ''' </summary>
    Public Shared Sub Mnu_Count_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim frmcount As New FrmAnalysisCount
                    frmcount.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Totals - Count")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Totals need a numeric field; an empty gCFNum shows a message and exits without recording
    ''' usage.
    ''' </summary>
    Public Shared Sub Mnu_Sum_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim frmsum As New FrmAnalysisTotal
                    frmsum.ShowDialog()

                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Totals - Sum")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the cumulative and sub-total form under the same numeric-field check and records
    ''' "Totals - Cum./Sub Total" afterwards.
    ''' </summary>
    Public Shared Sub Mnu_CumulativeTotal_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim frmsumcumu As New FrmAnalysisCumulativeTotal()
                    frmsumcumu.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Totals - Cum./Sub Total")

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Profile_Data_Classify"
    ''' <summary>
    ''' Classify needs both a character field and a numeric field, checked in that order, before
    ''' Temp_Frm_Classify opens.
    ''' </summary>
    Public Shared Sub Profile_Data_Classify_Btn_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim Temp_Frm_Classify_s As New Temp_Frm_Classify()
                    Temp_Frm_Classify_s.ShowDialog()

                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Classify")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Like Count, this handler checks gCFAllFields, then opens Frm_ClassifyTestNewLogic and
    ''' records "Group By" after the dialog closes.
    ''' </summary>
    Public Shared Sub Profile_Data_GroupBy_Btn_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim Frm_ClassifyTestNewLogics As New Frm_ClassifyTestNewLogic()
                    Frm_ClassifyTestNewLogics.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Group By")

        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
