' Two shared routines mark rows of the active Excel sheet with a "+" in a "Tag" column. If the
' header of the last used column already reads "Tag", that column is reused; otherwise a new "Tag"
' header is written one column to the right. One routine tags as many rows as the selection holds,
' and the other tags every second row from row 2. Both set TagResultValue to 1, save the active
' workbook and show any error in a message box. Text comparison here makes the "Tag" header check
' ignore case.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports System
Imports DAO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Windows.Forms
Imports PRISAREX_PF.ScriptFunctions
Imports PRISAREX_PF.TranslateLanguage
Imports System.Drawing.Drawing2D
Imports System.Web.UI.WebControls
Imports System.Net.Mail
Imports System.Web.UI
Imports System.Drawing
Imports System.Web
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Net.Security
Imports Microsoft.Win32.TaskScheduler
Imports System.Security.Cryptography.X509Certificates
Partial Public Class GlobalVariable1


    ''' <summary>
    ''' Tagging starts at the active cell's row and runs for the selection's row count. For example,
    ''' a 3-row selection with the active cell in row 5 marks rows 5, 6 and 7 in pale colour index
    ''' 20.
    ''' </summary>
    Public Shared Sub eCAAT_TagSelectedRows()

        ' StartPrB is matched by EndPrB on both the success path and the error path, so the error
        ' path must keep its own EndPrB before Exit Sub.
        StartPrB()

        Try

            Dim LastColumn As Long, LastRow As Integer, rrN As Long

            LastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            LastRow = Globals.ThisAddIn.Application.Selection.Rows.Count

            rrN = Globals.ThisAddIn.Application.ActiveCell.Row

            TagResultValue = 1

            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColumn).value = "Tag" Then

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColumn).Font.Bold = True

                For k = 1 To LastRow
                    Globals.ThisAddIn.Application.ActiveSheet.cells(rrN, LastColumn).value = "+"
                    Globals.ThisAddIn.Application.ActiveSheet.cells(rrN, LastColumn).Interior.ColorIndex = 20
                    rrN = rrN + 1
                Next

            Else

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColumn + 1).value = "Tag"

                For k = 1 To LastRow
                    Globals.ThisAddIn.Application.ActiveSheet.cells(rrN, LastColumn + 1).value = "+"
                    Globals.ThisAddIn.Application.ActiveSheet.cells(rrN, LastColumn + 1).Interior.ColorIndex = 20

                    rrN = rrN + 1

                Next

            End If


            ' The save is inside the Try block, so a failed save reaches the message box.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Catch ex As Exception

            EndPrB()

            MsgBox(ex.Message)

            Exit Sub

        End Try

        EndPrB()

    End Sub

    ''' <summary>
    ''' The loop steps by colN from row 2 up to the used-range row count. With 7 used rows, rows 2,
    ''' 4 and 6 get a bold "+" in orange colour index 45.
    ''' </summary>
    Public Shared Sub eCAAT_TagOddNumberedRows()

        Try

            Dim LastColumn As Long, LastRow As Integer
            Dim colN, lastcol As Short

            colN = 2

            TagResultValue = 1

            ' The used-range row count serves as the last row, which assumes the used range begins
            ' at row 1.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            LastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            lastcol = LastColumn + 1

            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColumn).value = "Tag" Then

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColumn).Font.Bold = True

                For k = 2 To LastRow Step colN

                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, LastColumn).value = "+"
                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, LastColumn).Font.Bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, LastColumn).Interior.ColorIndex = 45

                Next

            Else

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, lastcol).value = "Tag"
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, lastcol).Font.Bold = True

                For k = 2 To LastRow Step colN

                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, lastcol).value = "+"
                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, lastcol).Font.Bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, lastcol).Interior.ColorIndex = 45

                Next

            End If

            ' Alerts are turned off only around the save. The Catch block turns them back on as
            ' well, so a failure cannot leave Excel silent.
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Like the selected-rows path, this calls Workbook.Save.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Globals.ThisAddIn.Application.DisplayAlerts = True

            ' Global variables are reloaded after both success and failure.
            LoadGlobalVariables()

        Catch ex As Exception

            Globals.ThisAddIn.Application.DisplayAlerts = True

            LoadGlobalVariables()

            MsgBox(ex.Message)

        End Try

    End Sub

End Class
