' Menu handlers that act on the current Excel selection through the add-in's Application object.
' The tick handler writes a bold check-mark glyph into every selected cell, with a progress bar
' that is opened first and closed on both success and failure. The other three handlers feed the
' whole selection to an Excel worksheet statistic (StDev, Skew or Kurt). They round the result to
' four decimals and report it in a message box, and any failure becomes an informational message
' instead.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.AccessControl

Partial Public Class GlobalFunctions
    Public Shared Sub Mnu_InsertTick_Click()

        Dim vIntRowCount As Integer
        Dim vIntColCount As Integer

        Try
            GlobalVariable1.StartPrB()
            Dim IntNewColor As Integer

            vIntRowCount = CInt(Globals.ThisAddIn.Application.Selection.Rows.Count)
            vIntColCount = CInt(Globals.ThisAddIn.Application.Selection.Columns.Count)
            ' 1048576 is Excel's total row count, which a whole-column selection reports. The
            ' count is then cut to the last used row; for example, a used range starting at row 3
            ' with 10 rows gives 3 + 10 - 1 = 12.
            If vIntRowCount = 1048576 Then
                vIntRowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ' The active cell's row (not the top of the selection) and the selected row count
            ' decide whether the header is skipped.
            IntNewColor = Globals.ThisAddIn.Application.ActiveCell.Row

            ' Selection.Cells indexes relative to the selection's top-left cell, so these counters
            ' address the block itself, not absolute sheet rows.
            For Temp1 = 1 To vIntRowCount
                For TempCols = 1 To vIntColCount

                    ' With more than one row selected, bumping the counter to 2 skips row 1. Later
                    ' columns then see 2 and take the other branch, so row 2 is still written once
                    ' per column.
                    If Temp1 = 1 And IntNewColor = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1 Then
                        Temp1 = Temp1 + 1
                        ' "P" in the Wingdings 2 font renders as a check mark, so the value and
                        ' font must be set together.
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).value = "P"
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).font.Name = "Wingdings 2"
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).Font.Bold = True
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).Font.Color = -11489280
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).Font.size = 12
                    Else


                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).value = "P"
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).font.Name = "Wingdings 2"

                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).Font.Bold = True
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).Font.Color = -11489280
                        Globals.ThisAddIn.Application.Selection.Cells(Temp1, TempCols).Font.size = 12

                    End If
                Next
            Next
            ' The progress bar is closed here only when every cell was written without error.
            GlobalVariable1.EndPrb()

        Catch ex As Exception
            ' The progress bar is closed on failure too, and the error is shown.
            GlobalVariable1.EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Shared Sub Mnu_StandaredDeviation_Click()

        'handles Standaerd deviation

        Dim DecValue As Decimal

        Try


            Dim DblStandardDev As Double

            ' StDev is the sample standard deviation, so it raises an error when the selection
            ' holds fewer than two numbers, and that error lands in the catch below.
            DblStandardDev = Globals.ThisAddIn.Application.WorksheetFunction.StDev(Globals.ThisAddIn.Application.Selection)
            DecValue = Convert.ToDecimal(DblStandardDev)

            ' The value is rounded to four places before display; for example, 2.718281 becomes
            ' 2.7183.
            DblStandardDev = Globals.ThisAddIn.Application.WorksheetFunction.Round(DecValue, 4)

            MessageBox.Show("Standard Deviation of selected cells is: " & DblStandardDev, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Any failure, including a selection that is too small, shows this same message.
            MessageBox.Show("Selected cells are not number format", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Public Shared Sub Mnu_Skewness_Click()
        'handles skewness function
        Try

            Dim DblSkewness As Double
            ' Excel's Skew needs at least three numeric values, and fewer makes this call throw.
            DblSkewness = Globals.ThisAddIn.Application.WorksheetFunction.Skew(Globals.ThisAddIn.Application.Selection)
            DblSkewness = Globals.ThisAddIn.Application.WorksheetFunction.Round(DblSkewness, 4)
            MessageBox.Show(" Skewness of selected numbers is: " & DblSkewness, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Function Cannot perform in a single/character value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Public Shared Sub Mnu_Kurtosis_Click()
        'handles kurtosis
        Try
            Dim DblKurtosis As Double
            ' Excel's Kurt needs at least four numeric values, and fewer makes this call throw
            ' into the catch.
            DblKurtosis = Globals.ThisAddIn.Application.WorksheetFunction.Kurt(Globals.ThisAddIn.Application.Selection)
            DblKurtosis = Globals.ThisAddIn.Application.WorksheetFunction.Round(DblKurtosis, 4)
            MessageBox.Show(" Kurtosis of selected numbers is: " & DblKurtosis, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Function Cannot perform in a single/character value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class
