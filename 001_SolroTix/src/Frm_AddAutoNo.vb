' Adds a numbered column to the active worksheet in which the count restarts for each distinct
' value of a chosen group column and advances each time a chosen primary field changes within that
' group. The load handler fills both field pickers and the OK handler validates the input.
' CheckAvailableVoucherTypesAndGetLastVchNumber then builds the per-group counter table Vchsdt,
' and AutoNumberVouchers uses that table to sort the sheet, insert the column and write the
' numbers. The inserted column's position is kept in ColNo: when the result-form option is chosen
' the column is shown through a query in FrmNavigate, and whenever the sheet option is not chosen
' it is deleted again. Option Compare Text makes every string comparison here case-insensitive,
' including the group and primary value checks.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Public Class Frm_AddAutoNo
    ''' <summary>
    ''' Column index of the inserted auto-number column. AutoNumberVouchers sets it, and
    ''' buttonOK_Click uses it to delete that column when the sheet option is not chosen.
    ''' </summary>
    Dim ColNo As Integer = 0
    ''' <summary>
    ''' One row per distinct group value. Columns 1 to 3 are added at run time and hold the last
    ''' number, the text part and the next number to write for that group.
    ''' </summary>
    Dim Vchsdt As New DataTable
    ''' <summary>
    ''' Nothing in this form fills this table, so only its empty row count is read when deciding how
    ''' to find the primary field column.
    ''' </summary>
    Dim vchNo As New DataTable
    Dim TransId As New DataTable
    ''' <summary>
    ''' Set when the group query fails, so that the numbering and the result form are skipped.
    ''' </summary>
    Dim GroupLoadFailed As Boolean = False

    ''' <summary>
    ''' Fills both pickers with the ordered field list when it covers all fields, otherwise with all
    ''' fields, and leaves the placeholder entry selected.
    ''' </summary>
    Private Sub Frm_AddAutoNo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Add Auto No.(By Group)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Add Auto No.(By Group)"
        Else
            QuickTip = "Add Auto No.(By Group)"
        End If
        Try
            Stylize(Me)
            Try
                Txt_PrefixSuffix.Text = "AutoNo"
                Txt_ColName.Text = "Auto_Number"
                Cbo_PrimaryField.Items.Clear()
                Cbo_AutoNoCol.Items.Clear()
                ' Date fields are collected first and removed after both lists are filled, so they
                ' never appear as a group or primary field.
                Dim AutoNumberList As New ArrayList
                For I As Integer = 0 To gCFDate.Count - 1
                    AutoNumberList.Add(gCFDate(I))
                Next

                ' The placeholders sit at index 0 and are selected at the end. buttonOK_Click
                ' compares against these exact strings to detect that no field was chosen.
                Cbo_PrimaryField.Items.Add("--Please select primary field--")
                Cbo_AutoNoCol.Items.Add("--Please Select Auto No. Column--")

                ' With no fields there is nothing to number, so the form is disposed before any
                ' list is built.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Application.DoEvents()
                    Me.Dispose()
                    Exit Sub
                End If

                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For I As Integer = 0 To gCFOrderFields.Count - 1
                        Cbo_PrimaryField.Items.Add(gCFOrderFields(I))
                        Cbo_AutoNoCol.Items.Add(gCFOrderFields(I))
                    Next
                Else
                    For I As Integer = 0 To gCFAllFields.Count - 1
                        Cbo_PrimaryField.Items.Add(gCFAllFields(I))
                        Cbo_AutoNoCol.Items.Add(gCFAllFields(I))
                    Next
                End If

                For I As Integer = 0 To AutoNumberList.Count - 1
                    Cbo_PrimaryField.Items.Remove(AutoNumberList(I))
                    Cbo_AutoNoCol.Items.Remove(AutoNumberList(I))
                Next

                Cbo_PrimaryField.SelectedIndex = 0
                Cbo_AutoNoCol.SelectedIndex = 0


            Catch
                ' A failure while filling the lists closes the form rather than leaving
                ' half-filled pickers.
                Me.Close()
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        'Check whether Primary field is selected or not
        Try
            ' SelectedItem is compared with the placeholder text, so leaving index 0 selected
            ' stops here with a message.
            If Cbo_PrimaryField.SelectedItem.ToString() = "--Please select primary field--" Then
                MessageBox.Show("Please select primary field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Cbo_AutoNoCol.SelectedItem.ToString() = "--Please Select Auto No. Column--" Then
                MessageBox.Show("Please select Auto No. Column to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Trim makes a value of only spaces count as empty.
            If Trim(Txt_PrefixSuffix.Text) = "" Then
                MessageBox.Show("Please enter prefix/suffix name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Trim(Txt_ColName.Text) = "" Then
                MessageBox.Show("Please enter column name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        StartProgressBar()
        GFName = "Add Auto Column"
        ' Must run before AutoNumberVouchers, because it creates Vchsdt and its LastNumber column,
        ' which AutoNumberVouchers extends and reads.
        CheckAvailableVoucherTypesAndGetLastVchNumber()
        If Not GroupLoadFailed Then AutoNumberVouchers()
        Dim oExcelSheetSrcName As String = Nothing
        Try
            'CHECK ADD COLUMN IN FORM
            If Rb_ResultForm.Checked = True And Not GroupLoadFailed Then
                ' Saved before the query so the newly inserted column is part of the stored
                ' workbook when the sheet is read back.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Dim AggColumn As String = Nothing
                ' Builds the select list from the ordered fields plus the new column. For example,
                ' fields Date and Amount with column name Auto_Number give
                ' [Date],[Amount],[Auto_Number].
                For I As Integer = 0 To gCFOrderFields.Count - 1
                    AggColumn = AggColumn & "[" & gCFOrderFields(I) & "],"
                Next
                AggColumn = AggColumn & "[" & Trim(Txt_ColName.Text) & "]"
                ' The trailing $ lets the sheet name serve as a table name in the query, as in
                ' [Sheet1$].
                oExcelSheetSrcName = Globals.ThisAddIn.Application.ActiveSheet.Name & "$"
                Dim SQLString As String = Nothing
                SQLString = "Select " & AggColumn & " From [" & oExcelSheetSrcName & "]"
                gREQryStr = SQLString
                Try
                    EmptyAuditLogVariables()
                    Dim Res As New FrmNavigate
                    StartProgressBar()
                    With Res
                        ' A False result from FrmResultsEarlyBinding, or an empty first table in
                        ' cDs, ends this block with a message, and the grid is not shown.
                        If FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Try
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Try
                        End If
                        EndProgressBar()
                        'ADD AUDIT LOG STATEMENT
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        Res.DataGridView1.DoubleBuffered(True)
                        ' ShowDialog blocks until the result form closes, so the column is deleted
                        ' below only after the user has seen it.
                        .ShowDialog()
                        .Dispose()
                    End With
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try

        Try
            'CHECK FOR ADD COLUMN IN EXCEL
            If Rb_ExcelSheet.Checked = True Then
            Else
                Dim ExcelSheetSrcName As String = Nothing
                ' The $ is trimmed to recover the plain sheet name. The column at ColNo is then
                ' deleted so the sheet returns to its earlier columns, and the following sheet is
                ' selected.
                ExcelSheetSrcName = oExcelSheetSrcName.TrimEnd("$"c)
                Globals.ThisAddIn.Application.Sheets(ExcelSheetSrcName).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNo).EntireColumn.Delete()
                Globals.ThisAddIn.Application.ActiveSheet.Next.Select()
            End If
        Catch ex As Exception
        End Try
        ' Autofit, the A1 selection and the progress bar end run after every path through the
        ' numbering, including when the group query failed.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1", Type.Missing).Select()
        EndProgressBar()
        Me.Close()
        ' Alerts and screen updating, turned off at the start of this handler, are switched back
        ' on after the form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Restores alert and screen settings even when OK was never pressed, so Excel is left with
    ''' both turned on.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The help file and topic follow the active mode; only the BI topic name has a hyphen.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AddAutoNumber-GroupBy.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "AddAutoNumberGroupBy.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AddAutoNumberGroupBy.html")
        End If
    End Sub

    ''' <summary>
    ''' Reads the distinct values of the group column from the active sheet into Vchsdt and sets a
    ''' LastNumber of 0 for every group, so each group's numbering starts at 1 in
    ''' AutoNumberVouchers.
    ''' </summary>
    Private Sub CheckAvailableVoucherTypesAndGetLastVchNumber()
        Try
            Dim SrcDs As New DataSet
            Dim SrcFileName As String = Nothing
            SrcFileName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' gReFirstFld and s are set before FillDataset is called, giving the sheet as table
            ' [Name$] and the workbook's full path.
            gReFirstFld = SrcFileName & "$"
            ' Distinct together with Group By yields one row per group value, and the value is
            ' aliased back to its own column name.
            gREQryStr = "SELECT Distinct [" & Cbo_AutoNoCol.SelectedItem & "] as [" & Cbo_AutoNoCol.SelectedItem & "] FROM [" & gReFirstFld & "] Group By [" & Cbo_AutoNoCol.SelectedItem & "]"
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            SrcDs = FillDataset(gREQryStr, CommandType.Text, Nothing)
            Vchsdt = SrcDs.Tables(0)
            ' LastNumber becomes column index 1, which the loop sets to 0 and AutoNumberVouchers
            ' parses.
            Vchsdt.Columns.Add("LastNumber")
            For I As Integer = 0 To Vchsdt.Rows.Count - 1
                Dim VoucherName As String = Nothing
                VoucherName = Vchsdt.Rows(I).Item(0).ToString
                Vchsdt.Rows(I).Item(1) = 0
            Next
        Catch ex As Exception
            ' The flag stops buttonOK_Click from numbering or querying with an incomplete Vchsdt.
            GroupLoadFailed = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Computes each group's starting number, sorts the data rows by the group column, and inserts
    ''' the new column right of it. It then walks the rows writing text part plus counter, and
    ''' finally adds the prefix or suffix.
    ''' </summary>
    Private Sub AutoNumberVouchers()
        Try

            ' These become columns 2 and 3 of Vchsdt. Adding the same column names a second time
            ' would throw, so this runs once per loaded Vchsdt.
            Vchsdt.Columns.Add("nextstring")
            Vchsdt.Columns.Add("nextNumber")
            Dim nextNumber As New System.Text.StringBuilder
            Dim nextString As New System.Text.StringBuilder
            Dim NextNumberVal As Integer = 1
            For I As Integer = 0 To Vchsdt.Rows.Count - 1
                nextNumber = New System.Text.StringBuilder
                nextString = New System.Text.StringBuilder
                Dim tempstr As String
                ' Splits the last number into digits and letters or punctuation. For example,
                ' INV12 gives text INV and digits 12, so the next number is 13. With the
                ' LastNumber of 0 set earlier, the text is empty and the next number is 1.
                tempstr = Vchsdt.Rows(I).Item(1).ToString
                Try
                    For Each c As Char In tempstr
                        If Char.IsNumber(c) Then
                            nextNumber.Append(c)
                        ElseIf Char.IsLetter(c) Or System.Text.RegularExpressions.Regex.IsMatch(c, "[`~!@#\$%\^&\*\(\)_\-\+=\{\}\[\]\\\|:;""'<>,\.\?/]") Then
                            nextString.Append(c)
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' Empty or overflowing digit text makes CInt throw, so the numbering restarts at
                ' 1.
                Try
                    NextNumberVal = CInt(nextNumber.ToString()) + 1
                Catch ex As Exception
                    NextNumberVal = 1
                End Try
                Try
                    Vchsdt.Rows(I).Item(2) = nextString.ToString()
                Catch ex As Exception
                    Vchsdt.Rows(I).Item(2) = ""
                End Try

                Vchsdt.Rows(I).Item(3) = NextNumberVal
            Next

            Dim DMIDStr, DMINoStr, FDVch As String
            DMIDStr = Nothing
            DMINoStr = Nothing
            FDVch = Nothing
            Dim VchColNo As Integer = 1
            Dim FoundDMI As Integer = 0
            Dim TotalColNo As Integer = 0
            Try
                Dim XlFoundRnglast As Excel.Range
                'to get the 'DMI_ID' column
                With Globals.ThisAddIn.Application.ActiveSheet.Range("1:1")
                    ' Finds the group column by an exact, case-insensitive match in the header
                    ' row. If there is no match, FoundDMI stays 0.
                    XlFoundRnglast = .Find(What:="" & Cbo_AutoNoCol.SelectedItem & "", LookAt:=Excel.XlLookAt.xlWhole, MatchCase:=False, SearchFormat:=False)
                    If XlFoundRnglast IsNot Nothing Then
                        FoundDMI = XlFoundRnglast.Column
                    End If
                End With
            Catch ex As Exception

            End Try

            Try
                ' The new column goes directly right of the group column; for example, a group
                ' column in C (3) puts it in D (4). ColNo keeps this position for the later
                ' deletion.
                TotalColNo = FoundDMI + 1
                ColNo = TotalColNo
            Catch ex As Exception

            End Try

            Try
                ' A used range address such as $A$1:$F$200 is split and stripped of $ to give
                ' F200, the bottom-right corner of the sort range.
                Dim UsedRangeAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                Dim str() As String = UsedRangeAddress.Split(":"c)
                str(1) = str(1).Replace("$", "")
                ' The address of row 2 of the group column is passed through REMOVEALPHA, and that
                ' result with 2 appended names the sort key cell.
                Globals.ThisAddIn.Application.Cells(2, FoundDMI).Select()
                Dim SelectedRangeAddress As String = Nothing, DMIAddressInNumber As String = Nothing, FirstAlhpaInAdd As String = Nothing
                FirstAlhpaInAdd = Globals.ThisAddIn.Application.ActiveSheet.Name
                SelectedRangeAddress = Globals.ThisAddIn.Application.Selection.Address
                DMIAddressInNumber = REMOVEALPHA(SelectedRangeAddress)
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(FirstAlhpaInAdd & "").Sort.SortFields.Clear()
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(FirstAlhpaInAdd & "").Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(DMIAddressInNumber & "2"), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(FirstAlhpaInAdd & "").Sort
                    ' Sorting from A2 to the used corner without a header row makes all rows of a
                    ' group contiguous. The row walk below relies on this when it compares each
                    ' row with the next.
                    .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & str(1) & ""))
                    .Header = Excel.XlYesNoGuess.xlNo
                    .MatchCase = False
                    .Orientation = Excel.Constants.xlBoth
                    .SortMethod = Excel.XlSortMethod.xlPinYin
                    .Apply()
                End With
            Catch ex As Exception
            End Try

            Try
                ' The whole column is inserted with formats from the left, shifting existing
                ' columns right, and its header cell gets the trimmed column name.
                Globals.ThisAddIn.Application.Cells(1, TotalColNo).EntireColumn.Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1", Type.Missing).Select()
                Globals.ThisAddIn.Application.Cells(1, TotalColNo).Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Trim(Txt_ColName.Text)
                Globals.ThisAddIn.Application.Range("A1", Type.Missing).Select()
            Catch ex As Exception
            End Try
            Dim AccDocNumColNo As Integer = 0
            ' vchNo is empty here, so the primary field column is looked up in the header row
            ' after the insert, where it already reflects the shifted position.
            If vchNo.Rows.Count = 0 Or vchNo.Rows.Count < Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count Then
                Try
                    Dim XlFoundRNgDsi As Excel.Range
                    With Globals.ThisAddIn.Application.ActiveSheet.Range("1:1")
                        XlFoundRNgDsi = .Find(What:="" & Cbo_PrimaryField.SelectedItem & "", LookAt:=Excel.XlLookAt.xlWhole, MatchCase:=False, SearchFormat:=False)
                        If XlFoundRNgDsi IsNot Nothing Then
                            AccDocNumColNo = XlFoundRNgDsi.Column
                        End If
                    End With
                Catch ex As Exception

                End Try
            Else
                AccDocNumColNo = TotalColNo

            End If

            ' Rows 2 to the used row count are numbered, because row 1 is the header.
            For I As Object = 2 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                ' Linear search for the Vchsdt row that matches this row's group value, stopping
                ' at the first match.
                Dim VchName As Integer = -1
                Dim J As Integer = 0
                Do Until J = Vchsdt.Rows.Count OrElse VchName > -1
                    Dim NameStr As String = Vchsdt.Rows(J).Item(0).ToString ' VCHName
                    If NameStr = Globals.ThisAddIn.Application.ActiveSheet.Cells(I, FoundDMI).Value Then ' DMI ID
                        VchName = J
                    End If
                    J += 1
                Loop
                Dim CurrentDMIStr As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(I, FoundDMI).Value ' Current record
                Dim NextDMIStr As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(I + 1, FoundDMI).Value ' Next record
                ' The counter stays unchanged for the next row only when that row has the same
                ' group and the same primary value; otherwise it advances after writing. For
                ' example, rows A/X, A/X, A/Y, B/Z get 1, 1, 2 and 1. The sort uses only the group
                ' column, so equal primary values that are not adjacent get separate numbers.
                If CurrentDMIStr = NextDMIStr Then
                    Dim CurrentDocStr As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(I, AccDocNumColNo).Value ' Current record
                    Dim NextDocStr As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(I + 1, AccDocNumColNo).Value ' Next record
                    If CurrentDocStr = NextDocStr Then
                        Dim AutoNumber1 As String = Vchsdt.Rows(VchName).Item(2).ToString & Vchsdt.Rows(VchName).Item(3).ToString
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(I, TotalColNo).Value = Vchsdt.Rows(VchName).Item(2).ToString & Vchsdt.Rows(VchName).Item(3).ToString
                    Else
                        Dim AutoNumber1 As String = Vchsdt.Rows(VchName).Item(2).ToString & Vchsdt.Rows(VchName).Item(3).ToString
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(I, TotalColNo).Value = Vchsdt.Rows(VchName).Item(2).ToString & Vchsdt.Rows(VchName).Item(3).ToString
                        ' The string plus 1 is evaluated as a number, so 1 becomes 2.
                        Vchsdt.Rows(VchName).Item(3) = Vchsdt.Rows(VchName).Item(3).ToString + 1
                    End If
                Else
                    Dim AutoNumber1 As String = Vchsdt.Rows(VchName).Item(2).ToString & Vchsdt.Rows(VchName).Item(3).ToString
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(I, TotalColNo).Value = Vchsdt.Rows(VchName).Item(2).ToString & Vchsdt.Rows(VchName).Item(3).ToString
                    Vchsdt.Rows(VchName).Item(3) = Vchsdt.Rows(VchName).Item(3).ToString + 1
                End If
            Next

            Try
                ' A second pass joins the prefix or suffix with " - ", giving for example AutoNo -
                ' 1 or 1 - AutoNo. If neither option is checked, the plain numbers stay.
                Dim TotalRecNo As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For I As Integer = 2 To TotalRecNo
                    Try
                        Dim CurrentValue, PrevValue As String
                        CurrentValue = Nothing
                        PrevValue = Nothing
                        CurrentValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(I, TotalColNo).Value
                        If Rb_Prefix.Checked = True Then
                            PrevValue = Trim(Txt_PrefixSuffix.Text) & " - " & CurrentValue
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(I, TotalColNo).Value = PrevValue
                        ElseIf Rb_Suffix.Checked = True Then
                            PrevValue = CurrentValue & " - " & Trim(Txt_PrefixSuffix.Text)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(I, TotalColNo).Value = PrevValue
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The Using block disposes the tip form once the modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using QuickTip As New Frm_TipOftheDay
            QuickTip.ShowDialog()
        End Using
    End Sub
End Class
