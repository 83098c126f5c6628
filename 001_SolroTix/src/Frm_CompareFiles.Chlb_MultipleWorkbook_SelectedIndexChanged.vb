' Refills the secondary-sheet drop-down with the sheet names of the workbook picked in the
' multiple-workbook list. The file path is the folder in xDirect plus the picked name. That
' workbook is opened in the host Excel instance with screen updating and alerts turned off, and
' each sheet name is added after a placeholder entry. Text compare mode makes the string checks
' below case-insensitive.
Option Compare Text

Imports System.Security.Cryptography
Imports System
Imports System.Drawing.Imaging
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Word
Imports System.Windows.Forms
Imports Application = Microsoft.Office.Interop.Word.Application
Imports ExcelApp = Microsoft.Office.Interop.Excel.Application
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    Private Sub Chlb_MultipleWorkbook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chlb_MultipleWorkbook.SelectedIndexChanged
        ' Old entries are removed first, so a placeholder pick or a failure leaves only the
        ' placeholder in the drop-down.
        AryWorkSheetName.Clear()
        AryWorkSheetName1.Clear()
        Mul_cboSecondarySheet.Items.Clear()
        Mul_cboSecondarySheet.Items.Add("-Please select seconadry sheet-")
        Try
            ' With no selection, SelectedItem is Nothing and ToString throws, so the outer Catch
            ' ends the handler.
            If Chlb_MultipleWorkbook.SelectedItem.ToString = "-Please Select Workbook Name-" Then
            Else
                Wrkbk = Chlb_MultipleWorkbook.SelectedItem.ToString
                Dim BL As Integer
                BL = Chlb_MultipleWorkbook.SelectedIndex

                s = xDirect & Wrkbk

                Dim cnNew As New OleDbConnection
                Dim dtSheetName As New DataTable
                Dim dtSheetName1 As New DataTable
                Dim dtSheets As New DataTable
                cnNew = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    cnNew.Open()
                Catch ex As Exception
                End Try
                cnNew.Dispose()
                Dim prevScreenUpdating As Boolean = Globals.ThisAddIn.Application.ScreenUpdating
                Dim prevDisplayAlerts As Boolean = Globals.ThisAddIn.Application.DisplayAlerts
                Dim wbOpened As Excel.Workbook = Nothing
                Dim wasOpen As Boolean = False
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' This check lets the Finally block close only a workbook this handler opened,
                    ' leaving a copy the user already had open as it was.
                    For Each wb As Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                        If wb.FullName = xDirect & Wrkbk Then wasOpen = True
                    Next
                    wbOpened = Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Wrkbk)
                    ' Sheets are read from ActiveWorkbook, which relies on Open having made this
                    ' workbook active; the index starts at 1.
                    Dim y As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                    For i As Integer = 1 To y
                        Dim wstname As String = Nothing
                        wstname = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name
                        Mul_cboSecondarySheet.Items.Add(wstname)
                    Next
                Catch ex As Exception
                Finally
                    ' The Finally block restores these settings even when listing fails, and
                    ' Close(False) closes without saving.
                    Globals.ThisAddIn.Application.DisplayAlerts = prevDisplayAlerts
                    Globals.ThisAddIn.Application.ScreenUpdating = prevScreenUpdating
                    If wbOpened IsNot Nothing AndAlso Not wasOpen Then wbOpened.Close(False)
                End Try
                ' Index 0 is the placeholder, so the user must pick a sheet.
                Mul_cboSecondarySheet.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
