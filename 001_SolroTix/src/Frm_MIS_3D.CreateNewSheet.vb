' Turns the active sheet's used data into a new sheet of plain values, then trims or highlights
' its total columns and rows according to the form's checkboxes. CreateNewSheet copies the active
' sheet's used range and inserts a sheet after the one named by PSheetName. It names that sheet
' from DisplayOption and records the name in Ary_NewSheets and Ary_NewSheetsDel. Alignment acts on
' whichever sheet is active and writes the primary field name into the header. The small event
' handlers show or hide input controls. Option Compare Text makes this file's = and Like string
' comparisons ignore case.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The source sheet must be active when this runs, and PSheetName must name an existing sheet,
    ''' because the copy is inserted directly after that sheet.
    ''' </summary>
    Private Sub CreateNewSheet()
        Dim usedRange As String
        usedRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(usedRange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlLast)
        ' Passing only the After argument inserts one sheet right after PSheetName and activates
        ' it, so the Selection used by the pastes below is on the new sheet.
        Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(PSheetName))

        Try
            ResultShtName = DisplayOption
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' Renaming fails when the name is taken, so a suffix is appended that starts at the
            ' current second and counts up until the name is unused, as in "MIS_3D_Days_37".
            Dim Suffix As Integer = Now.Second
            Do While SheetExists(DisplayOption & "_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = DisplayOption & "_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try
        ' Both lists receive the same final name, whichever rename branch produced it.
        Ary_NewSheets.Add(ResultShtName)
        Ary_NewSheetsDel.Add(ResultShtName)

        ' The first paste brings over formats, and the second overwrites the same cells with
        ' values, so formulas become fixed numbers while the pasted formatting stays.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        ' Deletes the copied first row, shifting the data up by one. Copy mode is switched off
        ' just before this.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Dim SMRow As String = Nothing
        ' The used-range row count, taken after row 1 is removed, serves as the last row's index.
        ' That holds only when the used range starts at row 1; for $A$1:$F$20 it is 20. It is
        ' stored as a String and converted when passed to Cells and Rows.
        SMRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim Uadds As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ' For "$A$1:$F$20" the split keeps "$F$20", and removing "$" leaves "F20" for REMOVEALPHA.
        ' Uadds is not read again in this method.
        Uadds = Split(Uadds, ":")(1)
        Uadds = Uadds.Replace("$", "")
        Uadds = REMOVEALPHA(Uadds)

        Dim ActCell As String = Nothing

        ' The checked case does nothing, so total columns are left in place.
        If Chk_ColumnTotal.Checked = True Then


        ElseIf Chk_ColumnTotal.Checked = False Then 'always this case considering 'total entered field should be only one'

            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                ' Searches formulas for a partial, case-insensitive match starting after the
                ' active cell. If the text is absent, Find returns Nothing and no column is
                ' deleted.
                Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas,
                 SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If GrandTotalCell IsNot Nothing Then
                    GrandTotalCell.Select()
                    ' The address of one cell, such as "$D$5", goes through REMOVEALPHA, and the
                    ' result is used as a column reference. The whole column is deleted and later
                    ' columns shift left.
                    ActCell = Globals.ThisAddIn.Application.Selection.Address
                    ActCell = REMOVEALPHA(ActCell)
                    Globals.ThisAddIn.Application.Columns(ActCell & ":" & ActCell).Select()
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
                End If
                Globals.ThisAddIn.Application.Range("A1").Select()

            Else
                ' Each checked field's "Total Sum of" column is found and deleted in turn. Because
                ' each deletion shifts columns left, each search runs afresh from A1 rather than
                ' reusing earlier addresses, and the workbook is saved after every deletion.
                For i As Integer = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1

                    Dim sCheckValue As String = Nothing
                    sCheckValue = Chk_SummarizedFlds.CheckedItems(i).ToString
                    sCheckValue = "Total Sum of " & sCheckValue
                    Globals.ThisAddIn.Application.Cells.Find(What:=sCheckValue,
             After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext,
             MatchCase:=False, SearchFormat:=False).Select()
                    ActCell = Globals.ThisAddIn.Application.Selection.Address
                    ActCell = REMOVEALPHA(ActCell)
                    Globals.ThisAddIn.Application.Columns(ActCell & ":" & ActCell).Select()
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next
            End If
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' When checked, the last row is kept and its first cell is made bold with a solid fill;
        ' otherwise the whole last row is deleted.
        If Chk_RowTotal.Checked = True Then
            Globals.ThisAddIn.Application.Cells(SMRow, 1).Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            With Globals.ThisAddIn.Application.Selection.Interior
                .Pattern = Excel.Constants.xlSolid
                .PatternColorIndex = Excel.Constants.xlAutomatic
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With

        ElseIf Chk_RowTotal.Checked = False Then 'always this case considering 'total entered field should be only one'

            ' SMRow was counted before the column deletions, which do not change row positions, so
            ' it still points at the last row.
            Globals.ThisAddIn.Application.Rows(SMRow & ":" & SMRow).Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub
    ''' <summary>
    ''' With one summarized field the header is row 1 and the primary field name goes in A1;
    ''' otherwise it spans rows 1–2 with the name in A2. Cbo_PrimaryFld needs a selected item, or
    ''' ToString on Nothing throws.
    ''' </summary>
    Private Sub Alignment()
        Dim ActCell As String = Nothing
        If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Cbo_PrimaryFld.SelectedItem.ToString
            ActCell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
            ActCell = Split(ActCell, ":")(1)
            ActCell = ActCell.Replace("$", "")
            ActCell = REMOVEALPHA(ActCell)
            ' The column span runs from A to the used range's last column as returned by
            ' REMOVEALPHA, so the Comma style covers every data column.
            Globals.ThisAddIn.Application.Columns("A:" & ActCell & "").Select()

            Globals.ThisAddIn.Application.Selection.Style = "Comma"

            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Range("A1:" & ActCell & "1").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True

            With Globals.ThisAddIn.Application.Selection
                .HorizontalAlignment = Excel.Constants.xlCenter
                .VerticalAlignment = Excel.Constants.xlBottom
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
            End With

            With Globals.ThisAddIn.Application.Selection.Interior
                .Pattern = Excel.Constants.xlSolid
                .PatternColorIndex = Excel.Constants.xlAutomatic
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With

            Globals.ThisAddIn.Application.Rows("1:1").Select()
            ' Resetting the header row to General after the Comma style above stops the header
            ' cells from showing that number format.
            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
            Globals.ThisAddIn.Application.Range("A1").Select()

        Else

            Globals.ThisAddIn.Application.Range("A2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Cbo_PrimaryFld.SelectedItem.ToString

            ActCell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
            ActCell = Split(ActCell, ":")(1)
            ActCell = ActCell.Replace("$", "")
            ActCell = REMOVEALPHA(ActCell)
            Globals.ThisAddIn.Application.Columns("A:" & ActCell & "").Select()

            Globals.ThisAddIn.Application.Selection.Style = "Comma"

            Globals.ThisAddIn.Application.Range("A1").Select()
            ' With two header rows, the bold, centering and fill cover A1 through row 2 of the
            ' last column.
            Globals.ThisAddIn.Application.Range("A1:" & ActCell & "2").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True

            With Globals.ThisAddIn.Application.Selection
                .HorizontalAlignment = Excel.Constants.xlCenter
                .VerticalAlignment = Excel.Constants.xlBottom
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
            End With

            With Globals.ThisAddIn.Application.Selection.Interior
                .Pattern = Excel.Constants.xlSolid
                .PatternColorIndex = Excel.Constants.xlAutomatic
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
            ' Only row 2 is reset to General here, so row 1 keeps the Comma style applied to the
            ' whole columns.
            Globals.ThisAddIn.Application.Rows("2:2").Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

            Globals.ThisAddIn.Application.Range("A1").Select()

        End If

    End Sub
    ''' <summary>
    ''' Any exception from the dialog is swallowed, and the path box changes only when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub Btn_Selectpath_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Selectpath.Click
        Try
            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception


        End Try

    End Sub
    ''' <summary>
    ''' The path box, browse button, Label7 and Txt_TempName are always shown or hidden together,
    ''' following the radio button's Checked state at click time.
    ''' </summary>
    Private Sub Rb_NewWorkbook_Click(sender As System.Object, e As System.EventArgs) Handles Rb_NewWorkbook.Click
        If Rb_NewWorkbook.Checked = True Then
            Txt_ExistingLocation.Visible = True
            Btn_Selectpath.Visible = True
            Label7.Visible = True
            Txt_TempName.Visible = True

        Else
            Txt_ExistingLocation.Visible = False
            Btn_Selectpath.Visible = False
            Label7.Visible = False
            Txt_TempName.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Txt_SumOfDays is visible only while Chk_SumOfDays is checked.
    ''' </summary>
    Private Sub Chk_SumOfDays_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SumOfDays.CheckedChanged
        If Chk_SumOfDays.Checked = True Then
            Txt_SumOfDays.Visible = True
        ElseIf Chk_SumOfDays.Checked = False Then
            Txt_SumOfDays.Visible = False
        End If
    End Sub
End Class
