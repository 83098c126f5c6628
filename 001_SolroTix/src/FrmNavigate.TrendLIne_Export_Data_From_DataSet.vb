' Copies the first table of a DataSet into a new Excel worksheet and formats it there, reporting
' the outcome through the shared GlobalVariable1 state. The active analysis, held in GFName, picks
' the sheet-name key, which is looked up in ListOfSheetNames. The table is bound to DataGridView1,
' which types its columns and supplies the clipboard text that is pasted under a header row.
' TL_ExtractValue ends as "Empty" when there are no rows or the method fails, and as "KA_Empty"
' once export has begun. Option Compare Text makes every GFName comparison below case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports WINCER_PF.PCAT
Imports WINCER_PF.TBL
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmNavigate
    Inherits Form

#Region "TRENDLINE_EXPORT"

    Public Sub TrendLIne_Export_Data_From_DataSet(ByVal DrillDataSet1 As DataSet)
        Try

            Dim I As Integer = 0
            Dim ws As String = Nothing
            ' With no rows, the "CompareFiles" analysis does nothing and leaves TL_ExtractValue
            ' unchanged, while every other analysis stops the progress bar and reports "Empty".
            I = DrillDataSet1.Tables(0).Rows.Count
            If I < 1 Then
                If GlobalVariable1.GFName = "CompareFiles" Then
                Else
                    GlobalVariable1.EndProgressBar()
                    GlobalVariable1.TL_ExtractValue = "Empty"
                    Exit Sub
                End If

            Else
                ' Set before any Excel work so that a caller sees "KA_Empty" whenever rows
                ' existed; only the outer Catch turns it back to "Empty".
                GlobalVariable1.TL_ExtractValue = "KA_Empty"

                ' Each branch builds a lookup key and reads the sheet name from ListOfSheetNames.
                ' A failed lookup, or a GFName that matches no branch, leaves ws as Nothing.
                If GlobalVariable1.GFName = "Outliers" Then
                    Dim Lf As String = "ExtractedData_Outliers"
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "RSF" Then
                    Dim Lf As String = "ExtractedData_RSF"
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "MVF" Then
                    Dim Lf As String = "ExtractedData_MVF"
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "Classify" Then
                    Dim Lf As String = "ExtractedData_Classify"
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try

                ElseIf GlobalVariable1.GFName = "MIS" Then
                    Dim Lf As String = "ExtractedData_MIS"
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "Aging" Then
                    Dim Lf As String = "ExtractedData_Aging"
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "Pareto Analysis" Then
                    ' The Pareto and ABC analyses key on the name of cDs's first table, not on the
                    ' table being exported.
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "Pareto Analysis Two" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "ABC Analysis Sum" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "ABC Analysis" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "ABCD Analysis Two" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "ABCD Analysis Single" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "TopLastRecord" Then
                    ' These analyses key on GFName itself, so "SDate" looks up
                    ' "ExtractedData_SDate".
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.GFName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception

                    End Try
                ElseIf GlobalVariable1.GFName = "SNumeric" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.GFName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception
                    End Try
                ElseIf GlobalVariable1.GFName = "SCharacter" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.GFName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception
                    End Try
                ElseIf GlobalVariable1.GFName = "SDate" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.GFName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception
                    End Try
                ElseIf GlobalVariable1.GFName = "Aging_TwoFld" Then
                    Dim Lf As String = "ExtractedData_" & GlobalVariable1.GFName
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception
                    End Try
                ElseIf GlobalVariable1.GFName = "TrendLine" Then
                    Dim Lf As String = "Extracted_Range"
                    Try
                        ws = GlobalVariable1.ListOfSheetNames(Lf)
                    Catch s As Exception
                    End Try
                End If

                ' Screen updating stays off while cells are written and is switched back on only
                ' in the success-with-message path or the error path.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                GlobalVariable1.StartPrB()
                Try
                    ' The grid is bound to the table's DefaultView, so its sort and filter decide
                    ' which rows reach the sheet and in what order.
                    DataGridView1.DataSource = DrillDataSet1.Tables(0).DefaultView
                    Dim ColNo As Integer

                    Try
                        ' Tags each column by its CLR type: "S" for text-like types, "c" for
                        ' numeric types and "D" for dates and spans. Other types get no tag and
                        ' stay left-aligned later.
                        For Each col As Object In DataGridView1.Columns
                            Select Case CType(col, DataGridViewColumn).ValueType.FullName
                                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                                    col.tag = "S"
                                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                                    col.tag = "c"
                                Case "D", "System.DateTime", "System.TimeSpan"
                                    col.tag = "D"
                            End Select
                        Next
                        DateSettings("dd' 'MMM' 'yyyy")
                    Catch ex1 As Exception
                    End Try

                    Try
                        ' The sheet is added after the sheet named by AVSheet. If that fails, it
                        ' is added with defaults, which places it before the active sheet. In both
                        ' cases the new sheet becomes active, and all later writes go through
                        ' ActiveSheet.
                        Dim NewSheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex2 As Exception
                        Dim NewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                    End Try

                    ' If renaming fails, for example because ws is Nothing, the error is swallowed
                    ' and the sheet keeps the name Excel gave it.
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ws
                    Catch ex3 As Exception
                    End Try

                    ' Grid columns start at 0 and Excel columns at 1, so grid column 0 writes its
                    ' header to cell A1.
                    For ColNo = 0 To DataGridView1.Columns.Count - 1
                        ' Contains is case-sensitive here regardless of Option Compare. Only for
                        ' such headers is each "%" replaced by "PerCentageOf".
                        If DataGridView1.Columns(ColNo).HeaderText.ToString().Contains("PercentageOf") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, ColNo + 1) = DataGridView1.Columns(ColNo).HeaderText.ToString().Replace("%", "PerCentageOf")
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, ColNo + 1) = DataGridView1.Columns(ColNo).HeaderText.ToString()
                        End If
                    Next

                    ' Holds the 0-based grid indexes of the numeric and date columns, to be
                    ' right-aligned after autofit.
                    Dim RightAlignCols As New ArrayList()
                    Try
                        For Each column As DataGridViewColumn In DataGridView1.Columns
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                RightAlignCols.Add(column.Index)
                            End If
                        Next
                    Catch ex4 As Exception
                    End Try

                    Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                    Dim misValue As Object = System.Reflection.Missing.Value
                    With xlSheet
                        .Range("A1", misValue).EntireRow.Font.Bold = True
                        ' Data rows move through the system clipboard. Copying without header text
                        ' leaves row 1 for the headers written above. The text is pasted into a
                        ' block that starts at A2 and ends at row RowCount + 1, so 10 grid rows
                        ' fill rows 2 to 11. The clipboard is then cleared, which discards
                        ' whatever the user had copied.
                        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        DataGridView1.SelectAll()
                        Dim ClipText As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        Clipboard.SetText(ClipText, TextDataFormat.UnicodeText)
                        .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & (DataGridView1.RowCount + 1), misValue).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    ' Later formatting reaches the sheet again through ActiveSheet rather than
                    ' through xlSheet.
                    releaseObject1(xlSheet)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' The whole used range is aligned top-left first, and the header row is then
                    ' re-aligned to center. This order lets the header override the general
                    ' setting.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' FreezePanes splits at the current selection, so selecting row 2 first keeps
                    ' row 1 visible while scrolling.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Autofit runs again after the header row is made bold, since bold text can be
                    ' wider.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For k As Integer = 0 To RightAlignCols.Count - 1
                            ' Adds 1 to convert a grid index into an Excel column number, so grid
                            ' index 2 right-aligns column C.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(RightAlignCols(k) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex5 As Exception
                    End Try

                    GlobalVariable1.EndPrb()
                    ' When TrendLineStatus is set, no message is shown and screen updating stays
                    ' off. Otherwise updating is restored and success is confirmed.
                    If GlobalVariable1.TrendLineStatus Then
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                    Else
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Successfully Extracted the selected records.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                Catch ex6 As Exception
                    GlobalVariable1.EndPrb()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex6.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End Try
                ' Runs after both the success and error paths, so EndPrb may be called twice.
                GlobalVariable1.EndPrb()
            End If
        Catch ex As Exception
            ' Any failure outside the inner Try, including one in the sheet-name lookups' key
            ' building, reports "Empty".
            GlobalVariable1.TL_ExtractValue = "Empty"
        End Try

    End Sub

#End Region

End Class
