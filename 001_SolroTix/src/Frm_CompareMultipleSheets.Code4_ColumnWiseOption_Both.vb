' Builds a side-by-side comparison sheet from the sheet named by Original_ShtName. The original's
' used range feeds a pivot table that groups by the combo-box column and sums the primary,
' secondary and difference totals per Comment value. The pivot is pasted as values onto a new
' sheet, and the temporary pivot sheet is deleted. The top and grand-total rows and the per-field
' Total Sum columns are then stripped, the headers are formatted, and the sheet is renamed with a
' _Both suffix. Most steps act on Excel's active sheet and selection, so they must run in the
' order shown. The sparkline helpers add a trend column to whichever sheet is active when they are
' called.
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.Application
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection

Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core.XlTextColumn
Imports Microsoft.Office.Interop.Excel


Imports SolroTix.SolroTixF


Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Globalization.CultureInfo

Imports System.Threading.Thread

Imports System.Windows.Forms.ApplicationSettingsBase


Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form


    Private Sub Code4_ColumnWiseOption_Both()
        ' Alerts stay off for the whole run so that deleting the pivot sheet further down does not
        ' stop on Excel's confirmation prompt.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Selecting the original sheet makes it the ActiveSheet, whose UsedRange becomes the pivot
        ' source below.
        Globals.ThisAddIn.Application.Sheets(Me.Original_ShtName).Select()

        Dim ColGroupBy As String = Nothing
        Dim NewColName1 As String = Nothing
        Dim ColType As String = Nothing

        ColGroupBy = Me.CboGroupBy.SelectedItem
        ' ColType names the source column laid across the pivot's columns, so the source data must
        ' have a header called Comment.
        ColType = "Comment"


        Dim List_OfSelColumn As ArrayList = New ArrayList
        For i = 0 To Me.CheckedListBox1.Items.Count - 1
            If Me.CheckedListBox1.GetItemChecked(i) = True Then
                List_OfSelColumn.Add(Me.CheckedListBox1.Items(i).ToString)
            End If
        Next

        Dim TotalColInPivot As ArrayList = New ArrayList

        ' All three data-field names come from the first checked column only. For a checked column
        ' Amount they are Pri_Total_Amount, Sec_Total_Amount and Difference_Value, and each must
        ' exist as a header in the source range. At least one item must be checked for index 0 to
        ' exist.
        TotalColInPivot.Add(("Pri_Total_" & List_OfSelColumn(0).ToString) & "")
        TotalColInPivot.Add(("Sec_Total_" & List_OfSelColumn(0).ToString) & "")
        TotalColInPivot.Add("Difference_Value")


        Dim OrgWksheetName As String = Nothing
        Dim TruncateName As String = Nothing
        Dim NewSheetNamePivot As String = Nothing
        Dim NewSheetName As String = Nothing
        Dim NewShtName2OpenToDisplay As String = Nothing

        OrgWksheetName = Original_ShtName
        Dim rng As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
        Try

            ' Names longer than 28 characters are cut to 25 so the PT_ prefix keeps the sheet name
            ' within Excel's 31-character limit. A 30-character name gives a 28-character PT_
            ' name, while a 28-character name is kept whole and gives exactly 31.
            If OrgWksheetName.Length > 28 Then TruncateName = OrgWksheetName.Substring(0, 25)

            If OrgWksheetName.Length > 28 Then
                NewSheetName = "PT_" & TruncateName
                NewSheetNamePivot = TruncateName & "_PT"
            Else
                NewSheetName = "PT_" & OrgWksheetName
                NewSheetNamePivot = OrgWksheetName & "_PT"
            End If
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Selection.AutoFilter()

        ' PivotTable Code
        Globals.ThisAddIn.Application.Sheets.Add(Reflection.Missing.Value, Globals.ThisAddIn.Application.Sheets(OrgWksheetName), Reflection.Missing.Value, Reflection.Missing.Value)
        ' The sheet just inserted after the original is active. A duplicate name makes the rename
        ' throw, and the retry appends the current second, so PT_Sales becomes, for example,
        ' PT_Sales_42.
        Try
            NewSheetName = NewSheetName
            Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
        Catch ex As Exception
            NewSheetName = NewSheetName & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
        End Try

        ' The cache reads the range captured before the new sheet was added. The pivot lands at A1
        ' of the new sheet under NewSheetNamePivot, which every later PivotTables lookup depends
        ' on.
        Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create _
            (SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=rng, _
             Version:=Excel.XlPivotTableVersionList.xlPivotTableVersion14).CreatePivotTable _
            (TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=NewSheetNamePivot, _
             DefaultVersion:=Excel.XlPivotTableVersionList.xlPivotTableVersion14)
        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(NewSheetNamePivot).PivotFields(ColGroupBy)
            .Orientation = Excel.XlPivotFieldOrientation.xlRowField
            .Position = 1
        End With


        ' Each total becomes a summed data field in list order, at positions 1 to 3.
        For ij = 0 To TotalColInPivot.Count - 1

            NewColName1 = TotalColInPivot(ij).ToString

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(NewSheetNamePivot).PivotFields(NewColName1)
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
                .Position = ij + 1
            End With
        Next


        ' With several data fields, Excel puts a Values field in the column area. Placing Comment
        ' at position 2 nests each Comment value under each summed field, which produces per-field
        ' grand-total columns headed Total Sum of ….
        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(NewSheetNamePivot).PivotFields(ColType)
            .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
            .Position = 2
        End With


        ' Only the pivot's used range is copied, so the paste below starts at A1 of the next
        ' sheet.
        Dim CopySheetRange As String = CStr(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address)
        Globals.ThisAddIn.Application.ActiveSheet.Range(CopySheetRange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(, Excel.Constants.xlBoth)

        Globals.ThisAddIn.Application.Sheets.Add(Reflection.Missing.Value, Globals.ThisAddIn.Application.Sheets(NewSheetName), Reflection.Missing.Value, Reflection.Missing.Value)
        Try
            NewShtName2OpenToDisplay = "OrgSht2Display"
            Globals.ThisAddIn.Application.ActiveSheet.Name = NewShtName2OpenToDisplay
        Catch ex As Exception
            NewShtName2OpenToDisplay = "OrgSht2Display" & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = NewShtName2OpenToDisplay
        End Try

        ' Pasting values detaches the result from the pivot, so the pivot sheet can be deleted
        ' afterwards without losing data.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False _
                                                           , Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        ' Dropping the pasted pivot's first row moves its remaining header rows up to rows 1 and
        ' 2.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim URNo_TotalRow As String = Nothing

        ' Because the paste began at A1, the used row count equals the last row number, which
        ' holds the grand-total row. For example, 25 used rows selects and deletes row 25.
        URNo_TotalRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Rows(URNo_TotalRow & ":" & URNo_TotalRow & "").Select()
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A2").Select()
        ' A2 holds the pivot's row-label caption, and it is overwritten with the group-by column's
        ' name.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Me.CboGroupBy.SelectedItem

        Globals.ThisAddIn.Application.Range("A2").Select()
        ' End(xlToRight) stops before the first blank cell, so the formatting reaches only the
        ' contiguous headings in row 2.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, _
                                            Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()

        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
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
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Deleting the pivot sheet relies on alerts being off. The display sheet keeps only pasted
        ' values, so nothing refers back to it.
        Globals.ThisAddIn.Application.Sheets(NewSheetName).Select()
        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()

        Globals.ThisAddIn.Application.Sheets(NewShtName2OpenToDisplay).Select()

        ' There is one pass per data field, and each pass removes the first row-1 column whose
        ' text contains Total Sum, ignoring case. Three passes therefore drop the three
        ' grand-total columns. Each deletion shifts later columns left, and the search restarts
        ' from A1.
        For jk = 0 To TotalColInPivot.Count - 1

            Globals.ThisAddIn.Application.Rows("1:1").Select()


            With Globals.ThisAddIn.Application.Selection
                .Find(What:="Total Sum", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows _
                      , SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

            End With

            Dim ColAlpha = Globals.ThisAddIn.Application.Selection.Address

            ' REMOVEALPHA turns the found cell's address into the column reference used to delete
            ' that whole column.
            ColAlpha = GlobalVariable1.REMOVEALPHA(ColAlpha)


            Globals.ThisAddIn.Application.Columns("" & ColAlpha & ":" & ColAlpha & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            Globals.ThisAddIn.Application.Range("A1").Select()
        Next


        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Globals.ThisAddIn.Application.Sheets(NewShtName2OpenToDisplay).Select()
        ' "_Both" adds 5 characters, so this rename needs an original name of at most 26
        ' characters and no existing sheet with this name. Otherwise a shortened name with the
        ' current second appended is used.
        Try
            Globals.ThisAddIn.Application.Sheets(NewShtName2OpenToDisplay).Name = OrgWksheetName & "_Both"
        Catch ex As Exception
            Globals.ThisAddIn.Application.Sheets(NewShtName2OpenToDisplay).Name = OrgWksheetName.Substring(0, Math.Min(OrgWksheetName.Length, 20)) & "_Both_" & Now.Second
        End Try

        ' The bottom-right corner of the used range sets how far the row-1 header formatting
        ' extends. For $A$1:$G$25 the split takes $G$25, the dollar signs are stripped to give
        ' G25, and REMOVEALPHA's result closes the A1 range.
        Dim HeaderRange As String = (Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address)
        HeaderRange = Split(HeaderRange, ":", -1, CompareMethod.Text)(1)
        HeaderRange = HeaderRange.Replace("$", "")
        HeaderRange = GlobalVariable1.REMOVEALPHA(HeaderRange)
        Globals.ThisAddIn.Application.Range("A1:" & HeaderRange & "1").Select()
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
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
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

    End Sub

    ''' <summary>
    ''' Adds a "Sparkline" column after the last used column of the result sheet just built: one
    ''' line sparkline per group row (row 3 down; rows 1 and 2 hold the headers) drawn from that
    ''' row's values in column B to the last column, with the high and low points marked.
    ''' </summary>
    Private Sub Adding_Sparklines()
        AddRowSparklines(Excel.XlSparkType.xlSparkLine)
    End Sub

    ''' <summary>
    ''' The sparklines of the "Both" sheet, which holds values and their differences side by
    ''' side: column sparklines, so that negative differences show below the axis in their own
    ''' colour.
    ''' </summary>
    Private Sub Adding_Sparklines4Both()
        AddRowSparklines(Excel.XlSparkType.xlSparkColumn)
    End Sub

    ''' <summary>
    ''' Both sparkline entry points share this method and differ only in the sparkline type.
    ''' </summary>
    Private Sub AddRowSparklines(ByVal SparkType As Excel.XlSparkType)
        ' Any error ends the method silently, leaving in place whatever header, width or
        ' sparklines were already added.
        Try
            Dim Sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            ' The used-range counts are taken as the last row and column numbers, which holds only
            ' when the data starts at A1, as the pasted result does.
            Dim LastRow As Integer = Sheet.UsedRange.Rows.Count
            Dim LastCol As Integer = Sheet.UsedRange.Columns.Count
            ' At least one data row is needed below the two header rows, and at least one value
            ' column after label column A.
            If LastRow < 3 Or LastCol < 2 Then Exit Sub
            Sheet.Cells(1, LastCol + 1).Value = "Sparkline"
            Sheet.Columns(LastCol + 1).ColumnWidth = 15.0
            ' For 10 used rows and 5 used columns, the target is F3:F10 and the source B3:E10, so
            ' each target cell plots the four values of its own row.
            Dim Target As Object = Sheet.Range(Sheet.Cells(3, LastCol + 1), Sheet.Cells(LastRow, LastCol + 1))
            Dim Source As Object = Sheet.Range(Sheet.Cells(3, 2), Sheet.Cells(LastRow, LastCol))
            ' SourceData is passed as a bare address, so it is read on the active sheet, the same
            ' sheet that owns the target.
            Dim Group As Object = Target.SparklineGroups.Add(Type:=SparkType, SourceData:=Source.Address)
            Group.SeriesColor.ThemeColor = 5
            Group.Points.Negative.Visible = True
            Group.Points.Negative.Color.ThemeColor = 6
            Group.Points.Highpoint.Visible = True
            Group.Points.Highpoint.Color.ThemeColor = 5
            Group.Points.Lowpoint.Visible = True
            Group.Points.Lowpoint.Color.ThemeColor = 6
            Sheet.Range("A1").Select()
        Catch ex As Exception
        End Try
    End Sub
End Class
