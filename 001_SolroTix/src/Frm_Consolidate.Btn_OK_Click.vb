' Handles the OK click of the consolidation form. It reads the chosen primary sheet, secondary
' sheets, summary fields, grouping fields and filter from the selected tab, and copies the rows of
' those sheets into one Consolidate table in an Access database file. It then builds a grouped
' Count/Sum query over that table into the shared global gREQryStr. The Input tab either logs the
' settings as a template or produces the report through FrmResultsEarlyBinding and
' Load_to_Excel_Sheet. The second tab produces it through Load_to_Excel_Sheet1 and then tidies
' helper sheets, either in the current workbook or in a newly saved one. Nearly every value passes
' through module-level globals shared with other methods, so the handler clears them first and
' fills them before calling the result routines; Option Compare Text makes the = and <> string
' tests here ignore case.
Option Compare Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control runs top to bottom through one branch per tab. Most steps sit in their own Try with
    ''' an empty Catch, so a failing step is skipped silently and the next one still runs.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts are off for the whole run so that sheet deletions and overwrites raise no Excel
        ' prompts. Screen updating is off so Excel doesn't redraw while sheets are created, copied
        ' and removed.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Both clears run before any global is read. gCFAllPriField is built further down by
            ' appending to whatever it holds on entry, so it relies on arriving empty.
            EmptyGlobalVariables()
            EmptyAuditLogVariables()

            ' The tab name picks the mode. "Input" reads the sheets of the workbook in s, and
            ' "TabPage2" reads from sPath and offers an active-or-new workbook target. The match
            ' ignores case under Option Compare Text, and any other tab name makes the click do
            ' nothing.
            If TabControl1.SelectedTab.Name = "Input" Then
                Try
                    ' The lists are rebuilt on every click, so sheets and fields checked on an
                    ' earlier click don't carry over.
                    Consolidate_SelSecSht = New ArrayList
                    Consolidate_SelSumFld = New ArrayList


                    Dim i As Integer
                    ' Secondary sheets are collected in check-list order, which is also the order
                    ' in which their rows are appended to the Consolidate table.
                    For i = 0 To Chlb_SecondarySheet.Items.Count - 1
                        If Chlb_SecondarySheet.GetItemChecked(i) = True Then
                            Consolidate_SelSecSht.Add(Chlb_SecondarySheet.Items(i).ToString)
                        End If
                    Next

                    ' These checks run before anything is dropped or written, so a rejected click
                    ' leaves the previous Consolidate table and globals untouched.
                    If Consolidate_SelSecSht.Count = 0 Then
                        MessageBox.Show("Please select the Secondary sheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    Dim j As Integer
                    ' Each checked summary field later yields one Count column and one Sum column
                    ' in the report query.
                    For j = 0 To Chlb_SummaryFld.Items.Count - 1
                        If Chlb_SummaryFld.GetItemChecked(j) = True Then
                            Consolidate_SelSumFld.Add(Chlb_SummaryFld.Items(j).ToString)
                        End If
                    Next
                    If Consolidate_SelSumFld.Count = 0 Then
                        MessageBox.Show("Please select the Summary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        ' In saved-template edit mode, the selected template row is removed once the checks
                        ' above pass. A failure here is ignored so the report still runs.
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception
                    End Try
                    '-----
                    Try
                        ' Each pass overwrites gReMinVal, so only the last checked item in
                        ' lstGrpSelFlds survives and becomes the second grouping column. With
                        ' nothing checked, it keeps the value it had before the loop.
                        Dim lif As Integer
                        For lif = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                            gReMinVal = lstGrpSelFlds.CheckedItems(lif).ToString
                        Next
                    Catch ex As Exception
                    End Try
                    ' Four cases build the filter. Comparing Text to Nothing is True for an empty
                    ' box, because VB treats Nothing as an empty string here. For example,
                    ' OptRange with an empty condition and From 10, To 20 gives " WHERE  sc_no
                    ' BETWEEN 10 AND 20"; adding the condition [Amt]>0 gives " WHERE [Amt]>0 AND
                    ' sc_no BETWEEN 10 AND 20". If neither option is checked, neither global is
                    ' set. gReCondtoDisp holds only the typed condition, for display.
                    If OptAll.Checked = True And txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    ElseIf OptRange.Checked = True And txtCondition.Text = Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    ElseIf OptRange.Checked = True And txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    End If
                    ' SelectedItem is Nothing when no group field is chosen. The ToString call
                    ' then throws, and the catch below ends the run with a message.
                    gReGroupBy = Cbo_GroupByFld.SelectedItem.ToString
                    Dim ldQryStr As String = Nothing
                    Dim ActualSecFlds As String = Nothing
                    Dim ActualSumFlds As String = Nothing
                    ' Example: summary fields Amt and Qty give ActualSecFlds "[Amt],[Qty]," and
                    ' ActualSumFlds "Count([Amt]) as [Cnt_Amt], Sum([Amt]) as
                    ' [Sum_Amt],Count([Qty]) as [Cnt_Qty], Sum([Qty]) as [Sum_Qty],". The trailing
                    ' comma is removed just below.
                    For k = 0 To Consolidate_SelSumFld.Count - 1
                        ActualSecFlds = ActualSecFlds & "[" & Consolidate_SelSumFld.Item(k) & "],"
                        ActualSumFlds = ActualSumFlds & "Count([" & Consolidate_SelSumFld.Item(k) & "]) as [Cnt_" & Consolidate_SelSumFld.Item(k) & "], Sum([" & Consolidate_SelSumFld.Item(k) & "]) as [Sum_" & Consolidate_SelSumFld.Item(k) & "],"
                    Next
                    ' gReSecFld is taken before the trim, so it keeps the trailing comma, for
                    ' example "[Amt],[Qty],".
                    gReSecFld = ActualSecFlds
                    ActualSecFlds = ActualSecFlds.TrimEnd(",")
                    ActualSumFlds = ActualSumFlds.TrimEnd(",")

                    ' SELECT ... INTO below creates the Consolidate table and cannot write over an
                    ' existing table of that name, so the table from the previous run is removed
                    ' first.
                    DropIfExists("Consolidate")

                    ' Each entry of gCFAllFields becomes a bracketed column name, so Date and Amt
                    ' give "[Date],[Amt]" after the trim. The brackets let names with spaces or
                    ' symbols pass as identifiers.
                    For a As Integer = 0 To gCFAllFields.Count - 1
                        gCFAllPriField = gCFAllPriField & "[" & gCFAllFields(a) & "],"
                    Next
                    gCFAllPriField = gCFAllPriField.TrimEnd(",")


                    Try
                        ' The ACE OLE DB provider opens the workbook at path s as a data source.
                        ' HDR=YES makes each sheet's first row its column names, and the bracketed
                        ' names in gCFAllPriField are matched against those headers. The Using
                        ' block closes the connection even when a query throws.
                        Using conn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Dim testCommand As OleDb.OleDbCommand = Nothing
                        Dim AutoBookDataAdapter As OleDb.OleDbDataAdapter = Nothing
                        conn.Open()


                        ' A worksheet is read as the table [Name$]. The [;database=...] prefix
                        ' makes SELECT ... INTO create Consolidate inside the Access file at that
                        ' fixed path rather than in the workbook. The constant 'Name' AS
                        ' [SheetName] tags each row with its source sheet, so a primary sheet Jan
                        ' gives rows whose SheetName is "Jan".
                        ldQryStr = "Select " & gCFAllPriField & ",'" & Cbo_PrimarySheet.SelectedItem.ToString() & "' as [SheetName] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] from [" & Cbo_PrimarySheet.SelectedItem.ToString() & "$] "
                        testCommand = New OleDb.OleDbCommand(ldQryStr, conn)
                        testCommand.ExecuteNonQuery()
                        testCommand.Cancel()
                        ' gReintFld collects the secondary sheet names as the rows are copied. Feb
                        ' and Mar give "Feb,Mar,", and the trailing comma is trimmed once the copy
                        ' succeeds.
                        gReintFld = Nothing
                        For w As Integer = 0 To Consolidate_SelSecSht.Count - 1


                            gReintFld = gReintFld & Consolidate_SelSecSht(w).ToString & ","
                            ' The column list is explicit, so every secondary sheet must carry
                            ' each primary column header under the same name. The first insert
                            ' that fails leaves the loop, so the sheets after it are not copied
                            ' and the run stops with a message instead of reporting on the partial table.
                            ldQryStr = "Insert into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] (" & gCFAllPriField & ",[SheetName]) select " & gCFAllPriField & ",'" & Consolidate_SelSecSht(w).ToString & "' as [SheetName] from [" & Consolidate_SelSecSht(w).ToString & "$]"
                            testCommand = New OleDb.OleDbCommand(ldQryStr, conn)
                            testCommand.ExecuteNonQuery()
                            testCommand.Cancel()
                        Next
                        conn.Close()
                        End Using
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try


                    gReintFld = gReintFld.TrimEnd(",")
                    ' gReMinVal is Nothing or "" when no second grouping field was set, and both
                    ' take the first form. Example: group field Region, field Amt, no filter gives
                    ' "Select [Region], Count([Amt]) as [Cnt_Amt], Sum([Amt]) as [Sum_Amt] From
                    ' [Consolidate] a  group by a.[Region]". With gReMinVal Branch, [Branch] is
                    ' also selected and leads the GROUP BY.
                    If gReMinVal = "" Then
                        gREQryStr = "Select [" & gReGroupBy & "], " & ActualSumFlds & " From [Consolidate] a " & gReActualcond & " group by a.[" & gReGroupBy & "]"
                    Else
                        gREQryStr = "Select [" & gReGroupBy & "], [" & gReMinVal & "], " & ActualSumFlds & " From [Consolidate] a " & gReActualcond & " Group By a.[" & gReMinVal & "], a.[" & gReGroupBy & "]"
                    End If
                    ' GFName labels the run. Close() dismisses the form, but this handler keeps
                    ' running to its end.
                    GFName = "Consolidate Report"
                    Close()
                    '----------------------
                    EmptyAuditLogVariables()
                    ' The second clear wipes any audit values set so far; the copies then snapshot
                    ' the report globals. gReFirstFld, gReIncrVal, gReRngFrom, gReRngTo and
                    ' gReTblNo are not assigned in this handler, so they carry whatever they held
                    ' beforehand.
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = setabname
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    Try
                        ' The bound lists are joined into comma strings, so 10 and 20 give
                        ' "10,20". Any failure here is swallowed and leaves the audit strings as
                        ' far as they got.
                        For l As Integer = 0 To gLowerBound.Count - 1
                            ALgLowerBound = ALgLowerBound & gLowerBound(l) & ","
                        Next
                        ALgLowerBound = ALgLowerBound.TrimEnd(",")

                        For u As Integer = 0 To gUpperBound.Count - 1
                            AlgUpperBound = AlgUpperBound & gUpperBound(u) & ","
                        Next
                        AlgUpperBound = AlgUpperBound.TrimEnd(",")

                    Catch ex As Exception
                    End Try

                    ' From here the audit upper-bound value holds the bracketed primary column
                    ' list built above, in place of the joined bounds.
                    AlgUpperBound = gCFAllPriField
                    '----------------

                    If eCTemp = "Yes" Then
                        ' When eCTemp is "Yes" (case ignored), no query runs. The settings are
                        ' logged as a "Consolidate Report" template through AddTo_TemplateLog, and
                        ' the form is closed.
                        gReReRunStatus = False

                        temp_GFunName = "Consolidate Report"
                        AddTo_TemplateLog(1)
                        Close()
                    Else
                        Dim NavigateFrm As FrmNavigate
                        NavigateFrm = New FrmNavigate()
                        ' The progress bar started here is closed on each way out below: empty
                        ' result, failed result, and success.
                        STartProgressBar()
                        ' A False result shows PRISAREX_Err_Msg. On True, an empty first table ends
                        ' the run with a message instead of writing a sheet.
                        If FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' Reached only when the first table of cDs has at least one row.
                            Load_to_Excel_Sheet()
                        Else
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        NavigateFrm = Nothing
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                Try
                    ' This runs even when the report block above threw, because that block
                    ' catches its errors. Any Exit Sub above skips it.
                    If Chk_SigleAppendFiles.Checked = True Then
                        ' AppendFiles_SingleSheetLogic runs only when its box is checked, and any
                        ' failure inside it is swallowed.
                        AppendFiles_SingleSheetLogic()
                    End If
                Catch ex As Exception
                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage2" Then
                Try
                    ' Rb_ActWorkbook writes the report into the current workbook. Rb_NewWorkbook
                    ' first creates and saves a separate result workbook and copies sheets into
                    ' it. If neither button is checked, the click does nothing on this tab.
                    If Rb_ActWorkbook.Checked = True Then
                        Try
                            Consolidate_SelSecSht = New ArrayList
                            Consolidate_SelSumFld = New ArrayList
                            ' Cp names the workbook being consolidated, and s is refreshed only
                            ' when the active workbook is Cp, with names compared without case.
                            ' The connection below takes its path from sPath instead.
                            ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                            If ActiveWorkBook = Cp Then
                                s = objExcel.ActiveWorkbook.FullName
                            End If
                            Dim i As Integer
                            For i = 0 To Chlb_MB_SecSht.Items.Count - 1
                                If Chlb_MB_SecSht.GetItemChecked(i) = True Then
                                    Consolidate_SelSecSht.Add(Chlb_MB_SecSht.Items(i).ToString)
                                End If
                            Next

                            If Consolidate_SelSecSht.Count = 0 Then
                                MessageBox.Show("Please select the Secondary sheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            Dim j As Integer
                            For j = 0 To Chlb_MB_SumFld.Items.Count - 1
                                If Chlb_MB_SumFld.GetItemChecked(j) = True Then
                                    Consolidate_SelSumFld.Add(Chlb_MB_SumFld.Items(j).ToString)
                                End If
                            Next

                            If Consolidate_SelSumFld.Count = 0 Then
                                MessageBox.Show("Please select the Summary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            Try
                                ' In saved-template edit mode, the selected template row is removed once the checks
                                ' above pass. A failure here is ignored so the report still runs.
                                If SavedTemplate_UpdateStatus = "True" Then
                                    SavedTemplate_ModifiedStatus = "True"
                                    Delete_SavedTemplate_SelectedRow()
                                End If
                            Catch ex As Exception
                            End Try

                            '-----
                            Try
                                Dim lif As Integer
                                For lif = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                    gReMinVal = lstGrpSelFlds.CheckedItems(lif).ToString
                                Next
                            Catch ex As Exception
                            End Try
                            ' The same four filter cases as on the Input tab, read from the same
                            ' controls.
                            If OptAll.Checked = True And txtCondition.Text = Nothing Then
                                gReCondtoDisp = Nothing
                                gReActualcond = Nothing
                            ElseIf OptAll.Checked = True And txtCondition.Text <> Nothing Then
                                gReCondtoDisp = txtCondition.Text
                                gReActualcond = " WHERE " & txtCondition.Text
                            ElseIf OptRange.Checked = True And txtCondition.Text = Nothing Then
                                gReCondtoDisp = txtCondition.Text
                                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                            ElseIf OptRange.Checked = True And txtCondition.Text <> Nothing Then
                                gReCondtoDisp = txtCondition.Text
                                gReActualcond = " WHERE " & txtCondition.Text & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                            End If
                            ' If no group field is chosen, this throws into the catch at the end
                            ' of this branch. That catch is silent, so the click ends without a
                            ' message.
                            gReGroupBy = Cbo_MB_GrpFld.SelectedItem.ToString
                            Dim ldQryStr As String = Nothing
                            Dim ActualSecFlds As String = Nothing
                            Dim ActualSumFlds As String = Nothing
                            ' Same field lists as on the Input tab; gReSecFld again keeps its
                            ' trailing comma.
                            For k = 0 To Consolidate_SelSumFld.Count - 1
                                ActualSecFlds = ActualSecFlds & "[" & Consolidate_SelSumFld.Item(k) & "],"
                                ActualSumFlds = ActualSumFlds & "Count([" & Consolidate_SelSumFld.Item(k) & "]) as [Cnt_" & Consolidate_SelSumFld.Item(k) & "], Sum([" & Consolidate_SelSumFld.Item(k) & "]) as [Sum_" & Consolidate_SelSumFld.Item(k) & "],"
                            Next
                            gReSecFld = ActualSecFlds
                            ActualSecFlds = ActualSecFlds.TrimEnd(",")
                            ActualSumFlds = ActualSumFlds.TrimEnd(",")

                            DropIfExists("Consolidate")

                            For a As Integer = 0 To gCFAllFields.Count - 1
                                gCFAllPriField = gCFAllPriField & "[" & gCFAllFields(a) & "],"
                            Next
                            gCFAllPriField = gCFAllPriField.TrimEnd(",")

                            Try
                                ' s is overwritten with sPath, so this tab always reads the sheets
                                ' from sPath, whatever the step above set.
                                s = sPath
                                Using conn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                Dim testCommand As OleDb.OleDbCommand = Nothing
                                Dim AutoBookDataAdapter As OleDb.OleDbDataAdapter = Nothing
                                conn.Open()
                                ldQryStr = "Select " & gCFAllPriField & ",'" & Cbo_MB_PriSht.SelectedItem.ToString() & "' as [SheetName] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] from [" & Cbo_MB_PriSht.SelectedItem.ToString() & "$] "
                                testCommand = New OleDb.OleDbCommand(ldQryStr, conn)
                                testCommand.ExecuteNonQuery()
                                testCommand.Cancel()

                                ' On this tab the secondary sheet names are not collected into
                                ' gReintFld.
                                For w As Integer = 0 To Consolidate_SelSecSht.Count - 1
                                    ldQryStr = "Insert into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] (" & gCFAllPriField & ",[SheetName]) select " & gCFAllPriField & ",'" & Consolidate_SelSecSht(w).ToString & "' as [SheetName] from [" & Consolidate_SelSecSht(w).ToString & "$]"
                                    testCommand = New OleDb.OleDbCommand(ldQryStr, conn)
                                    testCommand.ExecuteNonQuery()
                                    testCommand.Cancel()
                                Next
                                conn.Close()
                                End Using
                            Catch ex As Exception
                            End Try

                            ' The catch around the copy is silent here, so when the create or an
                            ' insert fails, the query is still built and the report runs on
                            ' whatever the table then holds.
                            If gReMinVal = "" Then
                                gREQryStr = "Select [" & gReGroupBy & "]," & ActualSumFlds & " From [Consolidate] a " & gReActualcond & " group by a.[" & gReGroupBy & "]"
                            Else
                                gREQryStr = "Select [" & gReGroupBy & "], [" & gReMinVal & "], " & ActualSumFlds & " From [Consolidate] a " & gReActualcond & " Group By a.[" & gReMinVal & "], a.[" & gReGroupBy & "]"
                            End If
                            GFName = "Consolidate Report"
                            Close()
                            '----------------------
                            Dim NavigateFrm As FrmNavigate
                            NavigateFrm = New FrmNavigate()
                            STartProgressBar()
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' Load_to_Excel_Sheet1 is used on this tab in place of
                                ' Load_to_Excel_Sheet.
                                Load_to_Excel_Sheet1()
                            Else
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            EndProgressBar()
                            NavigateFrm = Nothing
                            '--------------------
                            Try
                                If Chk_MultipleAppendFiles.Checked = True Then
                                    ' Multiple-sheet append runs only when its box is checked, and
                                    ' its failures are swallowed.
                                    AppendFiles_MultipleSheetLogic()
                                End If
                            Catch ex As Exception
                            End Try

                            Try
                                ' Cp is activated first so that the unqualified Sheets(...) calls
                                ' act on Cp's sheets. The Try wraps the whole loop, so the first
                                ' name that cannot be deleted stops the deletions after it.
                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                For cv As Integer = 0 To Ary_Mul_AppendFile_Del.Count - 1
                                    Dim Sheet_name As String = Nothing
                                    Sheet_name = Ary_Mul_AppendFile_Del(cv).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(Sheet_name).Delete()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                Next

                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        'Clearing the arraylist
                        AryConLstWorkSheets.Clear()
                    ElseIf Rb_NewWorkbook.Checked = True Then
                        'if selected the Radio button as New workbook then selected.
                        Try
                            ' On this path the saved template row is removed before any check, so
                            ' it is removed even if the click then stops for a missing sheet or
                            ' field.
                            If SavedTemplate_UpdateStatus = "True" Then
                                SavedTemplate_ModifiedStatus = "True"
                                Delete_SavedTemplate_SelectedRow()
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            Consolidate_SelSecSht = New ArrayList
                            Consolidate_SelSumFld = New ArrayList
                            Try
                                ' Workbooks.Add makes the new workbook active, and SaveAs gives it
                                ' the name used by the later Workbooks(WorkbookName) lookups. The
                                ' xlOpenXMLWorkbook format matches the ".xlsx" extension. A failure
                                ' is shown, and those later lookups then fail inside their own
                                ' catches.
                                Globals.ThisAddIn.Application.Workbooks.Add()
                                Dim savelocation As String
                                ' Example: folder path F and name Q1 give the save path F\Q1.xlsx.
                                ' WorkbookName keeps only "Q1.xlsx", because Workbooks(...) looks
                                ' a workbook up by its name without the folder.
                                savelocation = Txt_FolderPath.Text + "\"
                                WorkbookName = Txt_WorkBookName.Text + ".xlsx"
                                ChDir(savelocation)
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(savelocation & WorkbookName, Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, False, Excel.XlSaveAsAccessMode.xlNoChange, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                            Catch ex As Exception
                                MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End Try
                            ' Adding and saving leaves the new workbook active, so Cp is activated
                            ' again before the active workbook's name is read.
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                            If ActiveWorkBook = Cp Then
                                s = objExcel.ActiveWorkbook.FullName
                            End If
                            Dim i As Integer
                            For i = 0 To Chlb_MB_SecSht.Items.Count - 1
                                If Chlb_MB_SecSht.GetItemChecked(i) = True Then
                                    Consolidate_SelSecSht.Add(Chlb_MB_SecSht.Items(i).ToString)
                                End If
                            Next

                            If Consolidate_SelSecSht.Count = 0 Then
                                MessageBox.Show("Please select the Secondary sheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            Dim j As Integer
                            For j = 0 To Chlb_MB_SumFld.Items.Count - 1
                                If Chlb_MB_SumFld.GetItemChecked(j) = True Then
                                    Consolidate_SelSumFld.Add(Chlb_MB_SumFld.Items(j).ToString)
                                End If
                            Next

                            If Consolidate_SelSumFld.Count = 0 Then
                                MessageBox.Show("Please select the Summary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            '-----
                            Try
                                Dim lif As Integer
                                For lif = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                    gReMinVal = lstGrpSelFlds.CheckedItems(lif).ToString
                                Next
                            Catch ex As Exception
                            End Try
                            If OptAll.Checked = True And txtCondition.Text = Nothing Then
                                gReCondtoDisp = Nothing
                                gReActualcond = Nothing
                            ElseIf OptAll.Checked = True And txtCondition.Text <> Nothing Then
                                gReCondtoDisp = txtCondition.Text
                                gReActualcond = " WHERE " & txtCondition.Text
                            ElseIf OptRange.Checked = True And txtCondition.Text = Nothing Then
                                gReCondtoDisp = txtCondition.Text
                                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                            ElseIf OptRange.Checked = True And txtCondition.Text <> Nothing Then
                                gReCondtoDisp = txtCondition.Text
                                gReActualcond = " WHERE " & txtCondition.Text & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                            End If
                            ' As on the active-workbook path, an unset group field throws into
                            ' this branch's silent catch and ends the click.
                            gReGroupBy = Cbo_MB_GrpFld.SelectedItem.ToString
                            Dim ldQryStr As String = Nothing
                            Dim ActualSecFlds As String = Nothing
                            Dim ActualSumFlds As String = Nothing
                            For k = 0 To Consolidate_SelSumFld.Count - 1
                                ActualSecFlds = ActualSecFlds & "[" & Consolidate_SelSumFld.Item(k) & "],"
                                ActualSumFlds = ActualSumFlds & "Count([" & Consolidate_SelSumFld.Item(k) & "]) as [Cnt_" & Consolidate_SelSumFld.Item(k) & "], Sum([" & Consolidate_SelSumFld.Item(k) & "]) as [Sum_" & Consolidate_SelSumFld.Item(k) & "],"
                            Next
                            gReSecFld = ActualSecFlds
                            ActualSecFlds = ActualSecFlds.TrimEnd(",")
                            ActualSumFlds = ActualSumFlds.TrimEnd(",")


                            DropIfExists("Consolidate")

                            For a As Integer = 0 To gCFAllFields.Count - 1
                                gCFAllPriField = gCFAllPriField & "[" & gCFAllFields(a) & "],"
                            Next
                            gCFAllPriField = gCFAllPriField.TrimEnd(",")

                            Try
                                ' The sheets are read from sPath, as on the active-workbook path.
                                s = sPath
                                Using conn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                Dim testCommand As OleDb.OleDbCommand = Nothing
                                Dim AutoBookDataAdapter As OleDb.OleDbDataAdapter = Nothing
                                conn.Open()
                                ldQryStr = "Select " & gCFAllPriField & ",'" & Cbo_MB_PriSht.SelectedItem.ToString() & "' as [SheetName] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] from [" & Cbo_MB_PriSht.SelectedItem.ToString() & "$] "
                                testCommand = New OleDb.OleDbCommand(ldQryStr, conn)
                                testCommand.ExecuteNonQuery()
                                testCommand.Cancel()

                                For w As Integer = 0 To Consolidate_SelSecSht.Count - 1

                                    ldQryStr = "Insert into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] (" & gCFAllPriField & ",[SheetName]) select " & gCFAllPriField & ",'" & Consolidate_SelSecSht(w).ToString & "' as [SheetName] from [" & Consolidate_SelSecSht(w).ToString & "$]"
                                    testCommand = New OleDb.OleDbCommand(ldQryStr, conn)
                                    testCommand.ExecuteNonQuery()
                                    testCommand.Cancel()
                                Next
                                conn.Close()
                                End Using
                            Catch ex As Exception
                            End Try

                            ' gReActualcond is empty or starts with " WHERE ".
                            If gReMinVal = "" Then
                                gREQryStr = "Select [" & gReGroupBy & "], " & ActualSumFlds & " From [Consolidate] a " & gReActualcond & " Group By a.[" & gReGroupBy & "]"
                            Else
                                gREQryStr = "Select [" & gReGroupBy & "], [" & gReMinVal & "], " & ActualSumFlds & " From [Consolidate] a " & gReActualcond & " Group By a.[" & gReMinVal & "], a.[" & gReGroupBy & "]"
                            End If
                            GFName = "Consolidate Report"
                            Close()
                            '----------------------
                            Dim NavigateFrm As FrmNavigate
                            NavigateFrm = New FrmNavigate()
                            STartProgressBar()
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' Same output routine as the active-workbook path; the extra steps
                                ' below copy sheets into the new workbook and remove helper sheets
                                ' from Cp.
                                Load_to_Excel_Sheet1()
                            Else
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            EndProgressBar()
                            NavigateFrm = Nothing
                            '------------
                            Try
                                ' The checked secondary sheets are queued in AryConLstWorkSheets
                                ' for the copy step below, and the queue is emptied after that
                                ' step.
                                For ad As Integer = 0 To Chlb_MB_SecSht.CheckedItems.Count - 1
                                    AryConLstWorkSheets.Add(Chlb_MB_SecSht.CheckedItems(ad).ToString)
                                Next
                            Catch ex As Exception

                            End Try

                            Try
                                If Chk_MultipleAppendFiles.Checked = True Then
                                    AppendFiles_MultipleSheetLogic()
                                End If
                            Catch ex As Exception
                            End Try
                            '-------------
                            Try
                                ' Alerts stay off during the copies so that Excel raises no
                                ' prompts.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                For p As Integer = 0 To AryConLstWorkSheets.Count - 1
                                    Try
                                        ' With Chk_SourceFile checked, every queued sheet is
                                        ' copied; otherwise only names containing
                                        ' "Mul_Consolidate" are. That test is case-sensitive,
                                        ' because String.Contains ignores Option Compare Text.
                                        ' Each copy lands directly after the new workbook's
                                        ' "Sheet1", so later copies push earlier ones right:
                                        ' queued A then B end as Sheet1, B, A. The inner Try makes
                                        ' a failed copy skip only that sheet.
                                        If Chk_SourceFile.Checked = True Then
                                            Dim Sheet_name As String = Nothing
                                            Sheet_name = AryConLstWorkSheets(p).ToString
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Sheet_name).Select()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Sheet_name).Copy(After:=Globals.ThisAddIn.Application.Workbooks(WorkbookName).Worksheets("Sheet1"))
                                        Else
                                            Dim Sheet_name As String = Nothing
                                            Sheet_name = AryConLstWorkSheets(p).ToString
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            If Sheet_name.Contains("Mul_Consolidate") = True Then
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Sheet_name).Select()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Sheet_name).Copy(After:=Globals.ThisAddIn.Application.Workbooks(WorkbookName).Worksheets("Sheet1"))
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                            Catch ex As Exception
                            End Try
                            ' The queue is emptied so the next click starts with no sheets left
                            ' over.
                            AryConLstWorkSheets.Clear()
                            '-------------
                            Try
                                ' Both cases delete the sheets in Ary_Mul_AppendFile_Del from Cp
                                ' and then every Cp sheet whose name contains "Mul_Consolidate". A
                                ' failure in the first loop skips the second, because they share
                                ' the outer Try.
                                If Chk_SourceFile.Checked = True Then
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For cv As Integer = 0 To Ary_Mul_AppendFile_Del.Count - 1
                                        Dim Sheet_name As String = Nothing
                                        Sheet_name = Ary_Mul_AppendFile_Del(cv).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(Sheet_name).Delete()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Next

                                    Try
                                        ' The loop counts down from the last sheet, so deleting
                                        ' sheet i doesn't shift the positions of sheets not yet
                                        ' visited. Counting up would skip the sheet after each
                                        ' deleted one.
                                        Dim cnt As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                                        For i = cnt To 1 Step -1
                                            Dim Sheet_name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name
                                            ' Any "$" or apostrophe is removed before the test and
                                            ' the delete, so a sheet whose real name contains one
                                            ' is looked up under the shortened name.
                                            Sheet_name = Sheet_name.Replace("$", "")
                                            Sheet_name = Sheet_name.Replace("'", "")

                                            ' The match is by substring and case-sensitive, so
                                            ' "Mul_Consolidate2" is deleted and "mul_consolidate"
                                            ' is kept.
                                            If Sheet_name.Contains("Mul_Consolidate") = True Then
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(Sheet_name).Delete()
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                            End If
                                        Next

                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' The same two deletion steps as the checked case, applied to
                                    ' Cp.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For cv As Integer = 0 To Ary_Mul_AppendFile_Del.Count - 1
                                        Dim Sheet_name As String = Nothing
                                        Sheet_name = Ary_Mul_AppendFile_Del(cv).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(Sheet_name).Delete()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Next

                                    Try
                                        Dim cnt As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                                        ' Reverse order for the same reason as above: deletions
                                        ' must not shift sheets still to be checked.
                                        For i = cnt To 1 Step -1
                                            Dim Sheet_name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name
                                            Sheet_name = Sheet_name.Replace("$", "")
                                            Sheet_name = Sheet_name.Replace("'", "")

                                            If Sheet_name.Contains("Mul_Consolidate") = True Then
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(Sheet_name).Delete()
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                            End If
                                        Next

                                    Catch ex As Exception
                                    End Try
                                End If
                                ' The new result workbook is activated last, so it is the one
                                ' shown once screen updating comes back.
                                Globals.ThisAddIn.Application.Workbooks(WorkbookName).Activate()
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        Finally
            ' Alerts and screen updating are restored here on every path out of the
            ' handler.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
End Class
