' Writes a recordset's rows into the active Excel sheet just below its used range. Header, column
' and formatting layout depend on the shared GFName mode and, for combined sheets, on
' CombineSheet_IncludeColumnStatus and CombineSheet_ColName. Every CopyFromRecordset call sits
' behind a version test, so data is written only when the application's major version is above 8.
' NewSheet_Highlight instead colours the sheet tab and places the recordset at A4. Option Compare
' Text makes the string tests here case-insensitive, so "true" or "combinesheets" also match.
Option Compare Text

Imports Microsoft.Office.Interop


Partial Public Class GlobalVariable1

    Public Shared Function NewSheet1(ByVal recordset)
        ' The used range's row count is taken as the last filled row, so with 10 used rows the new
        ' output begins at row 11.
        Dim row_index As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        Dim field_count As Integer = recordset.Fields.Count
        Dim record_count As Integer = recordset.recordcount

        ' AppendFiles mode writes no header row: data goes straight into column B of the next row,
        ' and column A holds the source label. Any error in this branch is swallowed, leaving
        ' whatever was already written.
        If GFName = "AppendFiles" Then
            Try
                ' The major version is the text before the first dot. For example, "16.0" gives
                ' InStr 3, a two-character Mid of "16" and Val 16, which passes the test.
                If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".") - 1)) > 8) Then
                    'Version 9.0 and above
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 1, 2).CopyFromRecordset(recordset)
                    Globals.ThisAddIn.Application.ActiveSheet.cells(row_index + 1, 1).Interior.ColorIndex = 17


                    ' Labels each appended record in column A with Append_WS_Name. A record_count
                    ' of zero or less writes no labels.
                    For j As Integer = 1 To record_count
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row_index + j, 1).value = Append_WS_Name
                    Next
                    'End Version 9.0 and above
                Else
                    'Version 8.0 and below
                    'End Version 8.0 and below
                End If
            Catch ex As Exception
            End Try
        ElseIf GFName = "CombineSheets" Then
            ' The header row goes at row_index + 1. It shifts one column right when the source
            ' column is included, keeping column A free. A status other than True or False writes
            ' neither headers nor data.
            For i As Integer = 1 To field_count
                If CombineSheet_IncludeColumnStatus = "True" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 1, i + 1).Value = recordset.Fields(i - 1).Name
                ElseIf CombineSheet_IncludeColumnStatus = "False" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 1, i).Value = recordset.Fields(i - 1).Name
                End If
            Next

            If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".") - 1)) > 8) Then
                'Version 9.0 and above
                If CombineSheet_IncludeColumnStatus = "True" Then
                    ' Records start one row below the header, at row_index + 2.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 2, 2).CopyFromRecordset(recordset)
                    Globals.ThisAddIn.Application.ActiveSheet.cells(row_index + 1, 2).Interior.ColorIndex = 17
                ElseIf CombineSheet_IncludeColumnStatus = "False" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 2, 1).CopyFromRecordset(recordset)
                    Globals.ThisAddIn.Application.ActiveSheet.cells(row_index + 1, 1).Interior.ColorIndex = 17
                End If
                'End Version 9.0 and above
            Else
                'Version 8.0 and below
                'End Version 8.0 and below
            End If
            Try
                If CombineSheet_IncludeColumnStatus = "True" Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(row_index + 1, 2).Select()
                ElseIf CombineSheet_IncludeColumnStatus = "False" Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(row_index + 1, 1).Select()
                End If
                ' Extends the selection from the first header cell rightwards to the last
                ' contiguous filled cell, so the bold, alignment and colour cover the whole
                ' header. A blank header name would end the range early.
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()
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
                Globals.ThisAddIn.Application.Selection.Interior.ColorIndex = 17

                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            Catch ex As Exception
            End Try
            If CombineSheet_IncludeColumnStatus = "True" Then
                ' countrow is read after the data is written, so the label in column A is copied
                ' down to the last used row. With 10 earlier rows and 5 records, A11 is copied
                ' over A11:A16.
                Dim countrow As Object = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 1, 1).Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CombineSheet_ColName
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & row_index + 1 & "").Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & row_index + 1 & ":A" & countrow & "").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.CutCopyMode = False
                Catch ex As Exception
                End Try
                ' Copies only the formatting of the styled header cell in column B onto the label
                ' cell in column A, because column A lay outside the range formatted above.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 1, 2).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 1, 1).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            End If

        Else
            ' Any other mode puts the field names across from column A, with the records on the
            ' following rows.
            For i As Integer = 1 To field_count
                Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 1, i).Value = recordset.Fields(i - 1).Name
            Next

            If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".") - 1)) > 8) Then
                'Version 9.0 and above
                Globals.ThisAddIn.Application.ActiveSheet.Cells(row_index + 2, 1).CopyFromRecordset(recordset)
                Globals.ThisAddIn.Application.ActiveSheet.cells(row_index + 1, 1).Interior.ColorIndex = 17
                'End Version 9.0 and above
            Else
                'Version 8.0 and below
                'End Version 8.0 and below
            End If
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Colours the active sheet's tab and copies the recordset from cell A4 when the major version
    ''' is above 8. It then autofits all columns, ignores any error and returns 0 either way.
    ''' </summary>
    Public Shared Function NewSheet_Highlight(ByVal recordset)
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Dim field_count As Integer = recordset.Fields.Count
            If (Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".") - 1)) > 8) Then
                'Version 9.0 and above
                Globals.ThisAddIn.Application.ActiveSheet.Cells(4, 1).CopyFromRecordset(recordset)
                'End Version 9.0 and above
            Else
                'Version 8.0 and below
                'End Version 8.0 and below
            End If

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Catch
        End Try
        Return 0
    End Function
End Class
