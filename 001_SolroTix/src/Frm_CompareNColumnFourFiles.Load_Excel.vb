' Copies the rows shown in DataGridView2 onto a new worksheet inserted after the active one, then
' formats that sheet and closes the form. Headers come from the first table of cDs and the values
' from the grid: first cell by cell, then again by a clipboard paste over the same range. Every
' step after the sheet is added works through ActiveSheet, so the new sheet must stay active
' throughout. Columns are then right-aligned and number-formatted from their header text, and grid
' columns tagged as numeric are right-aligned too. With Option Compare Text, the Tag tests ignore
' case, so "c" and "C" both match; the String.Contains tests further down stay case-sensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.OleDb
Imports System.Reflection
Imports Microsoft.Office.Core
Imports System.Windows.Forms

Partial Public Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form

    Private Sub Load_Excel()
        ' Excel dialogs stay suppressed until the matching reset at the end of the method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' An empty grid means there is nothing to write, so no sheet is added and the form stays
        ' open.
        If DataGridView2.RowCount = 0 Then
            Exit Sub
        End If

        ' Adding with After places the new sheet right behind the current one and makes it the
        ' active sheet, which every later ActiveSheet call relies on.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim sname As String = Way_ShtName
        Try
            ' If looking up the name or renaming throws, the sheet keeps the default name Excel
            ' gave it.
            Dim sheetname1 As String = ListOfSheetNames(sname)

            Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname1
        Catch ex As Exception

        End Try

        ' Excel cells are 1-based, so column i of the table goes to sheet column i + 1 in header
        ' row 1.
        For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString


        Next

        ' Indexes of columns tagged N, c or D are kept here and right-aligned in the last
        ' formatting pass.
        Dim iab As New ArrayList
        Try
            For Each Column As DataGridViewColumn In DataGridView2.Columns
                If Column.Tag = "N" Or Column.Tag = "c" Or Column.Tag = "D" Then
                    iab.Add(Column.Index)
                End If
            Next
        Catch exw As Exception

        End Try

        ' Grid row i lands on sheet row i + 2, below the header.
        For i As Integer = 0 To DataGridView2.Rows.Count - 1
            Dim s As String = Nothing
            For j As Integer = 0 To DataGridView2.Columns.Count - 1
                Try
                    s = DataGridView2.Rows(i).Cells(j).Value.ToString
                    s = s.Replace(vbCr, "")

                    ' A value containing a dot is parsed as Decimal and written back to the grid
                    ' in "{0:n}" form. Under a culture with comma grouping, "1234.5" becomes
                    ' "1,234.50", and the later clipboard copy picks up that form. An empty cell
                    ' makes ToString throw, and an unparsable value makes CDec throw; either way
                    ' the catch writes the raw value instead.
                    If s.Contains(".") Then

                        Dim FromMafun As Decimal = CDec(s)
                        DataGridView2.Rows(i).Cells(j).Value = String.Format("{0:n}", FromMafun)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView2.Rows(i).Cells(j).Value
                    Else

                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView2.Rows(i).Cells(j).Value
                    End If

                Catch ex As Exception

                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView2.Rows(i).Cells(j).Value

                End Try

            Next
        Next

        Dim workSheet1 As System.Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim oMissing1 As Object = System.Reflection.Missing.Value
        workSheet1.Range("A1", oMissing1).EntireRow.Font.Bold = True

        ' The whole grid is copied as tab-separated text without headers, and carriage returns are
        ' stripped. It is pasted from A2 down to row RowCount + 1, overwriting the values written
        ' cell by cell above.
        DataGridView2.SelectAll()
        DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim s1 As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
        s1 = s1.Replace(vbCr, "")
        Clipboard.SetText(s1, TextDataFormat.UnicodeText)
        workSheet1.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, oMissing1).Select()
        workSheet1.Paste()

        ' Clearing afterwards keeps the grid text off the clipboard.
        Clipboard.Clear()

        releaseObject1(workSheet1)
        ' From here on the code works through ActiveSheet rather than the released workSheet1
        ' reference.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        ' Selecting row 2 before setting FreezePanes freezes row 1, so the headers stay visible
        ' while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


        ' Header cells are scanned from column 50 back to column 1, so headers beyond column 50
        ' get no formatting.
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim S11 As String = Nothing
            Dim R As Integer = 50

            ' The branch order matters: "Debit"/"Credit"/"Expenditure" with "Cnt" are tested
            ' before the plain forms. So "Debit Cnt" gets General format, while "Debit Amount"
            ' gets the Comma style. An empty header leaves S11 as Nothing, and Contains then
            ' throws into the inner catch, which skips that column.
            Do
                Dim My_Range2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R)
                S11 = My_Range2.Value
                Try
                    If S11.Contains("Debit") And S11.Contains("Cnt") Then
                        Dim My_Range1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R)
                        My_Range1.Select()

                        ' The selected header cell's address is passed through REMOVEALPHA, and
                        ' the result is used as the key for selecting the entire column.
                        Dim colAddress = Globals.ThisAddIn.Application.Selection.Address
                        colAddress = REMOVEALPHA(colAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colAddress & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf S11.Contains("Credit") And S11.Contains("Cnt") Then
                        Dim My_Range1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R)
                        My_Range1.Select()

                        Dim colAddress = Globals.ThisAddIn.Application.Selection.Address
                        colAddress = REMOVEALPHA(colAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colAddress & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf S11.Contains("Debit") Or S11.Contains("Credit") Then
                        Dim My_Range1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R)
                        My_Range1.Select()

                        Dim colAddress = Globals.ThisAddIn.Application.Selection.Address
                        colAddress = REMOVEALPHA(colAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colAddress & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    ElseIf S11.Contains("Expenditure") And S11.Contains("Cnt") Then
                        Dim My_Range1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R)
                        My_Range1.Select()

                        Dim colAddress = Globals.ThisAddIn.Application.Selection.Address
                        colAddress = REMOVEALPHA(colAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colAddress & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf S11.Contains("Expenditure") Then
                        Dim My_Range1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R)
                        My_Range1.Select()

                        Dim colAddress = Globals.ThisAddIn.Application.Selection.Address
                        colAddress = REMOVEALPHA(colAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colAddress & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    ElseIf S11.Contains("Sum") Or S11.Contains("Total") Then

                        Dim My_Range1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R)
                        My_Range1.Select()

                        Dim colAddress = Globals.ThisAddIn.Application.Selection.Address
                        colAddress = REMOVEALPHA(colAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colAddress & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    End If

                Catch ex As Exception
                End Try
                ' The loop stops after column 1 has been checked.
                R = R - 1
            Loop While R >= 1
            Globals.ThisAddIn.Application.Cells(1, 1).Select()

        Catch ex As Exception
        End Try

        '+++++++++++++++++++++++++++++++++++++
        '  3.Numeric Column
        '
        '+++++++++++++++++++++++++++++++++++++
        Try
            ' Grid indexes are zero-based, hence the +1 for sheet columns. This pass runs after
            ' the header-based pass, so tagged columns end up right-aligned whatever their header
            ' says.
            For k As Integer = 0 To iab.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(iab(k) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Next

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        Catch ex As Exception

        End Try

        ' Alerts are turned back on only on this path, after all formatting is done.
        Globals.ThisAddIn.Application.DisplayAlerts = True

        ' The form closes first, and the menu state is then updated through
        ' EnableDisableMenuAfterExcelView.
        Close()
        EnableDisableMenuAfterExcelView()
    End Sub
End Class
