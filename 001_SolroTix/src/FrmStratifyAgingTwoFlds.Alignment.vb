' Reshapes and styles the active Excel worksheet once a summary table has been written to it,
' driven by three checkboxes on the form. Chk_DisplayCount picks between a two-row header layout
' with the label in A2 and a one-row layout with the label in A1 and comma style over the used
' columns. Chk_ColumnTotal and Chk_RowTotal, when unchecked, remove total columns found by text
' search and the last used row. Every step works through Select and Selection, so each relies on
' the selection left by the one before it, and most blocks move the cursor back to A1.
Option Compare Text

Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and acts only on whatever sheet is active in the Excel application when
    ''' it is called.
    ''' </summary>
    Private Sub Alignment()
        Dim sHolder As String
        If Chk_DisplayCount.Checked = True Then
            Globals.ThisAddIn.Application.Range("A2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Range"
            sHolder = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
            ' The last cell of the used range is taken from its address, e.g. "$A$1:$F$20" splits
            ' into "$F$20", and removing "$" leaves "F20".
            sHolder = Split(sHolder, ":")(1)
            sHolder = sHolder.Replace("$", "")
            Dim RColumn As String
            ' The result of REMOVEALPHA is used as the column part of a range, so the header block
            ' runs from A1 to that column across rows 1 and 2.
            RColumn = REMOVEALPHA(sHolder)
            Globals.ThisAddIn.Application.Range("A1:" & RColumn & "2").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            With Globals.ThisAddIn.Application.Selection
                .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                .MergeCells = False
            End With
            With Globals.ThisAddIn.Application.Selection.Interior
                .Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                ' The fill color is set by its numeric value, and the one-row branch uses the same
                ' value, so both layouts look alike.
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            ' All of row 1 gets a month-year format, which changes how date values in the headers
            ' show and leaves text headers as they are.
            Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"


            Globals.ThisAddIn.Application.Range("A1").Select()

            If Chk_ColumnTotal.Checked = True Then
            Else
                Dim FindString As String = Nothing
                Dim RAddress As String = Nothing
                FindString = "Total Sum of Count_Compute_DateDiff"

                ' The search starts after A1, runs row by row, matches part of a cell's formula
                ' text and ignores case, so the first match from the top left decides which column
                ' is deleted.
                Globals.ThisAddIn.Application.Cells.Find(What:=FindString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                RAddress = Globals.ThisAddIn.Application.Selection.Address
                RAddress = REMOVEALPHA(RAddress)
                Globals.ThisAddIn.Application.Columns(RAddress & ":" & RAddress & "").Select()

                ' Shifting left moves every column to the right of it one place, so the second
                ' header is searched for again rather than located by a stored address.
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToLeft)

                Globals.ThisAddIn.Application.Range("A1").Select()


                FindString = "Total Sum of Sum_Compute_DateDiff"

                Globals.ThisAddIn.Application.Cells.Find(What:=FindString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                RAddress = Globals.ThisAddIn.Application.Selection.Address
                RAddress = REMOVEALPHA(RAddress)
                Globals.ThisAddIn.Application.Columns(RAddress & ":" & RAddress & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToLeft)
                Globals.ThisAddIn.Application.Range("A1").Select()

                ' The workbook is saved only in this branch, after both total columns are gone.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            End If
            Try
                ' Alerts are turned off before the replace so Excel does not stop on a prompt, and
                ' any error from the replace is caught and ignored so formatting carries on.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Rows("1:2").Select()
                ' Only rows 1 and 2 are searched, so "Sum of Amount" in a header becomes " Amount"
                ' with its leading space kept, while data rows are untouched.
                Globals.ThisAddIn.Application.Selection.Replace(What:="Sum of", Replacement:="", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
            Catch ex As Exception


            End Try


            Globals.ThisAddIn.Application.Range("A1").Select()
        Else
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Range"
            Dim RColumn As String
            sHolder = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
            sHolder = Split(sHolder, ":")(1)
            sHolder = sHolder.Replace("$", "")
            RColumn = REMOVEALPHA(sHolder)
            Globals.ThisAddIn.Application.Columns("A:" & RColumn & "").Select()
            ' Every column from A to the last used one gets the Comma style, the header row
            ' included, before row 1 is restyled below.
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Globals.ThisAddIn.Application.Range("A1").Select()

            ' In this layout only row 1 is bold, centered and filled, because the label sits in A1
            ' instead of A2.
            Globals.ThisAddIn.Application.Range("A1:" & RColumn & "1").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            With Globals.ThisAddIn.Application.Selection
                .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                .MergeCells = False
            End With
            With Globals.ThisAddIn.Application.Selection.Interior
                .Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"

            Globals.ThisAddIn.Application.Range("A1").Select()

            If Chk_ColumnTotal.Checked = True Then

            Else
                Dim RAddress As String = Nothing

                ' The first match by rows from A1 decides which column is deleted. A "Grand
                ' Total" text higher up wins over the intended one. With no match none is.
                Dim GrandTotalCell As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If GrandTotalCell IsNot Nothing Then
                    GrandTotalCell.Select()
                    RAddress = Globals.ThisAddIn.Application.Selection.Address()
                    RAddress = REMOVEALPHA(RAddress)
                    Globals.ThisAddIn.Application.Columns(RAddress & ":" & RAddress & "").Select()
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToLeft)
                End If
                Globals.ThisAddIn.Application.Range("A1").Select()
            End If
        End If
        'Deleting the Original Grand Total
        sHolder = Nothing
        ' The used range's row count serves as the row number to delete, which names the last row
        ' only when the used range starts in row 1; e.g. rows 1 to 25 give 25, and row 25 is
        ' removed.
        sHolder = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count


        If Chk_RowTotal.Checked = True Then
        Else
            ' This runs after any column deletions, which remove whole columns and so leave the
            ' row count unchanged.
            Globals.ThisAddIn.Application.Rows(sHolder & ":" & sHolder & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub


End Class
