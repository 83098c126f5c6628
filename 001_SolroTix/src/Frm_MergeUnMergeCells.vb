' A Windows Forms dialog in an Excel add-in that merges or unmerges cells on the active sheet,
' either across the whole used range or only for the fields ticked in Chk_SelectFlds. The load
' handler fills that list from GlobalVariable1.gCFOrderFields, and the OK handler does all the
' work by driving Excel through Select, Copy, PasteSpecial, Merge and TextToColumns. Merging
' builds a CONCATENATE formula in a temporary column just past the used range, pastes its value
' back and merges the target cells; unmerging splits the joined text apart again on the same
' delimiter. Alerts and screen updating are off while the OK handler runs and are restored on each
' of its exits, and the other handlers only show, hide, enable or disable inputs. Option Compare
' Text makes each = comparison of strings here case-insensitive, including the delimiter captions
' and the field-name match.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports Microsoft.Office.Interop
Public Class Frm_MergeUnMergeCells
    ''' <summary>
    ''' Used only by the selected-fields unmerge path: it holds one "address:value" string for each
    ''' formerly merged cell of the field being processed, and is cleared before each field so
    ''' entries never carry over to the next one.
    ''' </summary>
    Private Ary_MergedCellRng As New ArrayList

#Region "Avoid Blinking"
    ''' <summary>
    ''' Prepares the dialog. Styling runs first, then the form closes at once if no fields exist;
    ''' otherwise the checked list is filled in gCFOrderFields order, so list position and field
    ''' position agree with the loop index used in the OK handler.
    ''' </summary>
    Private Sub Frm_MergeUnMergeCells_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Merge/Unmerge Cells"
        Else
            QuickTip = "Merge/Unmerge Cells"
        End If
        Try
            'CODE FOR STYLES DESIGN START
            GlobalVariable1.Stylize(Me)
            'CODE FOR STYLES DESIGN END
            If GlobalVariable1.gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MyBase.Dispose()
                Application.DoEvents()
                Exit Sub
            Else
            End If
            ' Cleared first so that running the load handler again cannot leave duplicate field
            ' names in the list.
            Chk_SelectFlds.Items.Clear()

            For Fname As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(GlobalVariable1.gCFOrderFields(Fname))
            Next
        Catch ex As Exception
        End Try
        ' Hyphen is the default delimiter for both modes; the OK handler also falls back to it
        ' when its delimiter checkbox is unchecked.
        Txt_BasedOn.Text = "-"
        Txt_Delimiters.Text = "-"
    End Sub
#End Region

#Region "Button OK Click"
    ''' <summary>
    ''' Runs the chosen operation. It first resolves the delimiter into a text box, then branches on
    ''' Merge or Unmerge and on entire worksheet or selected fields. Validation failures, the end of
    ''' the run and the outer Catch all end the progress bar and turn alerts and screen updating
    ''' back on, so Excel is never left silent.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' With alerts off Excel shows no prompts during the run, such as the warning when merging
        ' cells that hold several values or the question before TextToColumns overwrites cells.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        GlobalVariable1.STartProgressBar()
        Dim delimiter As String = ""
        ' Caption-to-character mapping for the entire-sheet options. Because comparisons ignore
        ' case, "comma(,)" would match as well. A caption that matches none of the branches leaves
        ' delimiter empty.
        If Rb_EntireWorksheet.Checked = True Then
            If Chk_EntireSht_Delimiters.Checked = True Then

                ' No selection yields an empty delimiter, which the later check on Txt_BasedOn
                ' turns into a message and an early exit.
                If Cbo_EntireAddDelimiters.SelectedItem Is Nothing Then
                    delimiter = ""
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Semi colon(;)" Then
                    delimiter = ";"
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Colon(:)" Then
                    delimiter = ":"
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Comma(,)" Then
                    delimiter = ","
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Space" Then
                    delimiter = " "
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Back Slash(\)" Then
                    delimiter = "\"
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Slash(/)" Then
                    delimiter = "/"
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Hyphen(-)" Then
                    delimiter = "-"
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "@" Then
                    delimiter = "@"
                ElseIf Cbo_EntireAddDelimiters.SelectedItem.ToString = "Others" Then
                    ' "Others" keeps whatever the user typed in Txt_BasedOn, which the combo
                    ' handler enables only for that choice.
                    delimiter = Txt_BasedOn.Text.ToString

                End If
                ' The text box is the only carrier of the delimiter into the rest of the method:
                ' all later steps read Trim(Txt_BasedOn.Text) rather than the local variable.
                Txt_BasedOn.Text = delimiter
            Else
                ' Unchecked means the hyphen default, even if something else was typed earlier.
                Txt_BasedOn.Text = "-"
            End If
        ElseIf Rb_SelectedFields.Checked = True Then
            ' Same mapping for the selected-fields options, read from Cbo_AddDelimiters and
            ' written back into Txt_Delimiters.
            If Chk_AddDelimiter.Checked = True Then
                If Cbo_AddDelimiters.SelectedItem Is Nothing Then
                    delimiter = ""
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Semi colon(;)" Then
                    delimiter = ";"
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Colon(:)" Then
                    delimiter = ":"
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Comma(,)" Then
                    delimiter = ","
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Space" Then
                    delimiter = " "
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Back Slash(\)" Then
                    delimiter = "\"
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Slash(/)" Then
                    delimiter = "/"
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Hyphen(-)" Then
                    delimiter = "-"
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "@" Then
                    delimiter = "@"
                ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Others" Then
                    delimiter = Txt_Delimiters.Text.ToString
                End If
                Txt_Delimiters.Text = delimiter
            Else
                Txt_Delimiters.Text = "-"
            End If
        End If
        ' Any Excel or string error inside this block is shown as a message, after which control
        ' still reaches the cleanup at the end of the method.
        Try
            If Rb_Merge.Checked = True Then
                Dim getFormula As String
                Dim getcellAddCol As String
                Dim combineConcate As String
                Dim errorloop As Integer
                Dim startrow As Integer
                Dim Cols As Long
                Dim Rows As Integer
                Dim pasterange As String
                Dim finalErrorString As String
                Dim texts() As String
                If Rb_EntireWorksheet.Checked = True Then
                    ' An empty delimiter (from an empty "Others" box or no combo choice) stops the
                    ' merge before the sheet is touched.
                    If Trim(Txt_BasedOn.Text) = "" Then
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Please enter merge/unmerge based on delimiter.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                    End If
                    ' Merge-columns mode: each field column's data rows are joined into one text
                    ' and the column is merged vertically into a single cell from row 2 to the
                    ' last used row.
                    If Rb_MergeColumns.Checked = True Then
                        Dim getLastcolumn As String = Nothing
                        Try
                            ' UsedRange.Address has the form "$A$1:$D$10"; splitting on the colon
                            ' and removing dollar signs leaves the bottom-right reference, here
                            ' "D10", which is passed to REMOVEALPHA. Failures are swallowed.
                            pasterange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                            texts = pasterange.Split(":")
                            texts(1) = texts(1).Replace("$", "")
                            getLastcolumn = texts(1)
                            getLastcolumn = REMOVEALPHA(getLastcolumn)
                        Catch ex As Exception
                        End Try
                        getcellAddCol = Nothing
                        pasterange = Nothing
                        startrow = 0
                        errorloop = 0
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Counts are read once, before the helper column is added, so they
                        ' describe the original data only.
                        Cols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        Rows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        ' One pass per field position a, in gCFOrderFields order; the helper
                        ' column is created and deleted inside each pass.
                        For a As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                            Dim z As Integer = 0
                            Dim incre As Integer = 0
                            ' z is the distance from the helper column back to the field's column.
                            ' With 4 fields and 4 used columns the helper is column 5; for a = 0,
                            ' z = 4 and RC[-4] is column A, for a = 3, z = 1 and RC[-1] is column
                            ' D. The offset lands on column a + 1 only when the field count equals
                            ' the used column count.
                            z = GlobalVariable1.gCFOrderFields.Count - a
                            Try
                                ' Builds the CONCATENATE arguments for one column: the cell in the
                                ' formula's own row (row 2) and the cells below it down to row Rows,
                                ' each followed by the delimiter padded with spaces. With Rows = 5
                                ' the references cover rows 2 to 5.
                                getcellAddCol = "RC[-" & z & "],"" " & Trim(Txt_BasedOn.Text) & " "","
                                For incre = 1 To Rows - 2
                                    getcellAddCol = getcellAddCol & "R[" & incre & "]C[-" & z & "],"" " & Trim(Txt_BasedOn.Text) & " "","
                                Next
                                ' The TrimEnd chain removes the trailing delimiter argument. With
                                ' delimiter "-" and Rows = 5 the string ends with R[3]C[-4]," - ",
                                ' and is cut step by step to end at R[3]C[-4], giving RC[-4]," -
                                ' ",R[1]C[-4]," - ",R[2]C[-4]," - ",R[3]C[-4].
                                getcellAddCol = getcellAddCol.TrimEnd(",")
                                getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                                getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                                getcellAddCol = getcellAddCol.TrimEnd(" ")
                                getcellAddCol = getcellAddCol.TrimEnd(Trim(Txt_BasedOn.Text))
                                getcellAddCol = getcellAddCol.TrimEnd(" ")
                                getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                                getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                                getcellAddCol = getcellAddCol.TrimEnd(",")
                            Catch ex As Exception
                            End Try
                            ' The helper column is the first column right of the used range, so
                            ' writing into it does not overwrite data.
                            errorloop = Cols + 1
                            ' The returned text becomes the helper column's header and is then
                            ' searched for to locate that column.
                            finalErrorString = CheckListOfFieldName("MergeRows")

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, errorloop).Value = finalErrorString

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()
                            ' Written in R1C1 form so the relative references above resolve
                            ' against row 2 of the helper column.
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(" & getcellAddCol & ")"

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()
                            ' Range.Find returns Nothing when no cell matches, and calling Select
                            ' on it raises an error that the outer Catch reports. The search
                            ' covers formulas, matches part of a cell and starts after the active
                            ' helper cell.
                            Globals.ThisAddIn.Application.Cells.Find(What:=finalErrorString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            combineConcate = Globals.ThisAddIn.Application.Selection.Address
                            combineConcate = REMOVEALPHA(combineConcate)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()
                            ' Paste-values stores the joined text as a constant in row 2 of the
                            ' field's own column, so it survives when the helper column and its
                            ' formula are deleted.
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.Cells(2, a + 1).Select()
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim ColumnLetter As String = Nothing
                            Try
                                ' Field positions 0 to 25 map to columns A to Z. Later positions
                                ' take the letters from the cell address.
                                If a = 0 Then
                                    ColumnLetter = "A"
                                ElseIf a = 1 Then
                                    ColumnLetter = "B"
                                ElseIf a = 2 Then
                                    ColumnLetter = "C"
                                ElseIf a = 3 Then
                                    ColumnLetter = "D"
                                ElseIf a = 4 Then
                                    ColumnLetter = "E"
                                ElseIf a = 5 Then
                                    ColumnLetter = "F"
                                ElseIf a = 6 Then
                                    ColumnLetter = "G"
                                ElseIf a = 7 Then
                                    ColumnLetter = "H"
                                ElseIf a = 8 Then
                                    ColumnLetter = "I"
                                ElseIf a = 9 Then
                                    ColumnLetter = "J"
                                ElseIf a = 10 Then
                                    ColumnLetter = "K"
                                ElseIf a = 11 Then
                                    ColumnLetter = "L"
                                ElseIf a = 12 Then
                                    ColumnLetter = "M"
                                ElseIf a = 13 Then
                                    ColumnLetter = "N"
                                ElseIf a = 14 Then
                                    ColumnLetter = "O"
                                ElseIf a = 15 Then
                                    ColumnLetter = "P"
                                ElseIf a = 16 Then
                                    ColumnLetter = "Q"
                                ElseIf a = 17 Then
                                    ColumnLetter = "R"
                                ElseIf a = 18 Then
                                    ColumnLetter = "S"
                                ElseIf a = 19 Then
                                    ColumnLetter = "T"
                                ElseIf a = 20 Then
                                    ColumnLetter = "U"
                                ElseIf a = 21 Then
                                    ColumnLetter = "V"
                                ElseIf a = 22 Then
                                    ColumnLetter = "W"
                                ElseIf a = 23 Then
                                    ColumnLetter = "X"
                                ElseIf a = 24 Then
                                    ColumnLetter = "Y"
                                ElseIf a = 25 Then
                                    ColumnLetter = "Z"
                                Else
                                    ' Example: for a = 26, Cells(1, 27).Address is "$AA$1";
                                    ' splitting on "$" gives "", "AA" and "1", and element 1 is
                                    ' "AA".
                                    ColumnLetter = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).Address, "$")(1)
                                End If

                            Catch ex As Exception
                            End Try
                            ' The range runs from row 2 to the last used row of the field column,
                            ' e.g. "C2:C10" for a = 2 and Rows = 10.
                            Globals.ThisAddIn.Application(ColumnLetter & "2:" & ColumnLetter & Rows & "").Select()
                            With Globals.ThisAddIn.Application.Selection
                                .HorizontalAlignment = Excel.Constants.xlCenter
                                .VerticalAlignment = Excel.Constants.xlTop
                                .WrapText = True
                                .Orientation = 0
                                .AddIndent = False
                                .IndentLevel = 0
                                .ShrinkToFit = False
                                .ReadingOrder = Excel.Constants.xlContext
                                .MergeCells = False
                            End With
                            ' Excel keeps only the upper-left value of a merged range, which is
                            ' row 2 and now holds the joined text; the values below are dropped
                            ' without a prompt because alerts are off.
                            Globals.ThisAddIn.Application.Selection.Merge()
                            ' Deleting the helper column frees position Cols + 1 so the next pass
                            ' can reuse it with the same offset arithmetic.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, errorloop).EntireColumn.Delete()
                            Globals.ThisAddIn.Application("A1").Select()
                            ' The workbook is saved after every field, so fields already merged
                            ' stay saved even if a later pass fails.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                        Globals.ThisAddIn.Application("A1").Select()
                    ElseIf Rb_MergeRows.Checked = True Then
                        ' Merge-rows mode: each data row's cells from column A to the last used
                        ' column are joined into column A, and the row is then merged
                        ' horizontally.
                        Dim getLastcolumn As String = Nothing
                        Try
                            Dim texts2() As String
                            Dim Address2 As String
                            Address2 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                            texts2 = Address2.Split(":")
                            texts2(1) = texts2(1).Replace("$", "")
                            getLastcolumn = texts2(1)
                            ' The result is later used as the column part of the A1 address that
                            ' ends each row's merge range.
                            getLastcolumn = REMOVEALPHA(getLastcolumn)

                        Catch ex As Exception
                        End Try
                        getFormula = Nothing
                        getcellAddCol = Nothing
                        startrow = 0
                        Rows = 0
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim Coumnsa As Long
                        Cols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        Rows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        Try
                            ' Counting Coumnsa down from Cols to 1 lists the row's cells left to
                            ' right. With Cols = 3 the helper is column 4 and, after trimming, the
                            ' arguments are RC[-3]," - ",RC[-2]," - ",RC[-1], that is columns A, B
                            ' and C of the same row.
                            For Coumnsa = Cols To 1 Step -1
                                getcellAddCol = getcellAddCol & "RC[-" & Coumnsa & "],"" " & Trim(Txt_BasedOn.Text) & " "","
                            Next
                            getcellAddCol = getcellAddCol.TrimEnd(",")
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(" ")
                            getcellAddCol = getcellAddCol.TrimEnd(Trim(Txt_BasedOn.Text))
                            getcellAddCol = getcellAddCol.TrimEnd(" ")
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        errorloop = Cols + 1
                        finalErrorString = CheckListOfFieldName("MergeRows")


                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, errorloop).Value = finalErrorString
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(" & getcellAddCol & ")"

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()

                        ' Locates the helper column through its header so its column letters can
                        ' be used in A1 ranges below; no match raises an error handled by the
                        ' outer Catch.
                        Globals.ThisAddIn.Application.Cells.Find(What:=finalErrorString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        combineConcate = Globals.ThisAddIn.Application.Selection.Address
                        combineConcate = REMOVEALPHA(combineConcate)
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()
                        ' AutoFill copies the row-2 formula down to the last used row; the RC
                        ' references are relative, so each copy joins its own row. With
                        ' combineConcate "E" and Rows 10 it fills E2:E10.
                        Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application("" & combineConcate & "2:" & combineConcate & "" & Rows & ""))


                        Globals.ThisAddIn.Application("" & combineConcate & "2:" & combineConcate & "" & Rows & "").Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application("A2").Select()



                        ' The joined values overwrite column A from row 2 downward. The original
                        ' column A values are not lost, because each joined text starts with them.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.CutCopyMode = False


                        Globals.ThisAddIn.Application.Columns("A:A").Select()
                        ' Any "#Div/0!" text inside column A's joined strings is replaced by "0";
                        ' xlPart lets the match occur inside longer text, and case is ignored.
                        Globals.ThisAddIn.Application.Selection.Replace(What:="#Div/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                        Globals.ThisAddIn.Application("A1").Select()


                        ' Each data row is merged from A to the last original used column, so the
                        ' merge never reaches the helper column, and Excel keeps column A's joined
                        ' text as the merged value.
                        For incre As Integer = 2 To Rows
                            Globals.ThisAddIn.Application("A" & incre & ":" & getLastcolumn & "" & incre & "").Select()
                            With Globals.ThisAddIn.Application.Selection
                                .HorizontalAlignment = Excel.Constants.xlLeft
                                .VerticalAlignment = Excel.Constants.xlBottom
                                .WrapText = False
                                .Orientation = 0
                                .AddIndent = False
                                .IndentLevel = 0
                                .ShrinkToFit = False
                                .ReadingOrder = Excel.Constants.xlContext
                                .MergeCells = False
                            End With
                            Globals.ThisAddIn.Application.Selection.Merge()
                        Next
                        ' The helper column is removed only after all row merges, as it lies
                        ' outside every merged range.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, errorloop).EntireColumn.Delete()
                        Globals.ThisAddIn.Application("A1").Select()
                    End If
                ElseIf Rb_SelectedFields.Checked = True Then      ' if selected Selecfields option
                    ' Selected-fields merge needs at least one ticked field and a non-empty
                    ' delimiter before the sheet is touched.
                    If Chk_SelectFlds.CheckedItems.Count = 0 Then
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Please select atleast one field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                    End If
                    If Trim(Txt_Delimiters.Text) = "" Then
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Please enter merge based on delimiter.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                    End If
                    Dim getLastcolumn As String = Nothing
                    Try
                        Dim texts3() As String
                        Dim Address3 As String
                        Address3 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                        texts3 = Address3.Split(":")
                        texts3(1) = texts3(1).Replace("$", "")
                        getLastcolumn = texts3(1)
                        getLastcolumn = REMOVEALPHA(getLastcolumn)

                    Catch ex As Exception
                    End Try
                    getFormula = Nothing
                    getcellAddCol = Nothing
                    combineConcate = Nothing
                    startrow = 0
                    Rows = 0
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Cols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Rows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' Every field position gets a pass and a helper column, even unticked ones;
                    ' the tick test comes later and only decides whether the paste and merge run.
                    For a As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                        Dim z As Integer = 0
                        z = GlobalVariable1.gCFOrderFields.Count - a
                        Dim Fieldname As String
                        Dim columnAddress As String
                        Try
                            ' Same formula construction as the entire-sheet column merge, but
                            ' using the delimiter held in Txt_Delimiters.
                            getcellAddCol = "RC[-" & z & "],"" " & Trim(Txt_Delimiters.Text) & " "","
                            For incre As Integer = 1 To Rows - 2
                                getcellAddCol = getcellAddCol & "R[" & incre & "]C[-" & z & "],"" " & Trim(Txt_Delimiters.Text) & " "","
                            Next
                            getcellAddCol = getcellAddCol.TrimEnd(",")
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(" ")
                            getcellAddCol = getcellAddCol.TrimEnd(Trim(Txt_Delimiters.Text))
                            getcellAddCol = getcellAddCol.TrimEnd(" ")
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(Chr(34))
                            getcellAddCol = getcellAddCol.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        errorloop = Cols + 1
                        finalErrorString = CheckListOfFieldName("MergeRows")


                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, errorloop).Value = finalErrorString
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()

                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(" & getcellAddCol & ")"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()
                        Globals.ThisAddIn.Application.Cells.Find(What:=finalErrorString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        columnAddress = Globals.ThisAddIn.Application.Selection.Address
                        columnAddress = REMOVEALPHA(columnAddress)
                        Try

                            ' The field at position a is looked up among the ticked items by name;
                            ' the comparison ignores case under Option Compare Text.
                            Fieldname = GlobalVariable1.gCFOrderFields(a).ToString
                            Dim isChecked As Boolean = False
                            For ilist As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                                Dim listname As String
                                listname = Chk_SelectFlds.CheckedItems(ilist).ToString
                                If Fieldname = listname Then
                                    isChecked = True
                                    Exit For
                                End If
                            Next
                            If isChecked = False Then
                                ' Unticked fields jump past the paste and merge, but not past the
                                ' label's helper column cleanup below.
                                GoTo nextField
                            End If
                        Catch ex As Exception
                        End Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, errorloop).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Cells(2, a + 1).Select()


                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                        Globals.ThisAddIn.Application.CutCopyMode = False
                        Dim ColumnLetter As String = Nothing
                        Try
                            If a = 0 Then
                                ColumnLetter = "A"
                            ElseIf a = 1 Then
                                ColumnLetter = "B"
                            ElseIf a = 2 Then
                                ColumnLetter = "C"
                            ElseIf a = 3 Then
                                ColumnLetter = "D"
                            ElseIf a = 4 Then
                                ColumnLetter = "E"
                            ElseIf a = 5 Then
                                ColumnLetter = "F"
                            ElseIf a = 6 Then
                                ColumnLetter = "G"
                            ElseIf a = 7 Then
                                ColumnLetter = "H"
                            ElseIf a = 8 Then
                                ColumnLetter = "I"
                            ElseIf a = 9 Then
                                ColumnLetter = "J"
                            ElseIf a = 10 Then
                                ColumnLetter = "K"
                            ElseIf a = 11 Then
                                ColumnLetter = "L"
                            ElseIf a = 12 Then
                                ColumnLetter = "M"
                            ElseIf a = 13 Then
                                ColumnLetter = "N"
                            ElseIf a = 14 Then
                                ColumnLetter = "O"
                            ElseIf a = 15 Then
                                ColumnLetter = "P"
                            ElseIf a = 16 Then
                                ColumnLetter = "Q"
                            ElseIf a = 17 Then
                                ColumnLetter = "R"
                            ElseIf a = 18 Then
                                ColumnLetter = "S"
                            ElseIf a = 19 Then
                                ColumnLetter = "T"
                            ElseIf a = 20 Then
                                ColumnLetter = "U"
                            ElseIf a = 21 Then
                                ColumnLetter = "V"
                            ElseIf a = 22 Then
                                ColumnLetter = "W"
                            ElseIf a = 23 Then
                                ColumnLetter = "X"
                            ElseIf a = 24 Then
                                ColumnLetter = "Y"
                            ElseIf a = 25 Then
                                ColumnLetter = "Z"
                            Else
                                ColumnLetter = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).Address, "$")(1)
                            End If

                        Catch ex As Exception
                        End Try
                        Globals.ThisAddIn.Application(ColumnLetter & "2:" & ColumnLetter & Rows & "").Select()
                        With Globals.ThisAddIn.Application.Selection
                            .HorizontalAlignment = Excel.Constants.xlCenter
                            .VerticalAlignment = Excel.Constants.xlTop
                            .WrapText = True
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Excel.Constants.xlContext
                            .MergeCells = False
                        End With
                        Globals.ThisAddIn.Application.Selection.Merge()
' Both ticked and unticked fields arrive here, so the helper column from this pass is always
' deleted and Cols + 1 stays free for the next pass.
nextField:
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, errorloop).EntireColumn.Delete()
                        Globals.ThisAddIn.Application("A1").Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    Globals.ThisAddIn.Application("A1").Select()
                End If
            ElseIf Rb_Unmerge.Checked = True Then                                                          ''for unmerge function.
                ' Unmerge for the entire worksheet also requires a delimiter, because the split
                ' uses it.
                If Rb_EntireWorksheet.Checked = True Then
                    If Trim(Txt_BasedOn.Text) = "" Then
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Please enter merge/unmerge based on text", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                    End If
                    ' Reverses the column merge: row 2 holds one joined text per field, which is
                    ' turned into one row per field, split on the delimiter, and turned back into
                    ' columns.
                    If Rb_MergeColumns.Checked = True Then
                        ' All merged ranges on the sheet are split first, so row 2 becomes an
                        ' ordinary row of joined texts.
                        Globals.ThisAddIn.Application.Cells.Select()
                        Globals.ThisAddIn.Application.Selection.UnMerge()
                        Globals.ThisAddIn.Application("A2").Select()
                        ' The selection runs from A2 to the last non-blank cell before the first
                        ' gap in row 2.
                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()


                        Globals.ThisAddIn.Application("A3").Select()

                        ' A transposed paste at A3 turns row 2 into a column: the text of field k
                        ' lands in A(k + 2).
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=True)
                        Globals.ThisAddIn.Application.Application.CutCopyMode = False


                        Globals.ThisAddIn.Application.Rows("2:2").Select()
                        ' Deleting row 2 moves that column up so field texts start at A2 and
                        ' occupy rows 2 to field count + 1.
                        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                        Globals.ThisAddIn.Application("A2").Select()
                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()

                        ' Each field's text is split across columns to the right on the delimiter,
                        ' tabs included; Excel uses only the first character of OtherChar, so a
                        ' longer "Others" delimiter splits on its first character.
                        Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application("A2"), DataType:=Excel.XlTextParsingType.xlDelimited, TextQualifier:=Excel.XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=True, OtherChar:=Trim(Txt_BasedOn.Text), TrailingMinusNumbers:=True)
                        Globals.ThisAddIn.Application.Cells.Select()
                        With Globals.ThisAddIn.Application.Selection
                            .VerticalAlignment = Excel.Constants.xlTop
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Excel.Constants.xlContext
                            .MergeCells = False
                        End With
                        Dim defaultcolumisAddedRows As Integer
                        ' The working rows run from 2 to field count + 1. With 3 fields they are
                        ' rows 2 to 4, the transposed block is pasted at A5, and rows 2 to 4 are
                        ' then deleted so the rebuilt table starts at row 2 under the header.
                        defaultcolumisAddedRows = GlobalVariable1.gCFOrderFields.Count + 1
                        Globals.ThisAddIn.Application("A2:A" & defaultcolumisAddedRows & "").Select()
                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()

                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application("A" & defaultcolumisAddedRows + 1 & "").Select()


                        ' Transposing again turns each field row back into a column, with its
                        ' split values running downward.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=True)
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        Globals.ThisAddIn.Application.Rows("2:" & defaultcolumisAddedRows & "").Select()
                        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                        Globals.ThisAddIn.Application.Cells.Select()
                        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                        Globals.ThisAddIn.Application("A1").Select()
                    ElseIf Rb_MergeRows.Checked = True Then
                        ' Reverses the row merge: column A is unmerged and its joined texts are
                        ' split back across the columns to the right.
                        Dim UsedrangeRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        Globals.ThisAddIn.Application.Columns("A:A").Select()
                        ' Unmerging cells in column A splits the row-wide merges, whose upper-left
                        ' cells all lie in that column.
                        Globals.ThisAddIn.Application.Selection.UnMerge()
                        Globals.ThisAddIn.Application("A2:A" & UsedrangeRows & "").Select()

                        ' Splitting starts at A2 and writes over the columns to the right without
                        ' a prompt, as alerts are off.
                        Globals.ThisAddIn.Application.Selection.TextToColumns(
                       Destination:=Globals.ThisAddIn.Application("A2"),
                       DataType:=Excel.XlTextParsingType.xlDelimited,
                       TextQualifier:=Excel.XlTextQualifier.xlTextQualifierDoubleQuote,
                       ConsecutiveDelimiter:=False,
                       Tab:=True,
                       Semicolon:=False, Comma:=False, Space:=False,
                       Other:=True, OtherChar:=Trim(Txt_BasedOn.Text), TrailingMinusNumbers:=True)
                        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                        Globals.ThisAddIn.Application("A1").Select()
                    End If
                ElseIf Rb_SelectedFields.Checked = True Then
                    If Chk_SelectFlds.CheckedItems.Count = 0 Then
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Please select atleast one field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                    End If
                    ' Selected-fields unmerge: for each ticked field, merged cells in its column
                    ' are recorded with their value, unmerged, then optionally refilled and
                    ' grouped.
                    Ary_MergedCellRng.Clear()
                    ' Read once before the loop; inserting group columns changes column positions
                    ' but not the row count.
                    Dim UsedrangeRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    For fldo As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                        Ary_MergedCellRng.Clear()
                        Dim fldname As String = ""
                        Dim fldletter As String = ""
                        fldname = Chk_SelectFlds.CheckedItems(fldo).ToString
                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                        ' The field's column is found by searching row 1 only, with part matching,
                        ' so the first header containing the name is used. The search runs again
                        ' for each field, so columns shifted by earlier group-column inserts are
                        ' still found.
                        Globals.ThisAddIn.Application.Selection.Find(What:=fldname, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        fldletter = Globals.ThisAddIn.Application.Selection.Address
                        fldletter = REMOVEALPHA(fldletter)

                        Dim xRange As Microsoft.Office.Interop.Excel.Range
                        Dim CellsMerged As String = Nothing
                        ' Walks the field's cells from row 2 down to the last used row in order,
                        ' which the value tracking below relies on.
                        For Each xRange In Globals.ThisAddIn.Application.ActiveSheet.Range((fldletter & "2:" & fldletter & "" & UsedrangeRows & ""))
                            If xRange.MergeCells = True Then
                                Dim getCellMerged As String = Nothing
                                getCellMerged = xRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                                getCellMerged = getCellMerged.Replace("$", "")
                                Dim getCellMergedfirst As String = Globals.ThisAddIn.Application(getCellMerged).Value
                                ' Only the upper-left cell of a merged area holds a value; the
                                ' others read as empty and keep the last value seen. Cells B3 to
                                ' B5 merged with "X" are therefore all recorded with "X".
                                If getCellMergedfirst = "" Then
                                Else
                                    CellsMerged = Globals.ThisAddIn.Application(getCellMerged).Value
                                End If
                                ' Formerly merged cells are marked with a fill so they stay
                                ' visible after unmerging.
                                xRange.Interior.ColorIndex = 24
                                Dim MergeCellfinal As String = getCellMerged & ":" & CellsMerged
                                ' Stored as address and value joined by a colon, e.g. "B4:X", and
                                ' split on the colon again when read back.
                                Ary_MergedCellRng.Add(MergeCellfinal)

                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.Range("" & fldletter & "2:" & fldletter & "" & UsedrangeRows & "").Select()
                        ' The whole data range of the column is unmerged after scanning, since
                        ' MergeCells can no longer be read once the merge is gone.
                        Globals.ThisAddIn.Application.Selection.UnMerge()
                        Try
                            ' Fill-from-above writes the recorded value into every formerly merged
                            ' cell, so each row of a block shows the block's value. It runs before
                            ' any column insert, while the stored addresses still point at the
                            ' field's column.
                            If Chk_FillFromAbove.Checked = True Then
                                For getmergedCell As Integer = 0 To Ary_MergedCellRng.Count - 1
                                    Dim getFullAddress As String = Nothing
                                    Dim getAdd As String = Nothing
                                    Dim getValue As String = Nothing
                                    getFullAddress = Ary_MergedCellRng(getmergedCell).ToString

                                    getAdd = getFullAddress.Split(":")(0)
                                    getValue = getFullAddress.Split(":")(1)
                                    Globals.ThisAddIn.Application(getAdd).Select()
                                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = getValue
                                Next
                            End If
                            If Chk_Grouping.Checked = True Then
                                Globals.ThisAddIn.Application.Columns("" & fldletter & ":" & fldletter & "").Select()
                                ' A blank column is inserted at the field's letter and the field
                                ' moves one column right, so the stored addresses now point into
                                ' the new group column.
                                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                                ' Clears any fill the inserted column took over from its
                                ' neighbour, keeping the group column unshaded.
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = Excel.Constants.xlNone
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With
                                Globals.ThisAddIn.Application("" & fldletter & "1").Select()
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = Excel.Constants.xlBoth
                                    .PatternColorIndex = Excel.Constants.xlAutomatic
                                    .Color = 65535
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With
                                Globals.ThisAddIn.Application("" & fldletter & "1").Select()
                                ' The group column header is the field name with the prefix
                                ' "Grp_".
                                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Grp_" & fldname
                                Dim TempnextMergedCell As String = ""
                                Dim Incre_group As Integer = 0
                                For getnextmergedCell As Integer = 0 To Ary_MergedCellRng.Count - 1
                                    Dim getFullAddress As String = Nothing
                                    Dim getAdd As String = Nothing
                                    Dim getValue As String = Nothing
                                    getFullAddress = Ary_MergedCellRng(getnextmergedCell).ToString

                                    getAdd = getFullAddress.Split(":")(0)
                                    getValue = getFullAddress.Split(":")(1)
                                    ' A new group number starts whenever the recorded value
                                    ' changes between consecutive entries. Entries B3:X, B4:X,
                                    ' B5:Y, B6:Y give G_1, G_1, G_2, G_2; two adjacent blocks
                                    ' holding the same value share one number, and rows that were
                                    ' not merged get no group label.
                                    If TempnextMergedCell <> getValue Then
                                        TempnextMergedCell = getValue
                                        Incre_group = Incre_group + 1
                                    End If
                                    Globals.ThisAddIn.Application(getAdd).Select()
                                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "G_" & Incre_group & ""
                                Next
                            End If
                            Globals.ThisAddIn.Application("A1").Select()
                        Catch ex As Exception
                        End Try
                        ' Saved after each field, so earlier fields' results stay saved if a later
                        ' one fails.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    Globals.ThisAddIn.Application("A1").Select()
                    Globals.ThisAddIn.Application.Columns.AutoFit()
                End If
            End If
        Catch ex As Exception
            ' Reports the error text; the sheet keeps whatever steps finished before the failure.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Shared cleanup for success and handled errors: progress bar ended, dialog closed, Excel
        ' prompts and redrawing restored.
        GlobalVariable1.EndProgressBar()
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

#Region "Button Cancel Click"
    ''' <summary>
    ''' Cancel closes without touching the sheet and turns Excel alerts and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Opens a different help file and topic depending on eCAAT_TS_SelectState.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_TS_SelectState = True Then
            Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "MergeAndUnmerge.html")
        Else
            Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "MergeUnmergeCells.html")
        End If
    End Sub
    ''' <summary>
    ''' Shows the tip dialog modally; the Using block disposes it once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using tipofday As New Frm_TipOftheDay
            tipofday.ShowDialog()
        End Using
    End Sub
#End Region

#Region "Rbutton EntireWorksheet Checked"
    ''' <summary>
    ''' This handler and the one below use identical logic, so whichever radio button raises the
    ''' event, the group for the checked option is shown and the other hidden.
    ''' </summary>
    Private Sub Rb_EntireWorksheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_EntireWorksheet.CheckedChanged
        If Rb_EntireWorksheet.Checked = True Then
            Grp_EntireSheet.Visible = True
            Grp_SelectedFlds.Visible = False
        ElseIf Rb_SelectedFields.Checked = True Then
            Grp_EntireSheet.Visible = False
            Grp_SelectedFlds.Visible = True
        End If
    End Sub
#End Region

#Region "Rbutton SelectFields Checked"
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_EntireWorksheet.Checked = True Then
            Grp_EntireSheet.Visible = True
            Grp_SelectedFlds.Visible = False
        ElseIf Rb_SelectedFields.Checked = True Then
            Grp_EntireSheet.Visible = False
            Grp_SelectedFlds.Visible = True
        End If
    End Sub
#End Region

#Region "Chk_SelectAll_CheckedChanged"
    ''' <summary>
    ''' Ticking or unticking Select All ticks or unticks every entry in the field list.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            GlobalVariable1.SelectAll(Chk_SelectFlds)
        ElseIf Chk_SelectAll.Checked = False Then
            GlobalVariable1.UnSelectAll(Chk_SelectFlds)
        End If
    End Sub
#End Region

#Region "Rb_Unmerge"
    ''' <summary>
    ''' Runs when Rb_Unmerge is checked or unchecked and swaps the merge-delimiter group for the
    ''' unmerge options group.
    ''' </summary>
    Private Sub Rb_Unmerge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Unmerge.CheckedChanged
        If Rb_Unmerge.Checked = True Then
            Grp_MergeBasedOn.Visible = False
            Grp_UnmergeOptions.Visible = True
        ElseIf Rb_Merge.Checked = True Then
            Grp_MergeBasedOn.Visible = True
            Grp_UnmergeOptions.Visible = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Checking enables only the combo; the text box is enabled later by choosing "Others".
    ''' Unchecking disables both.
    ''' </summary>
    Private Sub Chk_AddDelimiter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddDelimiter.CheckedChanged
        If Chk_AddDelimiter.Checked = True Then
            Cbo_AddDelimiters.Enabled = True
        Else
            If Chk_AddDelimiter.Checked = False Then
                Cbo_AddDelimiters.Enabled = False
                Txt_Delimiters.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same enabling rules for the entire-sheet delimiter controls.
    ''' </summary>
    Private Sub Chk_EntireSht_Delimiters_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_EntireSht_Delimiters.CheckedChanged
        If Chk_EntireSht_Delimiters.Checked = True Then
            Cbo_EntireAddDelimiters.Enabled = True
        Else
            If Chk_EntireSht_Delimiters.Checked = False Then
                Cbo_EntireAddDelimiters.Enabled = False
                Txt_BasedOn.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' The typed delimiter box is editable only while "Others" is selected; the comparison ignores
    ''' case.
    ''' </summary>
    Private Sub Cbo_EntireAddDelimiters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_EntireAddDelimiters.SelectedIndexChanged
        If Cbo_EntireAddDelimiters.SelectedItem = "Others" Then
            Txt_BasedOn.Enabled = True
        Else
            Txt_BasedOn.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule for the selected-fields delimiter box.
    ''' </summary>
    Private Sub Cbo_AddDelimiters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_AddDelimiters.SelectedIndexChanged
        If Cbo_AddDelimiters.SelectedItem = "Others" Then
            Txt_Delimiters.Enabled = True
        Else
            Txt_Delimiters.Enabled = False
        End If
    End Sub

End Class
