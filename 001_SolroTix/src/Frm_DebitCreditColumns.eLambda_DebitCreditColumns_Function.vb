' Reshapes debit and credit data in Excel worksheets, for every workbook in eLambda_WorkbookNames
' and every worksheet in eLambda_WorksheetNames that exists in it. Each sheet found is activated
' and may have its empty rows and columns removed. It is then changed by one of three modes chosen
' on the form: splitting one amount column into new debit and credit columns, merging a debit and
' a credit column into one signed column, or merging the column pairs of a typed range on a copy
' of the sheet through Combine_Multiple_Column. All Excel work goes through the active workbook
' and active sheet, so every step depends on the activations before it, and shared values such as
' row, column, n, d_n, c_n, tabname, debitCol1 and creditCol1 are assigned here rather than
' passed. The workbook is saved after each sheet and again after each workbook.
Option Compare Text

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_DebitCreditColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole run ends early, not just the current sheet, when the chosen debit and credit
    ''' columns are the same or when the multi-pair range has an odd number of columns.
    ''' </summary>
    Private Sub eLambda_DebitCreditColumns_Function()

        Call EmptyGlobalVariables()
        Dim DebitcolumnName As String = Nothing
        Dim creditcolumnName As String = Nothing
        Dim Total_col As Integer = Nothing
        ' Temp and NF_Temp live for the whole call. When neither radio button of a pair is
        ' checked, they keep the value from the previous sheet, or 0 on the first sheet.
        Dim Temp As Integer, NF_Temp As Integer

        ErrorProvider1.Clear()


        Call StartPrB()
        ' Workbooks are found by window title, so each stored name must match a window caption in
        ' the running Excel instance.
        For winCount = 0 To eLambda_WorkbookNames.Count - 1
            Dim winTitle As String = eLambda_WorkbookNames(winCount).ToString
            Try
                ' If activation fails, this workbook is skipped.
                Globals.ThisAddIn.Application.Windows(If(winTitle Is Nothing, "", winTitle)).Activate()

            Catch ex As Exception
                Continue For
            End Try
            ' s receives the full path of the workbook that the activation above made active.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Dim SheetList As New ArrayList
            Try
                ' Names are gathered first so that sheets missing from this workbook can be
                ' skipped. An error while reading leaves the list as far as it got.
                For Each xSheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    SheetList.Add(xSheet.Name)
                Next
            Catch ex As Exception

            End Try
            For sheetCount = 0 To eLambda_WorksheetNames.Count - 1
                Dim WorkSheetTitle As String = eLambda_WorksheetNames(sheetCount).ToString
                ' ArrayList.Contains compares with String.Equals, which is case-sensitive even
                ' under Option Compare Text, so "Sheet1" does not match "sheet1" here.
                If SheetList.Contains(WorkSheetTitle) Then
                Else
                    ' A missing sheet jumps to L1, which still ends the progress bar and saves the
                    ' workbook.
                    GoTo L1
                End If
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(WorkSheetTitle).Activate()
                ' Counted again for this sheet, as the form's Load counts the sheet it opened on.
                row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                Call WINCER_PF.processThread.Show("Loading """ & WorkSheetTitle & """ Results...Please Wait")
                ' The "$" suffix is the form in which OLE DB Excel providers name a worksheet as a
                ' table, so "Sales" becomes "Sales$".
                tabname = WorkSheetTitle & "$"
                ' These run before any new header is written. The split branch re-reads the used
                ' range after adding its headers, while the combine branches use the counts taken
                ' above.
                If Chk_RemoveEmptyRowsColumns.Checked Then
                    Call RemoveEmptyRows()
                    Call RemoveEmptyColumns()
                End If
                ' Screen updating stays off and the wait cursor stays on until the end of the
                ' method, an early return, or the Catch for this sheet switches them back.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlWait
                Try
                    Dim SecondColumn As Integer, NF_SecondColumn As Integer

                    ' Split mode. Two headers are appended after the last used column, and the
                    ' amount column's values are shared between them row by row.
                    If rad_OptionSplit.Checked = True Then
                        Try

                            ''''''Inserting New Column for the Dr  from Amount Column
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = "Debit_" & cmb_AmountColumn.SelectedItem.ToString
                            ' Re-reading the used range after each header makes column point at
                            ' the column just written. With 5 used columns, Debit_ lands in 6,
                            ' Credit_ lands in 7, and column ends as 7.
                            column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

                            ''''''Inserting New Column for the Cr from Amount Column
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = "Credit_" & cmb_AmountColumn.SelectedItem.ToString
                            column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                            row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            ' In demo mode only rows 2 to 5000 are processed.
                            If gREeCAATDemo = True Then If row > 5000 Then row = 5000

                            column_Name = cmb_AmountColumn.SelectedItem.ToString


                            ' The search stops at column - 1, so the new Debit_ header is compared
                            ' but the Credit_ header is not.
                            For i = 1 To column - 1
                                ' The header row is compared in lower case. There is no Exit For,
                                ' so the last matching header wins. If none matches, n keeps its
                                ' earlier value. An empty header cell is read as an empty string.
                                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(column_Name) Then
                                    n = i
                                End If

                            Next

                            Try
                                ' With Chk_Rep_DrCr checked, this block handles the sheet and ends
                                ' with GoTo L2. That skips the second set of branches below,
                                ' unless an exception escapes to the Catch first.
                                If Chk_Rep_DrCr.Checked = True Then


                                    If Rb_Symbol.Checked = True Then
                                        ' Temp receives the rows whose amount contains "-", and
                                        ' SecondColumn receives the rest. Rb_Debit sends the "-"
                                        ' rows to the Debit_ column (column - 1) and the others to
                                        ' Credit_ (column), and RB_Credit swaps the two. With
                                        ' column 7 and Rb_Debit, -250 goes to column 6 and 400
                                        ' goes to column 7.
                                        If Rb_Debit.Checked = True Then
                                            Temp = column - 1
                                        Else
                                            If RB_Credit.Checked = True Then
                                                Temp = column
                                            End If
                                        End If
                                        If Temp = column Then
                                            SecondColumn = column - 1
                                        Else
                                            SecondColumn = column
                                        End If
                                        Dim sheetindex_count_Demo As Integer = 0

                                        ' The text form is tested for "-", so both a negative
                                        ' number such as -12.5 and a text such as "12-A" go to the
                                        ' Temp side. The value is written as its ToString text,
                                        ' and the opposite new cell is cleared.
                                        For row_count = 2 To row
                                            ' sheetindex_count_Demo is used below only as a row
                                            ' inside the target columns, and EntireColumn widens
                                            ' that cell to the whole column.
                                            sheetindex_count_Demo = winCount + 1
                                            Try
                                                ' An empty amount cell gives Nothing, whose ToString
                                                ' throws. The Try absorbs the error, and that row's
                                                ' new cells stay unwritten.
                                                Dim val1 As String = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                If val1.Contains("-") Then
                                                    If chk_RetainNeagtiveSign.Checked = True Then
                                                        Globals.ThisAddIn.Application.Cells(row_count, Temp).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                        Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = ""
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(row_count, Temp).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                        Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = ""
                                                    End If
                                                Else
                                                    If chk_RetainNeagtiveSign.Checked = True Then
                                                        Globals.ThisAddIn.Application.Cells(row_count, Temp).value = ""

                                                        Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(row_count, Temp).value = ""

                                                        Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Next


                                        Try
                                            ' Replace runs on each whole column with xlPart, so
                                            ' every "-" character anywhere in those two columns is
                                            ' removed. For example, "-250" becomes "250".
                                            If Chk_RemoveNegSign.Checked = True Then

                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Cells(1, Temp).EntireColumn.Select()
                                                Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="", LookAt:=XlLookAt.xlPart, SearchOrder _
                        :=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                        , ReplaceFormat:=False)
                                                Globals.ThisAddIn.Application.Cells(1, SecondColumn).EntireColumn.Select()
                                                Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="", LookAt:=XlLookAt.xlPart, SearchOrder _
                        :=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                        , ReplaceFormat:=False)
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try

                                            ' In this path the two new columns are left-aligned
                                            ' and given a two-decimal format. The symbol path
                                            ' further down right-aligns them instead.
                                            Globals.ThisAddIn.Application.Cells(sheetindex_count_Demo, Temp).EntireColumn.Select()
                                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignLeft
                                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                            Globals.ThisAddIn.Application.Cells(sheetindex_count_Demo, SecondColumn).EntireColumn.Select()
                                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignLeft
                                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                        Catch ex As Exception

                                        End Try




                                    Else
                                        ' Dr/Cr text mode. NF_Temp and NF_SecondColumn are chosen
                                        ' the same way as Temp and SecondColumn above, using
                                        ' Rb_Dr_Debit and Rb_Cr_Credit.
                                        If Rb_NumberFormat.Checked = True Then
                                            If Rb_Dr_Debit.Checked = True Then
                                                NF_Temp = column - 1

                                            Else
                                                If Rb_Cr_Credit.Checked = True Then
                                                    NF_Temp = column
                                                End If
                                            End If
                                            If NF_Temp = column Then
                                                NF_SecondColumn = column - 1
                                            Else
                                                NF_SecondColumn = column
                                            End If


                                            Dim sheetindex_count_Demo As Integer = 0

                                            For row_count = 2 To row
                                                sheetindex_count_Demo = winCount + 1
                                                Try

                                                    Dim val1 As String = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString

                                                    ' Contains and Replace are ordinal .NET string
                                                    ' methods, so only "Dr" and "Cr" in exactly that
                                                    ' case match. "500 Dr" writes the text "-500 " to
                                                    ' NF_Temp, and "300 Cr" writes "300 " to
                                                    ' NF_SecondColumn. A value holding neither marker is
                                                    ' left unwritten, and a value holding both is
                                                    ' treated as Dr.
                                                    If Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString.Contains("Dr") Then

                                                        Globals.ThisAddIn.Application.Cells(row_count, NF_Temp).value = "-" & Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString.Replace("Dr", "")
                                                        Globals.ThisAddIn.Application.Cells(row_count, NF_SecondColumn).value = ""
                                                    ElseIf Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString.Contains("Cr") Then

                                                        Globals.ThisAddIn.Application.Cells(row_count, NF_Temp).value = ""

                                                        Globals.ThisAddIn.Application.Cells(row_count, NF_SecondColumn).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString.Replace("Cr", "")
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            Next

                                            Try
                                                Globals.ThisAddIn.Application.Cells(sheetindex_count_Demo, NF_Temp).EntireColumn.Select()
                                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignLeft
                                                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                                Globals.ThisAddIn.Application.Cells(sheetindex_count_Demo, NF_SecondColumn).EntireColumn.Select()
                                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignLeft
                                                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                    ' GoTo L2 leaves the Try and jumps to the save and close
                                    ' shared by both split paths.
                                    GoTo L2

                                End If
                            Catch ex As Exception

                            End Try

                            ' Reached when Chk_Rep_DrCr is unchecked. The symbol path repeats the
                            ' split above, but right-aligns the two columns at the end.
                            If Rb_Symbol.Checked = True Then
                                If Rb_Debit.Checked = True Then
                                    Temp = column - 1
                                Else
                                    If RB_Credit.Checked = True Then
                                        Temp = column
                                    End If
                                End If
                                If Temp = column Then
                                    SecondColumn = column - 1
                                Else
                                    SecondColumn = column
                                End If

                                For row_count = 2 To row
                                    Try
                                        Dim val1 As String = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                        If val1.Contains("-") Then
                                            If chk_RetainNeagtiveSign.Checked = True Then
                                                Globals.ThisAddIn.Application.Cells(row_count, Temp).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = ""
                                            Else
                                                Globals.ThisAddIn.Application.Cells(row_count, Temp).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = ""
                                            End If
                                        Else
                                            If chk_RetainNeagtiveSign.Checked = True Then
                                                Globals.ThisAddIn.Application.Cells(row_count, Temp).value = ""

                                                Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                            Else
                                                Globals.ThisAddIn.Application.Cells(row_count, Temp).value = ""

                                                Globals.ThisAddIn.Application.Cells(row_count, SecondColumn).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                            End If

                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next


                                Try
                                    If Chk_RemoveNegSign.Checked = True Then
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Cells(1, Temp).EntireColumn.Select()
                                        Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="", LookAt:=XlLookAt.xlPart, SearchOrder _
                        :=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                        , ReplaceFormat:=False)
                                        Globals.ThisAddIn.Application.Cells(1, SecondColumn).EntireColumn.Select()
                                        Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="", LookAt:=XlLookAt.xlPart, SearchOrder _
                        :=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False _
                        , ReplaceFormat:=False)
                                    End If
                                Catch ex As Exception

                                End Try

                                Try
                                    ' Row 1 serves only to pick a cell; EntireColumn selects the
                                    ' same column whatever the row.
                                    Globals.ThisAddIn.Application.Cells(1, Temp).EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                    Globals.ThisAddIn.Application.Cells(1, SecondColumn).EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                Catch ex As Exception

                                End Try

                            Else
                                ' Number-format mode. The side is taken from each source cell's
                                ' number format rather than from its text.
                                If Rb_NumberFormat.Checked = True Then
                                    If Rb_Dr_Debit.Checked = True Then
                                        NF_Temp = column - 1

                                    Else
                                        If Rb_Cr_Credit.Checked = True Then
                                            NF_Temp = column
                                        End If
                                    End If
                                    If NF_Temp = column Then
                                        NF_SecondColumn = column - 1
                                    Else
                                        NF_SecondColumn = column
                                    End If


                                    ' A row whose source cell is empty reaches ToString on
                                    ' Nothing, which throws, so the Try leaves both new cells for
                                    ' that row unwritten.
                                    For row_count = 2 To row
                                        Try
                                            If Not (Globals.ThisAddIn.Application.Cells(row_count, n).value Is System.DBNull.Value) Or (Globals.ThisAddIn.Application.Cells(row_count, n).value IsNot Nothing) Then
                                                ' The format string is compared with =, which Option
                                                ' Compare Text makes case-insensitive. A matching
                                                ' cell is copied to NF_Temp and any other cell to
                                                ' NF_SecondColumn. The opposite cell is not cleared,
                                                ' and this path applies no alignment or number
                                                ' format.
                                                If Globals.ThisAddIn.Application.Cells(row_count, n).NumberFormat = """""0.00"" Dr""" Then
                                                    Globals.ThisAddIn.Application.Cells(row_count, NF_Temp).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(row_count, NF_SecondColumn).value = Globals.ThisAddIn.Application.Cells(row_count, n).value.ToString
                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try
                                    Next

                                End If
                            End If
                        Catch ex As Exception

                        End Try
L2:
                        ' Every split path saves and closes here, then continues to the shared
                        ' tidy-up at the end of this sheet.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Me.Close()
                    ElseIf rad_OptionCombine.Checked = True Then
                        ' This = comparison runs under Option Compare Text, so "Debit" and "debit"
                        ' count as the same column. Return ends the whole method, so later sheets
                        ' and workbooks are not processed.
                        If cmb_DebitColumn.SelectedItem.ToString = cmb_CreditColumn.SelectedItem.ToString Then
                            Call EndPrb() : Globals.ThisAddIn.Application.ScreenUpdating = True : Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            ErrorProvider1.SetError(cmb_DebitColumn, "Both the Selected Debit and Credit column is Same")
                            Return
                        End If


                        If Rb_minusdebit.Checked = True Then
                            Temp = column - 1
                        Else
                            If Rb_minuscredit.Checked = True Then
                                Temp = column
                            End If
                        End If

                        If Temp = column Then
                            SecondColumn = column - 1
                        Else
                            SecondColumn = column
                        End If

                        Try
                            ' The new header name comes from CheckListOfFieldName("DR_CR") and is
                            ' written after the last used column. Total_col is then the re-read
                            ' column count, so 5 used columns give a header in column 6 and a
                            ' Total_col of 6.
                            Dim Dr_Cr_Field As String = CheckListOfFieldName("DR_CR")
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = Dr_Cr_Field
                            Total_col = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                            DebitcolumnName = cmb_DebitColumn.SelectedItem.ToString
                            creditcolumnName = cmb_CreditColumn.SelectedItem.ToString
                            ' Unlike the split search, Exit For keeps the first matching header.
                            ' If no header matches, d_n keeps its earlier value; the same holds
                            ' for c_n in the next loop.
                            For i = 1 To column
                                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(DebitcolumnName) Then
                                    d_n = i

                                    Exit For
                                End If

                            Next
                            For i = 1 To column
                                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(creditcolumnName) Then
                                    c_n = i

                                    Exit For
                                End If

                            Next

                            For row_count = 2 To row
                                ' An empty cell converts to 0. A cell that cannot convert to
                                ' Double throws inside the Try, so only that row is skipped.
                                Try
                                    Dim val1 As Double = Globals.ThisAddIn.Application.Cells(row_count, d_n).value
                                    Dim val2 As Double = Globals.ThisAddIn.Application.Cells(row_count, c_n).value
                                    If Rb_minusdebit.Checked = True Then
                                        ' When both values are non-zero, the row holds credit minus
                                        ' debit: 100 and 30 give -70. When one value is zero, the
                                        ' other is written, and a positive debit gets a "-"
                                        ' prefix: 0 and 30 give 30, 250 and 0 give "-250". Both
                                        ' zero gives 0.
                                        If val1 <> 0 And val2 <> 0 Then
                                            Dim TotalVal As Double = val2 - val1
                                            Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = TotalVal

                                        Else
                                            If val1 = 0 Then
                                                Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = val2
                                            Else
                                                If val1 < 0 Then
                                                    Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = val1
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = "-" & val1
                                                End If
                                            End If


                                        End If


                                    Else
                                        If Rb_minuscredit.Checked = True Then
                                            ' This mirrors the minus-debit rule with the sides
                                            ' swapped: 100 credit and 30 debit give -70, and a lone
                                            ' positive credit gets the "-" prefix.
                                            If val2 <> 0 And val1 <> 0 Then
                                                Dim TotalVal As Double = val1 - val2
                                                Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = TotalVal

                                            Else
                                                If val2 = 0 Then
                                                    Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = val1

                                                Else

                                                    If val2 < 0 Then
                                                        Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = val2
                                                    Else
                                                        Globals.ThisAddIn.Application.Cells(row_count, Total_col).value = "-" & val2
                                                    End If

                                                End If


                                            End If
                                        End If

                                    End If
                                Catch ex As Exception

                                End Try
                            Next


                            ' The save and this close run only when the loop finishes without an
                            ' escaping error. The Me.Close after the Catch runs either way.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Me.Close()


                        Catch ex As Exception

                        End Try
                        Me.Close()

                    ElseIf Chk_CombineMultipleDrCr.Checked = True Then
                        ' Multi-pair mode works on a copy. Copy with After places the duplicate
                        ' right after the source and makes it the active sheet, so the rename and
                        ' all later edits act on the copy.
                        Dim PL_SheetName As String = Nothing, sheetName As Object = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Globals.ThisAddIn.Application.Sheets(sheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(sheetName))
                        ' Excel rejects the name "Ext_" & name when a sheet with that name already
                        ' exists or the result is longer than 31 characters. The fallback name
                        ' "ExtractedSheet" is then tried, and a failure there passes to the outer
                        ' Catch.
                        Try
                            PL_SheetName = "Ext_" & sheetName
                            Globals.ThisAddIn.Application.ActiveSheet.Name = PL_SheetName
                        Catch ex As Exception
                            PL_SheetName = "ExtractedSheet"
                            Globals.ThisAddIn.Application.ActiveSheet.Name = PL_SheetName
                        End Try
                        Dim txt_OneShval As String = ""
                        txt_OneShval = txt_selectRange.Text
                        ' txt_selectRange must hold an address the active sheet's Range accepts;
                        ' otherwise the outer Catch ends work on this sheet.
                        Dim GeneralColAddress As Range = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_OneShval)
                        Dim totalColCount As Integer = GeneralColAddress.Columns.Count
                        Dim C2_Column_TypeValue As Integer = 0
                        ' Columns are taken in debit/credit pairs, so the count must be even. A
                        ' 4-column range is accepted, while a 5-column range deletes the copy,
                        ' restores Excel's display and cursor, and ends the whole method.
                        Dim remainder As Integer = totalColCount Mod 2
                        ' The / operator divides as floating point, but because the count is even
                        ' the result is whole: 4 columns give TotColCnt 2.
                        TotColCnt = totalColCount / 2
                        If remainder = 0 Then
                        Else
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveSheet.Delete()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Call EndPrb() : Call EndProgressBar()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            MessageBox.Show("Selected range columns are not even number.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        Dim Dr_oneC As String = Nothing
                        Dim Cr_oneC As String = Nothing
                        Try

                            ' REMOVEALPHA's result replaces the typed address and is then split at
                            ' ":". Its first part, joined with "1", must name a cell whose column
                            ' is where the first pair starts. The same modified text is passed to
                            ' Columns later, for the deletion.
                            txt_OneShval = REMOVEALPHA(txt_OneShval)

                            Dim TextSelectA_1() As String = txt_OneShval.Split(":")
                            Dr_oneC = TextSelectA_1(0)
                            Cr_oneC = Dr_oneC
                        Catch ex As Exception

                        End Try

                        Dim Dr_ColNo As Integer = Globals.ThisAddIn.Application.Range(Dr_oneC & "1").Column
                        For i = 1 To TotColCnt

                            ' Column numbers are stepped from the first column of the range, so
                            ' each pair covers the next two columns. For example, a start of "B"
                            ' gives B/C, then D/E.
                            ' The header of each pair is placed in debitCol1 and creditCol1 before
                            ' Combine_Multiple_Column is called.
                            debitCol1 = Globals.ThisAddIn.Application.Cells(1, Dr_ColNo).Value

                            creditCol1 = Globals.ThisAddIn.Application.Cells(1, Dr_ColNo + 1).Value
                            Call Combine_Multiple_Column()

                            Dr_ColNo = Dr_ColNo + 2
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Once all pairs are combined, the columns named by the modified address
                        ' are deleted from the copy. Alerts are off so that Excel shows no
                        ' confirmation.
                        Globals.ThisAddIn.Application.Columns(txt_OneShval).Delete()

                        Globals.ThisAddIn.Application.Range("A1").Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        Globals.ThisAddIn.Application.Range("A1").Select()
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    End If
                    ' Every mode ends here on success. Only the progress display is ended here;
                    ' screen updating and the cursor are restored at the end of the method.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    Call EndPrb()
                Catch ex As Exception
                    ' When an error escapes the mode code, work on this sheet stops. Excel's
                    ' display and cursor are restored, and control falls through to L1.
                    Call EndPrb()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                End Try
' EndProgressBar and Save run for every name in the sheet list, whether or not the sheet was
' found.
L1:             Call EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' A further save per workbook follows the per-sheet saves.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Next

        ' These last steps run once, after all workbooks. The form is closed first, and then the
        ' progress bar, screen updating and cursor are reset.
        Me.Close()
        Call EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
    End Sub

End Class
