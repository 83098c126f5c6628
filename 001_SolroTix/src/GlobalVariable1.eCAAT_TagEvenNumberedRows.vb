' Marks alternating rows of the active worksheet with a bold "+" on a coloured fill in a "Tag"
' column, then saves the workbook. It reuses the last used column when its header already reads
' "Tag"; otherwise it writes a new "Tag" header one column to the right. Both the success and
' error paths end by calling LoadGlobalVariables.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports WINCER_GRD
Imports WINCER_PF
Imports System.Net.WebRequestMethods
Imports WINCER_Tab.CustomTabControl
Imports System.Data.SqlClient
Imports System.Management
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Drawing.Bitmap
Imports System.Web
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.DirectoryServices.ActiveDirectory
Imports System.Net.Sockets
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports System.Net.Http
Imports System.Linq.Expressions
Imports ExpandableGridView
Imports Microsoft.Office.Tools.Excel
Imports System.Security.Cryptography.X509Certificates
Imports Wincer_HtmlTextEditor

Partial Public Class GlobalVariable1


    Public Shared Sub eCAAT_TagEvenNumberedRows()
        Try
            Dim LastCol0 As Short

            Dim ThisColVal1 As Integer
            Dim ThisColVal3 As Short
            Dim LastColumn1 As Long

            Dim i As Integer
            LastCol0 = 3
            TagResultValue = 1

            ' Used-range sizes drive both the loop end and the target column.
            ThisColVal1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            LastColumn1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' The column immediately after the used range, e.g. 5 used columns gives column 6.
            ThisColVal3 = LastColumn1 + 1

            ' Option Compare Text makes this comparison ignore case, so a header of "tag" or "TAG"
            ' also counts as existing.
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColumn1).value = "Tag" Then


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColumn1).Font.Bold = True

                ' Starts at row 3 and steps by 2, so 10 used rows tags rows 3, 5, 7 and 9, leaving
                ' row 2 untouched.
                For i = 3 To ThisColVal1 Step 2
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i, LastColumn1).value = "+"
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i, LastColumn1).Font.Bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i, LastColumn1).Interior.ColorIndex = 17
                Next i

            Else

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, ThisColVal3).value = "Tag"
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, ThisColVal3).Font.Bold = True


                For i = 3 To ThisColVal1 Step 2
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i, ThisColVal3).value = "+"
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i, ThisColVal3).Font.Bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(i, ThisColVal3).Interior.ColorIndex = 17

                Next i

            End If

            ' The workbook is saved before reloading so the reload runs after the changes are
            ' stored.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            LoadGlobalVariables()

        Catch ex As Exception

            ' Reloading also runs on failure, before the error text is shown.
            LoadGlobalVariables()

            MsgBox(ex.Message)

        End Try


    End Sub

End Class
