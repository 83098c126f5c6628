' Builds a three-level trace of where the values in one column of the active sheet come from. On
' opening, and whenever the address text changes, the form lists every formula cell in the chosen
' column in a grid with its address and R1C1 formula, and highlights it. OK then adds the sheets
' Level1, Level2 and Level3. For each grid row it copies the source row to Level1 and follows the
' formula's reference to copy the referenced row to Level2. If that cell is itself a formula, it
' follows it once more and pastes values to Level3. Every step works on the active sheet and
' selection, so the order of the Select calls matters.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D
Public Class Frm_Schedule3Mapping
    ''' <summary>
    ''' Name of the sheet reached by the last successful Goto in the OK loop; it is kept across rows
    ''' and used after the loop when restoring formulas on that sheet.
    ''' </summary>
    Dim Level2ShtName As String = ""
    Private Sub Frm_Schedule3Mapping_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Selection.Address gives an absolute address such as "$C$12:$D$14". Removing the
            ' dollars and keeping the part before the colon leaves "C12", the top-left cell. If
            ' the selection is not a range, the call fails and the box keeps its text.
            Dim MyCell As String = Globals.ThisAddIn.Application.Selection.Address
            MyCell = MyCell.Replace("$", "")
            ' Setting the text also raises TextChanged, which runs the same column scan as below.
            Me.Txt_CellAddress.Text = MyCell.Split(":")(0)
        Catch ex As Exception

        End Try
        Dim CtrlAlpha As String = ""
        ' REMOVEALPHA's result is used as the column letters in the address match below.
        CtrlAlpha = REMOVEALPHA(Me.Txt_CellAddress.Text)
        Me.DGV_ErrorCells.Rows.Clear()
        Dim aSheet As Worksheet
        Try
            aSheet = Globals.ThisAddIn.Application.ActiveSheet
            ' SpecialCells raises an error when the sheet has no formula cells; the outer Catch
            ' then leaves the grid empty.
            For Each commentCell As Range In aSheet.Cells.SpecialCells(XlCellType.xlCellTypeFormulas)
                Try
                    ' The column part of the absolute address (e.g. "$C$12") must match
                    ' exactly.
                    If commentCell.Address.Contains("$" & CtrlAlpha & "$") Then
                        ' Column 0 holds the absolute address and column 1 the R1C1 formula; the
                        ' OK handler reads both back by these indexes.
                        Me.DGV_ErrorCells.Rows.Add()
                        Me.DGV_ErrorCells.Rows(Me.DGV_ErrorCells.RowCount - 1).Cells(0).Value = commentCell.Address
                        Me.DGV_ErrorCells.Rows(Me.DGV_ErrorCells.RowCount - 1).Cells(1).Value = commentCell.FormulaR1C1
                        ' Colours each listed cell's fill so the user can see which cells will be
                        ' traced.
                        commentCell.Interior.ColorIndex = 36
                    End If
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Trim(Me.Txt_CellAddress.Text) = "" Then
            MessageBox.Show("Please select/enter cell address", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The Level sheet names are fixed, so renaming would collide on a second run; the check
        ' stops before anything in the workbook is changed.
        If SheetExists("Level1") OrElse SheetExists("Level2") OrElse SheetExists("Level3") Then
            MessageBox.Show("Level1, Level2 or Level3 sheet already exists", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Alerts and screen updates stay off until the end of this handler; Cancel also turns them
        ' back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Call STartProgressBar()

        Try
            Globals.ThisAddIn.Application.Cells.Select()
            ' Putting a space before every "=" on the active sheet turns its formulas into plain
            ' text, so rows copied from it keep their formula text instead of recalculating or
            ' shifting references. The matching replace after the loop turns them back into
            ' formulas.
            Globals.ThisAddIn.Application.Selection.Replace(What:="=", Replacement:=" =", LookAt:=XlLookAt.xlPart, _
                              SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                              ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception

        End Try

        Dim shtName As String = Nothing
        shtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.ActiveSheet.Select()
        ' Sheets.Add inserts before the active sheet and activates it, so each rename hits the new
        ' sheet and the tabs end up ordered Level3, Level2, Level1, source.
        Globals.ThisAddIn.Application.Sheets.Add()
        Globals.ThisAddIn.Application.ActiveSheet.Name = "Level1"
        Globals.ThisAddIn.Application.Sheets.Add()
        Globals.ThisAddIn.Application.ActiveSheet.Name = "Level2"
        Globals.ThisAddIn.Application.Sheets.Add()
        Globals.ThisAddIn.Application.ActiveSheet.Name = "Level3"
        ' Grid row i is written to row i+1 on every Level sheet, so one row number follows one
        ' chain of references across the three sheets.
        For i As Integer = 0 To Me.DGV_ErrorCells.Rows.Count - 1
            Dim ColLink As String = ""
            Dim FormulaLnk As String = ""
            ColLink = Me.DGV_ErrorCells.Rows(i).Cells(0).Value
            FormulaLnk = Me.DGV_ErrorCells.Rows(i).Cells(1).Value
            ' In VB a Nothing cell value also equals "", so blank grid rows are skipped too.
            If FormulaLnk = "" Then GoTo NextRow
            ' Example: with source sheet "Sheet1", "=CONCATENATE("Sheet1 as at ",R4C2)" loses the
            ' function prefix, then the label text, then its closing bracket, leaving "=R4C2".
            If FormulaLnk.Contains("CONCATENATE") Then
                FormulaLnk = FormulaLnk.Replace("CONCATENATE(""", "")
                FormulaLnk = FormulaLnk.Replace(shtName + " as at """ + ",", "")
                FormulaLnk = FormulaLnk.TrimEnd(")")
            ElseIf FormulaLnk.Contains("ROUND") Then
                FormulaLnk = FormulaLnk.Replace("ROUNDUP(", "").Replace("ROUNDDOWN(", "").Replace("ROUND(", "")
                ' Drops the digits argument. For example, "=ROUND(Sheet2!R5C3,0)" becomes
                ' "=Sheet2!R5C3,0)", and cutting from the last comma gives "=Sheet2!R5C3".
                FormulaLnk = FormulaLnk.Substring(0, FormulaLnk.LastIndexOf(","))
            ElseIf FormulaLnk.Contains("SUM") Then
            ElseIf FormulaLnk.Contains("'") Then
            Else
                ' Formulas with none of these markers are left out of the trace; String.Contains
                ' is case-sensitive regardless of Option Compare.
                GoTo NextRow
            End If
            ColLink = ColLink.Replace("$", "")
            FormulaLnk = FormulaLnk.TrimStart("=")
            Globals.ThisAddIn.Application.Sheets(If(shtName, "")).Select()
            ' Copies the whole source row to Level1 as formulas; because of the earlier replace
            ' these are text, so the pasted row shows the formula text.
            Globals.ThisAddIn.Application.Range(If(ColLink, "")).EntireRow.Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Sheets("Level1").Select()
            Globals.ThisAddIn.Application.Range("A" & (i + 1)).Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormulas, Operation:= _
                                   Excel.Constants.xlNone, SkipBlanks:=False, _
                                    Transpose:=False)
            Globals.ThisAddIn.Application.Sheets(If(shtName, "")).Select()
            ' Clearing CutCopyMode ends the copy marquee before the next selection is made.
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Range(If(ColLink, "")).Select()
            Dim FRmulaAddr As String = ""
            Try
            If FormulaLnk.Contains("SUM") Then
                ' For SUM, the reference comes from the cell's current value, which after the
                ' earlier replace is the formula text. Stripping "=SUM(" and the closing bracket
                ' leaves the summed range, whose rows are selected.
                FormulaLnk = Globals.ThisAddIn.Application.Range(If(ColLink, "")).Value
                FormulaLnk = FormulaLnk.Replace("=SUM(", "")
                FormulaLnk = FormulaLnk.TrimEnd(")")
                Globals.ThisAddIn.Application.Range(If(FormulaLnk, "")).EntireRow.Select()
            Else
                ' Goto accepts a reference in R1C1 notation and activates the target's sheet, so
                ' the sheet name and address recorded next identify the cell the formula points
                ' at.
                Globals.ThisAddIn.Application.Goto(If(FormulaLnk, ""))
                Level2ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
                FRmulaAddr = Globals.ThisAddIn.Application.Selection.Address
                Globals.ThisAddIn.Application.Range(If(FRmulaAddr, "")).EntireRow.Select()
            End If
            Catch ex As Exception
                ' An unresolvable reference skips the row: its Level1 row is already pasted, but
                ' Level2 and Level3 stay empty for it.
                GoTo NextRow
            End Try
            ' Copies the referenced row to Level2 as formulas.
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Sheets("Level2").Select()
            Globals.ThisAddIn.Application.Range("A" & (i + 1)).Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormulas, Operation:= _
                                   Excel.Constants.xlNone, SkipBlanks:=False, _
                                    Transpose:=False)
            Try
                ' Returns to the referenced cell so the loop below can test whether it is itself a
                ' formula.
                Globals.ThisAddIn.Application.Sheets(If(Level2ShtName, "")).Select()
                Globals.ThisAddIn.Application.Range(If(FRmulaAddr, "")).Select()
            Catch ex As Exception

            End Try

            Try
                ' Follows a third level only while the selected cells hold formulas, and the first
                ' constant ends the walk. Level3 gets values only, always in row i+1, so a later
                ' formula cell in the selection overwrites an earlier one.
                For Each cell In Globals.ThisAddIn.Application.Selection
                    If cell.HasFormula = True Then
                        Dim FormulaInsideFormula As String = ""
                        FormulaInsideFormula = cell.FormulaR1C1
                        Globals.ThisAddIn.Application.Goto(If(FormulaInsideFormula, ""))
                        Dim FormulaInsideFormulaAddr As Object = Globals.ThisAddIn.Application.Selection.Address
                        Globals.ThisAddIn.Application.Range("" & FormulaInsideFormulaAddr & "").EntireRow.Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Sheets("Level3").Select()
                        Globals.ThisAddIn.Application.Range("A" & (i + 1)).Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:= _
                                               Excel.Constants.xlNone, SkipBlanks:=False, _
                                                Transpose:=False)
                        Globals.ThisAddIn.Application.Sheets(If(shtName, "")).Select()
                    Else
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
NextRow:
            ' Every row, traced or skipped, ends on the source sheet at A1, so the next iteration
            ' starts from a known sheet and selection.
            Globals.ThisAddIn.Application.Sheets(If(shtName, "")).Select()
            Globals.ThisAddIn.Application.Range("A1").Select()
        Next

        ' Reverses the space-before-"=" replace on each sheet that may hold such text, turning it
        ' back into formulas, and fits the columns of the three new sheets.
        Try
            Globals.ThisAddIn.Application.Sheets("Level3").Select()
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                               SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                               ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Columns.AutoFit()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets("Level2").Select()
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                  SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                  ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Columns.AutoFit()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets("Level1").Select()
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                  SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                  ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Columns.AutoFit()
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' Only the sheet reached by the last traced row is processed here.
            Globals.ThisAddIn.Application.Sheets(If(Level2ShtName, "")).Select()
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                  SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                  ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets(If(shtName, "")).Select()
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                  SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                  ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception
            ' On any failure above, at least the source sheet has its formulas restored.
            Call EndProgressBar()
            Globals.ThisAddIn.Application.Sheets(If(shtName, "")).Select()
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                  SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                  ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Range("A1").Select()
        End Try
        Call EndProgressBar()
        ' The form closes before the alert and screen-update settings are restored; both belong to
        ' the Excel application, not the form.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' Cancel creates no sheets; it only closes the form and restores the application settings.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Repeats the load handler's scan for the column now typed: clears and refills the grid and
    ''' highlights each match.
    ''' </summary>
    Private Sub Txt_CellAddress_TextChanged(sender As Object, e As EventArgs) Handles Txt_CellAddress.TextChanged
        Dim CtrlAlpha As String = ""
        CtrlAlpha = REMOVEALPHA(Me.Txt_CellAddress.Text)
        Me.DGV_ErrorCells.Rows.Clear()
        Dim aSheet As Worksheet
        Try
            aSheet = Globals.ThisAddIn.Application.ActiveSheet
            For Each commentCell As Range In aSheet.Cells.SpecialCells(XlCellType.xlCellTypeFormulas)
                Try
                    If commentCell.Address.Contains("$" & CtrlAlpha & "$") Then
                        Me.DGV_ErrorCells.Rows.Add()
                        Me.DGV_ErrorCells.Rows(Me.DGV_ErrorCells.RowCount - 1).Cells(0).Value = commentCell.Address
                        Me.DGV_ErrorCells.Rows(Me.DGV_ErrorCells.RowCount - 1).Cells(1).Value = commentCell.FormulaR1C1
                        commentCell.Interior.ColorIndex = 36
                    End If
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
