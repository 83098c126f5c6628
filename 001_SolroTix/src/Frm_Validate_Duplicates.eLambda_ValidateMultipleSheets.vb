' Compares a key column on a primary worksheet of the active workbook with a key column on a
' secondary worksheet, and shows the outcome in a FrmNavigate results window. With Rb_Primary
' checked, the main queries keep primary-sheet keys that also occur in the secondary column (In).
' With Rb_Secondary checked, they keep primary-sheet keys that do not occur there (Not In). In
' Details mode the distinct keys are listed first, then one parameterised drill-down query per key
' runs over an OLE DB connection to the workbook, and all full rows are merged into one DataSet;
' Summary mode adds a per-key count and exports without drill-down. State is shared through
' fields: gREQryStr is set just before FrmResultsEarlyBinding is called, cDs is read just after it
' returns True, and the gRe settings are copied into ALg audit-log fields after
' EmptyAuditLogVariables.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Imports System.Math
Imports System.Text.RegularExpressions
Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Both top-level branches repeat the same steps and differ only in In versus Not In in the
    ''' main query and in the gReintFld value, so a change to one branch usually needs the same
    ''' change in the other.
    ''' </summary>
    Private Sub eLambda_ValidateMultipleSheets()
        ' Exceptions that reach this outer Catch are dropped silently, so the method simply
        ' returns without a message.
        Try
            ' Primary mode: the main queries use In, so they keep keys of the primary sheet that
            ' also appear in the secondary sheet's chosen column.
            If Rb_Primary.Checked = True Then
                ' resultform stays False while the inputs are being gathered and is set True once
                ' the column lists have been read.
                resultform = False
                DetailsOrSummary = ""
                Dim PrimSht As String = Nothing
                ' Read before StartPrB, so a combo box with no selection throws before the
                ' progress bar is shown and ends in the outer Catch.
                PrimSht = cboPrimarySheet.SelectedItem.ToString
                StartPrB()
                Dim SelCols_ToDis As String = Nothing
                ' gRESelFld_ToDis is cleared and refilled on every run, so it holds only the
                ' display columns checked this time; SelCols_ToDis builds the same list as a
                ' bracketed SQL select list.
                gRESelFld_ToDis.Clear()
                For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(I))
                    ' Brackets let header names with spaces or punctuation be used as column names
                    ' in ACE SQL. Example: checked Name and Amount give [Name],[Amount], once the
                    ' trailing comma is trimmed.
                    SelCols_ToDis = SelCols_ToDis & "[" & lstSelFldsToDisplay.CheckedItems(I).ToString & "]" & ","
                Next
                SelCols_ToDis = SelCols_ToDis.TrimEnd(CType(",", Char))
                SinglsheetOrMultipleSheet = "Multiple"
                ' gReGroupBy is reset first so a grouping from an earlier run cannot leak into
                ' this one; it stays Nothing when no group field is checked, and every later query
                ' choice tests it.
                gReGroupBy = Nothing
                Dim gReCondition As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim GroupByCols As String = Nothing
                    For G As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        ' Example: checked Region and Branch give [Region],[Branch] after the
                        ' trim; this text goes into both the SELECT list and the Group By clause
                        ' of the main query, and the drill-down later reads the same names back as
                        ' grid column names.
                        GroupByCols = GroupByCols & "[" & lstGrpSelFlds.CheckedItems(G).ToString & "]" & ","
                        gReCondition = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(G).ToString & "]))) = '" & CelValue1 & "'" & " And"
                    Next
                    gReGroupBy = GroupByCols.TrimEnd(CType(",", Char))
                End If
                resultform = True

                ' Exceptions that reach the Catch of this Try only end the progress bar; no
                ' message is shown for them.
                Try

                    Dim Prim As String = Nothing
                    Prim = cb_PriShtCols.SelectedItem.ToString
                    Dim Sec As String = Nothing
                    Sec = cb_SecShtCols.SelectedItem.ToString
                    ' The ACE Excel provider addresses a worksheet as [SheetName$], hence the
                    ' appended dollar sign; with HDR=YES the first row of each sheet supplies the
                    ' column names used in brackets.
                    gReFirstFld = PrimSht & "$"
                    GFName = "ValidateDuplicates"
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString & "$"
                    ' Details: list the distinct matching primary keys, then drill down to every
                    ' primary-sheet row for each key.
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        ' These shared fields record the run's settings: the primary column, the
                        ' secondary column, Primary as the mode and Details as the output type.
                        gReRngFrom = Prim
                        gReMinVal = Sec
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        ' EmptyAuditLogVariables runs first, then each ALg field is overwritten
                        ' from its gRe counterpart; gReIncrVal, gReActualcond, gReCondtoDisp and
                        ' gReTblNo are not assigned in this method, so they carry whatever values
                        ' they already held.
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo


                        ' Under Option Compare Text this test is case-insensitive, so yes or YES
                        ' also match; in that case no query runs and the settings are only passed
                        ' to AddTo_TemplateLog.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else
                            ' Comparing a String with Nothing is True for both Nothing and an
                            ' empty string. Example: primary keys A, B, B, C and secondary keys A,
                            ' B give the rows A and B.
                            If gReGroupBy = Nothing Then
                                gREQryStr = "SELECT Distinct [" & Prim & "] FROM [" & gReFirstFld & "] WHERE [" & Prim & "] In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] )"
                            Else
                                ' With grouping, Group By lists the grouping columns and the key,
                                ' so each distinct group and key pair becomes its own row.
                                gREQryStr = "SELECT Distinct [" & Prim & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & Prim & "] In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & Prim & "]"
                            End If

                            ' The drill-down connection below opens the workbook at this path.
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim F As New FrmNavigate
                            With F
                                ' A False return goes to the branch that turns Excel alerts and
                                ' screen updating back on and shows PRISAREX_Err_Msg.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        Try
                                            ' The distinct keys are bound to the grid first
                                            ' because the drill-down loop reads each key, and each
                                            ' grouping value, back out of the grid cells.
                                            .DataGridView1.DataSource = cDs.Tables(0)
                                            '')*************Growth of Drilldown Data
                                            ''Create new Dataset object
                                            DrillDataSet = New DataSet
                                            ' DrillDataSet has just been replaced with an empty
                                            ' DataSet, and every per-key result below is merged
                                            ' into it.
                                            Dim cmd_DrillDown As OleDbCommand = Nothing
                                            Dim da_DrillDown As OleDbDataAdapter = Nothing
                                            Dim ds_DrillDown As System.Data.DataSet = New DataSet
                                            ' One connection is opened for the whole loop and
                                            ' reused by every per-key command; it is closed after
                                            ' the loop, or in the inner Catch before the exception
                                            ' is rethrown.
                                            Dim cn_DrillDown As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                            cn_DrillDown.Open()
                                            Dim cel As String = Nothing
                                            '')**************************************
                                            For RowIndex As Integer = 0 To .DataGridView1.Rows.Count - 1
                                                '' '**************************Growth of Drilldown Data
                                                Dim qryString_DrillDown As String = Nothing
                                                Dim DrillParams As New List(Of Object)
                                                ' CelValue takes the key from the first grid column,
                                                ' which holds the key because the main query selects
                                                ' it first.
                                                CelValue = .DataGridView1.Rows(RowIndex).Cells(0).Value
                                                ' With grouping, the drill-down matches the grouping
                                                ' values as well as the key, so a key shared by two
                                                ' groups returns only the rows of the current group.
                                                If gReGroupBy <> Nothing Then
                                                    Dim Conditn_DrillDown As String = Nothing
                                                    ' An error while reading a cell stops adding
                                                    ' conditions but keeps the ones already built
                                                    ' together with their matching parameters.
                                                    Try
                                                        For G As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                            ' Cells are looked up by grouping column name, which
                                                            ' works because the main query also selected those
                                                            ' columns into the grid. Convert.ToString turns a
                                                            ' DBNull cell into an empty string.
                                                            cel = Convert.ToString(.DataGridView1.Rows(RowIndex).Cells(lstGrpSelFlds.CheckedItems(G).ToString).Value)
                                                            Dim strCol As String = lstGrpSelFlds.CheckedItems(G).ToString
                                                            ' Columns in gCFStr are compared as text and columns
                                                            ' in gCFNum are wrapped in CStr so the sheet value
                                                            ' meets a string parameter; a column in neither list
                                                            ' adds no condition and no parameter.
                                                            ' IIf(IsNull(...),'',...) maps blank sheet cells to
                                                            ' '', so a blank Region gives cel = "" and matches
                                                            ' only rows whose Region is empty.
                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(G).ToString) Then
                                                                ' Each condition ends in " And " and its value is
                                                                ' added to DrillParams in the same order, because
                                                                ' OLE DB fills ? placeholders by position, not by
                                                                ' name.
                                                                Conditn_DrillDown = Conditn_DrillDown & "IIf(IsNull([" & strCol & "]),'', [" & strCol & "]) = ?" & " And "
                                                                DrillParams.Add(If(cel, ""))
                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(G).ToString) Then
                                                                Conditn_DrillDown = Conditn_DrillDown & "Cstr(IIf(IsNull([" & strCol & "]),'',[" & strCol & "])) = ?" & " And "
                                                                DrillParams.Add(If(cel, ""))
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try
                                                    ' These trims strip the trailing " And ": spaces,
                                                    ' then d, n and A, then any space left. Example:
                                                    ' "... = ? And " becomes "... = ?". TrimEnd removes
                                                    ' every trailing copy of a character, which does no
                                                    ' harm here because each condition ends in a
                                                    ' question mark.
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType(" ", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType("d", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType("n", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType("A", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType(" ", Char))
                                                    If rb_Details.Checked Then
                                                        ' The key condition comes last, so the key value is
                                                        ' added to DrillParams after all grouping values.
                                                        qryString_DrillDown = "Select " & SelCols_ToDis & " From [" & gReFirstFld & "] WHERE " & (Conditn_DrillDown) & " And [" & Prim & "] = ?"
                                                        ' For a text key the value is CelValue, or an empty
                                                        ' string if it is Nothing; otherwise it is the raw
                                                        ' first-column cell, the same cell CelValue was read
                                                        ' from.
                                                        DrillParams.Add(If(gCFStr.Contains(Prim), If(CelValue, ""), .DataGridView1.Rows(RowIndex).Cells(0).Value))
                                                        qryString_DrillDown = If(qryString_DrillDown = Nothing, "", qryString_DrillDown)
                                                    ElseIf rb_Summary.Checked Then
                                                    End If
                                                Else
                                                    ' Without grouping only the key is matched, with one
                                                    ' placeholder and one parameter.
                                                    If rb_Details.Checked Then
                                                        If gCFStr.Contains(Prim) Then
                                                            ' The placeholder takes the key of the current
                                                            ' result row, so the Add call below must stay
                                                            ' paired with it.
                                                            qryString_DrillDown = "Select " & SelCols_ToDis & " From [" & gReFirstFld & "] WHERE [" & Prim & "] = ?"
                                                            DrillParams.Add(If(CelValue, ""))
                                                        Else
                                                            qryString_DrillDown = "Select " & SelCols_ToDis & " From [" & gReFirstFld & "] WHERE [" & Prim & "] = ?"
                                                            ' A non-text key is passed as the grid cell's own
                                                            ' object, so AddWithValue infers the parameter type
                                                            ' from that value.
                                                            DrillParams.Add(.DataGridView1.Rows(RowIndex).Cells(0).Value)
                                                        End If
                                                    End If
                                                    If rb_Summary.Checked Then
                                                    End If
                                                End If
                                                Try
                                                    ds_DrillDown = New DataSet
                                                    ' A fresh DataSet and command are made for each key.
                                                    ' CommandTimeout is in seconds, so each drill-down
                                                    ' may run for up to five minutes.
                                                    cmd_DrillDown = New OleDbCommand(qryString_DrillDown, cn_DrillDown)
                                                    cmd_DrillDown.CommandType = CommandType.Text
                                                    cmd_DrillDown.CommandTimeout = 300
                                                    ' Pass the parameters' values
                                                    AssignParameters(cmd_DrillDown, Nothing)
                                                    For Each DrillParam As Object In DrillParams
                                                        cmd_DrillDown.Parameters.AddWithValue("?", DrillParam)
                                                    Next
                                                    da_DrillDown = New OleDbDataAdapter(cmd_DrillDown)
                                                    ' Fill creates a table named Table; Merge then
                                                    ' appends its rows to the table of that name in
                                                    ' DrillDataSet, so after the loop Tables(0) holds
                                                    ' the rows of every key. Example: keys A and B with
                                                    ' 1 and 2 sheet rows give 3 merged rows.
                                                    da_DrillDown.Fill(ds_DrillDown)
                                                    cmd_DrillDown.Cancel()
                                                    If IsNothing(DrillDataSet) = True Then
                                                        DrillDataSet = ds_DrillDown
                                                    Else
                                                        DrillDataSet.Merge(ds_DrillDown)
                                                    End If
                                                Catch ex As Exception
                                                    ' Closing before rethrowing keeps the connection
                                                    ' from staying open; the rethrown exception reaches
                                                    ' the Catch below, which shows Error in Result
                                                    ' Binding with its message.
                                                    cn_DrillDown.Close()
                                                    Throw
                                                End Try
                                            Next
                                            '''''''''***************************************************
                                            cn_DrillDown.Close()
                                            ' cDs is replaced by the drill-down rows, so anything
                                            ' reading cDs after this sees full sheet rows instead
                                            ' of the distinct key list.
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            cDs = New DataSet
                                            cDs = DrillDataSet
                                            EndProgressBar()
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                            End If
                                            ' ExportToExcel is called whether or not the merge
                                            ' produced any rows.
                                            .ExportToExcel()
                                        Catch ex As Exception
                                            EndProgressBar()
                                            MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try
                                    End If

                                Else
                                    ' On a False return Excel alerts and screen updating are
                                    ' turned back on, and PRISAREX_Err_Msg supplies the message
                                    ' text.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    Else
                        ' Summary: one row per matching key, or per key and group, with the number
                        ' of primary-sheet rows in a Count_ column; no drill-down runs.
                        DetailsOrSummary = "Summary"
                        gReRngFrom = Prim
                        gReMinVal = Sec
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Example: with Prim named ID, primary keys A, B, B, C against
                                ' secondary A, B give ID A with Count_ID 1 and ID B with Count_ID
                                ' 2.
                                gREQryStr = "SELECT Distinct [" & Prim & "], Count([" & Prim & "]) as [Count_" & Prim & "] FROM [" & gReFirstFld & "] WHERE [" & Prim & "] In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] ) Group By [" & Prim & "]"
                            Else
                                gREQryStr = "SELECT Distinct [" & Prim & "]," & gReGroupBy & ",Count([" & Prim & "]) as [Count_" & Prim & "] FROM [" & gReFirstFld & "] WHERE [" & Prim & "] In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & Prim & "]"
                            End If
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim F As New FrmNavigate
                            With F
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    Else
                                        ' Summary results in cDs are exported as the main query
                                        ' returned them.
                                        .ExportToExcel()
                                    End If
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If

                    End If
                Catch ex As Exception
                    ' EndProgressBar closes the bar started by StartPrB when anything in this
                    ' block fails.
                    EndProgressBar()
                End Try
            ElseIf Rb_Secondary.Checked = True Then
                resultform = False
                DetailsOrSummary = ""
                Dim PrimSht As String = Nothing
                PrimSht = cboPrimarySheet.SelectedItem.ToString
                StartPrB()
                Dim SelCols_ToDis As String = Nothing
                gRESelFld_ToDis.Clear()
                For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(I))
                    SelCols_ToDis = SelCols_ToDis & "[" & lstSelFldsToDisplay.CheckedItems(I).ToString & "]" & ","
                Next
                SelCols_ToDis = SelCols_ToDis.TrimEnd(CType(",", Char))
                ' The shared fields are reset as in the Primary branch, so a grouping from an
                ' earlier run is dropped before the checked group fields are read.
                SinglsheetOrMultipleSheet = "Multiple"
                gReGroupBy = Nothing
                Dim gReCondition As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim GroupByCols As String = Nothing
                    For G As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GroupByCols = GroupByCols & "[" & lstGrpSelFlds.CheckedItems(G).ToString & "]" & ","
                        gReCondition = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(G).ToString & "]))) = '" & CelValue1 & "'" & " And"
                    Next
                    gReGroupBy = GroupByCols.TrimEnd(CType(",", Char))
                End If
                resultform = True
                Try
                    Dim Prim As String = Nothing
                    ' Prim takes the column chosen for the primary sheet and Sec the one
                    ' chosen for the secondary sheet. The queries read from gReFirstFld.
                    Prim = cb_PriShtCols.SelectedItem.ToString
                    Dim Sec As String = Nothing
                    Sec = cb_SecShtCols.SelectedItem.ToString
                    ' As in the Primary branch, both sheet names get the $ suffix the ACE provider
                    ' needs.
                    gReFirstFld = PrimSht & "$"
                    GFName = "ValidateDuplicates"
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString & "$"
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReRngFrom = Prim
                        gReMinVal = Sec
                        ' Secondary is the only value that differs from the Primary Details
                        ' settings.
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo


                        ' Template mode, matched case-insensitively, records the settings instead
                        ' of querying.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Example: primary keys A, B, C, C against secondary A, B return
                                ' only C, once, because of Distinct.
                                gREQryStr = "SELECT Distinct [" & Prim & "] FROM [" & gReFirstFld & "] WHERE [" & Prim & "] Not In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] )"
                            Else
                                gREQryStr = "SELECT Distinct [" & Prim & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & Prim & "] Not In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & Prim & "]"
                            End If
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim F As New FrmNavigate
                            With F
                                ' The same cDs check applies: a False return shows
                                ' PRISAREX_Err_Msg after Excel alerts and screen updating are
                                ' turned back on.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        Try
                                            .DataGridView1.DataSource = cDs.Tables(0)
                                            '')*************Growth of Drilldown Data
                                            ''Create new Dataset object
                                            DrillDataSet = New DataSet
                                            Dim cmd_DrillDown As OleDbCommand = Nothing
                                            Dim da_DrillDown As OleDbDataAdapter = Nothing
                                            Dim ds_DrillDown As System.Data.DataSet = New DataSet
                                            ' One connection to the active workbook serves every
                                            ' drill-down command in the loop.
                                            Dim cn_DrillDown As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                            cn_DrillDown.Open()
                                            Dim cel As String = Nothing
                                            '')**************************************
                                            For RowIndex As Integer = 0 To .DataGridView1.Rows.Count - 1
                                                '' '**************************Growth of Drilldown Data
                                                Dim qryString_DrillDown As String = Nothing
                                                Dim DrillParams As New List(Of Object)
                                                ' The key comes from the first grid column and fills
                                                ' the last placeholder of each drill-down query.
                                                CelValue = .DataGridView1.Rows(RowIndex).Cells(0).Value
                                                ' Grouping values are matched per row, so rows with
                                                ' the same key but another group are not pulled in.
                                                If gReGroupBy <> Nothing Then
                                                    Dim Conditn_DrillDown As String = Nothing
                                                    Try
                                                        For G As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                            cel = Convert.ToString(.DataGridView1.Rows(RowIndex).Cells(lstGrpSelFlds.CheckedItems(G).ToString).Value)
                                                            Dim strCol As String = lstGrpSelFlds.CheckedItems(G).ToString
                                                            ' Same typing rule as the Primary branch: gCFStr
                                                            ' columns compare as text, gCFNum columns through
                                                            ' CStr, and other columns add nothing.
                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(G).ToString) Then
                                                                Conditn_DrillDown = Conditn_DrillDown & "IIf(IsNull([" & strCol & "]),'', [" & strCol & "]) = ?" & " And "
                                                                DrillParams.Add(If(cel, ""))
                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(G).ToString) Then
                                                                Conditn_DrillDown = Conditn_DrillDown & "Cstr(IIf(IsNull([" & strCol & "]),'',[" & strCol & "])) = ?" & " And "
                                                                DrillParams.Add(If(cel, ""))
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try
                                                    ' Strips the trailing " And " left by the last
                                                    ' condition.
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType(" ", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType("d", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType("n", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType("A", Char))
                                                    Conditn_DrillDown = Conditn_DrillDown.TrimEnd(CType(" ", Char))

                                                    If rb_Details.Checked Then
                                                        ' Placeholders run grouping values first and the key
                                                        ' last, matching the order of DrillParams.
                                                        qryString_DrillDown = "Select " & SelCols_ToDis & " From [" & gReFirstFld & "] WHERE " & (Conditn_DrillDown) & " And [" & Prim & "] = ?"
                                                        DrillParams.Add(If(gCFStr.Contains(Prim), If(CelValue, ""), .DataGridView1.Rows(RowIndex).Cells(0).Value))
                                                        qryString_DrillDown = If(qryString_DrillDown = Nothing, "", qryString_DrillDown)
                                                    ElseIf rb_Summary.Checked Then
                                                    End If
                                                Else
                                                    If rb_Details.Checked Then
                                                        If gCFStr.Contains(Prim) Then
                                                            ' Key-only drill-down: a single placeholder for the
                                                            ' key.
                                                            qryString_DrillDown = "Select " & SelCols_ToDis & " From [" & gReFirstFld & "] WHERE [" & Prim & "] = ?"
                                                            DrillParams.Add(If(CelValue, ""))
                                                        Else
                                                            qryString_DrillDown = "Select " & SelCols_ToDis & " From [" & gReFirstFld & "] WHERE [" & Prim & "] = ?"
                                                            DrillParams.Add(.DataGridView1.Rows(RowIndex).Cells(0).Value)
                                                        End If
                                                    End If
                                                    If rb_Summary.Checked Then
                                                    End If
                                                End If
                                                Try
                                                    ds_DrillDown = New DataSet
                                                    ' Each key gets its own command on the shared
                                                    ' connection, with a 300-second timeout.
                                                    cmd_DrillDown = New OleDbCommand(qryString_DrillDown, cn_DrillDown)
                                                    cmd_DrillDown.CommandType = CommandType.Text
                                                    cmd_DrillDown.CommandTimeout = 300
                                                    ' Pass the parameters' values
                                                    AssignParameters(cmd_DrillDown, Nothing)
                                                    For Each DrillParam As Object In DrillParams
                                                        cmd_DrillDown.Parameters.AddWithValue("?", DrillParam)
                                                    Next
                                                    da_DrillDown = New OleDbDataAdapter(cmd_DrillDown)
                                                    ' Rows for each key accumulate in
                                                    ' DrillDataSet.Tables(0) through Merge.
                                                    da_DrillDown.Fill(ds_DrillDown)
                                                    cmd_DrillDown.Cancel()
                                                    If IsNothing(DrillDataSet) = True Then
                                                        DrillDataSet = ds_DrillDown
                                                    Else
                                                        DrillDataSet.Merge(ds_DrillDown)
                                                    End If
                                                Catch ex As Exception
                                                    ' The connection is closed, then the error goes to
                                                    ' the Catch that reports Error in Result Binding.
                                                    cn_DrillDown.Close()
                                                    Throw
                                                End Try
                                            Next
                                            '''''''''***************************************************
                                            cn_DrillDown.Close()
                                            ' cDs now points at the merged drill-down rows instead
                                            ' of the key list.
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            cDs = New DataSet
                                            cDs = DrillDataSet
                                            EndProgressBar()
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                            End If
                                            ' The export runs after the grid has been bound to the
                                            ' merged rows.
                                            .ExportToExcel()
                                        Catch ex As Exception
                                            EndProgressBar()
                                            MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try
                                    End If

                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    Else
                        ' Summary for Secondary mode: row counts per primary key not found in the
                        ' secondary sheet, without drill-down.
                        DetailsOrSummary = "Summary"
                        gReRngFrom = Prim
                        gReMinVal = Sec
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Example: with Prim named ID, primary keys A, B, C, C against
                                ' secondary A, B give one row, ID C with Count_ID 2.
                                gREQryStr = "SELECT Distinct [" & Prim & "], Count([" & Prim & "]) as [Count_" & Prim & "] FROM [" & gReFirstFld & "] WHERE [" & Prim & "] Not In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] ) Group By [" & Prim & "]"
                            Else
                                gREQryStr = "SELECT Distinct [" & Prim & "]," & gReGroupBy & ",Count([" & Prim & "]) as [Count_" & Prim & "] FROM [" & gReFirstFld & "] WHERE [" & Prim & "] Not In (SELECT [" & Sec & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & Prim & "]"
                            End If

                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim F As New FrmNavigate
                            With F
                                ' cDs.Tables(0) is read only after FrmResultsEarlyBinding returns
                                ' True.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        ' Returns straight after the No Records Found message,
                                        ' with the progress bar already closed.
                                        Exit Sub
                                    Else
                                        .ExportToExcel()
                                    End If
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If

                    End If
                Catch ex As Exception
                    ' Any failure in this branch ends the progress bar without a message.
                    EndProgressBar()
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
