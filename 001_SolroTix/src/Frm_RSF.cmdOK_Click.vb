' Runs the relative size factor analysis for an Excel add-in when the OK button is clicked. For
' each value of a chosen field it finds the two largest distinct amounts of a numeric field, or
' the two smallest, optionally split by one group field. The button first checks the form and
' writes its choices into GlobalVariable1. Rows are then copied from the source sheet into a
' working Access file, reduced there into temp1 and temp2, and joined into one DataTable that
' becomes GlobalVariable1.cDs.Tables(0). From that table the run either exports through
' FrmNavigate to a workbook, or adds computed columns, keeps the chosen percentage bands and
' sorts, then draws a trendline or shows FrmNavigate. Almost all state is shared through
' GlobalVariable1, so the method sets each global before the queries and calls that use it.
Option Compare Text
Imports System.Data.OleDb
Imports SolroTix.Globals
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports WINCER_PF
Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the relative size factor test from the form's settings. It checks the input, then
    ''' copies the table named by GlobalVariable1.tabname into RSFTemp in Prisarex.mdb. It builds
    ''' temp1 with each first-field value's row count and largest or smallest amount, and temp2 with
    ''' the next amount, then joins them. Next it either exports to Excel, draws a trendline, or
    ''' adds variance, factor and %RSF, filters by band, sorts and shows FrmNavigate. The result
    ''' travels through GlobalVariable1.cDs.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Option Compare Text makes every string = test in this file ignore case, so "true" or
        ' "TRUE" also takes the eLambda route. That route hands the whole click to
        ' eLambda_RSF_Function, and none of the checks or queries below run.
        If GlobalVariable1.eLambda_Status = "True" Then
            eLambda_RSF_Function()
        Else
            Try
                ' If no numeric field is selected, SelectedItem is Nothing and ToString throws.
                ' The empty Catch then skips the add, and the check below reports the missing
                ' field. A field already added by an earlier refused click is not added again.
                If Not GlobalVariable1.SamplingLoadFields.Contains(Cbo_NumericField.SelectedItem.ToString()) Then
                    GlobalVariable1.SamplingLoadFields.Add(Cbo_NumericField.SelectedItem.ToString())
                End If
            Catch ex As Exception
            End Try
            ' This Try wraps the whole analysis. Steps without their own Try end in its Catch,
            ' which closes the form and shows a general message instead of the exception text.
            Try
                ' This is called before any gRe or trend global is written below, so whatever it
                ' resets cannot erase this run's settings. Because it comes before the checks, a
                ' click refused by the checks still leaves the globals reset.
                GlobalVariable1.EmptyGlobalVariables()
                ' Clearing the provider first removes the marks from an earlier refused click, so
                ' only the current problem is flagged.
                ErrorProvider1.Clear()
                ' This is checked after the sampling step above, so that step runs even when the
                ' field is missing. The form stays open for correction.
                If Cbo_NumericField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Cbo_NumericField, "Please Select Numeric Field")
                    Exit Sub
                End If

                ' The trend value is required whenever trendline mode is on, even if
                ' Chk_Count_Occurrence is unchecked and the value is never read. The check only
                ' rejects empty text. Any other entry is pasted as written into the DataTable
                ' filter expression further down.
                If GlobalVariable1.TrendLineStatus = True Then
                    If txt_TrConditionVal.Text = "" Then
                        ErrorProvider1.SetError(txt_TrConditionVal, "Please enter the value")
                        Exit Sub
                    End If
                End If
                If Rb_ExcelSheet.Checked = True Then
                    ' A new workbook needs both a save location and a name. The location is tested
                    ' first, so a user who left both empty sees only the location message. The
                    ' text of neither is checked here; SaveAs in the export block reports a folder
                    ' or name it cannot use.
                    If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                        If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                            MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        ElseIf GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                            MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
                ' These choices are only written to the TrendChart globals; nothing later in this
                ' method reads them. With Rb_WorkSheet, the new-sheet and below-data flags follow
                ' their buttons. Rb_DisplayForm forces both flags False. If neither placement
                ' button is checked, the three flags keep their earlier values.
                If rb_Chart.Checked = True Then
                    If Rb_WorkSheet.Checked = True Then
                        GlobalVariable1.TrendChartDisplayForm = False
                        If rb_newsheet.Checked = True Then
                            GlobalVariable1.TrendChartNewsheet = True
                        Else
                            GlobalVariable1.TrendChartNewsheet = False
                        End If
                        If rb_BelowData.Checked = True Then
                            GlobalVariable1.TrendChartPositionBelow = True
                        Else
                            GlobalVariable1.TrendChartPositionBelow = False
                        End If
                    ElseIf Rb_DisplayForm.Checked = True Then
                        GlobalVariable1.TrendChartDisplayForm = True
                        GlobalVariable1.TrendChartNewsheet = False
                        GlobalVariable1.TrendChartPositionBelow = False
                    End If
                End If
                ' The bar starts only after the checks above have passed. The no-records exit, the
                ' export exit, the error Catch and the ends of both result paths call
                ' EndProgressBar.
                GlobalVariable1.STartProgressBar()
                ' gReMinVal holds the direction text, High or Low. If neither button is checked it
                ' keeps its old text and no q1 or q2 is built below. The first ExecuteNonQuery on
                ' the temp tables then has no command text and fails into the outer Catch.
                If Rb_High.Checked = True Then
                    GlobalVariable1.gReMinVal = "High"
                ElseIf Rb_Low.Checked = True Then
                    GlobalVariable1.gReMinVal = "Low"
                End If
                ' Only Cbo_NumericField was checked for a selection. An empty cbo_MVFField makes
                ' this ToString throw, and the outer Catch closes the form.
                GlobalVariable1.gReFirstFld = cbo_MVFField.SelectedItem.ToString
                GlobalVariable1.gReSecFld = Cbo_NumericField.SelectedItem.ToString
                GlobalVariable1.gReMinVal = GlobalVariable1.gReMinVal
                ' Four cases build the WHERE text that is appended to the source query, and
                ' condition and range text go in exactly as typed. Example: OptAll with the
                ' condition [Amount] > 500 gives " WHERE [Amount] > 500". OptAll with no condition
                ' leaves both values Nothing, so the whole sheet is copied. If neither option is
                ' checked, both values keep what they held before.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    GlobalVariable1.gReCondtoDisp = Nothing
                    GlobalVariable1.gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                    GlobalVariable1.gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                    GlobalVariable1.gReActualcond = " WHERE " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                    GlobalVariable1.gReActualcond = " WHERE " & Trim(txtCondition.Text) & _
                        " AND " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                ' AddGroupByFieldsPost receives the same list box that the loop further down reads
                ' to set gReGroupBy.
                GlobalVariable1.AddGroupByFieldsPost(lstGrpSelFlds)
                GlobalVariable1.GFName = "RSF"
                ' The audit copies are taken after this run's gRe values are set, so the log gets
                ' this run's fields, direction and condition. gReMaxVal, gReIncrVal, gReintFld,
                ' gRePeriodType and the two range values are not set in this method. Their copies
                ' carry whatever those globals already hold.
                GlobalVariable1.EmptyAuditLogVariables()
                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld
                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                GlobalVariable1.ALgReActualFuncName = "RSF"

                Try

                    ' A new ArrayList is made on each run, so fields checked on an earlier run are
                    ' not carried over. The list keeps the order in which the checked items appear
                    ' in Lst_SelInputFld.
                    GlobalVariable1.gRESelFld_ToDis = New ArrayList
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            GlobalVariable1.gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If
                    Next
                    ' At least one field must be checked under Select Fields. The form is shown
                    ' again so the user can correct the choice, and the Excel cursor is reset
                    ' before returning.
                    If GlobalVariable1.gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub

                    End If
                Catch ex As Exception

                End Try
                Try
                    ' When a saved template is being updated, it is flagged as modified and its
                    ' selected row is deleted before the analysis runs. Any error in that step is
                    ' ignored, so the analysis still goes ahead.
                    If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                        GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                        GlobalVariable1.Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try

                Try
                    Dim N As Integer
                    ' Each checked group field overwrites gReGroupBy, so only the last checked
                    ' item reaches the queries; the SQL below handles one group column. If nothing
                    ' is checked, gReGroupBy keeps its previous value.
                    For N = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GlobalVariable1.gReGroupBy = lstGrpSelFlds.CheckedItems(N).ToString
                    Next
                Catch ex As Exception
                End Try
                ' Prisarex.mdb under ProgramData holds the working tables RSFTemp, temp1 and temp2,
                ' and each run replaces them.
                Dim Con As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" _
                & "C:\ProgramData\PRISAREX\eCAAT" _
                & "\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & ";")
                ' Con is opened only for this drop, closed, and opened again at the temp-table
                ' step. SELECT ... INTO below fails if RSFTemp already exists, so the table is
                ' dropped first. The inner empty Catch covers a run where there is no table to
                ' drop.
                Try
                    Con.Open()
                    Dim dropCmd As OleDbCommand = New OleDbCommand("DROP TABLE [RSFTemp]", Con)
                    Try
                        dropCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    dropCmd.Cancel()
                    Con.Close()
                Catch ex As Exception
                End Try
                '---------QUERY WINCER.MDB back-----------------------------
                Dim Con4 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";" & "Extended Properties=""" & "Excel 12.0;HDR=YES;" & """")
                Dim Qrystr4 As String = Nothing
                ' The [;database=...] prefix makes the Excel connection write straight into the
                ' Access file, so the engine copies the sheet rows that meet the condition
                ' (gReActualcond, empty for none) in one statement. This step has no Try of its
                ' own, so any failure here goes to the outer Catch.
                Qrystr4 = "SELECT * into [;database=" + "C:\ProgramData\PRISAREX\eCAAT" + "\Prisarex.mdb].[RSFTemp] From [" & GlobalVariable1.tabname & "]" & GlobalVariable1.gReActualcond
                ' Con4 reads the workbook file named by GlobalVariable1.s through the ACE Excel
                ' driver. With HDR=YES the first sheet row supplies the column names, and
                ' gReFirstFld, gReSecFld, the group field and sc_no must match them. The source is
                ' named by tabname in brackets, and the condition text follows it.
                Con4.Open()
                Dim Cmd4 As OleDbCommand = Nothing
                Dim Dap As OleDbDataAdapter = Nothing
                Cmd4 = New OleDbCommand(Qrystr4, Con4)
                ' After this statement RSFTemp holds the selected sheet rows under the sheet's
                ' column names. Every later query reads this table; the sheet itself is not read
                ' again in this method.
                Cmd4.ExecuteNonQuery()
                Cmd4.Cancel()
                Con4.Close()
                Dim q1 As String = Nothing
                Dim q2 As String = Nothing
                ' q1 groups RSFTemp by the first field, plus the group field when one is set. For
                ' each group it keeps the row count and the largest amount, or the smallest for
                ' Low. Count(isnull(...)) counts a True/False value that is never null, so every
                ' row in the group is counted, including rows whose first field is empty.
                If Rb_High.Checked = True Then
                    If GlobalVariable1.gReGroupBy = "" Then
                        q1 = "SELECT p.[" & GlobalVariable1.gReFirstFld & "],Count(isnull(p.[" & GlobalVariable1.gReFirstFld & "])) as [CountOf_" & GlobalVariable1.gReFirstFld & _
                            "],MAX(p.[" & GlobalVariable1.gReSecFld & "]) as [1stMax_" & GlobalVariable1.gReSecFld & _
                             "] into [temp1] FROM [RSFTemp] As p GROUP BY p.[" & GlobalVariable1.gReFirstFld & "]"
                        ' q2 keeps only rows whose amount is below their group's largest amount
                        ' and takes the largest of those, which is the second distinct highest.
                        ' Example: amounts 100, 100 and 80 give 1stMax 100 and 2ndMax 80, not 100.
                        ' A group whose rows all share one amount has no such row, so it gets no
                        ' temp2 row.
                        q2 = "SELECT s.[" & GlobalVariable1.gReFirstFld & "],MAX(s.[" & GlobalVariable1.gReSecFld & "]) as [2ndMax_" & GlobalVariable1.gReSecFld & _
                            "] into [temp2] FROM [RSFTemp] s WHERE s.[" & GlobalVariable1.gReSecFld & "] < (SELECT MAX(t.[" & GlobalVariable1.gReSecFld & "]) FROM [RSFTemp] t" & _
                            " WHERE t.[" & GlobalVariable1.gReFirstFld & "] = s.[" & GlobalVariable1.gReFirstFld & "]) GROUP BY s.[" & GlobalVariable1.gReFirstFld & "]"
                    Else
                        ' With a group field, that field is selected and grouped together with the
                        ' first field. temp1 then has one row per pair of group value and
                        ' first-field value, and its count is per pair.
                        q1 = "SELECT p.[" & GlobalVariable1.gReFirstFld & "],Count(isnull(p.[" & GlobalVariable1.gReFirstFld & "])) as [CountOf_" & GlobalVariable1.gReFirstFld & _
                            "],MAX(p.[" & GlobalVariable1.gReSecFld & "]) as [1stMax_" & GlobalVariable1.gReSecFld & "], p.[" & GlobalVariable1.gReGroupBy & _
                             "] into [temp1] FROM [RSFTemp] As p GROUP BY p.[" & GlobalVariable1.gReGroupBy & "],p.[" & GlobalVariable1.gReFirstFld & "]"
                        ' NOT IN against the single maximum for the same first-field and group
                        ' pair excludes every row equal to that maximum. This gives the same
                        ' second distinct highest as the < test in the ungrouped query, but per
                        ' pair.
                        q2 = "SELECT s.[" & GlobalVariable1.gReFirstFld & "],MAX(s.[" & GlobalVariable1.gReSecFld & "]) as [2ndMax_" & GlobalVariable1.gReSecFld & "],s.[" & GlobalVariable1.gReGroupBy & _
                            "] into [temp2] FROM [RSFTemp] s WHERE s.[" & GlobalVariable1.gReSecFld & "] NOT IN (SELECT MAX(t.[" & GlobalVariable1.gReSecFld & "]) " & _
                            "FROM [RSFTemp] t WHERE t.[" & GlobalVariable1.gReFirstFld & "] = s.[" & GlobalVariable1.gReFirstFld & "] And t.[" & GlobalVariable1.gReGroupBy & "] = s.[" & GlobalVariable1.gReGroupBy & _
                            "]) GROUP BY s.[" & GlobalVariable1.gReGroupBy & "],s.[" & GlobalVariable1.gReFirstFld & "]"
                    End If
                ElseIf Rb_Low.Checked = True Then
                    If GlobalVariable1.gReGroupBy = "" Then
                        q1 = "SELECT p.[" & GlobalVariable1.gReFirstFld & "],Count(isnull(p.[" & GlobalVariable1.gReFirstFld & "])) as [CountOf_" & GlobalVariable1.gReFirstFld & _
                            "],MIN(p.[" & GlobalVariable1.gReSecFld & "]) as [1stMin_" & GlobalVariable1.gReSecFld & _
                            "] into [temp1] FROM [RSFTemp] As p GROUP BY p.[" & GlobalVariable1.gReFirstFld & "]"
                        ' Low is the mirror case: rows equal to the group's smallest amount are
                        ' excluded, and the smallest of the rest is the second distinct lowest.
                        ' Example: 20, 20 and 35 give 1stMin 20 and 2ndMin 35. A group with a
                        ' single distinct amount again gets no temp2 row.
                        q2 = "SELECT s.[" & GlobalVariable1.gReFirstFld & "],MIN(s.[" & GlobalVariable1.gReSecFld & "]) as [2ndMin_" & GlobalVariable1.gReSecFld & _
                            "] into [temp2] FROM [RSFTemp] s WHERE s.[" & GlobalVariable1.gReSecFld & "] NOT IN (SELECT MIN(t.[" & GlobalVariable1.gReSecFld & "]) FROM [RSFTemp] t" & _
                            " WHERE t.[" & GlobalVariable1.gReFirstFld & "] = s.[" & GlobalVariable1.gReFirstFld & "]) GROUP BY s.[" & GlobalVariable1.gReFirstFld & "]"
                    Else
                        q1 = "SELECT p.[" & GlobalVariable1.gReFirstFld & "],Count(isnull(p.[" & GlobalVariable1.gReFirstFld & "])) as [CountOf_" & GlobalVariable1.gReFirstFld & _
                           "],MIN(p.[" & GlobalVariable1.gReSecFld & "]) as [1stMin_" & GlobalVariable1.gReSecFld & "], p.[" & GlobalVariable1.gReGroupBy & _
                            "] into [temp1] FROM [RSFTemp] As p GROUP BY p.[" & GlobalVariable1.gReGroupBy & "],p.[" & GlobalVariable1.gReFirstFld & "]"
                        ' As in the grouped High query, the subquery matches both the first field
                        ' and the group field. The second lowest is therefore taken within each
                        ' pair, not across all groups.
                        q2 = "SELECT s.[" & GlobalVariable1.gReFirstFld & "],MIN(s.[" & GlobalVariable1.gReSecFld & "]) as [2ndMin_" & GlobalVariable1.gReSecFld & "],s.[" & GlobalVariable1.gReGroupBy & _
                            "] into [temp2] FROM [RSFTemp] s WHERE s.[" & GlobalVariable1.gReSecFld & "] NOT IN (SELECT MIN(t.[" & GlobalVariable1.gReSecFld & "]) " & _
                            "FROM [RSFTemp] t WHERE t.[" & GlobalVariable1.gReFirstFld & "] = s.[" & GlobalVariable1.gReFirstFld & "] And t.[" & GlobalVariable1.gReGroupBy & "] = s.[" & GlobalVariable1.gReGroupBy & _
                            "]) GROUP BY s.[" & GlobalVariable1.gReGroupBy & "],s.[" & GlobalVariable1.gReFirstFld & "]"
                    End If
                End If
                ' Con stays open from here through the final join query. It is closed only near
                ' the end of the path that reaches FrmNavigate or the trendline.
                Con.Open()
                ' temp1 and temp2 are dropped before SELECT INTO creates them again. Each drop's
                ' error is swallowed so a table that does not exist does not stop the run.
                Dim cmd As OleDbCommand = New OleDbCommand("DROP TABLE [temp1]", Con)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                cmd.Cancel()
                cmd = New OleDbCommand("DROP TABLE [temp2]", Con)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                cmd.Cancel()

                cmd = New OleDbCommand()
                Dim adp As OleDbDataAdapter = New OleDbDataAdapter()
                ' q1 and q2 both read only RSFTemp, so neither depends on the other, but both must
                ' finish before the join reads temp1 and temp2. Any SQL error here, such as a
                ' field name that is not in the sheet, goes to the outer Catch.
                cmd = New OleDbCommand(q1, Con)
                cmd.ExecuteNonQuery()
                cmd.Cancel()
                cmd = New OleDbCommand(q2, Con)
                cmd.ExecuteNonQuery()
                cmd.Cancel()

                ' The join uses a comma list with WHERE matching on the first field, and also on
                ' the group field when set, so only keys found in both tables survive. Groups with
                ' a single distinct amount drop out. Rows whose key is null also drop out, because
                ' null never equals null in the match.
                If Rb_High.Checked = True Then
                    If GlobalVariable1.gReGroupBy = "" Then
                        ' The column order is fixed, and the code below reads these columns by
                        ' position: 0 is the first field, 1 the count, 2 the first amount, 3 the
                        ' second amount, and 4 the group field when one is used.
                        GlobalVariable1.gREQryStr = "SELECT temp1.[" & GlobalVariable1.gReFirstFld & "],temp1.[CountOf_" & GlobalVariable1.gReFirstFld & "],temp1.[1stMax_" & _
                            GlobalVariable1.gReSecFld & "],temp2.[2ndMax_" & GlobalVariable1.gReSecFld & "] FROM [temp1], [temp2] " & _
                           "WHERE temp1.[" & GlobalVariable1.gReFirstFld & "] = temp2.[" & GlobalVariable1.gReFirstFld & "]"
                    Else
                        GlobalVariable1.gREQryStr = "SELECT temp1.[" & GlobalVariable1.gReFirstFld & "],temp1.[CountOf_" & GlobalVariable1.gReFirstFld & "],temp1.[1stMax_" & _
                           GlobalVariable1.gReSecFld & "],temp2.[2ndMax_" & GlobalVariable1.gReSecFld & "],temp1.[" & GlobalVariable1.gReGroupBy & "] FROM [temp1], [temp2] " & _
                           "WHERE temp1.[" & GlobalVariable1.gReFirstFld & "] = temp2.[" & GlobalVariable1.gReFirstFld & "] And temp1.[" & GlobalVariable1.gReGroupBy & "] = temp2.[" & GlobalVariable1.gReGroupBy & "]"
                    End If
                ElseIf Rb_Low.Checked = True Then
                    If GlobalVariable1.gReGroupBy = "" Then
                        GlobalVariable1.gREQryStr = "SELECT temp1.[" & GlobalVariable1.gReFirstFld & "],temp1.[CountOf_" & GlobalVariable1.gReFirstFld & "],temp1.[1stMin_" & _
                             GlobalVariable1.gReSecFld & "],temp2.[2ndMin_" & GlobalVariable1.gReSecFld & "] FROM [temp1], [temp2] " & _
                            "WHERE temp1.[" & GlobalVariable1.gReFirstFld & "] = temp2.[" & GlobalVariable1.gReFirstFld & "]"
                    Else
                        GlobalVariable1.gREQryStr = "SELECT temp1.[" & GlobalVariable1.gReFirstFld & "],temp1.[CountOf_" & GlobalVariable1.gReFirstFld & "],temp1.[1stMin_" & _
                            GlobalVariable1.gReSecFld & "],temp2.[2ndMin_" & GlobalVariable1.gReSecFld & "],temp1.[" & GlobalVariable1.gReGroupBy & "] FROM [temp1], [temp2] " & _
                           "WHERE temp1.[" & GlobalVariable1.gReFirstFld & "] = temp2.[" & GlobalVariable1.gReFirstFld & "] And temp1.[" & GlobalVariable1.gReGroupBy & "] = temp2.[" & GlobalVariable1.gReGroupBy & "]"
                    End If
                End If
                Dim table As New DataTable()
                table.Rows.Clear()
                table.Columns.Clear()
                ' The join runs on the still-open Con, and the adapter builds the table's columns
                ' from the query's column list.
                cmd = New OleDbCommand(GlobalVariable1.gREQryStr, Con)
                Dim da As New OleDbDataAdapter(cmd)
                da.Fill(table)
                cmd.Cancel()

                ' frm and FrmReg refer to the same FrmNavigate instance. The export path calls it
                ' through frm; the trendline and display paths use FrmReg.
                Dim frm As New FrmNavigate()
                Dim FrmReg As FrmNavigate
                FrmReg = frm

                ' cDs is the hand-off to FrmNavigate. Its tables are cleared, and this query
                ' result becomes Tables(0), which the steps below read and change in place.
                GlobalVariable1.cDs.Tables.Clear()
                GlobalVariable1.cDs.Tables.Add(table)
                ' An empty join ends the run here with this form still open. No export happens and
                ' no columns are added.
                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The export path works on the raw join, without the computed columns, band filter
                ' or sort, and returns at the end of this block without closing the form.
                If Rb_ExcelSheet.Checked = True Then

                    ' Both lists are emptied before LoadClassify and ExportToExcel are called on
                    ' frm. After those calls, this block uses AryClassifyFld as the sheet names to
                    ' copy into a new workbook and AryClassifyDel as the sheet names to delete
                    ' afterwards.
                    GlobalVariable1.AryClassifyFld.Clear()
                    GlobalVariable1.AryClassifyDel.Clear()
                    ' Alerts are turned off so sheet deletion and SaveAs do not stop for prompts,
                    ' and screen updating is off so Excel does not redraw during the export. The
                    ' block at SkipDelete turns both back on.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    frm.LoadClassify()
                    frm.ExportToExcel()
                    Try
                        If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                            Dim NewLocation As String = GlobalVariable1.ExcelSheetLoc_WBLocation
                            NewFileName = GlobalVariable1.ExcelSheetLoc_WBName
                            Dim NoofClassify As Integer = 0
                            NoofClassify = GlobalVariable1.AryClassifyFld.Count
                            ' Only one or two sheet names are handled. The sheets are selected as
                            ' a group, and Copy with no destination puts them in a new workbook,
                            ' which Excel makes active. With any other count nothing is copied,
                            ' and SaveAs saves whatever workbook is active.
                            Select Case NoofClassify
                                Case (1)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld.Item(0)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld.Item(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld.Item(0)}).Copy()
                                Case (2)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld.Item(0),
                                                                                                GlobalVariable1.AryClassifyFld.Item(1)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld.Item(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld.Item(0),
                                                                                                GlobalVariable1.AryClassifyFld.Item(1)}).Copy()
                            End Select
                            ' ChDir switches the process's current folder to the location. SaveAs
                            ' joins location and name with no separator, so the location must end
                            ' with a path separator. Example: C:\Out\ and RSF give C:\Out\RSF,
                            ' which Excel saves in the xlOpenXMLWorkbook format as an .xlsx file.
                            ChDir(NewLocation)
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewLocation & NewFileName,
                                                  Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)
                        End If
                    Catch ex As Exception
                        ' A save error is shown with its own message. Control then jumps to
                        ' SkipDelete, so no sheets are deleted, but alerts and screen updating are
                        ' still restored.
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo SkipDelete
                    End Try

                    Try
                        If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                            ' Cp holds the workbook name stored near the end of an earlier
                            ' successful run of this method. The sheets named in AryClassifyDel
                            ' are deleted from that workbook, and then the new workbook is made
                            ' active again by name. Any error here is ignored.
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            Dim cntdeletefld As Integer = GlobalVariable1.AryClassifyDel.Count() - 1
                            Dim del As Integer
                            For del = 0 To cntdeletefld
                                Dim delstr As String = Nothing
                                delstr = GlobalVariable1.AryClassifyDel.Item(del).ToString()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                ' Alerts are turned off again before each deletion, so Excel's
                                ' delete confirmation never stops the loop.
                                Globals.ThisAddIn.Application.Sheets(delstr).Delete()
                            Next
                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                        End If
                    Catch ex As Exception
                    End Try
SkipDelete:
                    ' Common end of the export path, reached after the deletions or directly
                    ' through GoTo after a failed save. It ends the progress bar, restores Excel's
                    ' alerts and screen updating, and leaves this form open.
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                '----------------if user run trendline------------------------------'
                If GlobalVariable1.TrendLineStatus = True Then
                    ' Trendline mode copies the join into a new DataSet. From here cDs holds a
                    ' different table object from the one the adapter filled.
                    Dim cDt As DataTable = GlobalVariable1.cDs.Tables(0).Copy
                    GlobalVariable1.cDs = New DataSet()
                    Dim dv_min As DataTable
                    If Chk_Count_Occurrence.Checked = True Then
                        ' Chk_Count_Occurrence keeps groups with more rows than the entered value.
                        ' Example: 3 gives the filter [CountOf_X]  > 3, which keeps groups of four
                        ' or more rows. If no row passes, CopyToDataTable throws and the outer
                        ' Catch closes the form.
                        dv_min = cDt.Select("[CountOf_" & GlobalVariable1.gReFirstFld & "]  > " & txt_TrConditionVal.Text).CopyToDataTable()
                    Else
                        dv_min = cDt
                    End If
                    GlobalVariable1.cDs.Tables.Add(dv_min)
                End If
                ' The three Decimal columns are placed at positions 4, 5 and 6, right after the
                ' two amounts. A group field at position 4 moves to 7, so the loop below can use
                ' the same positions whether or not a group field is present.
                GlobalVariable1.cDs.Tables(0).Columns.Add("Relative Variance", GetType(Decimal)).SetOrdinal(4)
                GlobalVariable1.cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(Decimal)).SetOrdinal(5)
                GlobalVariable1.cDs.Tables(0).Columns.Add("%RSF", GetType(Decimal)).SetOrdinal(6)
                ' For each row, variance is the first amount minus the second, the factor is the
                ' first divided by the second, and %RSF is (factor − 1) × 100. Example: 150 and
                ' 100 give 50, 1.5 and 50. For Low, 80 and 100 give −20, 0.8 and −20.
                For vv = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
                    ' Errors are caught per row. If the division fails, for example when the
                    ' second amount is zero, the row keeps the variance already set, its factor
                    ' and %RSF stay empty, and the loop moves on.
                    Try
                        ' A row with a null second amount gets the first amount as its variance,
                        ' keeps an empty factor and %RSF, and skips the band filter, so it is
                        ' never removed.
                        If GlobalVariable1.cDs.Tables(0).Rows(vv).Item(3) Is DBNull.Value Then
                            GlobalVariable1.cDs.Tables(0).Rows(vv).Item(4) = (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(2) - 0)
                        Else
                            GlobalVariable1.cDs.Tables(0).Rows(vv).Item(4) = (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(2) - GlobalVariable1.cDs.Tables(0).Rows(vv).Item(3))
                            GlobalVariable1.cDs.Tables(0).Rows(vv).Item(5) = CDec(GlobalVariable1.cDs.Tables(0).Rows(vv).Item(2) / GlobalVariable1.cDs.Tables(0).Rows(vv).Item(3))
                            GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) = CDec(((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(5)) - 1) * 100)

                            ' When all six band boxes are checked, no row is removed. Otherwise
                            ' the branch matching the checked set lists the chosen bands, and a
                            ' row whose %RSF lies in none of them is deleted. When no branch
                            ' matches the checked set, as with no box checked, no row is removed.
                            If Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                    Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                'No Validation Part
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                ' The bounds are string literals, compared with the Decimal %RSF
                                ' as numbers. Each band is open at the bottom and closed at the
                                ' top, and the last band is everything above 200. Example: 25
                                ' falls in 0–25, 25.5 in 25–50, and 200 in 100–200. A %RSF of 0 or
                                ' below is in no band, so any filtering branch deletes it.
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    ' Delete removes the row from the table's DefaultView, which
                                    ' the sort and any grid bound to the table use.
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                ' Three bands checked, 0–25, 25–50 and 50–75: a %RSF of 60 is kept
                                ' and 80 is deleted, so only factors above 1 and up to 1.75
                                ' survive.
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                ' 75–100, 100–200 and above 200 checked: everything above 75 is
                                ' kept. Example: a factor of 1.8 gives %RSF 80 and stays; a factor
                                ' of 1.5 gives 50 and is deleted.
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                ' Two bands checked, 0–25 and 25–50: any %RSF above 0 and up to 50
                                ' is kept, so a factor of 1.4 stays and 1.6 is deleted.
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100") Or
                                        (GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200") Or
                                        GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                ' Only 0–25 checked: %RSF above 0 and up to 25 is kept. Example:
                                ' 1stMax 110 and 2ndMax 100 give 10 and stay; 130 and 100 give 30
                                ' and are deleted.
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "25")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "50")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "75")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "100")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False Then
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6) <= "200")) Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            ElseIf Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And
                                        Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True Then
                                ' Only above 200 checked: a row stays only when its factor is
                                ' above 3, because %RSF 200 corresponds to a factor of exactly 3.
                                ' An exact 200 is deleted.
                                If ((GlobalVariable1.cDs.Tables(0).Rows(vv).Item(6)) > "200") Then
                                Else
                                    GlobalVariable1.cDs.Tables(0).Rows(vv).Delete()
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                Next
                '----------------------Sorting---------------------------------------------------'
                If Rb_Ascending.Checked = True Then
                    GlobalVariable1.cDs.Tables(0).DefaultView.Sort = "Relative Size Factor Asc"
                ElseIf Rb_Descending.Checked = True Then
                    GlobalVariable1.cDs.Tables(0).DefaultView.Sort = "Relative Size Factor Desc"
                End If
                GlobalVariable1.EndProgressBar()
                ' The audit entry is written once here, before the trendline and grid paths split.
                ' It gets the result table's Rows.Count.
                GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                ' Double buffering is turned on for FrmNavigate's grid before either path binds
                ' data to it.
                SolroTix.ExtensionMethods.ExtensionMethods.DoubleBuffered(FrmReg.DataGridView1, True)
                If GlobalVariable1.TrendLineStatus = True Then
                    processThread.Show("Extracting data...Please wait.")
                    ' A DataTable bound to a grid is shown through its DefaultView, so the grid
                    ' has the sort and lacks the deleted rows. The grid goes to
                    ' Extract_Result_from_CDs, and a copy of the DataSet it returns replaces cDs.
                    ' The grid is unbound before TrendLIne_Export_Data_From_DataSet receives the
                    ' new cDs.
                    FrmReg.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
                    Dim ds As DataSet
                    ds = Extract_Result_from_CDs(FrmReg.DataGridView1)
                    GlobalVariable1.cDs = New DataSet
                    GlobalVariable1.cDs = ds.Copy
                    FrmReg.DataGridView1.DataSource = Nothing
                    FrmReg.TrendLIne_Export_Data_From_DataSet(GlobalVariable1.cDs)
                    GlobalVariable1.EndPrb()
                    Try
                        ' TL_ExtractValue equal to Empty, compared without regard to case, stops
                        ' the run with a message after restoring screen updating and alerts. This
                        ' form stays open and FrmNavigate is not disposed.
                        If GlobalVariable1.TL_ExtractValue = "Empty" Then
                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    processThread.Show("Adding Trendline...Please wait.")
                    ' Rb_DisplayForm chooses the routine: addTrendlineNewlogic receives the result
                    ' table, while AddTrendLine takes no argument. Errors from either are
                    ' swallowed, so the run still reaches AdditionalOptions and the cleanup.
                    Try
                        If Rb_DisplayForm.Checked = True Then
                            addTrendlineNewlogic(GlobalVariable1.cDs.Tables(0))
                        Else
                            AddTrendLine()
                        End If
                    Catch ex As Exception
                    End Try
                    ' AdditionalOptions runs whether rb_Chart is checked or not.
                    If rb_Chart.Checked = True Then
                        AdditionalOptions()
                    Else
                        AdditionalOptions()
                    End If
                    GlobalVariable1.EndPrb()
                    GlobalVariable1.EndProgressBar()
                Else
                    GlobalVariable1.EndProgressBar()
                    ' Without trendline mode the result is shown modally. Execution continues past
                    ' this call only after FrmNavigate is closed.
                    FrmReg.ShowDialog()
                End If

                ' Both display paths meet here. FrmNavigate is disposed, Con is closed, and the
                ' name of the active workbook is kept in Cp for the export path of a later run.
                FrmReg.Dispose()
                FrmReg = Nothing

                Con.Close()
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Closing this form ends a successful run. The Excel and form cursors are reset
                ' after the close, and GFName is set to RSF again.
                Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GlobalVariable1.GFName = "RSF"
                Me.Cursor = System.Windows.Forms.Cursors.Default
            Catch ex As Exception
                ' Any error not caught by an inner Try ends here. The cursor and progress bar are
                ' reset, the form closes, and the user sees WINCER_Err_Msg rather than the
                ' exception's own message.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
                Close()
                MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            ' Reached only when the Try finishes without an Exit Sub. After a successful run this
            ' repeats the cursor and progress-bar reset already done inside it.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            GlobalVariable1.EndProgressBar()
        End If
    End Sub
End Class
