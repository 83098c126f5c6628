' Merges multi-line description entries on a copy of the active Excel worksheet, leaving the
' original sheet untouched. The copy becomes the working sheet; the header row and last row come
' from the form's two address boxes, and the description and date columns are found by the header
' text picked in the form's combo boxes. A helper column past the used range gets a formula,
' filled down, that joins each dated row's description with the description lines of the undated
' rows after it. The results are frozen to values, cut over the description column's data rows,
' and the helper column is deleted. Most steps act on ActiveSheet, ActiveCell or Selection, so
' their order matters.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

#Region " Procedures "

#Region " Support "

    Protected Sub MergeMultipleCellsBS()

        ' Screen updating is switched off so the copying, selecting and cutting below don't redraw
        ' the workbook at each step.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim Descr_Position_Col_Num As Integer = 0
        Dim Descr_Col_End As Integer = 0
        Dim CurrentSheet_Name As String = ""
        Dim UsedRows As Integer = 0
        Dim Descr_Header_String As String = Nothing
        Dim ColumntoDelete_String As String = ""
        Dim selectedRange As String = ""
        selectedRange = Globals.ThisAddIn.Application.ActiveSheet.Name
        With Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name)
            ' Copy places the duplicate right after the source and makes it the active sheet, so
            ' every later ActiveSheet reference works on the copy.
            .Copy(After:=Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
            Try
                ColumntoDelete_String = selectedRange & "_Copy"
                Globals.ThisAddIn.Application.ActiveSheet.Name = ColumntoDelete_String
            Catch ex As Exception
                ' If the "_Copy" name is refused, the current second is appended, e.g.
                ' "Data_Copy_42".
                ColumntoDelete_String = selectedRange & "_Copy_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = ColumntoDelete_String
            End Try
        End With
        CurrentSheet_Name = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Worksheets(CurrentSheet_Name).Select()
        UsedRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        Dim ActiverangeRows As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

        Dim p As Integer = 0
        Dim drw As String = ""
        Dim drwv As String = ""
        Dim Descr_Col_Num As Integer = 0
        Dim DrwNewColLetter As String = ""
        ' The chosen description header is also written later as the helper column's header.
        drw = cb_Description.SelectedItem.ToString
        Descr_Header_String = drw

        Try

            ' The start cell gives the header row and a column, the end cell only its row; if
            ' either text is not a valid address, the exception is swallowed and the numbers stay
            ' 0.
            Descr_Col_Num = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Column
            Descr_Position_Col_Num = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row
            Descr_Col_End = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text).Row

        Catch ex As Exception

        End Try

        Dim l As Integer = 0

        Try
            ' Every column up to the used range's right edge is checked in the header row; the
            ' loop doesn't stop, so the last matching column wins, compared case-insensitively
            ' under Option Compare Text.
            For WS_Column As Object = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                With Globals.ThisAddIn.Application.ActiveSheet.Cells(Descr_Position_Col_Num, WS_Column)
                    If CStr(.Value) = drw Then
                        l = CInt(WS_Column)
                    End If
                End With
            Next
        Catch ex As Exception

        End Try

        Dim NewColLetter As String = Nothing

        Dim rste = Globals.ThisAddIn.Application.Worksheets(CurrentSheet_Name).Select

        Dim xlCells As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(Descr_Position_Col_Num, l), Globals.ThisAddIn.Application.Cells(Descr_Col_End, l))

        rste = Nothing

        ' Selecting the description range makes its header cell the ActiveCell read below.
        xlCells.Select()

        Dim NewColNumFormat As String = Nothing

        NewColNumFormat = CStr(Globals.ThisAddIn.Application.ActiveCell.NumberFormat)

        Dim Description_ColLetter As String = Globals.ThisAddIn.Application.ActiveCell.Address
        ' The address is absolute, like "$C$6", so index 1 of its split on "$" is the column letter
        ' at any width.
        Description_ColLetter = Split(Description_ColLetter, "$")(1)

        Dim First_Col_Posoition_num As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

        Dim Drw_Split_ColLetter As String = Nothing
        Dim Date_drw As String = Me.cb_SelectDate.SelectedItem.ToString
        Dim Date_Col_Num As Integer = 1
        Dim DrwDateSign As String = ""

        Try
            ' MATCH with 0 needs an exact header match in the header row; if it fails, the date
            ' column stays 1 (column A).
            Date_Col_Num = Globals.ThisAddIn.Application.WorksheetFunction.Match(Date_drw, Globals.ThisAddIn.Application.Sheets(CurrentSheet_Name).Rows(Descr_Position_Col_Num), 0)
        Catch ex As Exception

        End Try

        ' Row 1 only supplies an address from which the date column letter is split.
        Drw_Split_ColLetter = Split(Globals.ThisAddIn.Application.Cells(1, Date_Col_Num).Address, "$")(1)

        DrwDateSign = " "

        ' Here + binds tighter than &, so "A" & 5 + 1 gives "A6". With header row 5, date column A
        ' and description column C, row 6 gets blank if A6 is empty, C6 if A7 has a date, C6 and
        ' C7 joined by DrwDateSign if A7 is empty and A8 isn't, and C6 to C8 if both are empty.
        ' Columns are absolute and rows relative, so filling down shifts the rows.
        Dim DrwFormulaString As String = "=IF($" & Drw_Split_ColLetter & Descr_Position_Col_Num + 1 & "="""","""",IF($" & Drw_Split_ColLetter & Descr_Position_Col_Num + 2 & "<>"""",$" & Description_ColLetter & Descr_Position_Col_Num + 1 & ",IF(AND($" & Drw_Split_ColLetter & Descr_Position_Col_Num + 2 & "=""""" & ",$" & Drw_Split_ColLetter & Descr_Position_Col_Num + 3 & "<>""""),CONCATENATE($" & Description_ColLetter & Descr_Position_Col_Num + 1 & ",""" & DrwDateSign & """,$" & Description_ColLetter & Descr_Position_Col_Num + 2 & ")" & ",IF(AND($" & Drw_Split_ColLetter & Descr_Position_Col_Num + 2 & "=""""" & ",$" & Drw_Split_ColLetter & Descr_Position_Col_Num + 3 & "=""""),CONCATENATE($" & Description_ColLetter & Descr_Position_Col_Num + 1 & ",""" & DrwDateSign & """,$" & Description_ColLetter & Descr_Position_Col_Num + 2 & ",""" & DrwDateSign & """,$" & Description_ColLetter & Descr_Position_Col_Num + 3 & ")" & ",IF(AND($" & Drw_Split_ColLetter & Descr_Position_Col_Num + 2 & "=""""" & ",$" & Drw_Split_ColLetter & Descr_Position_Col_Num + 3 & "=""""" & ",$" & Drw_Split_ColLetter & Descr_Position_Col_Num + 4 & "=""""),CONCATENATE($" & Description_ColLetter & Descr_Position_Col_Num + 1 & ",""" & DrwDateSign & """,$" & Description_ColLetter & Descr_Position_Col_Num + 2 & ",""" & DrwDateSign & """,$" & Description_ColLetter & Descr_Position_Col_Num + 3 & ",""" & DrwDateSign & """,$" & Description_ColLetter & Descr_Position_Col_Num + 4 & "))))))"
        ' The helper column sits one past the last used column.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(Descr_Position_Col_Num, First_Col_Posoition_num + 1).Value = Descr_Header_String
        Globals.ThisAddIn.Application.ActiveSheet.Cells(Descr_Position_Col_Num + 1, First_Col_Posoition_num + 1).Formula = DrwFormulaString
        Globals.ThisAddIn.Application.ActiveSheet.Cells(Descr_Position_Col_Num + 1, First_Col_Posoition_num + 1).select

        ' The helper column's letter is split from the selected cell's address, as for the
        ' description column.
        NewColLetter = Globals.ThisAddIn.Application.ActiveCell.Address
        NewColLetter = Split(NewColLetter, "$")(1)

        ' FillDown copies the first formula to every row through the end row.
        Globals.ThisAddIn.Application.Range(NewColLetter & Descr_Position_Col_Num + 1, NewColLetter & Descr_Col_End).FillDown()

        With Globals.ThisAddIn.Application.Range(NewColLetter & Descr_Position_Col_Num + 1, NewColLetter & Descr_Col_End)
            ' Writing the values back replaces the formulas with their text, so the results stop
            ' depending on the description cells they are about to overwrite.
            .value = .value
        End With

        Globals.ThisAddIn.Application.Range(NewColLetter & Descr_Position_Col_Num + 1, NewColLetter & Descr_Col_End).Select()

        Globals.ThisAddIn.Application.Selection.Cut()

        ' The paste target starts one row below the header, so the description header itself is
        ' kept.
        Globals.ThisAddIn.Application.Range(Description_ColLetter & Descr_Position_Col_Num + 1, Description_ColLetter & Descr_Col_End).Select()

        Globals.ThisAddIn.Application.ActiveSheet.Paste()

        ' Removing the helper column restores the sheet's column layout.
        Globals.ThisAddIn.Application.ActiveSheet.Columns(NewColLetter & ":" & NewColLetter & "").entirecolumn.Delete()
        Globals.ThisAddIn.Application.ScreenUpdating = False

    End Sub

#End Region

#End Region

End Class
