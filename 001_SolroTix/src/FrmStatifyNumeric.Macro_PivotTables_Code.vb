' Adds a stratum label column to the active data sheet and builds a pivot report on it. Interval
' bounds from the dgIntervals grid go into the shared gLowerBound and gUpperBound lists and become
' one nested IF formula. That formula is filled down a new column placed right after the
' gCFOrderFields columns. The workbook is saved, a sheet is added after the source sheet, and a
' pivot table over the source's used range groups by the stratum column and any checked fields.
' Bad bound input stops the run before the workbook is changed.
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports SolroTix.GlobalVariable1
Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

    'Category: Data Sampling
#Region " Numeric Stratification"

#End Region

    ''' <summary>
    ''' The active sheet must be the source data sheet when this runs, because headers, the new
    ''' column and the row count are all read from ActiveSheet.
    ''' </summary>
    Private Sub Macro_PivotTables_Code()
        Try


            'The sub Macros create a pivot table for reporting.
            '==================================================================
            Dim ALastRow As Integer
            Dim AddedfldName As String
            Dim StartColNo As Integer
            Dim ARowCntr As Integer
            Dim AFldCntr As Integer
            Dim SfieldName As String


            ASheetName = SheetFileName


            gLowerBound.Clear()
            gUpperBound.Clear()
            Dim ARowCount As Integer = dgIntervals.Rows.Count
            Dim dv As DataGridView = dgIntervals
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                ' The loop stops one short of the grid's last row, which is the empty new row in a
                ' grid that lets users add rows; with 4 rows, j runs 0 to 2. Both cells of each
                ' row must be numeric, or the first tab is shown.
                For j = 0 To ARowCount - 2
                    If IsNumeric(dv.Rows(j).Cells(0).Value) = True Then
                        gLowerBound.Add(dv.Rows(j).Cells(0).Value)
                    Else
                        Me.tabCtrlNumericStrat.SelectedIndex = 0
                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If IsNumeric(dv.Rows(j).Cells(1).Value) = True Then
                        gUpperBound.Add(dv.Rows(j).Cells(1).Value)
                    Else
                        Me.tabCtrlNumericStrat.SelectedIndex = 0
                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next
            End If
            StrataCond = ""
            Dim AFieldOffset As Integer = -4
            ' Finds the stratified field's header in row 1 and turns its column into an offset
            ' from the new column at gCFOrderFields.Count + 1. With 5 fields and the header in
            ' column 2, the offset is 2 - 6 = -4. If no header matches, it stays -4.
            For c As Integer = 1 To gCFOrderFields.Count
                If Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c).Value) = cboFieldToStratify.SelectedItem.ToString Then
                    AFieldOffset = c - (gCFOrderFields.Count + 1)
                    Exit For
                End If
            Next
            For i = 0 To gLowerBound.Count - 1
                ' Builds nested Excel IFs in R1C1 form. RC[n] is the chosen field's cell, n columns
                ' from the formula cell. Bounds are inclusive at both ends, and with overlapping ranges
                ' the first match wins. Example, with the field four columns left: 0–100 and 101–500 give
                ' IF(AND(RC[-4]>=0,RC[-4]<=100),"Strata 1 >=0 to <=
                ' 100",IF(AND(RC[-4]>=101,RC[-4]<=500),"Strata 2 >=101 to <= 500",...
                StrataCond = StrataCond & "IF(AND(RC" & "[" & AFieldOffset & "]" & ">=" & gLowerBound(i) & ",RC" & "[" & AFieldOffset & "]" & "<=" & gUpperBound(i) & "),""Strata " & i + 1 & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & ""","
                StrataCond1 = StrataCond1 & ")"
            Next i
            ' Drops the comma after the last label, so the innermost IF has no false branch and a
            ' value outside every stratum shows FALSE in Excel.
            StrataCond = StrataCond.TrimEnd(",")
            StrataCond2 = "= " & StrataCond & StrataCond1
            SfieldName = Nothing
            ' A failure here is reported and stops the report.
            Try
                ExtraColCount = ExtraColCount + 1
                ' The used range's row count is taken as the last data row, which matches only
                ' when the data starts in row 1.
                ALastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                AddedfldName = "Strata"
                SfieldName = CheckListOfFieldName(AddedfldName & "_1")


                ' The header goes in the column the field offset was measured from.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Value = SfieldName
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Select()
                Dim ASelectedAdd As String = Globals.ThisAddIn.Application.Selection.Address
                ' The result is used as a column prefix, with row numbers appended to address row
                ' 2 and the fill range.
                ASelectedAdd = REMOVEALPHA(ASelectedAdd)
                Globals.ThisAddIn.Application.Range(ASelectedAdd & "2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = StrataCond2


                'autofill formula
                Globals.ThisAddIn.Application.Range(ASelectedAdd & "2").Select()
                ' RC[n] is relative, so each filled row tests its own field cell.
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(ASelectedAdd & "2:" & ASelectedAdd & "" & ALastRow & ""))
                ' The save comes before any pivot work, so the stratum column is kept even if the
                ' pivot step fails.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("Unable to add the strata column: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            Ary_GrpByFld.Clear()
            Try
                ' The stratum column goes first and becomes the outermost row field, with checked
                ' fields following in list order. Errors here are ignored, and the pivot uses
                ' whatever was added.
                Ary_GrpByFld.Add(SfieldName)

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    Ary_GrpByFld.Add(lstGrpSelFlds.CheckedItems(i).ToString())
                Next
            Catch ex As Exception

            End Try

            Try

                Dim APrange As Range
                Dim SegFld As String = Nothing
                Dim ACountFld As String = Nothing
                Dim SumFldName As String = Nothing
                Dim AvgFldName As String = Nothing
                Dim ACellRef As String = Nothing


                Try

                    If ASheetName.Length > 28 Then
                        ACellRef = ASheetName.Substring(0, 25)
                        PSheetName = "PT_3DReport_Numeric"
                        ACellRef = "3Deport_Numeric_PT"
                    Else
                        PSheetName = "PT_3DReport_Numeric"
                        ACellRef = "3Deport_Numeric_PT"
                    End If
                Catch ex As Exception

                End Try
                'first add a new worksheet for pivot
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Sheets.Add activates the new sheet, so the rename below acts on it.
                Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

                Try
                    PSheetName = PSheetName
                    ' Renaming fails if the name is taken. The retry adds a suffix that starts at
                    ' the current second and counts up until the name is unused.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
                Catch
                    Dim Suffix As Integer = Now.Second
                    Do While SheetExists(PSheetName & "_" & Suffix)
                        Suffix += 1
                    Loop
                    PSheetName = PSheetName & "_" & Suffix
                    Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
                End Try
                Globals.ThisAddIn.Application.Application.DisplayAlerts = True

                ' The source is read after the formula fill, so its used range includes the
                ' stratum column the pivot groups by.
                Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()

                APrange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                ' This makes ActiveSheet.Cells(1, 1) in the next call point to A1 of the pivot
                ' sheet.
                Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()

                Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=XlPivotTableSourceType.xlDatabase, SourceData:=APrange).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=ACellRef)


                For i = 0 To Ary_GrpByFld.Count - 1
                    SegFld = Ary_GrpByFld(i).ToString

                    With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(ACellRef).PivotFields(SegFld)
                        .Orientation = XlPivotFieldOrientation.xlRowField
                        .Position = i + 1
                    End With
                Next

                SegFld = cboFieldToStratify.SelectedItem.ToString

                ' The same field is added as data twice, once counted and once summed, and the
                ' captions tell the two apart.
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(ACellRef).PivotFields(SegFld)
                    .Caption = "Count of " & SegFld & ""
                    .Orientation = XlPivotFieldOrientation.xlDataField
                    .Function = XlConsolidationFunction.xlCount
                    .Position = 1
                End With

                SegFld = cboFieldToStratify.SelectedItem.ToString

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(ACellRef).PivotFields(SegFld)
                    .Caption = "Sum of " & SegFld & ""
                    .Orientation = XlPivotFieldOrientation.xlDataField
                    .Function = XlConsolidationFunction.xlSum
                    .Position = 1
                End With

                EndProgressBar()
            Catch ex As Exception
                ' Alerts and screen updating are turned back on here, since a failure can occur
                ' while alerts are off.
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show("Unable to create the pivot report: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Catch ex As Exception
        End Try
    End Sub

End Class
