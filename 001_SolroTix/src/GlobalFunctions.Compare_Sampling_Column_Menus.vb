' Menu handlers that open the workbook comparison, sampling, column, query and row tools of an
' Excel add-in, plus one handler that cleans the selected cells in place. Most handlers follow the
' same gate: reload shared state with LoadGlobalVariables, sometimes call DemoLic_ValidationMsg,
' and go on only when GlobalVariable1.CheckVal is not 1. They then check that enough sheets or
' fields of the right kind exist and show the matching form modally. Several then record the use
' through eCAAT_UpdateMostUsedFunctions. All handlers but the last show any exception in a message
' box instead of letting it escape to the caller.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Management
Imports SolroTix.Frm_Data_Aggregation
Imports WincerPF

Partial Public Class GlobalFunctions
    ''' <summary>
    ''' Comparing needs at least two entries in AvailableSheets and a non-empty gCFAllFields. Either
    ''' failed check exits before the usage counter runs, so rejected attempts are not counted.
    ''' </summary>
    Public Shared Sub Mnu_CompareFile_Click()
        Try
            GlobalVariable1.LoadGlobalVariables()
            Call GlobalVariable1.DemoLic_ValidationMsg()
            ' The empty Then branch means a CheckVal of 1 skips the form and every data check, but
            ' control still falls through to the usage update below. The Else branch resets any
            ' other value to 0 before continuing.
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_CompareFiles
                frm.ShowDialog()
            End If
            ' This line runs after the form closes and also when CheckVal was 1. Only the Exit Sub
            ' paths above bypass it.
            eCAAT_UpdateMostUsedFunctions("Compare Files")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same guards and ordering as the compare handler: at least two sheets, then at least
    ''' one field, then the modal form and the usage record.
    ''' </summary>
    Public Shared Sub Mnu_Appand_Click()
        Try
            GlobalVariable1.LoadGlobalVariables()
            Call GlobalVariable1.DemoLic_ValidationMsg()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_AppendFiles
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Append Files")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the compare and append handlers, no DemoLic_ValidationMsg call is made and nothing is
    ''' recorded in the most-used list. A numeric field is required because gCFNum must be
    ''' non-empty, even when gCFAllFields has entries.
    ''' </summary>
    Public Shared Sub Mnu_Consolidate_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_Consolidate
                frm.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the aggregation form with no sheet or field checks, so it appears even when no data is
    ''' loaded. No usage is recorded.
    ''' </summary>
    Public Shared Sub Mnu_DataAggregation_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                Dim frm As New Frm_Data_Aggregation1
                frm.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Four guards run in order: more than one sheet, any field, a character field (gCFStr) and a
    ''' numeric field (gCFNum). Only the first failing check shows its message. For example, a
    ''' workbook with text columns only passes the first three and stops at the numeric check.
    ''' </summary>
    Public Shared Sub Mnu_Authentication_Click()
        Try
            GlobalVariable1.LoadGlobalVariables()
            Call GlobalVariable1.DemoLic_ValidationMsg()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmAuthentication
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Authentication Check")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Needs only one field of any type. The usage label is recorded even when CheckVal was 1 and
    ''' the form was never shown.
    ''' </summary>
    Public Shared Sub Mnu_StratifiedRandom_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmSatisfiedRandomSampling
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratified Random Sampling")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same shape as the stratified handler: one field needed, modal form, then the usage record
    ''' under its own label.
    ''' </summary>
    Public Shared Sub Mnu_Random_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmRandomSampling
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Random Sampling")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same shape again, recorded as Systematic Sampling.
    ''' </summary>
    Public Shared Sub Mnu_Systematic_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmSystematicSampling
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Systematic Sampling")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The navigator form needs no fields or sheets, so only the CheckVal gate applies and nothing
    ''' is recorded.
    ''' </summary>
    Public Shared Sub Mnu_WorkbookNavigator_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0

                Dim frm As New WorkBookNavigator
                frm.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' CheckVal is not consulted here. The only requirement is a positive gCFTotalRows, and the
    ''' usage is recorded only after the form has been shown, because the Else branch exits first.
    ''' </summary>
    Public Shared Sub Mnu_RowView_Click()
        Try
            LoadGlobalVariables()
            If gCFTotalRows > 0 Then ' not displaying msgbox if allFields count =0 because fieldname can be manually added using Caption,Name buttons of"Job Info" tab
                Dim frm As New FrmRowView
                frm.ShowDialog()
            Else
                MessageBox.Show("No Rows available to perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            eCAAT_UpdateMostUsedFunctions("Row Properties")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requires at least one field. No usage record follows.
    ''' </summary>
    Public Shared Sub Mnu_SplitColumn_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmSplitColumn
                frm.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requires at least one field. No usage record follows.
    ''' </summary>
    Public Shared Sub Mnu_CombineColumn_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmCombineColumn
                frm.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requires at least one field and then an explicit Yes to the warning, because the
    ''' rearrangement cannot be undone.
    ''' </summary>
    Public Shared Sub Mnu_ArrangeColumn_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim RetStr As DialogResult
                RetStr = MessageBox.Show("You cannot undo columns after they are re-arranged. Do you want to proceed?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' Answering No returns quietly with no form and no message, and this handler never
                ' records usage.
                If RetStr.Equals(DialogResult.Yes) Then
                    Dim frm As New FrmArrangeColumn
                    frm.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Recorded in the most-used list under the label Dynamic Query rather than the handler's own
    ''' name.
    ''' </summary>
    Public Shared Sub Mnu_QueryByValues_Click()
        Try
            LoadGlobalVariables()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmQueryByValues
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Dynamic Query")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Calls DemoLic_ValidationMsg like the compare handlers but checks only for fields, not for
    ''' multiple sheets, since it works on a single sheet.
    ''' </summary>
    Public Shared Sub Mnu_SplitSheetByGroup_Click()
        Try
            LoadGlobalVariables()
            Call GlobalVariable1.DemoLic_ValidationMsg()
            If GlobalVariable1.CheckVal = 1 Then
            Else
                GlobalVariable1.CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frm As New FrmsplitsheetbyGroup
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Split By Group")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Screen updating is switched off before the confirmation prompt. It is restored by the last
    ''' line whatever the answer, because that line sits outside the Try.
    ''' </summary>
    Public Shared Sub Mnu_RemoveNANCharacter_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim msgbox1 As DialogResult = MessageBox.Show("This Function remove's any Non-Alpha Numeric Characters for the selected cells. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        Try
            If msgbox1.Equals(DialogResult.Yes) = True Then
                ' The progress bar starts only after a Yes. It is closed either after the loops
                ' finish or in the Catch block, so an exception in the loop does not leave it
                ' open.
                GlobalVariable1.StartPrB()
                Dim rowcount, columncount As Integer
                Dim i, j As Integer
                Dim colindex As Long
                Dim selectedrowIndex As Integer

                ' The loop bounds come from the current selection. Cells(i, j) is indexed relative
                ' to the selection's top-left cell, so i and j both start at 1 whatever the
                ' selection's position on the sheet.
                rowcount = Globals.ThisAddIn.Application.Selection.Rows.Count()
                columncount = Globals.ThisAddIn.Application.Selection.Columns.Count
                colindex = Globals.ThisAddIn.Application.ActiveCell.Column
                ' A row count of 1048576 means whole columns are selected, so the count drops to
                ' the last used row. For example, selecting column C on a sheet with 400
                ' used rows processes 400 rows instead of 1,048,576.
                If rowcount = 1048576 Then
                    ' The used range may begin below row 1, so its first row is added to its row
                    ' count minus one to reach the last used sheet row. For example, a used range
                    ' starting at row 3 with 10 rows gives 3 + 10 - 1 = 12.
                    rowcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                End If
                ' The active cell's row decides the header skip below. With a selection starting
                ' at row 1 but an active cell moved lower, row 1 is cleaned too.
                selectedrowIndex = Globals.ThisAddIn.Application.ActiveCell.Row


                ' Rows are visited in the outer loop and columns in the inner one. Each cell is
                ' read, passed through REMOVEALPHANUMERIC and written back one at a time.
                For i = 1 To rowcount
                    For j = 1 To columncount
                        ' When the active cell is in row 1 and more than one row is selected, that
                        ' row is treated as a header and left unchanged. Raising i to 2 on the first
                        ' column means every column is processed from row 2, and the outer loop then
                        ' carries on from row 3. A selection of row 1 alone is cleaned as it is.
                        If i = 1 And selectedrowIndex = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1 Then
                            i = i + 1
                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                ' A failure on one cell, such as a protected or merged cell, is
                                ' swallowed so the remaining cells are still processed.
                                Try
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).value = REMOVEALPHANUMERIC(Globals.ThisAddIn.Application.Selection.Cells(i, j).value)
                                Catch ex As Exception

                                End Try
                            End With

                        Else

                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                ' Same per-cell write as the header branch, with errors ignored so
                                ' that one bad cell does not stop the loop.
                                Try
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).value = REMOVEALPHANUMERIC(Globals.ThisAddIn.Application.Selection.Cells(i, j).value)
                                Catch ex As Exception

                                End Try
                            End With

                        End If
                    Next
                Next
                ' Closes the progress bar after a normal pass over every selected cell.
                EndPrb()
            End If
        Catch ex As Exception
            ' Any error outside the per-cell handlers, such as reading the selection, ends the run
            ' silently after closing the progress bar. No message is shown.
            EndPrb()
        End Try
        ' Runs on every path, including a No answer, so the sheet redraws again after the prompt.
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
