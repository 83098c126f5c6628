' The OK handler builds a temporary pivot table from the active sheet's used range. The chosen
' base column becomes the row field, each checked column a summed data field, and the pivot column
' the column field. AddSparklines then runs against that pivot, after which the temporary sheet is
' deleted and the sheet named by ResultShtName is finished: either through Add_AdditionalOptions,
' or through header styling followed by Add_OptionsCode. Shared state includes PSheetName,
' ResultShtName, the TrendChart flags and the SavedTemplate status strings. Excel alerts and
' screen updating are off during the run and are switched back on at the end on both the success
' and failure paths.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_forPivotColumns
    Inherits System.Windows.Forms.Form

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' Each of the three checks exits before the workbook is touched; under Option Compare Text
        ' the placeholder texts are compared without regard to case.
        If cb_BaseColumn.SelectedItem = "--Select Base Column--" Then
            MessageBox.Show("Please Select Base Column to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Cbo_PivotColum.SelectedItem = "--Select Pivot Column--" Then
            MessageBox.Show("Please Select Pivot Column to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The number of checked columns also decides the column field's position and which
        ' finishing path runs later.
        If cb_TransposeColumn.CheckedItems.Count = 0 Then
            MessageBox.Show("Please Select Column to Sparkline", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            ' When a saved template is being updated, it is marked as modified and its selected
            ' row is removed; any failure here is ignored so that the pivot still runs.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Call Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Call STartProgressBar()

        ' Declared outside the Try so the Catch can delete the sheet if a later step fails.
        Dim PivotSheet As Object = Nothing
        Try

            Dim PD_Range As Excel.Range

            Dim BaseColumnName As String = Nothing
            Dim TransposeColumnName As String = Nothing
            Dim PivotColumName As String = Nothing

            BaseColumnName = cb_BaseColumn.SelectedItem
            PivotColumName = Cbo_PivotColum.SelectedItem

            Dim Sh_Name As String
            Dim shName As String = Nothing
            Dim prefixName As String = Nothing

            Sh_Name = Globals.ThisAddIn.Application.ActiveSheet.Name

            Try

                ' Excel sheet names are limited to 31 characters, so long names are cut to 25. A
                ' 30-character name gives "PT_" plus its first 25 characters, 28 in all.
                ' prefixName uses the same stem with "_PT" appended and becomes the pivot table's
                ' name.
                If Sh_Name.Length > 28 Then
                    shName = Sh_Name.Substring(0, 25)
                    PSheetName = "PT_" & shName
                    prefixName = shName & "_PT"
                Else
                    PSheetName = "PT_" & Sh_Name
                    prefixName = Sh_Name & "_PT"
                End If
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The new sheet is placed right after the source sheet and becomes the active sheet,
            ' which is why the rename below targets ActiveSheet.
            PivotSheet = Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Sh_Name))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' The rename fails when a sheet with that name already exists. A suffix that
                ' starts at the current second counts up until the name is unused; the name is
                ' cut so that it and the suffix stay within 31 characters.
                Dim Suffix As Integer = Now.Second
                ' For example, if "PT_Sales" is taken and the current second is 7, the loop tries
                ' "PT_Sales_7", then "PT_Sales_8", and so on until one is free.
                Do While SheetExists(Strings.Left(PSheetName, 31 - Len("_" & Suffix)) & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = Strings.Left(PSheetName, 31 - Len("_" & Suffix)) & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            ' The source sheet is activated only to read its UsedRange, which becomes the pivot
            ' cache source; that range's header row supplies the field names used below.
            Globals.ThisAddIn.Application.Sheets(Sh_Name).Activate()

            PD_Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()

            ' The table is placed at A1 of the new sheet, and every later PivotTables lookup finds
            ' it through prefixName.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, _
                                                                  SourceData:=PD_Range).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), _
                                                                                                         TableName:=prefixName)

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(prefixName).PivotFields(BaseColumnName)
                .Orientation = XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With


            ' Checked columns become Sum data fields in the order they were checked, at positions
            ' 1, 2 and so on.
            For i As Integer = 0 To (cb_TransposeColumn.CheckedItems.Count - 1)
                TransposeColumnName = cb_TransposeColumn.CheckedItems(i).ToString

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(prefixName).PivotFields(TransposeColumnName)
                    .Orientation = XlPivotFieldOrientation.xlDataField
                    .Function = XlConsolidationFunction.xlSum
                    .Position = i + 1
                End With
            Next

            ' With several data fields, Excel also lists a Values field among the column fields,
            ' so the position depends on how many columns were checked.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(prefixName).PivotFields(PivotColumName)
                .Orientation = XlPivotFieldOrientation.xlColumnField
                If cb_TransposeColumn.CheckedItems.Count = 1 Then
                    .Position = 1
                Else
                    .Position = 2
                End If
            End With

            ' The chart options are written to the shared flags only in chart mode; in sparkline
            ' mode the flags keep whatever values they had before.
            If rb_Chart.Checked = True Then
                TrendChartDisplayForm = False
                If rb_newsheet.Checked = True Then
                    TrendChartNewsheet = True
                Else
                    TrendChartNewsheet = False
                End If
                If rb_BelowData.Checked = True Then
                    TrendChartPositionBelow = True
                Else
                    TrendChartPositionBelow = False
                End If
            End If

            ' AddSparklines runs while the pivot sheet still exists; the sheet is deleted right
            ' after, with alerts off so Excel shows no confirmation prompt.
            Call AddSparklines()

            Globals.ThisAddIn.Application.DisplayAlerts = False

            Globals.ThisAddIn.Application.Sheets(PSheetName).Delete
            ' Cleared so that the Catch does not try to delete a sheet that is already gone.
            PivotSheet = Nothing

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Dim Srtsheet As String
            Try
                Srtsheet = Cbo_PivotColum.SelectedItem.ToString
                ' When the pivot column is listed in gCFDate, the header cells from C1 rightward
                ' to the last filled cell receive a date format; any error in this step is
                ' ignored.
                If gCFDate.Contains(Srtsheet) Then

                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                End If
            Catch ex As Exception

            End Try

            ' A single checked column is finished by Add_AdditionalOptions. Otherwise A1 receives
            ' the base column name, and the header row from A1 to the last contiguous filled cell
            ' is centred, filled and made bold before Add_OptionsCode runs.
            If cb_TransposeColumn.CheckedItems.Count = 1 Then
                Add_AdditionalOptions()
            Else

                Globals.ThisAddIn.Application.Range("A1").Select()

                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_BaseColumn.SelectedItem

                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, _
                Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()

                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Excel.Constants.xlCenter
                    .VerticalAlignment = Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Excel.Constants.xlContext
                    .MergeCells = False
                End With
                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = Excel.Constants.xlSolid
                    .PatternColorIndex = Excel.Constants.xlAutomatic
                    .Color = 65535
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                Globals.ThisAddIn.Application.Selection.Font.Bold = True

                Globals.ThisAddIn.Application.Range("A1").Select()

                Call Add_OptionsCode()
            End If
            ' The workbook is saved before the optional variance step.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            ' Variances are added only when they are requested and the output type is sparklines.
            If Chk_Variances.Checked = True Then
                If rb_SparkLine.Checked = True Then
                    ChkVariance()
                End If
            End If
            Call EndProgressBar()

            Me.Close()
        Catch ex As Exception
            ' On failure, the progress bar ends and the leftover pivot sheet is removed with
            ' alerts off; a failed delete is ignored so the error message is still shown.
            Call EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Try
                If PivotSheet IsNot Nothing Then PivotSheet.Delete()
            Catch
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


        ' Reached after both the success and failure paths, so alerts and screen updating end up
        ' switched back on either way.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click

        ' Cancel clears the modified mark, so no saved-template change is recorded.
        SavedTemplate_ModifiedStatus = "False"

        Me.Close()
        GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' eCAAT_BI_SelectState chooses the help file; within the BI help file, TrendLineStatus
        ' chooses the topic.
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TLPivotColumns.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TL_Pivot_Columns.html")
            End If
        Else
            If TrendLineStatus = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TLPivotColumns.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TLPivotColumns.html")
            End If
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using ObjFrmTipOfTheDay As New Frm_TipOftheDay
            ObjFrmTipOfTheDay.ShowDialog()
        End Using
    End Sub

End Class
