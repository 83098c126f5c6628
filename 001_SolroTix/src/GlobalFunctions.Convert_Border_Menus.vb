' Formatting commands for the Excel add-in, each acting on the live Selection, ActiveCell or
' ActiveSheet of the add-in's Application object at the moment it is called. The handlers share no
' state and need no call order. Most first show a Yes/No box and act only on Yes. The
' number-format handlers rebuild a range from the selection's address, select it and set its
' NumberFormat. The other handlers set border styles, wrap text down a column, autofit columns or
' merge cells. Errors are caught everywhere except in the autofit handler, and only the numeric
' and date converters show the error message.
Option Compare Text
Imports WINCER_TAB

Imports WINCER_PF.Methods
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Partial Public Class GlobalFunctions


    ''' <summary>
    ''' Applies the number format "0" to the selected cells after a Yes answer. Only the display
    ''' changes, not the stored value: 3.7 shows as 4 but still holds 3.7.
    ''' </summary>
    Public Shared Sub Mnu_ConvertNumeric_Click()
        Try
            Dim myResponse1 As DialogResult = MessageBox.Show("This Function Converts the selected cells of a column to Number Format." & vbCrLf & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If myResponse1.Equals(DialogResult.Yes) Then
                Dim strAddress As String
                ' Selection is late-bound. A selection without an address, such as a chart, raises
                ' here, and the command ends with an error message.
                strAddress = Globals.ThisAddIn.Application.Selection.address
                ' An empty address ends the command with nothing changed. The prompt offers Yes
                ' and No, but either answer only closes it.
                If strAddress = vbNullString Then
                    MessageBox.Show("Select the cells to convert to number format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Re-selects the cells named by the address on the active sheet, so the next line
                ' formats exactly that range through Selection.
                Globals.ThisAddIn.Application.ActiveSheet.range(strAddress).Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            End If

        Catch ex As Exception
            ' Only the message text is shown, and formatting applied before the failure stays in
            ' place.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the numeric and date converters, this reads the selection's address before asking. A
    ''' selection without an address therefore raises even when the answer is No, and the empty
    ''' Catch hides it.
    ''' </summary>
    Public Shared Sub Mnu_ConvertCharacter_Click()
        Try
            Dim myResponse As DialogResult = MessageBox.Show("This Function Converts the selected cells of a column to Text Format." & vbCrLf & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            Dim strAdress As String = Globals.ThisAddIn.Application.Selection.address
            If myResponse.Equals(DialogResult.Yes) Then
                If strAdress = vbNullString Then
                    MessageBox.Show("Select the cells to convert to Text format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Globals.ThisAddIn.Application.ActiveSheet.range(strAdress).Select()
                ' The "@" format makes later entries in these cells stay as text. Values already
                ' present keep their type until they are entered again.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A cell holding a date serial number shows as month/day/four-digit year. Text that looks like
    ''' a date is not turned into a date by a format change.
    ''' </summary>
    Public Shared Sub Mnu_ConvertDate_Click()
        Try
            Dim myResponse As DialogResult = MessageBox.Show("This Function Converts the selected cells of a column to Date Format." & vbCrLf & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If myResponse.Equals(DialogResult.Yes) Then
                Dim strAddress As String
                strAddress = Globals.ThisAddIn.Application.Selection.address
                If strAddress = vbNullString Then
                    MessageBox.Show("Select the cells to convert to Date format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Globals.ThisAddIn.Application.ActiveSheet.range(strAddress).Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' Draws a thin continuous grid with ColorIndex 0 and TintAndShade 0 on the outer edges and
    ''' inside lines, after clearing both diagonals. The steps run in order, so if one raises, the
    ''' borders set before it stay and the rest are skipped without a message.
    ''' </summary>
    Public Shared Sub Mnu_ApplyBorder_Click()
        Try
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
        Catch ex As Exception

        End Try
    End Sub
    
    ''' <summary>
    ''' Leaves a thin top edge and a double bottom edge, and clears every other edge, inner line and
    ''' diagonal. Screen updating is turned off and a wait cursor is shown while the borders are
    ''' set.
    ''' </summary>
    Public Shared Sub Mnu_TopAndDoubleBottomBorder_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlWait
        Try
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom)
                ' The bottom edge is the only one given a double line.
                .LineStyle = XlLineStyle.xlDouble
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThick
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With
        Catch ex As Exception

        End Try
        ' Reached even after an error, because the empty Catch absorbs it, so the cursor and
        ' screen updating are always restored.
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Sets WrapText on the active cell's column, one cell at a time, from row 2 down to the last
    ''' used row. Row 1 is never changed.
    ''' </summary>
    Public Shared Sub Mnu_WrapText_Click()
        Try
            Dim myResponse As DialogResult
            myResponse = MessageBox.Show("This Function Wrap the text in the selected/active COlumn." & vbCrLf & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If myResponse.Equals(DialogResult.Yes) Then
                Dim i As Long
                Dim iColumn As Long
                Dim irow As Long
                iColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                ' This is the last row index of the used range, taking its starting row into
                ' account.
                irow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                ' With a used range that starts at row 3 and spans 10 rows, irow is 12 and rows 2
                ' to 12 are wrapped. If irow is less than 2, the loop does not run.
                For i = 2 To irow
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, iColumn).WrapText = True
                Next i
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Autofits every column of the active sheet with no prompt and no Try, so any error passes to
    ''' the caller.
    ''' </summary>
    Public Shared Sub Mnu_AutoFit_Click()
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
    End Sub
    Public Shared Sub Mnu_MergeSelectedCells_Click()
        Try
            ' Alerts are off before the prompt so Excel's warning that merging keeps only the
            ' upper-left value does not appear. The WinForms MessageBox is not affected by this
            ' setting.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim Response As DialogResult = MessageBox.Show("This Function Merged the Selected Cells." & vbCrLf & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Response.Equals(DialogResult.Yes) Then
                ' An offset of (0, 0) is the selection itself, so the range merged is exactly the
                ' selected block.
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, 0)).Merge()
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception

        End Try
        ' Restores alerts again, because an exception before the earlier reset would otherwise
        ' leave them switched off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
End Class
