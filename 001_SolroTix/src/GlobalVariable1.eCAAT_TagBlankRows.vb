' Marks each row of the active sheet whose data cells are all empty with a bold "+" on palette
' colour 45 in a "Tag" column. It reuses that column when it is already the last used column and
' appends one after it otherwise. When a row is tagged it sets the shared TagResultValue to 1. It
' then saves the workspace with alerts off and calls LoadGlobalVariables, which also runs after an
' error is shown. Text comparison makes the "Tag" header check case-insensitive.
Option Compare Text

Imports System.Drawing.Text
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security.Cryptography

Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Management
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports ExpandableGridView
Imports WINCER_GRD
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Core.MsoTriState
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlLineStyle

Partial Public Class GlobalVariable1

    Public Shared Sub eCAAT_TagBlankRows()

        Try

            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet

            ' The used range's row and column counts are treated as the last row and column
            ' indices, so column co + 1 counts as free.
            Dim ro As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Dim co As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

            ' An existing Tag column is left out of the blank test, so only columns 1 to co - 1
            ' are checked.
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, co).value = "Tag" Then

                For r As Long = 1 To ro

                    Dim countt As Integer = 0

                    For c As Long = 1 To co - 1

                        ' The Else part holds both statements, so the first non-empty cell skips
                        ' the row. countt ends at 1 only when every checked cell is empty, and it
                        ' stays 0 when co is 1 because the loop never runs.
                        If Globals.ThisAddIn.Application.ActiveSheet.cells(r, c).value Is Nothing Then countt = 1 Else countt = 0 : GoTo g
                    Next

                    If countt = 1 Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co).value = "+"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co).Interior.ColorIndex = 45
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co).font.name = "Arial"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co).font.FontStyle = "Regular"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co).font.bold = True
                        ' This method only sets the flag and never clears it.
                        TagResultValue = 1
                    End If


g:              Next

            Else
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, co + 1).value = "Tag"
                ' EntireRow centres every cell of row 1, not just the new header.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, co + 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, co + 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, co + 1).font.name = "Arial"
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, co + 1).font.FontStyle = "Regular"

                For r As Long = 1 To ro

                    Dim countt As Integer = 0

                    ' Example: with co = 3, a row empty in A, B and C gets "+" in D, while a value
                    ' in B jumps to k at c = 2.
                    For c As Long = 1 To co

                        If Globals.ThisAddIn.Application.ActiveSheet.cells(r, c).value Is Nothing Then countt = 1 Else countt = 0 : GoTo k
                    Next

                    If countt = 1 Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co + 1).value = "+"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co + 1).Interior.ColorIndex = 45
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co + 1).font.name = "Arial"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co + 1).font.FontStyle = "Regular"
                        Globals.ThisAddIn.Application.ActiveSheet.cells(r, co + 1).font.bold = True
                        TagResultValue = 1
                    End If
k:              Next

            End If
            ' Alerts are off only around SaveWorkspace so it shows no prompt, and the Catch turns
            ' them back on if the failure came in between.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.SaveWorkspace()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            GlobalVariable1.LoadGlobalVariables()
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            GlobalVariable1.LoadGlobalVariables()
        End Try


    End Sub


End Class
