' Runs ribbon menu actions against whatever worksheet, selection and active cell Excel has when
' called: the mode of the selection, opening the split-by-value form, locking or unlocking cells
' whose formula text holds "=", and splitting colon-separated times into day, hour and minute
' columns. Every routine works directly on Globals.ThisAddIn.Application rather than on a
' passed-in sheet. The two protection routines bracket their work with StartPrB and EndPrb. Errors
' inside their Try blocks are caught, mostly to show a message box.
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualBasic.ApplicationServices
Imports WINCER_Tab.CustomTabControl
Imports ExpandableGridView
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports System.Management
Imports Microsoft.Win32.TaskScheduler
Partial Public Class GlobalFunctions


    ''' <summary>
    ''' Uses Excel's MODE on the current selection. Any exception from that call, including the
    ''' error Excel raises when no mode can be computed, lands in the Catch and is reported as a
    ''' number-format problem.
    ''' </summary>
    Shared Sub Mnu_Mode_Click()
        Try
            Dim _result As Double
            _result = Globals.ThisAddIn.Application.WorksheetFunction.Mode(Globals.ThisAddIn.Application.Selection)
            MessageBox.Show(" Mode of selected numbers is: " & _result, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Selected cells are not number format", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Shared Sub Mnu_SplitByValues_Click()
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            ' After DemoLic_ValidationMsg, CheckVal = 1 skips the form but still reaches
            ' eCAAT_UpdateMostUsedFunctions. Any other value is reset to 0 before the field check.
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Leaving here also skips the usage update at the end.
                    Exit Sub
                Else
                    Dim obj1 As New Frm_LedgerSplit
                    obj1.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Split By Value(s)")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the whole active sheet, then locks only formula cells (and whole columns whose row 2
    ''' holds a formula), and protects the sheet so just those stay read-only.
    ''' </summary>
    Shared Sub Mnu_ProtectCellContainingFormulas_Click()

        StartPrB()
        Try
            Dim i, x, totalrow As Integer

            Dim IsThere_proctedcolumns_has_Selected_cells As Integer
            IsThere_proctedcolumns_has_Selected_cells = 0

            totalrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            x = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' Locked cannot be changed on a protected sheet. If Unprotect itself fails, the outer
            ' Catch ends the method with a message.
            Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.unprotect()
            ' Unlocking every cell first is what makes the later Protect restrict only the cells
            ' the loops lock again.
            Globals.ThisAddIn.Application.ActiveSheet.cells.select()
            Globals.ThisAddIn.Application.Selection.Locked = False
            Try
                ' A formula in row 2 locks the entire column, covering rows beyond the used range
                ' as well.
                For i = 0 To x - 1
                    If Globals.ThisAddIn.Application.Cells(2, i + 1).formula.contains("=") Then
                        Globals.ThisAddIn.Application.ActiveSheet.columns(i + 1).Select()
                        Globals.ThisAddIn.Application.Selection.Locked = True
                        IsThere_proctedcolumns_has_Selected_cells = 1
                    End If
                Next

                ' The bounds run one past the used range. With 10 used rows and 3 used columns,
                ' rows 2 to 12 and columns 1 to 4 are tested. Row 1 is never tested by this loop.
                For j = 0 To totalrow
                    For n = 0 To x
                        ' Contains("=") matches any cell whose Formula text has an equals sign
                        ' anywhere, not only a leading one.
                        If Globals.ThisAddIn.Application.Cells(j + 2, n + 1).formula.contains("=") Then
                            Globals.ThisAddIn.Application.Cells(j + 2, n + 1).Select()
                            Globals.ThisAddIn.Application.Selection.Locked = True
                            IsThere_proctedcolumns_has_Selected_cells = 1
                        End If
                    Next
                Next
                ' When nothing matched, the sheet is left unprotected with every cell unlocked.
                If IsThere_proctedcolumns_has_Selected_cells = 1 Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.protect()
                ElseIf IsThere_proctedcolumns_has_Selected_cells = 0 Then
                    EndPrb()
                    MessageBox.Show("Selected sheet does not contain any formula cells", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                EndPrb()
                MessageBox.Show("The selected sheet is already protected, unprotect the sheet and perform this operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
            EndPrb()
            MessageBox.Show("The selected sheet is already protected, unprotect the sheet and perform this operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        EndPrb()

    End Sub


    ''' <summary>
    ''' Unprotects the active sheet, unlocks formula cells (and whole columns whose row 2 holds a
    ''' formula), then protects it again so those cells become editable.
    ''' </summary>
    Shared Sub Mnu_UnProtectCellsContainingFormulas_Click()

        StartPrB()
        Try
            Dim i, mul, b As Integer
            Dim m As Integer
            Dim total As Integer
            Dim IsThere_proctedcolumns_has_Selected_cells As Integer
            IsThere_proctedcolumns_has_Selected_cells = 0
            total = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            b = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ' Locked states are not reset first. Cells not matched below keep whatever lock they
            ' already had.
            Globals.ThisAddIn.Application.ActiveSheet.cells.select()
            Globals.ThisAddIn.Application.ActiveSheet.unprotect()
            Try
                For i = 0 To total - 1
                    If Globals.ThisAddIn.Application.Cells(2, i + 1).formula.contains("=") Then
                        Globals.ThisAddIn.Application.ActiveSheet.columns(i + 1).Select()
                        Globals.ThisAddIn.Application.Selection.Locked = False
                    End If
                Next

                ' Same bounds as the protect routine: rows 2 to b+2 and columns 1 to total+1.
                For m = 0 To b
                    For mul = 0 To total
                        If Globals.ThisAddIn.Application.Cells(m + 2, mul + 1).formula.contains("=") Then
                            Globals.ThisAddIn.Application.Cells(m + 2, mul + 1).Select()
                            Globals.ThisAddIn.Application.Selection.Locked = False
                            IsThere_proctedcolumns_has_Selected_cells = 1
                        End If
                    Next
                Next

                ' Protect runs whether or not any formula was found, so the sheet always ends
                ' protected on this path.
                Globals.ThisAddIn.Application.ActiveSheet.protect()
            Catch ex As Exception

                EndPrb()
                MessageBox.Show("The selected sheet is already protected, unprotect the sheet and perform this operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
            EndPrb()
            MessageBox.Show("The selected sheet is already protected, unprotect the sheet and perform this operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        EndPrb()

    End Sub

    ''' <summary>
    ''' Reads each row of the active cell's column from row 2 down as HH:MM:SS text. It writes days,
    ''' hours and minutes into three new columns after the used range.
    ''' </summary>
    Shared Sub Mnu_ConvertTimeToDDHHMM_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim lRow, lCol As Long
        Dim lRowCount As Integer
        Dim sValue, sHH, sMM, ss As String
        Dim arrTimeSplit() As String
        Dim dayrange, cpy, r, cl As Integer
        Try

            If MessageBox.Show("This Function Converts the entire column into Days-Hour-Minute format ! " & vbCrLf &
                    " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) =
        DialogResult.Yes Then


                lCol = Globals.ThisAddIn.Application.ActiveCell.Column
                lRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                ' cpy is read once before the loop. The output columns therefore stay at cpy+1 to
                ' cpy+3 even after earlier rows write into them.
                cpy = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                For lRow = 2 To lRowCount
                    Try


                        sValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, lCol).Value
                        ' An empty cell, or text without three colon-separated parts, throws here
                        ' or just below. The inner Catch then skips only that row. The seconds
                        ' part is read but never used.
                        arrTimeSplit = sValue.Split(":")
                        sHH = arrTimeSplit(0)
                        sMM = arrTimeSplit(1)
                        ss = arrTimeSplit(2)
                        ' Hours and minutes become total minutes. Days are whole multiples of 1440
                        ' and the remainder splits into hours and minutes. For "30:15:00": 1815
                        ' minutes, 1 day, 375 left, 6 hours, 15 minutes, written as "001", "06",
                        ' "15".
                        sMM = (sHH * 60) + sMM
                        dayrange = sMM \ 1440
                        sMM = sMM - (dayrange * 1440)
                        r = sMM \ 60

                        cl = sMM Mod 60
                        ' Headers are written again on every row that parses. If no row parses, no
                        ' headers appear.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cpy + 1).value = "Days"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cpy + 2).value = "Hour"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cpy + 3).value = "Minute"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, cpy + 1).value = Format(dayrange, "000")
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, cpy + 2).value = Format(r, "00")
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, cpy + 3).value = Format(cl, "00")
                    Catch ex As Exception

                    End Try
                Next

            End If
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            MessageBox.Show("Provide time format in HH:MM:SS format, preceeding with ' Quotes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' Restores screen updating on every path, including a No answer and the outer Catch.
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
