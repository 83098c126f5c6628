' Handles this options form's buttons and builds a day-of-year pivot report in Excel. The cancel
' and help handlers restore Excel's alert and screen settings or open a help topic picked by the
' edition flags, and the select-all box sets the eight report checkboxes together. MIS_3D_Days
' builds a pivot table from the used range of the sheet named by ASheetName, with grouping fields
' as rows, checked summary fields as sums and the date field as columns grouped by day. It then
' calls CreateNewSheet and Alignment. The shared values ASheetName, PSheetName, DisplayOption,
' ResultShtName and the sheet lists carry state between these calls.
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel


Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' The modified flag is kept as a string, not a Boolean, and alerts and screen updating are
        ' switched back on after the form closes.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim QP As New Frm_TipOftheDay
        QP.ShowDialog()
        QP.Dispose()
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The BI flag is tested first, so it wins if both edition flags are set; only the BI topic
        ' uses the singular page name.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "MIS3DReport.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "MIS3DReports.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MIS3DReports.html")
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            Chk_Days.Checked = True
            Chk_Monthly.Checked = True
            Chk_Quarterly.Checked = True
            Chk_Years.Checked = True
            Chk_DayOfWeek.Checked = True
            Chk_DayOfMonth.Checked = True
            Chk_Weekly.Checked = True
            Chk_SumOfDays.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then
            Chk_Days.Checked = False
            Chk_Monthly.Checked = False
            Chk_Quarterly.Checked = False
            Chk_Years.Checked = False
            Chk_DayOfWeek.Checked = False
            Chk_DayOfMonth.Checked = False
            Chk_Weekly.Checked = False
            Chk_SumOfDays.Checked = False
        End If
    End Sub

    Private Sub MIS_3D_Days()
        WINCER_PF.processThread.Show("Loading MIS-3D Day of Year Results...Please wait...")
        Dim NewPSheet As Object = Nothing
        Try
            Dim DatRng As Microsoft.Office.Interop.Excel.Range
            Dim FirstGrpfld As String = Nothing
            Dim DateFld As String = Nothing
            Dim SFld As String = Nothing

            FirstGrpfld = Cbo_PrimaryFld.SelectedItem
            DateFld = Cbo_DateFld.SelectedItem
            Dim CShtName As String = Nothing
            Dim APCache As String = Nothing
            Dim TstSheet As Boolean

            Try
                ' Both branches give the same pivot sheet and cache names, so a name over 28
                ' characters only changes CShtName, its first 25 characters. The empty Catch
                ' swallows a failure such as a Nothing ASheetName.
                TstSheet = ASheetName.Length > 28
                If TstSheet = True Then
                    CShtName = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_Days"
                    APCache = "3D_Days_PT"
                Else
                    PSheetName = "PT_3D_Days"
                    APCache = "3D_Days_PT"
                End If
            Catch ex As Exception

            End Try


            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Sheets.Add with only the After argument puts the new sheet right after the source
            ' sheet and makes it the active sheet, which the rename below relies on.
            NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' If PT_3D_Days already exists, the rename throws and the current second is
                ' appended, e.g. PT_3D_Days_42. A second clash reaches the outer Catch.
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source range is read while its sheet is active. The pivot sheet is then
            ' activated so the table lands at its A1 under the cache name.
            DatRng = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(XlPivotTableSourceType.xlDatabase, DatRng).CreatePivotTable(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), APCache)
            ' The order of Ary_GrpByFld sets the row nesting, from outermost at position 1 inward.
            For i As Integer = 0 To Ary_GrpByFld.Count - 1
                FirstGrpfld = Ary_GrpByFld(i).ToString()

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(APCache).PivotFields(FirstGrpfld)
                    .Orientation = XlPivotFieldOrientation.xlRowField
                    .Position = i + 1
                End With
            Next
            For i As Integer = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1
                SFld = Chk_SummarizedFlds.CheckedItems(i).ToString()
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(APCache).PivotFields(SFld)
                    .Orientation = XlPivotFieldOrientation.xlDataField
                    .Function = XlConsolidationFunction.xlSum
                    .Position = i + 1
                End With
            Next
            ' With several data fields Excel adds a Values field to the columns, so the date field
            ' takes position 2.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(APCache).PivotFields(DateFld)
                .Orientation = XlPivotFieldOrientation.xlColumnField
                If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                    .Position = 1
                Else
                    .Position = 2
                End If
            End With


            ' The first date header sits one row lower when several data fields add a Values
            ' header row, so the cell is B2 for one field and B3 otherwise.
            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                Globals.ThisAddIn.Application.Range("B2").Select()
            Else
                Globals.ThisAddIn.Application.Range("B3").Select()
            End If
            ' The Periods array runs seconds, minutes, hours, days, months, quarters and years, so
            ' only the fourth entry, days, is on, bounded by the start and end dates.
            Globals.ThisAddIn.Application.Selection.Group(Start:=StartingDateValue, [End]:=EndingDateValue, Periods:=New Boolean() {False, False, False, True, False, False, False})
            DisplayOption = "MIS_3D_Days"
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' A kept pivot sheet is recorded in both sheet lists; otherwise it is deleted, with
            ' alerts still off so Excel asks nothing.
            If Chk_PivotResults.Checked = True Then
                Ary_NewSheets.Add(PSheetName)
                Ary_NewSheetsDel.Add(PSheetName)
            ElseIf Chk_PivotResults.Checked = False Then
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If
            NewPSheet = Nothing
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Alignment()
            EndProgressBar()
        Catch ex As Exception
            ' On any failure the progress display ends and the half-built pivot sheet is deleted
            ' without a prompt. Screen updating is restored before the error is shown.
            EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            If NewPSheet IsNot Nothing Then NewPSheet.Delete()
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show("MIS-3D Day of Year results could not be created: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
