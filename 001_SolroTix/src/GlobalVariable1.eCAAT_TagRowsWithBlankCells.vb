' Scans the active sheet's used range and marks every row from row 2 down that has an empty cell,
' writing a bold "+" on an orange-filled cell in a "Tag" column. If the last used column is
' already headed "Tag", that column is reused; otherwise a new one is added to its right. Any
' tagged row sets the shared TagResultValue to 1. The workspace is then saved with alerts
' suppressed and LoadGlobalVariables is called. Option Compare Text makes the "Tag" header test
' ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization
Imports System.Net.Mail
Imports System.Security.AccessControl
Imports WINCER_HTMLEditor
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports WINCER_TabControl
Imports WINCER_XLVA
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports WINCER_GRD.DataGridView
Imports System.Management
Imports WINCER_PF
Imports WINCER_PF.FilterDropDown
Imports WINCER_ProgressBar
Imports Microsoft.Office.Tools.Excel.Extensions
Partial Public Class GlobalVariable1

    Public Shared Sub eCAAT_TagRowsWithBlankCells()

        Try

            Dim ws As Excel.Worksheet
            ws = Globals.ThisAddIn.Application.ActiveSheet
            Dim intRow As Long, intCol As Long, flag As Integer

            flag = 0 'set flag to zero

            ' The counts are used as absolute row and column indexes. For example, with a used
            ' range of 10 rows by 5 columns, rows 2 to 10 are checked.
            intRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            intCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

            ' For example, if E1 reads "Tag", columns A to D are checked and marks go in column E.
            If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, intCol).value = "Tag") Then
                Dim r As Long, c As Long
                For r = 2 To intRow 'using for loop

                    flag = 0

                    ' Stops before the Tag column, because the blank Tag cells of earlier unmarked
                    ' rows would otherwise flag every row.
                    For c = 1 To intCol - 1
                        If Globals.ThisAddIn.Application.ActiveSheet.cells(r, c).value Is Nothing Then
                            flag = 1

                        End If
                    Next c

                    ' Rows with no blank cells are left untouched, so a "+" from an earlier run
                    ' stays in place.
                    If flag = 1 Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol).value = "+"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol).Interior.ColorIndex = 45
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol).font.name = "Arial"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol).font.FontStyle = "Regular"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol).font.bold = True
                        TagResultValue = 1
                    End If
                Next r
            Else
                ' For example, if E1 is not "Tag", the header goes in F1, and columns A to E are
                ' checked. The alignment settings below apply to all of row 1.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, intCol + 1).value = "Tag"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol + 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol + 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, intCol + 1).font.name = "Arial"
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, intCol + 1).font.FontStyle = "Regular"
                Dim r As Long, c As Long
                For r = 2 To intRow 'using for loop

                    flag = 0

                    For c = 1 To intCol
                        If Globals.ThisAddIn.Application.ActiveSheet.cells(r, c).value Is Nothing Then
                            flag = 1

                        End If
                    Next c

                    If flag = 1 Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol + 1).value = "+"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol + 1).Interior.ColorIndex = 45
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol + 1).font.name = "Arial"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol + 1).font.FontStyle = "Regular"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, intCol + 1).font.bold = True
                        TagResultValue = 1
                    End If
                Next r

            End If

            ' Suppresses Excel's save prompts. The catch block turns alerts back on if anything
            ' fails after this point.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveWorkspace()
            Globals.ThisAddIn.Application.DisplayAlerts = True

            ' Reached only when tagging and saving finish without an exception.
            LoadGlobalVariables()

        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub


End Class
