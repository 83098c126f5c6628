' Adds a column to the active Excel sheet that holds, for each data row, the absolute numeric
' difference between two date columns the user picks in the form's combo boxes. First it rejects
' the sheet if any used column is empty or holds only one filled cell. Next it finds each chosen
' field's 1-based position in gCFOrderFields, turns that position into a column letter, and
' switches both columns to a numeric format so their values are read as numbers. It then writes
' the differences, restores a date format on both source columns, closes the form and autofits the
' sheet. It also records the chosen field names and start cells in gReFirstFld, gReSecFld,
' RngToConvert and RngToConvert1, and it ignores errors inside each Try block.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data
Imports System.Math
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports PRISAREX_GRD
Imports System.Net.Mail
Partial Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    'Adds a calculated date difference column to the worksheet.
    'Columns required for calculation are chosen from combo boxes.
    Private Sub Add_Column()
        Dim Str_Date As String
        ' 1-based positions of the chosen fields in gCFOrderFields; they stay 0 when no entry
        ' matches the selected item.
        Dim ResultFirstDate As Integer
        Dim ResultSecondDate As Integer
        Dim CntRows As Integer
        Dim CntCols As Integer
        Dim i As Integer
        Dim j As Integer
        Dim CurrentCol As Long
        Dim ColName As String
        Dim CurrRow As Integer
        Dim CurrCol As Integer
        Dim FirstDateNo As Integer
        Dim SecondDateNo As Integer

        Dim FirstDate As String
        Dim SecondtDate As String

        Dim abc As String
        Dim abc1 As String
        Dim abc2 As String
        Dim abc3 As String
        Dim str_abc3 As String

        Dim cell_value As String
        Dim cell_value1 As String
        Dim cell_value2 As String


        Try

            Dim NoOfColumns As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' Walks the used columns from the last one back to column 1 and stops at the first
            ' column that fails a check. Any exception here is ignored, and the method then goes
            ' on as if the sheet had passed.
            For CurrentCol = NoOfColumns To 1 Step -1

                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(CurrentCol)) = 0 Then
                    MessageBox.Show("Column not valid.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' A column with only one filled cell, such as a header with no data under it, is
                ' also rejected.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(CurrentCol)) = 1 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, CurrentCol).value IsNot DBNull.Value Then
                        MessageBox.Show("Column not valid.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
        End Try


        ' Setting an Integer to Nothing gives 0 and setting a String to Nothing gives a null
        ' reference, so each result starts out unset.
        Str_Date = Nothing
        ResultFirstDate = Nothing
        ResultSecondDate = Nothing
        CntRows = Nothing
        CntCols = Nothing
        ColName = Nothing
        abc = Nothing
        abc1 = Nothing
        abc3 = Nothing
        abc2 = Nothing
        str_abc3 = Nothing

        'Add Column on the Right of the Sheet
        gReFirstFld = Cbo_Pri_DateFld.SelectedItem.ToString
        ' Under Option Compare Text this match ignores case. The position i + 1 later serves both
        ' as the column letter and as the column number in Cells, so gCFOrderFields must list
        ' fields in the sheet's column order.
        For i = 0 To gCFOrderFields.Count - 1 Step 1
            If gCFOrderFields(i) = Cbo_Pri_DateFld.SelectedItem.ToString Then
                ResultFirstDate = i + 1
                Exit For
            End If
        Next

        Try
            ' Maps positions 1 to 26 to the letters A to Z, for example position 3 gives "C". Any
            ' other position, including 0 when no field matched, leaves abc unset.
            If ResultFirstDate = 1 Then
                abc = "A"
            ElseIf ResultFirstDate = 2 Then
                abc = "B"
            ElseIf ResultFirstDate = 3 Then
                abc = "C"
            ElseIf ResultFirstDate = 4 Then
                abc = "D"
            ElseIf ResultFirstDate = 5 Then
                abc = "E"
            ElseIf ResultFirstDate = 6 Then
                abc = "F"
            ElseIf ResultFirstDate = 7 Then
                abc = "G"
            ElseIf ResultFirstDate = 8 Then
                abc = "H"
            ElseIf ResultFirstDate = 9 Then
                abc = "I"
            ElseIf ResultFirstDate = 10 Then
                abc = "J"
            ElseIf ResultFirstDate = 11 Then
                abc = "K"
            ElseIf ResultFirstDate = 12 Then
                abc = "L"
            ElseIf ResultFirstDate = 13 Then
                abc = "M"
            ElseIf ResultFirstDate = 14 Then
                abc = "N"
            ElseIf ResultFirstDate = 15 Then
                abc = "O"
            ElseIf ResultFirstDate = 16 Then
                abc = "P"
            ElseIf ResultFirstDate = 17 Then
                abc = "Q"
            ElseIf ResultFirstDate = 18 Then
                abc = "R"
            ElseIf ResultFirstDate = 19 Then
                abc = "S"
            ElseIf ResultFirstDate = 20 Then
                abc = "T"
            ElseIf ResultFirstDate = 21 Then
                abc = "U"
            ElseIf ResultFirstDate = 22 Then
                abc = "V"
            ElseIf ResultFirstDate = 23 Then
                abc = "W"
            ElseIf ResultFirstDate = 24 Then
                abc = "X"
            ElseIf ResultFirstDate = 25 Then
                abc = "Y"
            ElseIf ResultFirstDate = 26 Then
                abc = "Z"
            End If
        Catch ex As Exception
        End Try

        ' Row 1 holds the headings, so the range starts at row 2, for example "C2".
        abc1 = abc & 2 'row 2 ka data hae or pehli row heading ka hae
        RngToConvert = abc1
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Range(abc1).Select()
            ' End(xlDown) extends the selection only to the last filled cell before the first
            ' blank, so rows after a gap keep their old format. With a numeric format, reading
            ' .Value returns the date's serial number rather than a Date, so CDbl can parse it
            ' below.
            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
            ' Selecting A1 again leaves the user's selection in a known place after each
            ' formatting step.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        Catch ex As Exception
        End Try

        ' Locates the second date field the same way as the first, with the same column-order
        ' requirement.
        gReSecFld = Cbo_Sec_DateFld.SelectedItem.ToString
        For j = 0 To gCFOrderFields.Count - 1 Step 1
            If gCFOrderFields(j) = Cbo_Sec_DateFld.SelectedItem.ToString Then
                ResultSecondDate = j + 1
                Exit For
            End If
        Next

        Try
            If ResultSecondDate = 1 Then
                abc3 = "A"
            ElseIf ResultSecondDate = 2 Then
                abc3 = "B"
            ElseIf ResultSecondDate = 3 Then
                abc3 = "C"
            ElseIf ResultSecondDate = 4 Then
                abc3 = "D"
            ElseIf ResultSecondDate = 5 Then
                abc3 = "E"
            ElseIf ResultSecondDate = 6 Then
                abc3 = "F"
            ElseIf ResultSecondDate = 7 Then
                abc3 = "G"
            ElseIf ResultSecondDate = 8 Then
                abc3 = "H"
            ElseIf ResultSecondDate = 9 Then
                abc3 = "I"
            ElseIf ResultSecondDate = 10 Then
                abc3 = "J"
            ElseIf ResultSecondDate = 11 Then
                abc3 = "K"
            ElseIf ResultSecondDate = 12 Then
                abc3 = "L"
            ElseIf ResultSecondDate = 13 Then
                abc3 = "M"
            ElseIf ResultSecondDate = 14 Then
                abc3 = "N"
            ElseIf ResultSecondDate = 15 Then
                abc3 = "O"
            ElseIf ResultSecondDate = 16 Then
                abc3 = "P"
            ElseIf ResultSecondDate = 17 Then
                abc3 = "Q"
            ElseIf ResultSecondDate = 18 Then
                abc3 = "R"
            ElseIf ResultSecondDate = 19 Then
                abc3 = "S"
            ElseIf ResultSecondDate = 20 Then
                abc3 = "T"
            ElseIf ResultSecondDate = 21 Then
                abc3 = "U"
            ElseIf ResultSecondDate = 22 Then
                abc3 = "V"
            ElseIf ResultSecondDate = 23 Then
                abc3 = "W"
            ElseIf ResultSecondDate = 24 Then
                abc3 = "X"
            ElseIf ResultSecondDate = 25 Then
                abc3 = "Y"
            ElseIf ResultSecondDate = 26 Then
                abc3 = "Z"
            End If
        Catch ex As Exception
        End Try

        ' Start cell of the second date column, saved to RngToConvert1 in the same way as the
        ' first column's start cell.
        abc2 = abc3 & 2 'row 2 ka data hae or pehli row heading ka hae
        RngToConvert1 = abc2
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Range(abc2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        Catch ex As Exception
        End Try

        ' The used range is measured before the new column is added, so CntCols + 1 is the first
        ' empty column on the right.
        CntRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        CntCols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

        Try
            ColName = CheckListOfFieldName("Compute_DateDiff")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CntCols + 1).Value = ColName
        Catch ex As Exception
        End Try

        Try
            For CurrRow = 2 To CntRows Step 1 'start from 2 instead of 1
                CurrCol = 2
                FirstDateNo = 0
                SecondDateNo = 0
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(CurrRow, ResultFirstDate).Value Is DBNull.Value Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(CurrRow, CntCols + 2).Value = ""
                Else
                    FirstDate = CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(CurrRow, ResultFirstDate).Value)
                    SecondtDate = CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(CurrRow, ResultSecondDate).Value)
                    cell_value1 = Trim(FirstDate)
                    cell_value2 = Trim(SecondtDate)

                    Try
                        ' Blank cells, zero, and the text "null" in any letter case (because of
                        ' Option Compare Text) all get a fixed marker string instead of a
                        ' difference. A blank cell counts here because an empty string compares
                        ' equal to Nothing.
                        If cell_value1 = "0" Or cell_value2 = "0" Or cell_value1 = LCase("NULL") Or cell_value2 = LCase("NULL") Or cell_value1 = Nothing Or cell_value2 = Nothing Then
                            str_abc3 = "1597536987412"
                        Else
                            ' If CDbl fails on non-numeric text, the exception is ignored,
                            ' str_abc3 stays Nothing, and that row's result cell is written empty.
                            str_abc3 = Nothing
                            ' Computes the second value minus the first, then removes the minus
                            ' sign so the result is the absolute difference. For example, first
                            ' 45000 and second 44970 give "-30", which becomes "30"; first 45000.5
                            ' and second 45010.25 give "9.75".
                            str_abc3 = CStr(CDbl(cell_value2) - CDbl(cell_value1))
                            If str_abc3.Contains("-") Then
                                str_abc3 = str_abc3.Replace("-", "")
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(CurrRow, CntCols + 1).Value = str_abc3
                End If
            Next

            ' Change the cell format start
            Try
                ' Undoes the temporary "0.00" format on the first date column over the same
                ' contiguous range, so its cells show as dates again.
                Globals.ThisAddIn.Application.ActiveSheet.Range(abc1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Catch ex As Exception
            End Try

            Try
                ' Restores the date format on the second date column in the same way.
                Globals.ThisAddIn.Application.ActiveSheet.Range(abc2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Catch ex As Exception
            End Try
            ' Change the cell format END

            ' Sealing of the date finalizing column
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CntCols + 1).EntireColumn.Select()
            ' The General format makes the new column show plain numbers rather than taking on a
            ' date or numeric style from its neighbours.
            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
        Catch ex As Exception
        End Try

        ' The form closes before the sheet is tidied, and autofitting every column gives the new
        ' heading and values room to show.
        Me.Close()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()

    End Sub 'Add_Column
End Class 'FrmStratifyAgingTwoFlds
