' Builds a trend sheet in the running Excel instance from the active worksheet. Row 1 headers are
' matched to the form's combo selections. The source sheet is sorted in place so that rows sharing
' a grouping key sit together. Each run of equal keys that passes an optional spread filter
' becomes one row on a new sheet, holding the key and the run's transpose-column values laid
' across columns. Per GlobalVariable1.DB_Trendline15 those rows then get sparklines or a line
' chart. The source sheet stays sorted, with its transpose column turned to values, and Option
' Compare Text makes every string = and <> here ignore case.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class Frm_Trendline
    Inherits System.Windows.Forms.Form

#Region "Trendline"

    ''' <summary>
    ''' Reads its choices from GlobalVariable1: DB_Trendline6 (base sort direction), DB_Trendline8
    ''' (transpose sort direction), DB_Trendline21 ("Summary" or "Details" grouping),
    ''' DB_Trendline12/13 (spread filter and threshold), DB_Trendline15 (sparklines or chart) and
    ''' DB_Trendline16 (sparkline type). Screen updating and alerts are off while it runs. Each of
    ''' its three exits (normal end, empty result, outer Catch) calls EndPrb, turns both back on and
    ''' closes the form.
    ''' </summary>
    Protected Sub AddTrendLine()
        ' Any failure not swallowed by an inner handler lands in the outer Catch, which reports
        ' it. Examples are a non-numeric value in the transpose column or a threshold that CDbl
        ' cannot convert.
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' An empty cell_str means no detail column was chosen, and later branches test for
            ' exactly that.
            Dim cell_str As String = ""

            Try
                ' If DB_Trendline9 is Nothing or has no first element, the exception is ignored
                ' and cell_str stays empty, so the run proceeds without a detail column.
                cell_str = GlobalVariable1.DB_Trendline9(0).ToString
            Catch ex As Exception
            End Try


            Dim orig_sheet As String
            ' The source sheet's name is kept because the active sheet changes many times below,
            ' and every later source read goes through Worksheets(orig_sheet).
            orig_sheet = Globals.ThisAddIn.Application.ActiveSheet.Name

            Dim ordig_Nrow As Integer, ordig_Ncol As Integer
            ' These counts serve as the last row and column numbers of the data. That holds when
            ' the used range starts at A1; a used range of B3:F20 would give 18 rows and 5
            ' columns.
            ordig_Nrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ordig_Ncol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' Zero marks a column whose header was not found; the loop below sets each one only on
            ' a match.
            Dim BaseCol As Integer, TransCol As Integer, SummaryCol As Integer, DetailCol As Integer
            BaseCol = 0
            TransCol = 0
            SummaryCol = 0
            DetailCol = 0

            ' The second argument is After, so the new sheet lands right after the source sheet
            ' and becomes the active sheet.
            Globals.ThisAddIn.Application.Worksheets.Add(Type.Missing, Globals.ThisAddIn.Application.ActiveSheet, Type.Missing, Type.Missing)

            Dim SheetName As String = ""
            ' The name comes from ListOfSheetNames given "TL_" plus the source name. If Excel
            ' rejects it (too long, invalid characters or already used), the sheet keeps the
            ' default name Excel gave it.
            SheetName = GlobalVariable1.ListOfSheetNames("TL_" & orig_sheet)
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
            Catch ex As Exception
            End Try

            Dim new_sheet As String
            ' new_sheet records whatever name the sheet actually ended up with, so later lookups
            ' work whether or not the rename succeeded.
            new_sheet = Globals.ThisAddIn.Application.ActiveSheet.Name


            ' These hold column letters such as "C", used to build whole-column references like
            ' "C:C" and key ranges like "C2:C40".
            Dim Base_Ref As String = "", Trans_Ref As String = "", Detail_Ref As String = "", Summary_Ref As String = ""

            ' Scans every header cell in row 1. When two headers match the same selection, the
            ' later column wins, because each match overwrites the previous one.
            For i As Integer = 1 To ordig_Ncol
                Dim BaseColumn As Object
                BaseColumn = cb_BaseColumn.SelectedItem
                ' SelectedItem and Value are both Object, so this is a late-bound comparison;
                ' under Option Compare Text a header "Region" matches a selection "REGION".
                If BaseColumn = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Value Then
                    BaseCol = i
                    ' Address returns an absolute reference such as "$C$1". Splitting on "$" gives
                    ' "", "C" and "1", so element 1 is the column letter.
                    Base_Ref = Split(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Address, "$")(1)
                End If

                Dim TransposeColumn As Object
                TransposeColumn = cb_TransposeColumn.SelectedItem
                If TransposeColumn = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Value Then
                    TransCol = i
                    Trans_Ref = Split(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Address, "$")(1)
                End If

                ' Without this guard an empty cell_str would equal any blank header cell, and that
                ' column would wrongly become the detail column.
                If cell_str <> "" Then
                    If cell_str = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Value Then
                        DetailCol = i
                        Detail_Ref = Split(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Address, "$")(1)
                    End If
                End If
                ' A failed comparison here, for example when no summary item is selected, is
                ' ignored and leaves SummaryCol at 0 and Summary_Ref empty.
                Try
                    Dim SummaryColumn As Object
                    SummaryColumn = cb_SummaryCol.SelectedItem
                    If SummaryColumn = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Value Then
                        SummaryCol = i
                        Summary_Ref = Split(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, i).Address, "$")(1)
                    End If
                Catch Ex As Exception
                End Try
            Next

            ' The new sheet is active after the Add above, so the source sheet is reactivated
            ' before its UsedRange is read through ActiveSheet.
            Globals.ThisAddIn.Application.Worksheets(orig_sheet).Activate()

            Dim orig_range As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange


            ' Copies the transpose column and pastes it onto itself as values, turning any
            ' formulas into fixed numbers. The transposed xlPasteAll copies later then carry
            ' values, not formulas that would re-point relative to their new cells. With no
            ' transpose column matched, the reference becomes ":" and the failure is ignored.
            Try
                Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Trans_Ref & ":" & Trans_Ref).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Trans_Ref & ":" & Trans_Ref).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception
            End Try

            Dim A1 As String
            ' The used range address loses its "$" signs, so "$A$1:$F$40" becomes "A1:F40". That
            ' is the block the sort below rearranges.
            A1 = orig_range.Address(, , XlReferenceStyle.xlA1).ToString
            A1 = A1.Replace("$", "")


            ' Sort keys are added in priority order: grouping key(s) first, the transpose column
            ' last. Key ranges run from row 2 to the last used row so the header is excluded. If
            ' DB_Trendline6 is neither "BaseAsc" nor "BaseDesc", nothing is sorted and grouping
            ' works on the rows as they stand.
            Try
                If GlobalVariable1.DB_Trendline6 = "BaseAsc" Then
                    ' Clearing first keeps sort fields saved on the sheet from an earlier sort
                    ' from adding extra keys to this one.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Clear()
                    ' In Details mode the detail key (when present) comes before the base key.
                    ' That puts every detail/base pair into one contiguous block, which the
                    ' grouping loop needs because it only compares each row with the next one.
                    If GlobalVariable1.DB_Trendline21 = "Details" Then
                        If cell_str <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Detail_Ref & ":" & Detail_Ref).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Detail_Ref & "2:" & Detail_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                             Order:=XlSortOrder.xlAscending, DataOption:= _
                             XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Base_Ref & ":" & Base_Ref).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Base_Ref & "2:" & Base_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlAscending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    ElseIf GlobalVariable1.DB_Trendline21 = "Summary" Then
                        Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Summary_Ref & ":" & Summary_Ref).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Summary_Ref & "2:" & Summary_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlAscending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    End If
                    ' The transpose key ranks last, so it only orders rows within a group. That
                    ' sets the left-to-right order of the pasted values: a group holding 30, 10
                    ' and 20 is pasted as 10, 20, 30 under "TransAsc". Any other value of
                    ' DB_Trendline8 adds no key here.
                    If GlobalVariable1.DB_Trendline8 = "TransAsc" Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Trans_Ref & "2:" & Trans_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlAscending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    ElseIf GlobalVariable1.DB_Trendline8 = "TransDesc" Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Trans_Ref & "2:" & Trans_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlDescending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    End If
                    ' Header = xlYes keeps row 1 in place, and MatchCase = False makes text keys
                    ' that differ only in case sort together.
                    With Globals.ThisAddIn.Application.Worksheets(orig_sheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(A1))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf GlobalVariable1.DB_Trendline6 = "BaseDesc" Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Clear()
                    If GlobalVariable1.DB_Trendline21 = "Details" Then
                        If cell_str <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Detail_Ref & ":" & Detail_Ref).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Detail_Ref & "2:" & Detail_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                             Order:=XlSortOrder.xlDescending, DataOption:= _
                             XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Base_Ref & ":" & Base_Ref).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Base_Ref & "2:" & Base_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlDescending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    ElseIf GlobalVariable1.DB_Trendline21 = "Summary" Then
                        Globals.ThisAddIn.Application.Worksheets(orig_sheet).Columns(Summary_Ref & ":" & Summary_Ref).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Summary_Ref & "2:" & Summary_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlDescending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    End If
                    If GlobalVariable1.DB_Trendline8 = "TransAsc" Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Trans_Ref & "2:" & Trans_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlAscending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    ElseIf GlobalVariable1.DB_Trendline8 = "TransDesc" Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(orig_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Trans_Ref & "2:" & Trans_Ref & ordig_Nrow), SortOn:=XlSortOn.xlSortOnValues, _
                         Order:=XlSortOrder.xlDescending, DataOption:= _
                         XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(orig_sheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(A1))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If

                ' Leaves the source sheet with its selection back on A1 after the sort; any sort
                ' failure is ignored and the grouping runs on the unsorted rows.
                Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, 1).Select()
            Catch ex As Exception
            End Try

            ' rowno_List and Val_List hold the row numbers and transpose values of the group being
            ' collected. cl_index is the last output row written on the new sheet (0 before the
            ' first), and Ofst is the group's percentage spread.
            Dim CommInst_str As String = ""
            Dim rowno_List As New List(Of Integer)
            Dim Val_List As New List(Of Double)
            Dim cl_index As Integer = 0
            Dim Ofst As Double = 0.0
            ' Each row is compared with the row below it. On the last data row the row below is
            ' ordig_Nrow + 1, outside the used range, so the final group is closed there.
            If GlobalVariable1.DB_Trendline21 = "Summary" Then
                For rowno As Integer = 2 To ordig_Nrow
                    Ofst = 0
                    CommInst_str = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, SummaryCol).Value()
                    ' Same summary value as the next row means the group continues, so this row's
                    ' number and transpose value are collected and nothing is written yet.
                    If CommInst_str = (Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, SummaryCol)).Value Then
                        rowno_List.Add(rowno)
                        Val_List.Add(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, TransCol).Value())
                    Else
                        ' The next row starts a different key, so this row closes the current
                        ' group: it is added, the spread is measured and the group may be written.
                        If CommInst_str <> (Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, SummaryCol)).Value Then

                            rowno_List.Add(rowno)
                            Val_List.Add(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, TransCol).Value())
                            ' Ofst is the spread between the group's largest and smallest value as
                            ' a percentage of the smallest. For 80, 100 and 120 it is (120 − 80) ×
                            ' 100 / 80 = 50. With a minimum of 0, Double division gives Infinity
                            ' (passes any threshold) or, when all values are 0, NaN (passes only a
                            ' zero threshold).
                            Ofst = (Val_List.Max - Val_List.Min) * 100 / Val_List.Min

                            ' With "Variance" selected, a group is written only if its spread
                            ' exceeds DB_Trendline13, or if that threshold is 0. With a threshold
                            ' of 25, a 50 % spread is written and a 10 % spread is dropped. Any
                            ' other setting writes every group.
                            If GlobalVariable1.DB_Trendline12 = "Variance" Then
                                If Ofst > CDbl(GlobalVariable1.DB_Trendline13) Or CDbl(GlobalVariable1.DB_Trendline13) = 0 Then
                                    ' The range runs from the group's first to its last row in the
                                    ' transpose column. That works because sorting made the
                                    ' group's rows adjacent, so they form one unbroken block.
                                    Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                    CommInst_range.Copy()
                                    ' The new sheet is activated because Range.Select works only
                                    ' on the active sheet, and the paste below targets the current
                                    ' selection.
                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                    ' Each written group takes the next output row; skipped groups
                                    ' do not advance cl_index, so output rows stay gap-free.
                                    cl_index = cl_index + 1

                                    ' Column A of the output row holds the group's summary value.
                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str
                                    ' Sparkline output leaves column B free for the sparkline cell
                                    ' and starts the values at C; chart output starts the values
                                    ' right at B.
                                    If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                    Else
                                        If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("B" & cl_index.ToString).Select()
                                        End If
                                    End If
                                    ' Transposing turns the group's vertical run into one
                                    ' horizontal row, so a group of three values fills C:E (or B:D
                                    ' for a chart).
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    ' Turning CutCopyMode off ends the pending copy before the
                                    ' next group's range is copied.
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                End If
                            Else
                                ' Without the Variance filter every closed group is written, with
                                ' the same layout as the filtered branch.
                                Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                CommInst_range.Copy()
                                Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                cl_index = cl_index + 1

                                Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str
                                If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                Else
                                    If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("B" & cl_index.ToString).Select()
                                    End If
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                            End If
                            ' Both lists are emptied so the next group's spread and range start
                            ' fresh, and the source sheet is made active again for the next reads.
                            Val_List.Clear()
                            rowno_List.Clear()
                            Globals.ThisAddIn.Application.Worksheets(orig_sheet).Activate()
                        End If

                    End If
                Next
            ElseIf GlobalVariable1.DB_Trendline21 = "Details" Then
                ' Compare_at holds the current row's base value, which forms the second half of
                ' the group key when a detail column is used.
                Dim Compare_at As String = ""
                For rowno As Integer = 2 To ordig_Nrow
                    ' With a detail column the group key is the detail/base pair. A row joins the
                    ' current group only when the next row has the same detail and the same base.
                    If cell_str <> "" Then
                        CommInst_str = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, DetailCol).Value()
                        Compare_at = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, BaseCol).Value()
                        If CommInst_str = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, DetailCol).Value Then
                            ' Same detail and same base on the next row: keep collecting.
                            If Compare_at = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, BaseCol).Value Then
                                rowno_List.Add(rowno)
                                Val_List.Add(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, TransCol).Value())
                            Else
                                ' Same detail but a new base value on the next row closes the
                                ' group, so each detail value can yield several output rows, one
                                ' per base value.
                                If Compare_at <> Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, BaseCol).Value Then

                                    rowno_List.Add(rowno)
                                    Val_List.Add(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, TransCol).Value())
                                    Ofst = (Val_List.Max - Val_List.Min) * 100 / Val_List.Min

                                    If GlobalVariable1.DB_Trendline12 = "Variance" Then
                                        If Ofst > CDbl(GlobalVariable1.DB_Trendline13) Or CDbl(GlobalVariable1.DB_Trendline13) = 0 Then
                                            Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                            CommInst_range.Copy()
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                            cl_index = cl_index + 1
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str

                                            ' The base value goes to column B, which pushes the
                                            ' sparkline cell to C and the values to D (or the
                                            ' chart values to C).
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 2).Value = Compare_at
                                            If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                                Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("D" & cl_index.ToString).Select()
                                            Else
                                                If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                                End If
                                            End If
                                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                            Globals.ThisAddIn.Application.CutCopyMode = False
                                        End If
                                    Else
                                        Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                        CommInst_range.Copy()
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                        cl_index = cl_index + 1
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str

                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 2).Value = Compare_at
                                        If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("D" & cl_index.ToString).Select()
                                        Else
                                            If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                                Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                            End If
                                        End If
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = False
                                    End If
                                    Val_List.Clear()
                                    rowno_List.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(orig_sheet).Activate()
                                End If
                            End If
                        Else
                            ' A change of detail value closes the group whatever the next row's
                            ' base value is.
                            If CommInst_str <> Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, DetailCol).Value Then

                                rowno_List.Add(rowno)
                                Val_List.Add(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, TransCol).Value())
                                Ofst = (Val_List.Max - Val_List.Min) * 100 / Val_List.Min

                                If GlobalVariable1.DB_Trendline12 = "Variance" Then
                                    If Ofst > CDbl(GlobalVariable1.DB_Trendline13) Or CDbl(GlobalVariable1.DB_Trendline13) = 0 Then
                                        Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                        CommInst_range.Copy()
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                        cl_index = cl_index + 1
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str

                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 2).Value = Compare_at
                                        If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("D" & cl_index.ToString).Select()
                                        Else
                                            If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                                Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                            End If
                                        End If
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = False
                                    End If
                                Else
                                    Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                    CommInst_range.Copy()
                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                    cl_index = cl_index + 1
                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str

                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 2).Value = Compare_at
                                    If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("D" & cl_index.ToString).Select()
                                    Else
                                        If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                        End If
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                End If
                                Val_List.Clear()
                                rowno_List.Clear()
                                Globals.ThisAddIn.Application.Worksheets(orig_sheet).Activate()
                            End If

                        End If
                    Else
                        ' Without a detail column, grouping uses the base column alone, and the
                        ' output layout matches Summary mode (key in A, values from C or B).
                        CommInst_str = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, BaseCol).Value()
                        If CommInst_str = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, BaseCol).Value Then
                            rowno_List.Add(rowno)
                            Val_List.Add(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, TransCol).Value())
                        Else
                            If CommInst_str <> Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno + 1, BaseCol).Value Then

                                rowno_List.Add(rowno)
                                Val_List.Add(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno, TransCol).Value())
                                Ofst = (Val_List.Max - Val_List.Min) * 100 / Val_List.Min

                                If GlobalVariable1.DB_Trendline12 = "Variance" Then
                                    If Ofst > CDbl(GlobalVariable1.DB_Trendline13) Or CDbl(GlobalVariable1.DB_Trendline13) = 0 Then
                                        Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                        CommInst_range.Copy()
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                        cl_index = cl_index + 1

                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str

                                        If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                        Else
                                            If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                                Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("B" & cl_index.ToString).Select()
                                            End If
                                        End If

                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = False
                                    End If
                                Else
                                    Dim CommInst_range As Object = Globals.ThisAddIn.Application.Worksheets(orig_sheet).Range(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(0), TransCol), Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(rowno_List(rowno_List.Count - 1), TransCol))
                                    CommInst_range.Copy()
                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()
                                    cl_index = cl_index + 1
                                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(cl_index, 1).Value = CommInst_str
                                    If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                                        Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("C" & cl_index.ToString).Select()
                                    Else
                                        If GlobalVariable1.DB_Trendline15 = "Chart" Then
                                            Globals.ThisAddIn.Application.Worksheets(new_sheet).Range("B" & cl_index.ToString).Select()
                                        End If
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                End If
                                Val_List.Clear()
                                rowno_List.Clear()
                                Globals.ThisAddIn.Application.Worksheets(orig_sheet).Activate()
                            End If
                        End If
                    End If
                Next
            End If

            ' The new sheet is made active because the empty check, sparkline creation and
            ' formatting below all work on ActiveSheet.
            Globals.ThisAddIn.Application.Worksheets(new_sheet).Activate()

            Try
                ' An empty new sheet with no shapes means no group was written. This exit restores
                ' alerts and screen updating, calls EndPrb and closes the form.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    ' The message in A1 keeps the otherwise empty result sheet from being left
                    ' blank before the form closes.
                    Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(1, 1).Value = "No Records available"
                    GlobalVariable1.EndPrb()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' Sparkline mode adds one sparkline per output row in the column left free during
            ' pasting, drawn from the values to its right.
            If GlobalVariable1.DB_Trendline15 = "Sparklines" Then
                ' usedrangeCount is the number of output rows, and ActualAddress becomes the
                ' bottom-right cell of the written block.
                Dim usedrangeCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim ActualAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    ' "$A$1:$H$12" becomes "$H$12" and then "H12". A single-cell used range has no
                    ' ":", so element 1 does not exist and the resulting exception skips the whole
                    ' sparkline step.
                    ActualAddress = Split(ActualAddress, ":")(1)
                    ActualAddress = ActualAddress.Replace("$", "")
                    If GlobalVariable1.DB_Trendline21 = "Summary" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & ActualAddress).Select()
                        ' This second Select decides the Selection that the styling lines below
                        ' read their sparkline group from, so it must point at the sparkline
                        ' location column.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & usedrangeCount).Select()
                        If GlobalVariable1.DB_Trendline16 = "Lines" Then
                            ' Location B1:Bn paired with source C1:H12 gives each B cell a
                            ' sparkline over the values in its own row. For example, B3 draws
                            ' C3:H3.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & ActualAddress)
                        ElseIf GlobalVariable1.DB_Trendline16 = "Column" Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & ActualAddress)
                        ElseIf GlobalVariable1.DB_Trendline16 = "WinLoss" Then
                            ' "WinLoss" is mapped to xlSparkColumnStacked100; a DB_Trendline16
                            ' value matching none of the three adds no group.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & ActualAddress)
                        End If
                    ElseIf GlobalVariable1.DB_Trendline21 = "Details" Then
                        If cell_str <> "" Then
                            ' With a detail column the sparkline location shifts to column C and
                            ' the values start at D, matching the Details paste layout.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & ActualAddress).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & usedrangeCount).Select()
                            If GlobalVariable1.DB_Trendline16 = "Lines" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="D1:" & ActualAddress)
                            ElseIf GlobalVariable1.DB_Trendline16 = "Column" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="D1:" & ActualAddress)
                            ElseIf GlobalVariable1.DB_Trendline16 = "WinLoss" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & ActualAddress)
                            End If
                        Else
                            ' Details mode without a detail column uses the Summary layout:
                            ' sparklines in B, values from C.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & ActualAddress).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & usedrangeCount).Select()
                            If GlobalVariable1.DB_Trendline16 = "Lines" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & ActualAddress)
                            ElseIf GlobalVariable1.DB_Trendline16 = "Column" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & ActualAddress)
                            ElseIf GlobalVariable1.DB_Trendline16 = "WinLoss" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrangeCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & ActualAddress)
                            End If
                        End If
                    End If

                    ' Styles the first sparkline group of the selected location column with fixed
                    ' theme colour indices and tints for the series and for the negative, marker,
                    ' high, low, first and last points. An exception in this block is ignored,
                    ' leaving the sheet without that styling.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419

                Catch ex As Exception
                End Try

            End If
            ' Selects every cell on the result sheet and removes all eight border kinds, including
            ' any borders carried over by the xlPasteAll pastes.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = Constants.xlNone
            ' AutoFit sizes each column of the result sheet to its contents after the borders are
            ' cleared.
            Globals.ThisAddIn.Application.Worksheets(new_sheet).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(new_sheet).Cells(1, 1).Select()
            ' Chart mode builds one line chart over the whole written block, either on the result
            ' sheet itself or on a copy of it.
            If GlobalVariable1.DB_Trendline15 = "Chart" Then
                ' With TrendChartNewsheet set, the chart goes on a copy of the result sheet, so
                ' new_sheet keeps only the data.
                If GlobalVariable1.TrendChartNewsheet = True Then
                    Dim ChartSheet As String = ""
                    ' Copying with After places the copy right after new_sheet and makes the copy
                    ' the active sheet, which the rename below relies on.
                    Globals.ThisAddIn.Application.Sheets(new_sheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(new_sheet))
                    Try
                        ChartSheet = new_sheet & "_Chart"
                        ' The rename fails when the name would exceed Excel's 31-character limit
                        ' or is already taken in the workbook.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartSheet
                    Catch ex As Exception
                        ' The fallback adds the current second to the suffix and cuts new_sheet
                        ' short so the total fits in 31 characters. A 30-character new_sheet with
                        ' suffix "_Chart7" keeps its first 24 characters.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        ChartSheet = Strings.Left(new_sheet, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartSheet
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(ChartSheet).Activate()
                End If


                Dim Chart_used_range_str As String = ""
                ' The used range is read from whichever sheet is now active, the copy or
                ' new_sheet, so the chart covers every output row and column there.
                Chart_used_range_str = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                Globals.ThisAddIn.Application.ActiveSheet.Range(Chart_used_range_str).Select()

                ' AddChart puts a chart on the active sheet and selecting it makes it ActiveChart,
                ' which the next lines set up.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(Chart_used_range_str))

                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                ' Beside placement puts the chart one column past the data, spanning seven columns
                ' and rows 1 to 13.
                If GlobalVariable1.TrendChartPositionBelow = False Then
                    Dim usedrangeColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim FirstValue As String = ""
                    Dim LastValue As String = ""

                    ' Cells on orig_sheet is used only to turn a column number into its letter,
                    ' which is the same on any sheet. With 5 used columns this gives F and L, so
                    ' the chart covers F1:L13.
                    FirstValue = Split(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, usedrangeColCount + 1).Address(), "$")(1)
                    LastValue = Split(Globals.ThisAddIn.Application.Worksheets(orig_sheet).Cells(1, usedrangeColCount + 7).Address(), "$")(1)
                    Dim chart_range As Excel.Range
                    chart_range = Globals.ThisAddIn.Application.ActiveSheet.Range(FirstValue & "1:" & LastValue & "13")
                    ' ChartObjects(1) is the chart just added, since the sheet got its only chart
                    ' object a few lines above.
                    Dim xlChtObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)

                    With xlChtObj
                        ' chart_range(1) is the block's top-left cell, which gives the position,
                        ' while the whole block gives the size.
                        .Top = chart_range(1).Top
                        .Left = chart_range(1).Left
                        .Width = chart_range.Width
                        .Height = chart_range.Height
                    End With
                ElseIf GlobalVariable1.TrendChartPositionBelow = True Then
                    ' Below placement starts two rows under the data and spans A:G over 14 rows;
                    ' 10 used rows give A12:G25.
                    Dim usedrangeRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim chart_range As Excel.Range
                    chart_range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & (usedrangeRowCount + 2).ToString & ":G" & (usedrangeRowCount + 15).ToString)
                    Dim xlChtObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)

                    With xlChtObj
                        .Top = chart_range(1).Top
                        .Left = chart_range(1).Left
                        .Width = chart_range.Width
                        .Height = chart_range.Height
                    End With
                End If
            End If

            ' Normal exit: EndPrb is called, then screen updating and alerts come back before the
            ' form closes.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        Catch ex As Exception
            ' On failure the sheets already added, the sort and the value paste on the source
            ' sheet stay in place. The error text is shown before the same cleanup as a normal
            ' exit.
            GlobalVariable1.EndPrb()
            MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        End Try

    End Sub

#End Region

End Class
