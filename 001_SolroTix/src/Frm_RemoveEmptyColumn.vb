' Deletes columns from the active worksheet, or from each sheet named in ArrayListWorkSheet, in up
' to two passes chosen by check boxes: first columns with no non-empty cell, then columns whose
' only non-empty cell is in row 1. Btn_OK_Click runs the passes in that order, asks for
' confirmation per sheet, and saves the workbook after each sheet or pass. Screen updating is
' switched off when OK is clicked and restored at the end or when the user answers No. Clicking
' the workbook option opens Frm_SelectSheet modally before OK is pressed.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel

Public Class Frm_RemoveEmptyColumn

    Private Sub Frm_RemoveEmptyColumn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The mode flags are tested in the order Pro, BI, TS, and the first true one picks the
        ' QuickTip text, so only one text is ever set.
        If eCAAT_Pro_SelectState Then
            QuickTip = "Empty/Blank Column(s)"
        ElseIf eCAAT_BI_SelectState Then
            QuickTip = "Delete Empty / Blank Columns"
        ElseIf eCAAT_TS_SelectState Then
            QuickTip = "Delete Empty/Blank Columns"
        Else
            QuickTip = "Delete Empty Columns"
        End If
        ' Both passes start enabled, so OK with no changes runs the empty-column pass and then the
        ' header-only pass.
        Chk_RemoveEmptyColumns.Checked = True
        Chk_RemoveBlankColumns.Checked = True

    End Sub

    ''' <summary>
    ''' Close does not end this handler, so alerts and screen updating are still restored
    ''' afterwards.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The Pro help file uses a different page name from the other three modes; the anchor is the
    ''' same in all four.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "Delete.html#IDH_RemoveSAllSpaces")
        ElseIf eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "Delete.html#IDH_RemoveSAllSpaces")
        ElseIf eCAAT_Pro_SelectState Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveSAllSpaces")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Delete.html#IDH_RemoveSAllSpaces")
        End If
    End Sub

    ''' <summary>
    ''' Each branch computes the last used column, confirms with the user, and then walks columns
    ''' from right to left, deleting the matching ones.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If Chk_RemoveEmptyColumns.Checked = True Then
            If Rb_Worksheet.Checked = True Then


                Dim lastcolumn As Long
                Dim i As Long
                Try
                    ' The last column is the used range's first column plus its width minus one,
                    ' e.g. a used range of C1:F10 gives 3 + 4 - 1 = 6; the loop then also reaches
                    ' columns A and B, which are empty here and so get deleted.
                    lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                    Dim objRes As Object
                    objRes = MessageBox.Show("In this worksheet, you have " + CStr(lastcolumn) + " columns. Do you want to check and delete the empty columns. " + Chr(13) + Chr(10) + " Click ""Yes"" to delete columns." + Chr(13) + Chr(10) + " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                    ' A YesNo box returns only Yes or No, so Yes falls through to the deletion and
                    ' No closes the form and leaves the whole handler.
                    If objRes = DialogResult.Yes Then
                    ElseIf objRes = DialogResult.No Then
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If

                    GlobalVariable1.STartProgressBar()

                    ' Going from right to left keeps the remaining indexes valid: deleting column
                    ' 3 shifts column 4 into slot 3, and a left-to-right loop would then skip it.
                    For i = lastcolumn To 1 Step -1
                        ' CountA over the entire column returns 0 only when no cell holds a value
                        ' or formula.
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                        End If
                    Next
                    GlobalVariable1.EndProgressBar()
                    ' Alerts are off during Save so that Excel shows no prompt; they are turned
                    ' back on right after.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.DisplayAlerts = True

                Catch ex As Exception
                    ' On failure the progress bar is closed and alerts are restored, but screen
                    ' updating stays off until the end of the handler.
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    MessageBox.Show("The operation could not be completed: " + ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ElseIf Rb_Workbook.Checked = True Then

                Dim lastcolumn As Long

                Dim i As Long

                Try

                    ' Each entry's ToString is used as the key to Sheets, so an entry must match a
                    ' sheet name in the active workbook.
                    Dim ecount As Integer = ArrayListWorkSheet.Count - 1

                    For cnt As Integer = 0 To ecount

                        Dim SheetNo As String = ArrayListWorkSheet(cnt).ToString

                        ' Activating the sheet makes ActiveSheet refer to it in the lines that
                        ' follow.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetNo).Activate()
                        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

                        Dim objRes As Object

                        objRes = MessageBox.Show("In this worksheet, you have " + CStr(lastcolumn) + " columns. Do you want to check and delete the empty columns. " + Chr(13) + Chr(10) + " Click ""Yes"" to delete columns." + Chr(13) + Chr(10) + " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)

                        ' Answering No on a later sheet stops the loop, but sheets handled earlier
                        ' have already been changed and saved.
                        If objRes = DialogResult.Yes Then
                        ElseIf objRes = DialogResult.No Then
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        GlobalVariable1.STartProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetNo).Activate()

                        Dim Rgnam As String

                        Rgnam = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address


                        For i = lastcolumn To 1 Step -1
                            ' The sheet is reactivated on every column so that ActiveSheet still
                            ' points at it inside the loop.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetNo).Activate()
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                            End If
                        Next

                        ' Failures while clearing filters, autofitting or saving are swallowed
                        ' here, so the loop goes on to the next sheet.
                        Try
                            ' ShowAllData is only valid while a filter is on; it shows all
                            ' filtered-out rows again.
                            If Globals.ThisAddIn.Application.ActiveSheet.AutoFilterMode Then
                                Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData
                            End If
                            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception

                        End Try
                        ' The progress bar is started and ended once per sheet.
                        GlobalVariable1.EndProgressBar()
                    Next

                Catch ex As Exception
                    ' An error outside the inner block stops all remaining sheets.
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show("The operation could not be completed: " + ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If


        ' This pass runs after the empty-column pass when both boxes are checked, so each sheet is
        ' prompted for and saved twice.
        If Chk_RemoveBlankColumns.Checked = True Then
            If Rb_Worksheet.Checked = True Then


                Dim lastcolumn As Long
                Dim i As Long
                Try
                    lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                    Dim objRes As Object
                    objRes = MessageBox.Show("In this worksheet, you have " + CStr(lastcolumn) + " columns. Do you want to check and delete the empty columns. " + Chr(13) + Chr(10) + " Click ""Yes"" to delete columns." + Chr(13) + Chr(10) + " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                    If objRes = DialogResult.Yes Then
                    ElseIf objRes = DialogResult.No Then
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If

                    GlobalVariable1.STartProgressBar()

                    For i = lastcolumn To 1 Step -1
                        ' A count of 1 together with a non-empty row-1 cell means the header is
                        ' the only value; e.g. a column with "Amount" in row 1 and nothing below
                        ' is deleted, while a column whose single value is in row 5 is kept.
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then
                            If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value Is Nothing Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                            End If
                        End If
                    Next
                    GlobalVariable1.EndProgressBar()
                    ' Alerts are off during Save for the same reason as in the first pass.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.DisplayAlerts = True

                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    MessageBox.Show("The operation could not be completed: " + ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ElseIf Rb_Workbook.Checked = True Then

                Dim lastcolumn As Long

                Dim i As Long

                Try

                    Dim ecount As Integer = ArrayListWorkSheet.Count - 1

                    For cnt As Integer = 0 To ecount

                        Dim SheetNo As String = ArrayListWorkSheet(cnt).ToString
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetNo).Activate()
                        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

                        Dim objRes As Object

                        objRes = MessageBox.Show("In this worksheet, you have " + CStr(lastcolumn) + " columns. Do you want to check and delete the empty columns. " + Chr(13) + Chr(10) + " Click ""Yes"" to delete columns." + Chr(13) + Chr(10) + " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)

                        If objRes = DialogResult.Yes Then
                        ElseIf objRes = DialogResult.No Then
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        GlobalVariable1.STartProgressBar()


                        ' The same right-to-left order is used so that deletions do not shift
                        ' columns that have not been checked yet.
                        For i = lastcolumn To 1 Step -1
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetNo).Activate()
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then
                                If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value Is Nothing Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                                End If
                            End If
                        Next

                        GlobalVariable1.EndProgressBar()


                        ' Unlike the first pass, autofit and save have no inner guard here, so a
                        ' failure jumps to the outer handler and ends all remaining sheets.
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                Catch ex As Exception
                    ' This handler restores alerts and screen updating itself before reporting the
                    ' error.
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show("The operation could not be completed: " + ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
        ' Reached after both passes whether they succeeded or failed; Exit Sub on a No answer
        ' skips this line.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The sheet picker opens modally each time the workbook option is clicked, and any error while
    ''' opening it is ignored.
    ''' </summary>
    Private Sub Rb_Workbook_Click(sender As Object, e As EventArgs) Handles Rb_Workbook.Click
        Try
            Dim SelSheet As New Frm_SelectSheet
            SelSheet.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using tiptext As New Frm_TipOftheDay
            tiptext.ShowDialog()
        End Using
    End Sub
End Class
