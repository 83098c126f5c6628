' Tags every data row whose cell in the active cell's column has the same font as the active cell,
' writing a bold "+" into a "Tag" column at the right edge of the sheet's used range. Option
' Compare Text makes the string comparisons case-insensitive, so an existing header "tag" also
' counts as "Tag". When at least one row matches, TagResultValue is set to 1. Any error is
' reported in a message box instead of being thrown.
Option Compare Text
Imports System.Windows.Forms
Imports SolroTix.UserAuthentication
Imports System.Data.OleDb
Imports System.Math
Imports System.IO.Path
Imports Microsoft.Win32
Imports System.Drawing
Imports Microsoft.VisualBasic.FileIO
Imports System.Diagnostics.Process
Imports System.Linq
Imports System.Web.UI.WebControls
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports SolroTix.Module1
Imports PrisarexADT
Imports System.Windows.Threading
Partial Public Class GlobalVariable1

    Public Shared Sub eCAAT_TagSimilarFormatRows()
        Try
            ' The active cell's font settings are kept as strings, and each row is compared
            ' against these strings.
            Dim xle_Font_Name As String = Nothing
            Dim xle_Font_FontStyle As String = Nothing
            Dim xle_Font_Size As String = Nothing
            Dim xle_Font_Bold As String = Nothing
            Dim xle_Font_Italic As String = Nothing
            Dim xle_Font_Underline As String = Nothing
            ' Row 1 is treated as the header row, so the scan starts at row 2.
            Dim xln_StartRow As Short = 2
            Dim xln_CopyFromRow As Long
            Dim xle_Font_UsedRows_MaxRow As Long
            Dim xln_ColNo As Integer = Globals.ThisAddIn.Application.ActiveCell.Column
            xle_Font_Name = Globals.ThisAddIn.Application.ActiveCell.Font.Name
            xle_Font_FontStyle = Globals.ThisAddIn.Application.ActiveCell.Font.FontStyle
            xle_Font_Size = Globals.ThisAddIn.Application.ActiveCell.Font.Size
            xle_Font_Bold = Globals.ThisAddIn.Application.ActiveCell.Font.Bold
            xle_Font_Italic = Globals.ThisAddIn.Application.ActiveCell.Font.Italic
            xle_Font_Underline = Globals.ThisAddIn.Application.ActiveCell.Font.Underline
            ' This is the last row scanned, taken as the number of rows in the used range.
            xle_Font_UsedRows_MaxRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()

            ' Despite its name, this holds the used range's column count, so it picks the
            ' rightmost used column as the tag column.
            xln_CopyFromRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count()
            ' If the rightmost used column already has a "Tag" header, it is reused. Otherwise a
            ' new "Tag" column is added one column to the right. For example, with 10 used rows
            ' and 5 used columns and the active cell in column 3, E1 = "Tag" marks rows 2–10 in
            ' column E; any other value in E1 makes F1 "Tag" and the marks go in column F.
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, xln_CopyFromRow).value = "Tag" Then
                For xln_RowNo = xln_StartRow To xle_Font_UsedRows_MaxRow
                    ' With And, all six font properties are compared for each row. A row is tagged
                    ' only when every one of them matches, and the active cell itself matches when
                    ' it lies in the scanned rows.
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Name = xle_Font_Name And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.FontStyle = xle_Font_FontStyle And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Size = xle_Font_Size And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Bold = xle_Font_Bold And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Italic = xle_Font_Italic And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Underline = xle_Font_Underline Then
                        ' A tag mark is written and styled, and rows that don't match are left as
                        ' they are.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow).value = "+"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow).Interior.ColorIndex = 45
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow).font.name = "Arial"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow).font.FontStyle = "Regular"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow).font.bold = True
                        ' This is set only on a match, so it stays unchanged when no row matches.
                        TagResultValue = 1
                    End If
                Next
            Else
                ' The new header is written before the loop, so the next run finds this column
                ' through the check above.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, xln_CopyFromRow + 1).value = "Tag"
                For xln_RowNo = xln_StartRow To xle_Font_UsedRows_MaxRow
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Name = xle_Font_Name And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.FontStyle = xle_Font_FontStyle And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Size = xle_Font_Size And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Bold = xle_Font_Bold And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Italic = xle_Font_Italic And
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_ColNo).Font.Underline = xle_Font_Underline Then
                        ' Same marking as the other branch, but in the newly added column.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow + 1).value = "+"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow + 1).Interior.ColorIndex = 45
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow + 1).font.name = "Arial"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow + 1).font.FontStyle = "Regular"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xln_RowNo, xln_CopyFromRow + 1).font.bold = True
                        TagResultValue = 1
                    End If
                Next
            End If



        Catch ex As Exception
            ' The error is shown to the user and the sub returns normally, so rows already tagged
            ' stay marked.
            MsgBox("Tagging could not be completed: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
