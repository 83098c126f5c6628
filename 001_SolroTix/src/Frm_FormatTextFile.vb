' Merges continuation rows of an Excel worksheet into the record row above them, working on a copy
' of the active sheet. A row whose cell in the chosen base column is blank is treated as belonging
' to the nearest row above it that has a base value. Load offers as base columns only those fields
' whose column has a blank cell below the header. Btn_Ok_Click then handles each checked column in
' one of three ways: it joins up to three continuation values into the source column, joins them
' into a new column, or spreads them over three new columns. In every mode it converts the
' formulas to values and clears the continuation cells, and can then remove blank rows (which
' saves the workbook), sort and style the header. Option Compare Text makes every string = in this
' file ignore case, including the header and combo-text tests.
Option Compare Text

Imports System.Text.RegularExpressions
Public Class Frm_FormatTextFile

    Dim filePath As String = Nothing
    ''' <summary>
    ''' 1-based column index left by the last header lookup. A lookup that finds no match leaves the
    ''' previous value, so the starting 1 points at column A. Load, the per-column loop and the sort
    ''' lookup all share it.
    ''' </summary>
    Dim ColNum As Integer = 1
    Dim colName As String = Nothing
    ''' <summary>
    ''' Name of the sheet being worked on: the active sheet in Load, and the copy made in
    ''' Btn_Ok_Click after the rename.
    ''' </summary>
    Dim ASName As String = Nothing
    ''' <summary>
    ''' Used-range row count, read once per handler. It is the last row of the scanned ranges and of
    ''' the continuation-clearing loop.
    ''' </summary>
    Dim RowCnt As Integer = 1
    ''' <summary>
    ''' 1-based position of the current column in gCFOrderFields, used directly as a sheet column
    ''' index.
    ''' </summary>
    Dim FldPos As Integer = 0
    Dim TotUsed_Rows As Integer = 0
    Dim LastCol_Position As Integer = 0
    Dim CelVal As String = Nothing
    Dim CelFormula As String = Nothing

    Private Sub Frm_FormatTextFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All three branches set the same tip text; the flags matter only for choosing the help
        ' file in Btn_Help_Click.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Merge Multiple Cells"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Merge Multiple Cells"
        Else
            QuickTip = "Merge Multiple Cells"
        End If

        Try

            Call Stylize(Me)

            ' Returning here happens before any combo gets items or a selection, which leaves
            ' cb_selectEmptycolumns empty; Btn_Ok_Click tests for exactly that first.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim C As Integer
            For C = 0 To gCFAllFields.Count - 1
                cb_selectColumns.Items.Add(gCFAllFields.Item(C))
            Next

            Dim GrpList As New ArrayList
            Call AddGroupByFieldsPre(chkl_NumericCols)

            ASName = Globals.ThisAddIn.Application.ActiveSheet.Name
            RowCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

            ' Alerts and screen updating stay off for the column scan and are turned back on after
            ' it, or in the Catch.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            ' Builds GrpList from each field whose column has at least one blank cell in rows 2 to
            ' RowCnt. Only such columns can serve as the base column that separates record rows
            ' from continuation rows.
            For i As Integer = 0 To gCFAllFields.Count - 1
                colName = gCFAllFields.Item(i).ToString()

                Try
                    ' There is no Exit For, so with duplicate headers the rightmost match wins. If
                    ' nothing matches, ColNum keeps the previous field's column (1 on the first
                    ' pass), and that column is scanned in its place.
                    For sCol = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, sCol).Value = colName Then
                            ColNum = sCol
                        End If
                    Next


                Catch ex As Exception

                End Try

                Dim DataRange As Microsoft.Office.Interop.Excel.Range
                With Globals.ThisAddIn.Application.Worksheets(ASName).Select
                    DataRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColNum), Globals.ThisAddIn.Application.Cells(RowCnt, ColNum))
                End With
                DataRange.Select()

                Dim dataF As String = Nothing

                ' Stops at the first blank cell. A cell with a value skips ahead. An empty cell
                ' gives Nothing, and Nothing = "" is True in VB, so it passes the second test and
                ' adds the field.
                For Each selec As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection

                    If selec.Value IsNot Nothing Then
                        Continue For
                    Else
                        If selec.Value = "" Then
                            dataF = Split(selec.Address, "$")(1)
                            GrpList.Add(gCFAllFields.Item(i).ToString())
                            Exit For
                        End If
                    End If
                Next selec

            Next

            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

            ' The placeholder sits at index 0, so Btn_Ok_Click reads SelectedIndex 0 as "no base
            ' column chosen"; real choices start at index 1.
            cb_selectEmptycolumns.Items.Add("--Please select column--")
            For k As Integer = 0 To GrpList.Count - 1
                cb_selectEmptycolumns.Items.Add(GrpList.Item(k).ToString())
            Next
            cbo_ConcatenateValue.SelectedIndex = 0
            cb_selectColumns.SelectedIndex = 0
            cb_selectEmptycolumns.SelectedIndex = 0

            ' This test comes after the combos are filled, so the form still opens with only the
            ' placeholder available, and Btn_Ok_Click stops at its base-column check.
            If GrpList.Count = 0 Then
                MessageBox.Show("There is no base column in the current data.Merge cannot be performed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' The count is zero only when Load returned or failed before it added the placeholder.
        If cb_selectEmptycolumns.Items.Count = 0 Then
            MessageBox.Show("There is no base column in the current data.Merge cannot be performed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim ColumnAddress, str2 As String

        ColumnAddress = Nothing
        str2 = Nothing
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' The checked items of chkl_NumericCols are the columns to merge. Each must match a row-1
        ' header once characters other than letters, digits and underscore are stripped.
        Dim numeriCols As New ArrayList
        Dim i As Integer = 1
        For i = 0 To chkl_NumericCols.Items.Count - 1
            Dim check As Boolean = chkl_NumericCols.GetItemChecked(i)
            If check = True Then
                numeriCols.Add(chkl_NumericCols.Items.Item(i).ToString)
            End If
        Next

        ' Every early exit restores alerts and screen updating, because both were switched off
        ' just above.
        If numeriCols.Count = 0 Then
            MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If

        Try
            ' Index 0 is the placeholder text added in Load.
            If cb_selectEmptycolumns.SelectedIndex = 0 Then
                MessageBox.Show("Please select Base column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            If rb_newColumn.Checked = True Then
                If txt_colHeader.Text = Nothing Then
                    MessageBox.Show("Please Enter Header Name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If

            End If
        Catch ex As Exception

        End Try


        Try

            Call STartProgressBar()

            Dim sheetName As String = Nothing
            sheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' The copy goes right after the original and becomes the active sheet, as Excel's Copy
            ' does. Everything below therefore edits the copy and leaves the original sheet
            ' unchanged.
            Globals.ThisAddIn.Application.Sheets(sheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(sheetName))
            Try
                ASName = sheetName & "_copy"
                ' Renaming throws when a sheet of that name already exists or the name passes
                ' Excel's 31 characters. The fallback appends the current second, e.g.
                ' "Data_copy" becomes "Data_copy42", shortening the sheet's name to fit.
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName & "_copy"
            Catch ex As Exception
                Dim suffix As String = "_copy" & Now.Second
                ASName = sheetName.Substring(0, Math.Min(sheetName.Length, 31 - suffix.Length)) & suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = ASName
            End Try
            Globals.ThisAddIn.Application.Worksheets(ASName).Select()
            Dim str1 As String = Nothing


            ' Read back from the active sheet so ASName matches whichever rename actually
            ' succeeded.
            ASName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.Worksheets(ASName).Select()

            RowCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Dim lastrow As Long
            Dim myVar As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            lastrow = myVar
            ' Deletes rows that have no non-empty cell, walking bottom to top so that a deletion
            ' does not shift rows still to be checked. RowCnt was read before this and is not
            ' updated.
            For i1 As Long = lastrow To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i1)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(i1).entirerow.delete()
                End If

            Next i1

            Dim NewCol_Position As Integer
            NewCol_Position = 0

            Dim CheckSameColName As String = Nothing

            ' For each checked column: locate it, write a formula into a helper or new column,
            ' fill it down, freeze the results, then clear the continuation cells of the source
            ' column.
            For i11 As Integer = 0 To numeriCols.Count - 1

                colName = numeriCols.Item(i11).ToString()
                str1 = colName


                ' Headers are compared after stripping everything but letters, digits and
                ' underscore. For example, "Qty (kg)" and "Qty kg" both become "Qtykg". The first
                ' match wins.
                CheckSameColName = Regex.Replace(colName, "[^A-Za-z0-9_]", "")
                Try

                    For sCol As Integer = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        Dim sColName As String = Nothing
                        sColName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, sCol).Value
                        sColName = Regex.Replace(If(sColName, ""), "[^A-Za-z0-9_]", "")

                        If sColName = CheckSameColName Then
                            ColNum = sCol
                            Exit For

                        End If

                    Next
                Catch ex As Exception

                End Try


                Dim DataRange As Microsoft.Office.Interop.Excel.Range
                ' Selecting the range makes its row-2 cell the active cell. dataF is that cell's
                ' number format, and ColumnAddress is its letter: "$C$2" split on "$" gives "",
                ' "C", "2", and index 1 is "C".
                With Globals.ThisAddIn.Application.Worksheets(ASName).Select
                    DataRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColNum), Globals.ThisAddIn.Application.Cells(RowCnt, ColNum))
                End With
                DataRange.Select()

                Dim dataF As String
                dataF = Nothing
                dataF = Globals.ThisAddIn.Application.ActiveCell.NumberFormat
                ColumnAddress = Globals.ThisAddIn.Application.ActiveCell.Address
                ColumnAddress = Split(ColumnAddress, "$")(1)

                Dim FormulaText As String = Nothing
                Dim sEmptyCol As String
                sEmptyCol = cb_selectEmptycolumns.SelectedItem.ToString
                Dim iCoun As Integer = 1
                Dim Empty_ColumnAddress As String = Nothing
                ' Match with 0 needs an exact match of the base header in row 1.
                ' WorksheetFunction.Match raises an error when none is found, and the outer Catch
                ' then ends the run.
                iCoun = Globals.ThisAddIn.Application.WorksheetFunction.Match(sEmptyCol, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                Empty_ColumnAddress = Split(Globals.ThisAddIn.Application.Cells(1, iCoun).Address, "$")(1)

                If rb_sameColumn.Checked = True Then
                    Dim concaValue As String = Nothing

                    ' If the selection matches none of these texts, concaValue stays Nothing and
                    ' is joined into the formula as an empty string.
                    If cbo_ConcatenateValue.SelectedItem.ToString() = "Semi colon(;)" Then
                        concaValue = ";"
                    ElseIf cbo_ConcatenateValue.SelectedItem.ToString() = "Comma(,)" Then
                        concaValue = ","

                    ElseIf cbo_ConcatenateValue.SelectedItem.ToString() = "Space" Then
                        concaValue = " "
                    ElseIf cbo_ConcatenateValue.SelectedItem.ToString() = "Others" Then
                        ' Leaving here keeps the sheet copy and any columns already changed in
                        ' earlier passes of the loop.
                        If tb_concatenateValue.Text = Nothing Or Len(tb_concatenateValue.Text.Trim) = 0 Then
                            Call EndPrb()
                            Me.ErrorProvider1.SetError(Me.tb_concatenateValue, "Please specify the input value.")
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        ' Doubling each quote keeps it literal inside the Excel string, so a"b is
                        ' written into the formula as a""b.
                        concaValue = tb_concatenateValue.Text.ToString().Replace("""", """""")
                    End If
                    ' Written for row 2 with relative rows, so FillDown shifts them. A blank base
                    ' cell gives "". Otherwise the formula joins this row with the following rows
                    ' up to the next row that has a base value, at most three more rows. Example
                    ' with base B, data C and ";": B2="X", B3="", B4="Y", C2="a", C3="b" gives
                    ' "a;b" in row 2 and "" in row 3.
                    FormulaText = "=IF($" & Empty_ColumnAddress & "2="""","""",IF($" & Empty_ColumnAddress & "3<>"""",$" & ColumnAddress & "2,IF(AND($" & Empty_ColumnAddress & "3="""",$" & Empty_ColumnAddress & "4<>""""),CONCATENATE($" & ColumnAddress & "2,""" & concaValue & """,$" & ColumnAddress & "3),IF(AND($" & Empty_ColumnAddress & "3="""",$" & Empty_ColumnAddress & "4="""",$" & Empty_ColumnAddress & "5<>""""),CONCATENATE($" & ColumnAddress & "2,""" & concaValue & """,$" & ColumnAddress & "3,""" & concaValue & """,$" & ColumnAddress & "4),IF(AND($" & Empty_ColumnAddress & "3="""",$" & Empty_ColumnAddress & "4="""",$" & Empty_ColumnAddress & "5=""""),CONCATENATE($" & ColumnAddress & "2,""" & concaValue & """,$" & ColumnAddress & "3,""" & concaValue & """,$" & ColumnAddress & "4,""" & concaValue & """,$" & ColumnAddress & "5))))))"
                    ' The helper column lies past the gCFAllFields.Count field columns, offset by
                    ' the loop index. Its header is the source column's name.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFAllFields.Count + i11 + 1).Value = str1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, gCFAllFields.Count + i11 + 1).Formula = FormulaText

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, gCFAllFields.Count + i11 + 1).select()
                    str2 = Globals.ThisAddIn.Application.ActiveCell.Address
                    str2 = Split(str2, "$")(1)
                    ' FillDown runs to the last non-empty cell of column A, found with End(xlUp)
                    ' from the bottom of the sheet, so rows below that get no formula.
                    Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row).FillDown()
                    Dim cell As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row)
                    ' Assigning Value to itself replaces each formula with its result. The cut,
                    ' paste and later row deletions then cannot change the merged text.
                    cell.Value = cell.Value
                    cell = Nothing

                    Globals.ThisAddIn.Application.Columns(str2 & ":" & str2).Select()
                    'cut the data from earlier column
                    Globals.ThisAddIn.Application.Selection.Cut()
                    ' Pasting the whole helper column over the source column replaces its header
                    ' and data with the merged values. dataF, read earlier from the source's row-2
                    ' cell, is then applied to the pasted column.
                    Globals.ThisAddIn.Application.Columns(ColumnAddress & ":" & ColumnAddress).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()

                    Globals.ThisAddIn.Application.Selection.NumberFormat = dataF

                    ' The cut left the helper column empty, and this removes it from the sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(str2 & ":" & str2).entirecolumn.Delete()

                ElseIf rb_newColumn.Checked = True Then
                    ' The counter only advances on new-column passes, so headers run
                    ' txt_colHeader_1, _2 and so on in the order of the checked columns.
                    NewCol_Position = NewCol_Position + 1

                    str1 = txt_colHeader.Text.ToString() & "_" & NewCol_Position
                    Dim CustomizeMessage As String = " "
                    ' Same formula as the same-column case, but always joined with a single space.
                    ' The source column keeps its values and the result stays in the added column.
                    FormulaText = "=IF($" & Empty_ColumnAddress & "2="""","""",IF($" & Empty_ColumnAddress & "3<>"""",$" & ColumnAddress & "2,IF(AND($" & Empty_ColumnAddress & "3="""",$" & Empty_ColumnAddress & "4<>""""),CONCATENATE($" & ColumnAddress & "2,""" & CustomizeMessage & """,$" & ColumnAddress & "3),IF(AND($" & Empty_ColumnAddress & "3="""",$" & Empty_ColumnAddress & "4="""",$" & Empty_ColumnAddress & "5<>""""),CONCATENATE($" & ColumnAddress & "2,""" & CustomizeMessage & """,$" & ColumnAddress & "3,""" & CustomizeMessage & """,$" & ColumnAddress & "4),IF(AND($" & Empty_ColumnAddress & "3="""",$" & Empty_ColumnAddress & "4="""",$" & Empty_ColumnAddress & "5=""""),CONCATENATE($" & ColumnAddress & "2,""" & CustomizeMessage & """,$" & ColumnAddress & "3,""" & CustomizeMessage & """,$" & ColumnAddress & "4,""" & CustomizeMessage & """,$" & ColumnAddress & "5))))))"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFAllFields.Count + i11 + 1).Value = str1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, gCFAllFields.Count + i11 + 1).Formula = FormulaText
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, gCFAllFields.Count + i11 + 1).select()
                    str2 = Globals.ThisAddIn.Application.ActiveCell.Address
                    str2 = Split(str2, "$")(1)
                    Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row).FillDown()
                    Dim cell As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row)
                    cell.Value = cell.Value
                    cell = Nothing
                    Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = dataF

                ElseIf rb_NewMultipleColumns.Checked = True Then

                    ' Adds three columns per source column; the nth takes the value n rows below a
                    ' record row when every base cell in between is blank. Example: B2="X", B3="",
                    ' B4="Y" gives C3 in the first column and "" in the second and third.
                    For newcol As Long = 1 To 3

                        ' Without header text, the source column's name is used as the prefix.
                        If txt_colHeader.Text.ToString() = "" Then
                            str1 = colName.ToString() & "_" & newcol
                        Else
                            str1 = txt_colHeader.Text.ToString() & "_" & newcol
                        End If

                        If newcol = 1 Then
                            FormulaText = "=If($" & Empty_ColumnAddress & "2<>"""",If($" & Empty_ColumnAddress & "3="""",$" & ColumnAddress & "3,""""),"""")"
                        End If
                        If newcol = 2 Then
                            FormulaText = "=IF($" & Empty_ColumnAddress & "2<>"""",IF($" & Empty_ColumnAddress & "3="""",IF($" & Empty_ColumnAddress & "4="""",$" & ColumnAddress & "4,""""),""""),"""")"
                        End If
                        If newcol = 3 Then
                            FormulaText = "=IF($" & Empty_ColumnAddress & "2<>"""",IF($" & Empty_ColumnAddress & "3="""",IF($" & Empty_ColumnAddress & "4="""",If($" & Empty_ColumnAddress & "5="""",$" & ColumnAddress & "5,""""),""""),""""),"""")"
                        End If
                        Dim bstr As Integer
                        ' Each new column goes just right of the used range. The position is read
                        ' again on every pass because the previous column may have been deleted.
                        bstr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, bstr + 1).Value = str1

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, bstr + 1).Formula = FormulaText

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, bstr + 1).select()
                        str2 = Globals.ThisAddIn.Application.ActiveCell.Address
                        str2 = Split(str2, "$")(1)
                        Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row).FillDown()
                        Dim cell As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row)
                        cell.Value = cell.Value
                        cell = Nothing

                        For Each cell1 As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row)
                            ' An Excel formula that refers to a blank cell yields 0, so zeros are
                            ' cleared here. Because the values are already frozen, a real 0 from
                            ' the source column is cleared as well.
                            If cell1.Value = CStr(0) Then
                                cell1.Value = ""
                            End If
                        Next

                        Globals.ThisAddIn.Application.Range(str2 & "2", str2 & Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, 1).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = dataF

                        Dim LastColumn As Long
                        LastColumn = Globals.ThisAddIn.Application.ActiveSheet.Usedrange.columns(Globals.ThisAddIn.Application.ActiveSheet.Usedrange.columns.count).column
                        ' Walks right to left so deleting a column does not shift the ones still
                        ' to be checked. A column counts as empty when rows 2 to 1000 are blank,
                        ' and only the column just added is checked. Values below row 1000 are
                        ' not looked at.
                        For k2 As Long = LastColumn To bstr + 1 Step -1
                            Dim colRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k2), Globals.ThisAddIn.Application.ActiveSheet.Cells(1000, k2))
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Range(colRange.Rows(2), colRange.Rows(colRange.Rows.Count))) = 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(k2).delete()
                            End If
                        Next k2
                    Next
                End If

                ' Measured after this column's changes. LastCol_Position is read only in the
                ' DBNull branch below.
                TotUsed_Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

                LastCol_Position = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count


                ' gReFirstFld ends up holding the name of the last column processed.
                gReFirstFld = colName
                ' The column's 1-based position in gCFOrderFields becomes FldPos. If the name is
                ' absent, FldPos keeps its previous value.
                For Incr As Integer = 0 To gCFOrderFields.Count - 1

                    If gCFOrderFields.Item(Incr) = colName Then
                        FldPos = Incr + 1
                        Exit For
                    End If
                Next

                For j As Integer = 2 To TotUsed_Rows

                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(j, FldPos).Value Is DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(j, LastCol_Position + 2).Text = ""
                    Else
                        CelVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(j, FldPos).Text
                        CelFormula = Globals.ThisAddIn.Application.ActiveSheet.Cells(j, FldPos).Formula

                        If CelVal = "" And CelFormula = "" Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(j, FldPos).Formula = ""
                        End If
                    End If
                Next

                ' Clears the source cell on every row whose base cell is empty, removing
                ' continuation values that now live in the record row. Row 1 survives as long as
                ' the base header has text. A late-bound = Nothing also treats a base cell holding
                ' 0 or "" as empty, while a source cell holding 0 is not cleared.
                For j11 As Integer = 1 To RowCnt
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(j11, iCoun).Value = Nothing Then

                        If Not Globals.ThisAddIn.Application.ActiveSheet.Cells(j11, ColNum).Value = Nothing Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(j11, ColNum).ClearContents()
                        End If

                    End If
                Next
            Next

            ' Remove_Empty_Rows also saves the active workbook, copy sheet included.
            If chk_removeBlankRows.Checked = True Then
                Call Remove_Empty_Rows()
            End If

            Dim OrderByAddress As String = Nothing
            Dim TotUsRows As Integer = 1
            TotUsRows = Globals.ThisAddIn.Application.ActiveSheet.usedRange.Rows.Count
            Dim cb_selectColumns_sel As String
            cb_selectColumns_sel = cb_selectColumns.SelectedItem.ToString
            Dim iC As Integer
            Try
                ' Finds the sort column by exact header text. The last match wins, and with no
                ' match ColNum keeps the last processed column.
                For iC = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iC).Value = cb_selectColumns_sel Then
                        ColNum = iC
                    End If
                Next
            Catch ex As Exception

            End Try
            OrderByAddress = Split(Globals.ThisAddIn.Application.Cells(1, ColNum).Address, "$")(1)

            ' Ascending runs whenever rb_AscendingOrder is checked; descending also needs
            ' Chk_OrderBy. Unchecking Chk_OrderBy clears rb_AscendingOrder in its handler.
            If rb_AscendingOrder.Checked = True Then

                'ascending order
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Select()
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ASName).Sort.SortFields.Clear()
                ' The key covers rows 2 to TotUsRows of the sort column. The selected used range
                ' is the sort range, and row 1 is kept in place as the header.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ASName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(OrderByAddress & "2:" & OrderByAddress & TotUsRows), SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ASName).Sort
                    .SetRange(Globals.ThisAddIn.Application.Selection)
                    .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                    .MatchCase = False
                    .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                    .Apply()
                End With

            ElseIf rb_DescendingOrder.Checked = True And Chk_OrderBy.Checked = True Then
                'descending order
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Select()
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ASName).Sort.SortFields.Clear()

                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ASName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(OrderByAddress & "2:" & OrderByAddress & TotUsRows), SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ASName).Sort
                    .SetRange(Globals.ThisAddIn.Application.Selection)
                    .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                    .MatchCase = False
                    .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                    .Apply()
                End With
            End If

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Range("A1:A1").Select()

            Call EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ' The form is disposed after a run, whether it finished or failed in the Catch below.
            Me.Dispose()

        Catch ex As Exception

            Call EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.Dispose()

        End Try
    End Sub
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Me.Chk_SelectAll.Checked = True Then
            Call SelectAll(Me.chkl_NumericCols)
        Else
            Call UnSelectAll(Me.chkl_NumericCols)
        End If
    End Sub


    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        'close
        Try
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only "Others" enables the custom separator box. The box is emptied on every change, so an
    ''' earlier value is not reused.
    ''' </summary>
    Private Sub cbo_ConcatenateValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_ConcatenateValue.SelectedIndexChanged
        If cbo_ConcatenateValue.SelectedItem.ToString() = "Others" Then
            tb_concatenateValue.Enabled = True
            tb_concatenateValue.Text = ""
            Label9.Visible = True
        Else
            tb_concatenateValue.Enabled = False
            tb_concatenateValue.Text = ""
            Label9.Visible = False
        End If
    End Sub
    Private Sub rb_sameColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_sameColumn.CheckedChanged
        Try
            If rb_sameColumn.Checked = True Then
                Me.Grp_Concatenate.Visible = True
                Me.Grp_NewCol.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub rb_newColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_newColumn.CheckedChanged
        Try
            If rb_newColumn.Checked = True Then
                Me.Grp_NewCol.Visible = True
                Me.Grp_Concatenate.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Checking shows the order options with ascending preset. Unchecking hides them and clears
    ''' ascending, so Btn_Ok_Click then applies no sort.
    ''' </summary>
    Private Sub Chk_OrderBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_OrderBy.CheckedChanged
        Try
            If Chk_OrderBy.Checked = True Then
                GroupBox2.Visible = True
                rb_AscendingOrder.Checked = True
            Else
                GroupBox2.Visible = False
                rb_AscendingOrder.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletes rows with no non-empty cell from the bottom of the used range up, then saves the
    ''' active workbook with alerts off. EndPrb runs on both outcomes, and errors are swallowed.
    ''' </summary>
    Private Sub Remove_Empty_Rows()
        Try
            Dim lastrow As Long
            Dim myVar As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            lastrow = myVar
            For i As Long = lastrow To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                End If

            Next i
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Call EndPrb()
        Catch ex As Exception
            Call EndPrb()
        End Try
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            ' The help file and topic depend on the same mode flags used in Load. The BI topic
            ' name is spelled differently from the other two.
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Merge_Multiple_Cells.html")

        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "MergeMultipleCells.html")

        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MergeMultipleCells.html")

        End If
    End Sub

    ''' <summary>
    ''' Unlike the other two option handlers, this one does not test Checked, so it also runs when
    ''' the option is unchecked.
    ''' </summary>
    Private Sub rb_NewMultipleColumns_CheckedChanged(sender As Object, e As EventArgs) Handles rb_NewMultipleColumns.CheckedChanged
        Grp_NewCol.Visible = True
        Grp_Concatenate.Visible = False

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using TipForm As New Frm_TipOftheDay()
            TipForm.ShowDialog()
        End Using
    End Sub
End Class
