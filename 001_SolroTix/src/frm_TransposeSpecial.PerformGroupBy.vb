Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports WINCER_GRD.IntExt
Imports System.Data.SqlClient
Imports WINCER_PF
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports WINCER_TAB
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    Protected Sub PerformGroupBy()
        Try

            EmptyGlobalVariables()
            gReActualcond = Nothing
            gReGroupBy = Nothing
            gReGroupByQry = Nothing

            gReFirstFld = "[" & cb_BaseColumn.Text & "]"
            gReSecFld = "[" & cb_TransposeColumn.Text & "]"

            If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
            ElseIf OptRange.Checked And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)

            End If

            ' Check Group By Same as records

            Dim iCounT As Integer

            For iCounT = 0 To lstGrpSelFlds.Items.Count - 1


                If lstGrpSelFlds.GetItemChecked(iCounT) Then
                    If cb_BaseColumn.Text = lstGrpSelFlds.Items(iCounT) Then
                        tabCtrlNumericStrat.SelectedIndex = 0
                        MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub

                    End If
                End If

            Next

            AddGroupByFieldsPost(lstGrpSelFlds)
            gReRngFrom = txtFrom.Text

            gReRngTo = txtTo.Text

            Try

                gRESelFld_ToDis = New ArrayList

                For counter As Integer = 0 To Lst_SelInputFld.Items.Count - 1


                    If Lst_SelInputFld.GetItemChecked(counter) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(counter).ToString())
                    End If
                Next

            Catch ex As Exception

            End Try

            If Svr_sCAAT_Active = True Then

                If gReGroupBy <> Nothing Then
                    gREQryStr = "Select " & gReFirstFld & "," & gReGroupByQry & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReGroupBy & "" & gReFirstFld & " "
                End If

            ElseIf Svr_sCAAT_Active = False Then

                If gReGroupBy <> Nothing Then
                    gREQryStr = "Select " & gReFirstFld & "," & gReGroupByQry & " from [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & "" & gReFirstFld & " "
                End If
            End If

            GFName = "TrendLine"
            If eCTemp = "Yes" Then
                temp_GFunName = "TrendLine"
                AddTo_TemplateLog(1)
            Else
                Using Jnt4 As New FrmNavigate
                    Dim FNavInst4 As FrmNavigate = Jnt4
                    If Svr_sCAAT_Active = True Then
                        If Server_Connection.FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndPrb()
                                MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndPrb()
                            Exit Sub
                        End If
                    ElseIf Svr_sCAAT_Active = False Then
                        If GlobalVariable1.FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndPrb()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndPrb()
                            Exit Sub
                        End If
                    End If

                    Dim dt_TillDate As New DataTable
                    dt_TillDate = cDs.Tables(0).Copy

                    cDs = New DataSet

                    Dim cnt_Filed As String = Nothing
                    Try
                        Dim strArr() As String
                        strArr = gReGroupBy.Split(",")
                        cnt_Filed = "cnt_" & strArr(0).Replace("[", "").Replace("]", "")
                    Catch ex As Exception

                    End Try

                    processThread.Show("Extracting data...Please wait.")

                    Dim trendlinecnd As Integer
                    Try
                        trendlinecnd = CType(txt_TrendCondtion.Text, Integer)
                    Catch ex As Exception
                        If Chk_Count_Occurrence.Checked = True Then
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End If
                    End Try


                    Dim dt_LoadAll As New DataTable
                    Try
                        If Chk_Count_Occurrence.Checked = True Then
                            dt_LoadAll = dt_TillDate.Select("[" & cnt_Filed & "]  > " & trendlinecnd & "").CopyToDataTable
                        Else
                            dt_LoadAll = dt_TillDate
                        End If


                    Catch ex As Exception
                        EndPrb()
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    cDs.Tables.Add(dt_LoadAll)

                    AddToAuditLog(cDs.Tables(0).Rows.Count)

                    Jnt4.DataGridView1.DoubleBuffered(True)
                    Jnt4.DataGridView1.DataSource = cDs.Tables(0)

                    Dim dtgr As DataSet = Extract_Result_from_CDs(Jnt4.DataGridView1)

                    cDs = New DataSet
                    cDs = dtgr.Copy
                    Jnt4.DataGridView1.DataSource = Nothing

                    FNavInst4.ExportToExcel()

                    Try

                        Dim SheetName As Object ' READ ACTIVE SHEET NAME
                        SheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Dim rcount As Integer
                        rcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        Dim fold_Name As String = cb_BaseColumn.SelectedItem.ToString

                        Dim cnt_Col As Integer = 0

                        For itr As Integer = 0 To gCFDate.Count - 1

                            Dim dTxt_Date As String = Nothing

                            dTxt_Date = gCFDate(itr).ToString

                            For i As Integer = 0 To gCFOrderFields.Count - 1

                                If gCFOrderFields(i).ToString = dTxt_Date Then
                                    cnt_Col = i + 1
                                End If

                            Next

                            Dim fCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(dTxt_Date, Globals.ThisAddIn.Application.ActiveCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, System.Reflection.Missing.Value, False)
                            If fCell Is Nothing Then Continue For
                            fCell.Select()
                            Dim acAddress As String = Nothing
                            acAddress = Globals.ThisAddIn.Application.Selection.Address
                            acAddress = REMOVEALPHA(acAddress)
                            Try

                                Globals.ThisAddIn.Application.ActiveSheet.Columns(acAddress & ":" & acAddress & "").Select
                                Try
                                    Globals.ThisAddIn.Application.Selection.Replace(What:=".", Replacement:="/", LookAt:=Excel.XlLookAt.xlPart, _
                        SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                        ReplaceFormat:=False)
                                Catch ex As Exception

                                End Try

                                Globals.ThisAddIn.Application.Cells(1, 1).select()
                                Globals.ThisAddIn.Application.Columns(acAddress & ":" & acAddress & "", System.Reflection.Missing.Value).EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                            Catch ex As Exception

                            End Try

                            For i As Integer = 2 To rcount
                                Try

                                    If (Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).Value.ToString Is Nothing) Or (Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).Value.ToString Is DBNull.Value) Then

                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).FormulaR1C1 = "=DATEVALUE(""" & Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).Value & """)"
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).Select()
                                        Globals.ThisAddIn.Application.Selection.Copy()
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).Select()
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=False)
                                        Globals.ThisAddIn.Application.CutCopyMode = False


                                    End If
                                Catch ex As Exception
                                    Try
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).value = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt_Col).Value
                                    Catch ex2 As Exception

                                    End Try
                                End Try
                            Next
                            Try
                                Globals.ThisAddIn.Application.Columns(acAddress & ":" & acAddress & "", System.Reflection.Missing.Value).entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                            Catch ex As Exception

                            End Try

                        Next

                    Catch ex As Exception

                    End Try

                    EndPrb()

                    Try
                        If TL_ExtractValue = "Empty" Then
                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                    processThread.Show("Adding trendline...Please wait.")
                    Try
                        If Rb_DisplayForm.Checked Then
                            addTrendlineNewlogic(cDs.Tables(0))
                        Else
                            AddTrendLine()
                        End If
                    Catch ex As Exception
                        EndPrb()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try

                    AdditionalOptions()
                    Date_Formatting()
                    EndPrb()

                    FNavInst4 = Nothing
                End Using

            End If

        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub


    ''' <summary>
    ''' For each row of the trend-line grid (one value of gReFirstFld, within its gReGroupBy
    ''' group), reads the matching records and keeps the count, sum, average, minimum and maximum
    ''' of gReSecFld; with Chk_Variances only rows whose max-to-min variance exceeds
    ''' txt_Resultcondition. Returns the records kept (as Frm_Trendline does).
    ''' </summary>
    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As DataGridView) As DataSet
        Dim Ds As New DataSet
        Try
            Dim ExtractString As String = Nothing
            Try
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For i1 = 0 To gCFOrderFields.Count - 1
                            ExtractString = ExtractString & "[" & gCFOrderFields.Item(i1) & "],"
                        Next
                    Else
                        For i1 = 0 To gCFAllFields.Count - 1
                            ExtractString = ExtractString & "[" & gCFAllFields.Item(i1) & "],"
                        Next
                    End If
                Else
                    For i1 = 0 To gRESelFld_ToDis.Count - 1
                        If gCFDate.Contains(gRESelFld_ToDis(i1).ToString) Then
                            ExtractString = ExtractString & "[" & gRESelFld_ToDis(i1).ToString & "]" & ","
                        Else
                            ExtractString = ExtractString & "[" & gRESelFld_ToDis(i1).ToString & "]" & ","
                        End If
                    Next
                End If
                ExtractString = ExtractString.TrimEnd(",")
            Catch ex As Exception
            End Try
            SamplingDataAdapter = New DataTable
            ' Variances needs a numeric threshold; without one no group can be compared.
            If Chk_Variances.Checked = True AndAlso Not IsNumeric(txt_Resultcondition.Text) Then
                MessageBox.Show("Enter a numeric threshold for Variances.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ds.Tables.Add(SamplingDataAdapter)
                Return Ds
            End If
            For rws = 0 To DataGridView1.Rows.Count - 1
                CelValue = DataGridView1.Rows(rws).Cells(0).Value
                Dim DgvCurrentValue As Object = DataGridView1.Rows(rws).Cells(0).Value
                Dim SqlString As String = Nothing

                Call AddGroupByClauseForDrillDown(rws, DataGridView1)

                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                Try
                    CelValue = CelValue.trim
                Catch ex As Exception
                End Try
                Try
                    If CelValue = Nothing Then
                        SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE " & gReFirstFld & " Is Null " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                    Else
                        If IsDate(CelValue) Then
                            SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE  format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & CelValue & "',""dd/mm/yyyy"")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                        ElseIf IsNumeric(CelValue) Then
                            SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE " & gReFirstFld & " = " & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                        Else

                            SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE " & gReFirstFld & " = '" & Convert.ToString(CelValue).Replace("'", "''") & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                        End If
                    End If


                    Ds1 = FillDataset(SqlString, CommandType.Text, Nothing)
                Catch ez As Exception
                    Continue For
                End Try
                Try
                    Dim c1 As String = Nothing
                    Dim c2 As String = Nothing
                    Dim c3 As String = Nothing
                    Dim c4 As String = Nothing
                    Dim c5 As String = Nothing

                    Try
                        c1 = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c2 = Ds1.Tables(0).Compute("Sum(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c3 = Ds1.Tables(0).Compute("Avg(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c4 = Ds1.Tables(0).Compute("Max(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c5 = Ds1.Tables(0).Compute("Min(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Dim MVF As String = Nothing
                    Try
                        MVF = (((c4) - (c5)) * 100) / c5
                    Catch ex As Exception
                    End Try
                    Try
                        If Chk_Variances.Checked = True Then
                            If MVF > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then
                                Try
                                    Ary_Cond.Add(DgvCurrentValue)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(c1)
                                    Ary_Sum.Add(c2)
                                    Ary_Avg.Add(c3)
                                    Ary_Min.Add(c5)
                                    Ary_Max.Add(c4)
                                Catch ex As Exception
                                End Try
                                Call Insert_Into_Table_for_TrendLine(Ds1)
                            Else
                            End If
                        Else
                            Try
                                Ary_Cond.Add(DgvCurrentValue)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(c1)
                                Ary_Sum.Add(c2)
                                Ary_Avg.Add(c3)
                                Ary_Min.Add(c5)
                                Ary_Max.Add(c4)
                            Catch ex As Exception
                            End Try
                            Call Insert_Into_Table_for_TrendLine(Ds1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next

            Ds.Tables.Add(SamplingDataAdapter)
        Catch d As Exception
        End Try

        Return Ds
    End Function

    Private Sub AddGroupByClauseForDrillDown(ByVal selRowNum As Integer, ByVal DataGridView1 As DataGridView)
        Dim dgvCurrentValue As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Try
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "Where "
            Dim TempColName(0) As String
            Dim ColumnName As String
            ColumnName = gReGroupBy.ToString.Replace("[", "")
            ColumnName = ColumnName.Replace("]", "")
            TempColName = ColumnName.Split(",")
            Dim SplitColumn() As String = gReGroupBy.Split(",")
            For cnt As Integer = 0 To SplitColumn.Count - 1
                dgvCurrentValue = Nothing
                CntValue = DataGridView1.Rows(selRowNum).Cells(Trim(TempColName.GetValue(cnt).ToString)).Value
                If IsCharacterField(SplitColumn.GetValue(cnt).ToString) Then
                    If IsDBNull(CntValue) Then
                        dgvCurrentValue = dgvCurrentValue & "LCASE(" & SplitColumn.GetValue(cnt).ToString & ") IS NULL"
                    Else
                        dgvCurrentValue = dgvCurrentValue & "LCASE(" & SplitColumn.GetValue(cnt).ToString & ")='" & Convert.ToString(CntValue).Replace("'", "''") & "',"
                    End If
                ElseIf isDateField(SplitColumn.GetValue(cnt).ToString) Then
                    If IsDBNull(CntValue) Then
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & " IS NULL"
                    Else
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & " = format('" & CntValue & "','mm/dd/yyyy'),"
                    End If
                ElseIf isNumericField(SplitColumn.GetValue(cnt).ToString) Then
                    If IsDBNull(CntValue) Then
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & " IS NULL"
                    Else
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & "=" & Convert.ToString(CntValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                    End If
                End If
                Try
                    dgvCurrentValue = dgvCurrentValue.TrimEnd(",")
                    dgvCurrentValue &= " and "
                    gDGVcurrentValueGroupBy += dgvCurrentValue
                Catch ex As Exception
                End Try
            Next
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
    End Sub
End Class
