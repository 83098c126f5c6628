' Builds a value-only pivot summary of the sheet named by Original_ShtName, grouped by the field
' chosen in CboGroupBy and split into columns by the Comment field. The first checked item in
' CheckedListBox1 selects two source columns, "Pri_Total_" and "Sec_Total_" followed by that item,
' and both are summed as data fields. All steps act on Excel's active sheet and selection. The
' pivot is built on a temporary sheet and pasted as values into a second sheet. That sheet loses
' its top row, last row and "Total Sum" columns, then is formatted and renamed with a "_Value"
' suffix. The temporary sheet is deleted, and the workbook is saved at three points.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_CompareMultipleSheets
    Inherits Form

    Private Sub Code4_ColumnWiseOption_Value()

        Dim List_Original_Values As ArrayList

        'Row level
        Dim Org_GrpBy_Val As String

        Dim AFieldName As String
        Dim strLineItems As String
        Dim RowField_FldName As String

        ' Alerts are turned off so the later deletion of the pivot sheet and the sheet renames run
        ' without confirmation prompts; this method does not turn them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' The original sheet must be active here, because its UsedRange is read below as the pivot
        ' source.
        Globals.ThisAddIn.Application.Sheets(Original_ShtName).Select()

        Dim GroupBy As String, Org_Line As String
        Dim Field2Col As String
        Dim Org_Sht As String
        Dim I As Integer
        Dim Pvt_Tab_Name As String

        Dim ColField As String, LoadLineItems As String


        GroupBy = CboGroupBy.SelectedItem
        Field2Col = "Comment"

        Dim Arr_List As New ArrayList

        ' Collects the checked captions in list order; only the first is used below, so at least
        ' one item must be checked for Arr_List(0) to exist.
        For I = 0 To CheckedListBox1.Items.Count - 1
            If CheckedListBox1.GetItemChecked(I) Then
                Arr_List.Add(CheckedListBox1.Items.Item(I).ToString)

            End If
        Next

        ' For a first checked item "Q1" the data fields are "Pri_Total_Q1" and "Sec_Total_Q1";
        ' these headers must exist in the source sheet for the pivot field lookups to resolve.
        List_Original_Values = New ArrayList
        'Step1-1 'array_list

        List_Original_Values.Add("Pri_Total_" & Arr_List(0).ToString & "")
        List_Original_Values.Add("Sec_Total_" & Arr_List(0).ToString & "")

        Dim Org_Sht_Name As String
        Dim Org2Dsplay_Sht_Name As String
        Dim PT_Sht_Name As String

        Org_Sht_Name = Nothing
        Org2Dsplay_Sht_Name = Nothing

        PT_Sht_Name = Nothing
        Dim PvtTab As String
        Dim DataField As String

        Dim OrgRange As String
        Dim CopyQry As String

        Dim OrGRange_HDR As Excel.Range

        Dim err_Msg As Exception
        Dim CpyQry2Rows As String

        Dim Cnt_Rws As String
        'Step2


        Org_Sht = Original_ShtName

        Dim WrkBk_Ds_Actual_Data As Excel.Range
        ' Captured before Sheets.Add changes ActiveSheet; the whole used range, header row
        ' included, becomes the pivot source.
        OrGRange_HDR = Globals.ThisAddIn.Application.ActiveSheet.UsedRange


        Try
            ' Keeps names within Excel's 31-character sheet limit: a 30-character name is cut to
            ' 25, giving a 28-character "PT_" name, while a 28-character name is kept whole,
            ' giving exactly 31.
            If Org_Sht.Length > 28 Then
                Org_Sht_Name = Org_Sht.Substring(0, 25)
                PT_Sht_Name = "PT_" & Org_Sht_Name
                PvtTab = Org_Sht_Name & "_PT"
            Else
                PT_Sht_Name = "PT_" & Org_Sht
                PvtTab = Org_Sht & "_PT"
            End If
        Catch ex As Exception

        End Try

        ' ===================

        Globals.ThisAddIn.Application.Selection.AutoFilter()
        ' Sheets.Add makes the new sheet active, which the following ActiveSheet rename and the
        ' pivot destination both rely on.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Org_Sht))
        Try
            ' ===================
            'Jun-11-2020

            PT_Sht_Name = PT_Sht_Name

            ' ===================
            Globals.ThisAddIn.Application.ActiveSheet.Name = PT_Sht_Name
            ' ===================

        Catch ex As Exception
            ' If the name is rejected, it is cut to 28 characters and given "_" plus the current
            ' second (0 to 59), so it stays within 31 characters.
            PT_Sht_Name = PT_Sht_Name.Substring(0, Math.Min(PT_Sht_Name.Length, 28)) & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = PT_Sht_Name
        End Try

        ' The cache reads the range captured from the original sheet and places the table at A1 of
        ' the new sheet under the name PvtTab, which the field lookups below use.
        Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase,
                              SourceData:=OrGRange_HDR,
                              Version:=Excel.XlPivotTableVersionList.xlPivotTableVersion14).CreatePivotTable(
                              TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1),
                              TableName:=PvtTab,
                              DefaultVersion:=Excel.XlPivotTableVersionList.xlPivotTableVersion14)


        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PvtTab).PivotFields(GroupBy)
            .Orientation = Excel.XlPivotFieldOrientation.xlRowField
            .Position = 1

        End With

        ' Each derived field is summed and positioned in list order, so the Pri_Total sum comes
        ' before the Sec_Total sum.
        For I = 0 To List_Original_Values.Count - 1
            DataField = List_Original_Values.Item(I).ToString
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PvtTab).PivotFields(DataField)
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
                .Position = I + 1
            End With
        Next

        ' Comment values become column headers, so each group-by row shows both sums for each
        ' Comment value.
        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PvtTab).PivotFields(Field2Col)
            .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
            .Position = 1
        End With


        ' The pivot's used range is copied while the pivot sheet is active; the paste below goes
        ' into the newly added sheet, which becomes active.
        OrgRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

        Globals.ThisAddIn.Application.ActiveSheet.Range(OrgRange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PT_Sht_Name))
        Try
            ' A seconds suffix is added if "OrgSht2Display" cannot be used, as with the pivot
            ' sheet.
            Org2Dsplay_Sht_Name = "OrgSht2Display"
            Globals.ThisAddIn.Application.ActiveSheet.Name = Org2Dsplay_Sht_Name
        Catch ex As Exception

            Org2Dsplay_Sht_Name = "OrgSht2Display_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = Org2Dsplay_Sht_Name
        End Try
        ' Pasting values only detaches the data from the pivot, so the pivot sheet can be deleted
        ' later without losing the figures.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = CType(0, Excel.XlCutCopyMode)

        ' Deleting row 1 shifts every later row up by one, so the A2 header cell below refers to
        ' the pasted block's former third row.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Cnt_Rws = Nothing

        ' The used-row count is used as the last row number, which assumes the used range begins
        ' in row 1; that row is then deleted.
        Cnt_Rws = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Rows(Cnt_Rws & ":" & Cnt_Rws).Select()

        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A2").Select()

        ' Overwrites A2 with the group-by field name so that header cell names the grouping field.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CboGroupBy.SelectedItem

        Globals.ThisAddIn.Application.Range("A2").Select()
        ' Extends from A2 to the last filled cell before the first blank to the right, so the
        ' header formatting stops at a gap in row 2.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()

        Globals.ThisAddIn.Application.Selection.Font.Bold = True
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
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.Sheets(PT_Sht_Name).Select()
        ' The pivot sheet is removed only after its values were pasted; the DisplayAlerts setting
        ' above suppresses the delete prompt.
        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
        Globals.ThisAddIn.Application.Sheets(Org2Dsplay_Sht_Name).Select()
        Dim CellAddress As Object
        ' Runs once per data field, so twice; each pass finds a row-1 cell containing "Total Sum"
        ' (any case, partial match) after A1 and deletes its whole column.
        For I = 0 To List_Original_Values.Count - 1

            Globals.ThisAddIn.Application.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Selection.Find(What:="Total Sum", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas,
            LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext,
            MatchCase:=False, SearchFormat:=False).Select()

            CellAddress = Globals.ThisAddIn.Application.Selection.Address
            ' The REMOVEALPHA result is used directly as the column in a Columns("X:X") reference.
            CellAddress = GlobalVariable1.REMOVEALPHA(CellAddress)

            Globals.ThisAddIn.Application.Columns("" & CellAddress & ":" & CellAddress & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            Globals.ThisAddIn.Application.Range("A1").Select()
        Next

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Globals.ThisAddIn.Application.Sheets(Org2Dsplay_Sht_Name).Select()
        ' Up to 25 characters plus "_Value" gives at most 31; the fallback cuts the name to 28 and
        ' adds "_" and the current second.
        Dim Value_Sht_Name As String = Org_Sht.Substring(0, Math.Min(Org_Sht.Length, 25)) & "_Value"
        Try
            Globals.ThisAddIn.Application.Sheets(Org2Dsplay_Sht_Name).Name = Value_Sht_Name
        Catch ex As Exception
            Globals.ThisAddIn.Application.Sheets(Org2Dsplay_Sht_Name).Name = Value_Sht_Name.Substring(0, Math.Min(Value_Sht_Name.Length, 28)) & "_" & Now.Second
        End Try

        Dim Col_Name As String

        Col_Name = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ' From an address such as "$A$1:$F$40" this keeps "F40", the bottom-right cell, and strips
        ' the dollar signs; REMOVEALPHA's result then ends the row-1 range.
        Col_Name = Split(Col_Name, ":", , CompareMethod.Text)(1)
        Col_Name = Col_Name.Replace("$", "")

        Col_Name = GlobalVariable1.REMOVEALPHA(Col_Name)


        ' Row 1 from column A to the last used column gets the same bold, centred, filled header
        ' format that was applied to row 2.
        Globals.ThisAddIn.Application.Range("A1:" & Col_Name & "1").Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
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
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Colour index 33 marks the result sheet's tab before the final save.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33


        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub
End Class
