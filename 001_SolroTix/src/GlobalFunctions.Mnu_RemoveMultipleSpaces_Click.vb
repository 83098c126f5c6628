' Cleans text in place on the active Excel worksheet. Two handlers pass every cell of the active
' cell's column through REMOVEALPHANUMERIC or REMOVESpace, and two collapse runs of spaces to a
' single space, one over the active column and one over the current selection. Each handler asks
' for Yes/No confirmation first and turns screen updating off while it writes. Errors fall into
' empty Catch blocks, so a failure partway leaves the rows already written changed. The selection
' handler also brackets its loop with StartPrB and EndPrb.
Option Compare Text
Imports System.Windows.Forms.DialogResult
Imports MSXML2
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class GlobalFunctions
#Region "New Excel Operation"
    Public Shared Sub Mnu_RemoveNANChar_Column_Click()
        ' Screen updating goes off before the dialog. Because the Catch below is empty, the reset
        ' after End Try runs whether the loop finishes, throws or the user answers No.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If MessageBox.Show("This Function removes any Non-Alpha Numeric Characters in the Active Cell Column. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim acCol As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                ' The last used row is UsedRange.Row + Rows.Count - 1, since the used range need
                ' not start at row 1. A used range starting at row 3 with 10 rows gives 3 + 10 - 1
                ' = 12.
                Dim acRows As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                Dim i As Long
                ' Row 1 is left alone as a header. The upper bound is the used range's last row.
                For i = 2 To acRows
                    Dim acThisValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, acCol).Value
                    ' Every row in range is rewritten with the function's result, blank cells
                    ' included, because there is no check on the value before writing.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, acCol).value = REMOVEALPHANUMERIC(acThisValue)
                Next
            End If
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Public Shared Sub Mnu_RemoveAllSpaces_Column_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Same loop as the handler above; only the cleaning function applied to each cell
            ' differs.
            If MessageBox.Show("This Function removes any blank spaces in the Active Cell Column." + "Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then


                Dim acCol As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                Dim acRows As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                Dim i As Long
                For i = 2 To acRows
                    Dim acThisValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, acCol).Value
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, acCol).value = REMOVESpace(acThisValue)
                Next

            End If
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Public Shared Sub Mnu_RemoveMultipleSpaces_Column_Click()
        Dim RowCount As Integer
        Dim j As Long
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If MessageBox.Show("This Function removes multiple spaces in the Active Column. " + vbNewLine + " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim acCol As Long = Globals.ThisAddIn.Application.ActiveCell.Column

                ' Same last-used-row formula as the other column handlers. The result is held in
                ' an Integer while the loop counter is a Long.
                RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                Dim st1 As String
                Dim uni() As Char
                Dim lngIdx As Integer
                Dim j1 As Integer
                Dim stcopy As String
                For j = 2 To RowCount
                    ' A cell value is assigned to a String and then to a Char array, so a numeric
                    ' cell is cleaned as its text form and written back as text.
                    st1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(j, acCol).Value
                    uni = st1
                    ' lngIdx works as a flag: 0 means the last kept character was not a space. The
                    ' first space of a run is kept and sets it to 1, later spaces are dropped, and
                    ' any other character resets it. For example "a   b  c" becomes "a b c".
                    ' Leading and trailing runs shrink to one space but are not removed.
                    lngIdx = 0
                    ' Concatenating onto Nothing acts like concatenating onto an empty string. If
                    ' the cell text has no characters, Nothing is written back.
                    stcopy = Nothing
                    For j1 = 0 To uni.Count - 1
                        If uni(j1) = " " Then
                            If lngIdx = 0 Then
                                stcopy = stcopy & uni(j1)
                                lngIdx = lngIdx + 1
                            End If
                        Else
                            stcopy = stcopy & uni(j1)
                            lngIdx = 0
                        End If
                    Next
                    uni = Nothing
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(j, acCol).value = stcopy
                Next
            End If
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Public Shared Sub Mnu_RemoveMultipleSpaces_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Unlike the column handlers, the dialog is shown before the Try, while screen updating is
        ' already off.
        Dim answer As DialogResult = MessageBox.Show("This Function remove's Multiple spaces in the selected cells. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        Try
            If answer.Equals(DialogResult.Yes) Then
                ' The success path calls EndPrb after the loops, and the outer Catch calls it too,
                ' so it is reached either way.
                StartPrB()
                Dim usedRowSelect, usedColSelect, i, j As Integer
                usedRowSelect = Globals.ThisAddIn.Application.Selection.Rows.Count
                usedColSelect = Globals.ThisAddIn.Application.Selection.Columns.Count
                Dim acCol As Long = Globals.ThisAddIn.Application.ActiveCell.Column

                ' Selecting a whole column reports 1048576 rows, the full worksheet height. The
                ' loop then stops at the used range's last row instead of visiting every empty row
                ' below it.
                If usedRowSelect = 1048576 Then
                    ' Selection.Cells indexes from the selection's top-left cell. For a
                    ' whole-column selection that starts at row 1, i therefore matches the sheet
                    ' row, and the used range's last row bounds it.
                    usedRowSelect = Globals.ThisAddIn.Application.activesheet.usedrange.row + Globals.ThisAddIn.Application.activesheet.usedrange.rows.count - 1
                End If
                ' The header check uses the active cell's row, not the selection's top row. A
                ' selection whose active cell is lower down keeps its first row in the cleaning.
                Dim userRow As Integer = Globals.ThisAddIn.Application.ActiveCell.Row
                For i = 1 To usedRowSelect
                    For j = 1 To usedColSelect
                        ' When the active cell is in row 1 and more than one row is selected, the
                        ' first selected row is treated as a header. On the first column i jumps to
                        ' 2, later columns see i = 2 and take the Else branch, and Next then
                        ' continues from row 3. A selection of row 1 alone is cleaned as it is.
                        If i = 1 And userRow = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1 Then
                            i = i + 1
                            ' After the increment, Cells(2, j) is the second row of the selection,
                            ' so the first selected row of this column is skipped.
                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                Try
                                    Dim stcopy As String
                                    With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                        Dim uni() As Char
                                        ' If reading or converting the value fails, the empty
                                        ' Catch skips just this cell and the loops carry on.
                                        uni = .value
                                        Dim lngIdx As Integer
                                        lngIdx = 0
                                        stcopy = Nothing
                                        For j1 = 0 To uni.Count - 1
                                            If uni(j1) = " " Then
                                                If lngIdx = 0 Then
                                                    stcopy = stcopy & uni(j1)
                                                    lngIdx = lngIdx + 1
                                                End If
                                            Else
                                                stcopy = stcopy & uni(j1)
                                                lngIdx = 0
                                            End If
                                        Next
                                        uni = Nothing

                                        ' The collapsed text replaces the cell's value directly,
                                        ' so Excel cannot undo the change.
                                        Globals.ThisAddIn.Application.Selection.Cells(i, j).value = stcopy
                                    End With
                                Catch
                                End Try
                            End With
                        Else
                            ' Every cell outside the header case gets the same single-space
                            ' collapse as the branch above.
                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                Try
                                    With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                        Dim uni() As Char
                                        uni = .value
                                        Dim lngIdx As Integer
                                        lngIdx = 0
                                        Dim stcopy As String
                                        stcopy = Nothing
                                        For j1 = 0 To uni.Count - 1
                                            If uni(j1) = " " Then
                                                If lngIdx = 0 Then
                                                    stcopy = stcopy & uni(j1)
                                                    lngIdx = lngIdx + 1
                                                End If
                                            Else
                                                stcopy = stcopy & uni(j1)
                                                lngIdx = 0
                                            End If
                                        Next
                                        uni = Nothing
                                        ' A numeric cell is written back as its text form, because
                                        ' its value went through a Char array.
                                        Globals.ThisAddIn.Application.Selection.Cells(i, j).value = stcopy
                                    End With
                                Catch

                                End Try
                            End With
                        End If
                    Next
                Next
                EndPrb()
            End If
        Catch
            EndPrb()
        End Try
        ' Screen updating is restored even after the outer Catch has swallowed an error.
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region
End Class
