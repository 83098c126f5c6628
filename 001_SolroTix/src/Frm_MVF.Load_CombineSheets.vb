' Sorts every sheet named in ShtName by column A, then copies columns A:G of the second named
' sheet beside the first sheet's data and deletes the second sheet. The first sheet is then
' renamed "1stAnd2nd_MVF". ShtName must hold at least two names, with index 0 as the target and
' index 1 as the source. The form's event handlers open dialog forms.
Imports Microsoft.Office.Interop

Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    Private Sub Load_CombineSheets()
        ' Turning alerts off lets the sheet Delete further down run without a confirmation prompt.
        Globals.ThisAddIn.Application.DisplayAlerts = False : Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim RowCount As Integer = 0

        For H = 0 To ShtName.Count - 1 Step 1
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("" & ShtName(H) & "").Activate()
            ' The used-range row count sets the sort's bottom row. For example, 50 used rows give
            ' the range A2:G50.
            RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            Globals.ThisAddIn.Application.Sheets("" & ShtName(H) & "").Select()
            Globals.ThisAddIn.Application.Range("A2").Select()
            'WHbySort
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("" & ShtName(H) & "").Sort.SortFields.Clear()
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("" & ShtName(H) & "").Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range("A2"), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
            With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("" & ShtName(H) & "").Sort
                ' The range starts at row 2, so row 1 stays fixed, which is why Header is xlNo.
                .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:G" & RowCount & "" & ""))
                .Header = Excel.XlYesNoGuess.xlNo
                .MatchCase = False
                .Orientation = Excel.Constants.xlBoth
                .SortMethod = Excel.XlSortMethod.xlPinYin
                .Apply()
            End With
        Next H

        ' RowCount is recomputed for the second sheet so the copy covers only its rows.
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("" & ShtName(0 + 1) & "").Activate()
        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count  'ไกด์หาจำนวนแถว

        Globals.ThisAddIn.Application.Range("A1:G" & RowCount & "" & "").Select()  'ระบุพิสัย
        Globals.ThisAddIn.Application.Selection.Copy()  'copyพิสัย

        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("" & ShtName(0) & "").Activate()  'เลือกชื่อชีท
        ' Pasting at H1 puts the source's columns A:G, including its row 1, into columns H:N of
        ' the first sheet.
        Globals.ThisAddIn.Application.Range("H1").Select()   'ไกด์ให้ไปอยู่ตำแหน่งที่ต้องการวาง
        Globals.ThisAddIn.Application.ActiveSheet.Paste()  'วาง 

        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Range("A2").Select()

        'Delete Unwanted,Select second sheet
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("" & ShtName(0 + 1) & "").Select()
        ' The delete must come after the paste, because the copied range belongs to this sheet.
        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()

        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("" & ShtName(0) & "").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("" & ShtName(0) & "").Name = "1stAnd2nd_MVF"

    End Sub

    ''' <summary>
    ''' Releases the COM reference and forces a collection, even if the release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' CheckedChanged also fires on uncheck, so the dialog opens only when the button becomes
        ' checked.
        If Rb_ExcelSheet.Checked = True Then
            Dim Frm As New Frm_ExcelSheet_Location
            Frm.ShowDialog()
            Frm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the dialog after it closes.
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using
    End Sub

End Class
