' Builds two Excel pivot reports for the MIS-3D form from the sheet named by ASheetName. Each
' method first appends a formula column to the active sheet, just right of the gCFOrderFields
' columns, that derives a value from the dates in the first column. It then shows the progress
' window and builds a pivot table on a new sheet placed after the source sheet. The pivot uses the
' Ary_GrpByFld fields as rows, sums the checked Chk_SummarizedFlds fields and puts the new column
' across the top. CreateNewSheet then makes the results, after which the pivot sheet is either
' kept and listed in Ary_NewSheets and Ary_NewSheetsDel, or deleted.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.IO


Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

   '---------------------
   '---------------------
   '  MIS-3D
   '*********
   '*********

   '> Used In Called SubModules 

#Region "MIS_DayOfMonth"

   ''' <summary>
   ''' Adds a DayOfMonth column holding the day number (1 to 31) of each row's date, then pivots the
   ''' summed fields by group against those day numbers. Errors while adding the column are ignored,
   ''' so the pivot step still runs.
   ''' </summary>
   Private Sub MIS_DayOfMonth()

      Dim ColName As String = Nothing
      Dim SrcDataRowCount
      Dim ActiveShtColLtr As String
      Dim NewColName As String
      Dim NewPSheet As Object = Nothing


      Try

         ExtraColCount = ExtraColCount + 1
         ' The row count is read before the header is written and becomes the last row filled by
         ' AutoFill, so it matches the data only when the used range starts in row 1.
         SrcDataRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

         NewColName = "DayOfMonth"
         ' The name returned here is used both as the column header and later as the pivot field
         ' name, so the two must stay equal.
         ColName = CheckListOfFieldName(NewColName & "_" & 1)

         ' The new column sits at gCFOrderFields.Count + 1, directly after the existing fields;
         ' selecting its header cell lets its address be read back from Selection.
         Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Value = ColName
         Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Select()

         ActiveShtColLtr = Globals.ThisAddIn.Application.Selection.Address
         ' The result is used as the column prefix of the A1 ranges below, e.g. "F" giving F2 and
         ' F2:F500.
         ActiveShtColLtr = REMOVEALPHA(ActiveShtColLtr)

         Globals.ThisAddIn.Application.Range(ActiveShtColLtr & "2").Select()
         ' The relative reference steps back gCFOrderFields.Count columns from column Count + 1,
         ' so it always lands on column 1; with 5 fields, F2 gets =DAY(A2).
         Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CStr("=DAY(RC[-" & gCFOrderFields.Count & "])")

         Globals.ThisAddIn.Application.Range(ActiveShtColLtr & "2").Select()
         ' AutoFill copies row 2's formula down to row SrcDataRowCount, shifting the row reference
         ' so each row reads its own date.
         Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(ActiveShtColLtr & "2:" & ActiveShtColLtr & "" & SrcDataRowCount & ""))

         ' The workbook is saved with the helper column in place before the pivot work starts.
         Globals.ThisAddIn.Application.ActiveWorkbook.Save()

      Catch ex As Exception

      End Try


      ' The progress window appears only after the helper column step, and EndProgressBar closes
      ' it on both the success and the error path.
      WINCER_PF.processThread.Show("Loading MIS-3D Day Of Month Results...Please wait...")

      Try

         Dim GrpByFld As String
         Dim SumFld, DigitFld As String
         Dim CompleteRange As Microsoft.Office.Interop.Excel.Range
         Dim TempSheetName As String = Nothing
         Dim PtSheetName As String = Nothing


         GrpByFld = Cbo_PrimaryFld.SelectedItem
         DigitFld = Cbo_DateFld.SelectedItem

         If ASheetName.Length > 28 Then
            TempSheetName = ASheetName.Substring(0, 25)
            PSheetName = "PT_3D_DOM"
            PtSheetName = "3D_DOM_PT"

         Else
            PSheetName = "PT_3D_DOM"
            PtSheetName = "3D_DOM_PT"

         End If

         Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Sheets.Add makes the new sheet active, which is why ActiveSheet is renamed next;
            ' NewPSheet holds it so the error handler can remove it.
            NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try
               PSheetName = PSheetName
               ' PSheetName stays the plain fixed name unless this rename fails.
               Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            Catch ex As Exception
               ' Excel rejects a duplicate sheet name, so a suffix is appended that starts at the
               ' current second and counts up until the name is unused, e.g. PT_3D_DOM_42.
               Dim Suffix As Integer = Now.Second
               Do While SheetExists(PSheetName & "_" & Suffix)
                  Suffix += 1
               Loop
               PSheetName = PSheetName & "_" & Suffix
               Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            End Try
            ' A failure anywhere in this block is swallowed, and the code goes on with whatever
            ' PSheetName holds at that point.
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

         Catch ex As Exception
         End Try

         Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
         ' The pivot source is the whole used range of ASheetName, header row included, so the
         ' helper column must be on that sheet for PivotFields(ColName) to find it.
         CompleteRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

         Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
         ' The pivot is placed at A1 of the new sheet and named PtSheetName, the name every later
         ' PivotTables lookup uses.
         Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create _
          (SourceType:=XlPivotTableSourceType.xlDatabase, _
          SourceData:=CompleteRange). _
          CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), _
          TableName:=PtSheetName)

         '----------------------------------
         ' GroupBy fields (Row Field)
         '----------------------------------
         For Count = 0 To Ary_GrpByFld.Count - 1

            GrpByFld = Ary_GrpByFld.Item(Count).ToString()
            ' Row fields keep the order of Ary_GrpByFld: the first item is outermost at position
            ' 1.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PtSheetName).PivotFields(GrpByFld)
               .Orientation = XlPivotFieldOrientation.xlRowField
               .Position = Count + 1
            End With

         Next

         '---------------------------------
         '  Summarise Fld
         '---------------------------------
         For Count = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1

            SumFld = Chk_SummarizedFlds.CheckedItems(Count).ToString()
            ' Each checked field becomes a Sum data field, in the order the items are checked in
            ' the list.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PtSheetName).PivotFields(SumFld)
               .Orientation = XlPivotFieldOrientation.xlDataField
               .Function = XlConsolidationFunction.xlSum
               .Position = Count + 1
            End With

         Next


         '---------------------------------
         ' DigIt in Column Field
         '---------------------------------

         With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PtSheetName).PivotFields(ColName)
            .Orientation = XlPivotFieldOrientation.xlColumnField

            ' With one data field the helper is the only column field; with two or more, Excel's
            ' Values field also sits in the column area, so the helper takes position 2.
            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
               .Position = 1
            Else
               .Position = 2
            End If
         End With

         DisplayOption = "MIS_3D_DayOfMonth"
         CreateNewSheet()

         Globals.ThisAddIn.Application.DisplayAlerts = False

         ' With Chk_PivotResults checked the pivot sheet is kept and its name recorded in both
         ' lists; otherwise it is deleted once the results sheet has been made. Alerts are off
         ' here, so the delete does not prompt.
         If Chk_PivotResults.Checked = True Then
            Ary_NewSheets.Add(PSheetName)
            Ary_NewSheetsDel.Add(PSheetName)

         ElseIf Chk_PivotResults.Checked = False Then
            Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()

         End If
         ' Clearing NewPSheet stops the error handler below from deleting a kept sheet, or one
         ' already deleted, if a later step fails.
         NewPSheet = Nothing

         Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
         Alignment()
         EndProgressBar()

      Catch ex As Exception
         ' On failure, the new pivot sheet is deleted, alerts and screen updating are turned back
         ' on and the error is shown.
         EndProgressBar()
         Globals.ThisAddIn.Application.DisplayAlerts = False
         ' NewPSheet is Nothing if Sheets.Add never ran or if the pivot sheet was already kept or
         ' deleted.
         If NewPSheet IsNot Nothing Then NewPSheet.Delete()
         Globals.ThisAddIn.Application.DisplayAlerts = True
         Globals.ThisAddIn.Application.ScreenUpdating = True
         MessageBox.Show("MIS-3D Day of Month results could not be created: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

      End Try

   End Sub

#End Region


   ''' <summary>
   ''' Like MIS_DayOfMonth, but the column field is the period of Txt_SumOfDays days a date falls
   ''' in (1 for the first N days from the earliest date, 2 for the next N, ...), so the pivot
   ''' sums the summarized fields per group over each run of N days.
   ''' </summary>
   Private Sub MIS_SumOfDays()

      Dim ColName As String = Nothing
      Dim SrcDataRowCount
      Dim ActiveShtColLtr As String
      Dim NewColName As String
      Dim NewPSheet As Object = Nothing

      Try

         ExtraColCount = ExtraColCount + 1
         SrcDataRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

         NewColName = "SumOfDays"
         ColName = CheckListOfFieldName(NewColName & "_" & 1)

         Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Value = ColName
         Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).Select()

         ActiveShtColLtr = Globals.ThisAddIn.Application.Selection.Address
         ActiveShtColLtr = REMOVEALPHA(ActiveShtColLtr)

         Globals.ThisAddIn.Application.Range(ActiveShtColLtr & "2").Select()
         ' The column holds the N-day period a date falls in. With N = 7, a date 9 days after the
         ' column's earliest date gives INT(9/7)+1 = 2, and the earliest date itself gives 1. MIN
         ' over the whole column skips the text header. Txt_SumOfDays is read through Val, so text
         ' such as "7 days" gives 7.
         Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CStr("=INT((RC[-" & gCFOrderFields.Count & "]-MIN(C[-" & gCFOrderFields.Count & "]))/" & Val(Txt_SumOfDays.Text) & ")+1")

         Globals.ThisAddIn.Application.Range(ActiveShtColLtr & "2").Select()
         Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(ActiveShtColLtr & "2:" & ActiveShtColLtr & "" & SrcDataRowCount & ""))

         Globals.ThisAddIn.Application.ActiveWorkbook.Save()

      Catch ex As Exception

      End Try

      WINCER_PF.processThread.Show("Loading MIS-3D Sum Of Days Results...Please wait...")

      Try

         Dim GrpByFld As String
         Dim SumFld, DigitFld As String
         Dim CompleteRange As Microsoft.Office.Interop.Excel.Range
         Dim TempSheetName As String = Nothing
         Dim PtSheetName As String = Nothing

         GrpByFld = Cbo_PrimaryFld.SelectedItem
         DigitFld = Cbo_DateFld.SelectedItem

         If ASheetName.Length > 28 Then
            ' As in MIS_DayOfMonth, both branches set the same fixed sheet and pivot names, here
            ' with the SOD tag.
            TempSheetName = ASheetName.Substring(0, 25)
            PSheetName = "PT_3D_SOD"
            PtSheetName = "3D_SOD_PT"

         Else
            PSheetName = "PT_3D_SOD"
            PtSheetName = "3D_SOD_PT"

         End If

         Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try
               PSheetName = PSheetName
               Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            Catch ex As Exception
               Dim Suffix As Integer = Now.Second
               Do While SheetExists(PSheetName & "_" & Suffix)
                  Suffix += 1
               Loop
               PSheetName = PSheetName & "_" & Suffix
               Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

         Catch ex As Exception
         End Try

         Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
         CompleteRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

         Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
         ' The pivot is built from the same used range as in MIS_DayOfMonth, now with the
         ' SumOfDays helper column as the field placed across the top.
         Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create _
          (SourceType:=XlPivotTableSourceType.xlDatabase, _
          SourceData:=CompleteRange). _
          CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), _
          TableName:=PtSheetName)

         For Count = 0 To Ary_GrpByFld.Count - 1

            GrpByFld = Ary_GrpByFld.Item(Count).ToString()
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PtSheetName).PivotFields(GrpByFld)
               .Orientation = XlPivotFieldOrientation.xlRowField
               .Position = Count + 1
            End With

         Next

         For Count = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1

            SumFld = Chk_SummarizedFlds.CheckedItems(Count).ToString()
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PtSheetName).PivotFields(SumFld)
               .Orientation = XlPivotFieldOrientation.xlDataField
               .Function = XlConsolidationFunction.xlSum
               .Position = Count + 1
            End With

         Next

         With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PtSheetName).PivotFields(ColName)
            .Orientation = XlPivotFieldOrientation.xlColumnField

            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
               .Position = 1
            Else
               .Position = 2
            End If
         End With

         ' This report differs from MIS_DayOfMonth only in the helper formula, the sheet and pivot
         ' names, this DisplayOption value and its messages.
         DisplayOption = "MIS_3D_SumOfDays"
         CreateNewSheet()

         Globals.ThisAddIn.Application.DisplayAlerts = False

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
         EndProgressBar()
         Globals.ThisAddIn.Application.DisplayAlerts = False
         If NewPSheet IsNot Nothing Then NewPSheet.Delete()
         Globals.ThisAddIn.Application.DisplayAlerts = True
         Globals.ThisAddIn.Application.ScreenUpdating = True
         MessageBox.Show("MIS-3D Sum of Days results could not be created: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

      End Try

   End Sub
End Class
