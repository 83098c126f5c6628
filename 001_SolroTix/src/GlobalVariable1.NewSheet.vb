' Writes a recordset onto Excel's active sheet as a row of field-name headers followed by the
' data, with one of three layouts chosen by the shared GFName value. In "AppendFiles" mode
' everything shifts right one column so column A can carry Append_WS_Name on each data row. In
' "CombineSheets" mode the header row is bolded and shaded, and when
' CombineSheet_IncludeColumnStatus is "True" a new column A is filled with CombineSheet_ColName.
' Callers must set these shared values and activate the target sheet first; Option Compare Text
' makes the string tests case-insensitive.
Option Compare Text

Imports System
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.Data
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop.Word
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Management
Imports Microsoft.Office.Core
Imports iTextSharp

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Any exception, including one from a null recordset, is swallowed by the outer Try, and the
    ''' function returns 0 either way.
    ''' </summary>
    Public Shared Function NewSheet(recordset As Object)
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Dim NumberOfColumn As Integer
            NumberOfColumn = recordset.fields.count
            Dim start As Integer
            Dim final As Integer
            Dim i As Integer
            If GFName = "AppendFiles" Then
                ' start is the number of rows to stamp with the sheet name; an ADO cursor that
                ' reports -1 makes the stamping loop run zero times.
                start = recordset.recordcount
                ' One extra column for the WorkSheetName header; with 3 fields, headers fill
                ' columns 1 to 4 and column i shows Fields(i - 2), so column 2 shows field 0.
                final = NumberOfColumn + 1
                For i = 1 To final
                    If i = 1 Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = "WorkSheetName"
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = recordset.Fields(i - 2).Name
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).font.bold = True
                Next
                ' The major version is the text before the first dot of Application.Version, so
                ' "16.0" gives 16; only versions above 8 copy data, older ones get headers only.
                If Val(MID(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                    ' Data starts at B2, under the first field header, leaving column A free for
                    ' the sheet name.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 2).CopyFromRecordset(recordset)
                    For j As Integer = 1 To start
                        ' Rows 2 through start + 1 get the name, one row per record.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1).value = Append_WS_Name
                    Next
                Else
                    'Do Nothing
                End If
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ElseIf GFName = "CombineSheets" Then
                final = NumberOfColumn
                For i = 1 To final
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = recordset.Fields(i - 1).Name
                Next
                If Val(MID(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(recordset)
                Else
                    'Do Nothing
                End If
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    ' The selection runs from A1 right to the last contiguous non-empty header, so
                    ' formatting stops at the first blank header.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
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
                    ' A failure in this formatting block is ignored so autofit and the optional
                    ' label column still run.
                    Globals.ThisAddIn.Application.Selection.Interior.ColorIndex = 17
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                If CombineSheet_IncludeColumnStatus = "True" Then
                    Dim TotalRow As Object
                    ' The row count is read before the insert, from UsedRange, so it covers the
                    ' header plus the copied rows.
                    TotalRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
                    ' The insert pushes all data one column right, which is why the old header
                    ' format is later found in B1.
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CombineSheet_ColName
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        ' Pasting A1 over A1:A{TotalRow} repeats the label on every row, header
                        ' included; TotalRow 11 fills A1:A11.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A" & TotalRow & "").Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Paste()
                        Globals.ThisAddIn.Application.CutCopyMode = False
                    Catch ex As Exception

                    End Try

                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    ' Only B1's formatting is pasted, so the new column's header matches the bold,
                    ' shaded header row.
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                End If
            Else
                ' Default layout: headers start at A1 and column i shows Fields(i - 1), so column
                ' 1 shows field 0.
                final = NumberOfColumn
                For i = 1 To final
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = recordset.Fields(i - 1).Name
                Next
                If Val(MID(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(recordset)
                Else
                    'Do Nothing
                End If
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            End If
        Catch ex As Exception

        End Try
        Return 0
    End Function

End Class
