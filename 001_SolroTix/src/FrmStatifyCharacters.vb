' Builds a pivot-table summary of the active worksheet's data from this add-in form. EmpCol
' deletes columns that hold no non-blank cell. PivotTableMacro saves the workbook and adds a pivot
' sheet right after the source sheet named by ASheetName. It builds a pivot from that sheet's used
' range, then calls CreateNewSheet and Alignment, deletes the source sheet and selects
' ResultShtName. The method reads and sets the fields ASheetName, PSheetName and ResultShtName,
' and errors in it end the progress bar and are shown to the user.
Imports Microsoft.Office.Interop

Partial Public Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    Private Sub EmpCol()
        ' Any error ends the scan silently, and columns already deleted stay deleted.
        Try
            'this code is added to delete the empty columns in the data provided in Active sheet
            'empty columns creates difficulty during pivot tabling in this report
            Dim TotCol As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' Counting down means deleting column c never shifts a column that is still to be
            ' checked.
            For c As Long = TotCol To 1 Step -1
                ' CountA of zero means no cell anywhere in the column is non-empty.
                If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(c)) = 0) Then
                    If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, c).value IsNot DBNull.Value) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(c).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub


    Private Sub PivotTableMacro()
        'Here u create the pivottable statistics

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ' The source sheet is selected before the new sheet is added.
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()
        Try

            Dim data As Excel.Range
            Dim Short_ASheetName As String = Nothing
            Dim PivotSt As String = Nothing
            Try
                ' Both branches set the same PSheetName and PivotSt, so the pivot sheet and table
                ' names do not depend on the source name's length.
                If ASheetName.Length > 28 Then
                    Short_ASheetName = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_Character"
                    PivotSt = "3D_Character_PT"
                Else
                    PSheetName = "PT_3D_Character"
                    PivotSt = "3D_Character_PT"
                End If
            Catch ex As Exception
            End Try

            ' Alerts are off while the sheet is added and renamed so Excel prompts do not stop the
            ' run; they are switched back on once naming is done.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The After argument places the new sheet right after the source sheet and makes it
            ' active, which is why the next step renames ActiveSheet.
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(ASheetName))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                'Sometimes the sheet is not created but by the above step ActiveSheet.Name = PSheetName shows the error.
                ' Renaming fails when the name is already taken, so a suffix is appended that
                ' starts at the current second and counts up until the name is unused, e.g.
                ' "PT_3D_Character_42".
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = PSheetName & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source's UsedRange becomes the pivot data, so its first row supplies field
            ' names; Range, Monthly and the Count_ and Sum_ names below must exist there or
            ' PivotFields throws into the outer Catch.
            data = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase,
                                                               SourceData:=data).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1),
                                                                                                  TableName:=PivotSt)
            'Setting custom columns
            ' Set Row Headers
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotSt).PivotFields("Range")
                .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With

            'Set Data
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotSt).PivotFields("Count_" & cboCharStratFieldToStrat.SelectedItem & "")
                ' The field name comes from the combo's selected item, e.g. an item "Amount" gives
                ' the data field "Count_Amount", summed per row and column.
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
            End With

            ' When checked, a second Count_ field from the total combo is added as another summed
            ' data field.
            If Chk_DisplayCount.Checked = True Then
                'Set Data
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotSt).PivotFields("Count_" & cboCharStratFieldToTotal.SelectedItem & "")
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Excel.XlConsolidationFunction.xlSum
                End With
            End If

            'Set Data
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotSt).PivotFields("Sum_" & cboCharStratFieldToTotal.SelectedItem & "")
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
            End With

            ' Set Column Headers
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotSt).PivotFields("Monthly")
                ' Monthly as the column field spreads every data field across its month values.
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                .Position = 1
            End With

            Try
                'Set Row Headers
                If lstGrpSelFlds.CheckedItems.Count = 0 Then
                Else
                    ' Checked fields follow Range as row fields: index 0 goes to position 2, index
                    ' 1 to position 3. An error stops adding later fields, but the report still
                    ' goes on.
                    For cfs = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        Dim SelFlds As String = ""
                        SelFlds = lstGrpSelFlds.CheckedItems(cfs).ToString
                        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotSt).PivotFields(SelFlds)
                            .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                            .Position = cfs + 2
                        End With
                    Next
                End If

            Catch ex As Exception
            End Try

            ' The pivot sheet is only kept when Chk_PivotResults is checked.
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If Chk_PivotResults.Checked = True Then
            Else
                ' all the pivot tables from worksheets
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Alignment()
            ' The source sheet is deleted after Alignment, so ASheetName no longer names a sheet
            ' once this runs.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Call GlobalVariable1.EndProgressBar()

        Catch ex As Exception
            ' On any failure the progress bar is ended and alerts and screen updating are turned
            ' back on before the message is shown.
            Call GlobalVariable1.EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class
