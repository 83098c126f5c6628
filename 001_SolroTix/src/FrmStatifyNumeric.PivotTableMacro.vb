' Builds an Excel pivot table that stratifies a numeric field, working through the add-in's
' application object, and also removes empty columns from the active sheet. PivotTableMacro copies
' the used range of the sheet named by ASheetName into a pivot on a new sheet and lays out the
' Range, Monthly, Sum_ and optional Count_ fields plus any checked grouping fields. It then calls
' CreateNewSheet and Alignment, deletes the source sheet and, unless the user asked to keep it,
' the pivot sheet. The form fields ASheetName, PSheetName and ResultShtName carry sheet names
' between these steps, so ResultShtName must name an existing sheet once CreateNewSheet returns.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports System.Management
Imports System.Runtime.InteropServices.Marshal
Imports System.String
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD.WINCER_GRD
Imports Microsoft.Office.Interop.Excel.XlConsolidationFunction
Imports Microsoft.Office.Interop.Excel.XlPivotFieldOrientation
Imports Microsoft.Office.Interop.Excel.XlPivotTableSourceType
Imports System.IO.File

Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

#Region "PROCEDURES"
    Private Sub EmpCol()
        '================
        'PURPOSE: Delete Empty Worksheet Columns
        Try
            Dim EmptyCol As Long
            ' Columns are walked from last to first so that deleting one does not shift the
            ' columns still to be checked.
            For EmptyCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count To 1 Step -1
                ' CountA of zero means the whole column holds no values.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(EmptyCol)) = 0 Then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, EmptyCol).value Is System.DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(EmptyCol).EntireColumn.Delete
                    End If

                End If
            Next EmptyCol
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Pivot Table"
    Private Sub PivotTableMacro()
        ' The workbook is saved before any sheets are added or deleted below.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()
        Try
            Dim ds As Range
            Dim PivotTable As String
            Dim PivotTableName As String

            Try
                ' Both branches give the same fixed sheet and table names, so the source sheet
                ' name's length does not change them.
                If ASheetName.Length > 28 Then

                    PivotTable = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_Numeric"
                    PivotTableName = "3D_Numeric_PT"
                Else
                    PSheetName = "PT_3D_Numeric"
                    PivotTableName = "3D_Numeric_PT"
                End If
            Catch ex As Exception

            End Try

            ' Alerts are turned off so Excel shows no prompts while the sheet is added and
            ' renamed.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' If the name is already taken, a suffix is appended that starts at the current
                ' second and counts up until the name is unused, for example "PT_3D_Numeric_42".
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName + "_" + CStr(Suffix))
                    Suffix += 1
                Loop
                PSheetName = PSheetName + "_" + CStr(Suffix)
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try


            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source data is the used range of the source sheet, captured while that sheet is
            ' active.
            ds = Globals.ThisAddIn.Application.ActiveSheet.UsedRange()

            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()

            ' The pivot table is placed at A1 of the new sheet, and its name is the key every
            ' later PivotTables lookup uses.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create _
      (SourceType:=xlDatabase, _
       SourceData:=ds).CreatePivotTable(
       TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1),
       TableName:=PivotTableName)


            ' The source must have a column headed "Range"; it becomes the first row field.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields("Range")
                .Orientation = xlRowField
                .Position = 1
            End With

            '-------------------------------------

            If Chk_DisplayCount.Checked = True Then
                '------------------------------
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields("Count_" & cboFieldToStratify.SelectedItem & "")
                    ' The count column is summed, so each cell shows the total of the precomputed
                    ' counts rather than a row count.
                    .Orientation = xlDataField
                    .Function = xlSum
                End With
            End If

            '--------------------------------

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields("Sum_" & cboFieldToStratify.SelectedItem & "")
                .Orientation = xlDataField
                .Function = xlSum
            End With

            '--------------------------------

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields("Monthly")
                ' The Monthly values spread across the columns of the pivot.
                .Orientation = xlColumnField
                .Position = 1
            End With
            '--------------------------------

            Try
                ' When no grouping fields are checked, Range stays the only row field.
                If lstGrpSelFlds.CheckedItems.Count = 0 Then
                Else
                    Dim i As Integer = Nothing

                    For i = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        Dim Fname As String = ""
                        Fname = lstGrpSelFlds.CheckedItems(i).ToString
                        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(Fname)
                            .Orientation = xlRowField
                            ' Checked fields follow Range in checked order; for example, two
                            ' checked fields get positions 2 and 3.
                            .Position = i + 2
                        End With

                    Next
                End If

            Catch ex As Exception

            End Try
            '-----------------------------------------------------------
            CreateNewSheet()
            ' Alerts are turned off so the sheet deletions below run without confirmation prompts.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If Chk_PivotResults.Checked = True Then
            Else
                ' The pivot sheet is removed unless the user chose to keep the pivot results.
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If

            '-------------------------------------------------------------------------
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Alignment()
            ' The source sheet is deleted only after the result sheet has been built and aligned.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            GlobalVariable1.EndProgressBar()
        Catch ex As Exception
            ' On any failure the progress bar is closed, alerts and screen updating are turned
            ' back on, and the message is shown to the user.
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
