Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools

Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Entry point of the calculation. It returns early, with no Excel or database work done, when
    ''' a required choice is missing. Any exception inside the outer Try closes both connections and
    ''' the form and shows the shared error text. When nothing throws, it ends by restoring Excel's
    ''' default cursor and ending the progress bar, even if the workbook or sheet lists were empty
    ''' and nothing was processed.
    ''' </summary>
    Private Sub eLambda_RSF_Function()
        ' Both connections are declared outside the Try so that the outer Catch can close
        ' whichever one was open when an exception left the loops. dbconn reads the active
        ' workbook file through the Excel driver, and dbconn1 works on the Access file that holds
        ' RSFTemp, temp1 and temp2. Each gets a new object for every sheet, so the Catch only sees
        ' the last ones created.
        Dim dbconn As System.Data.OleDb.OleDbConnection = Nothing
        ' dbconn1 is opened and closed twice per sheet: once to drop RSFTemp, then again from the
        ' temp1 and temp2 drops until the result has been filtered and sorted.
        Dim dbconn1 As System.Data.OleDb.OleDbConnection = Nothing
        ' The validation also runs inside this Try, so an unexpected error at any point, even
        ' before the first sheet, ends in the Catch at the bottom.
        Try

            '****************************************************ERROR PROVIDER******************************************************************
            GlobalVariable1.EmptyGlobalVariables()
            ' Clears marks left on controls by an earlier click, so only the problem found in this
            ' run is shown.
            ErrorProvider1.Clear()

            ' The numeric field is required because its name goes into every MAX or MIN in the
            ' queries below. Returning here happens before any Excel or database work, so a
            ' missing choice costs only the error mark.
            If Cbo_NumericField.SelectedItem = Nothing Then
                ErrorProvider1.SetError(Cbo_NumericField, "Please Select Numeric Field")
                Return

            End If
            ' The trend-line value box is checked only when the shared TrendLineStatus flag is
            ' True. The = "" test matches only a zero-length string, so a box holding just spaces
            ' passes.
            If GlobalVariable1.TrendLineStatus = True Then
                If txt_TrConditionVal.Text = "" Then
                    ErrorProvider1.SetError(txt_TrConditionVal, "Please enter the value")
                    Exit Sub
                End If
            End If
            '*****************************************SHEET/WORKBOOK VALIDATION*************************************************
            If Rb_ExcelSheet.Checked = True Then

                ' Option Compare Text makes this test match New_WB in any letter case. A folder
                ' and a name are required only in that case, because the SaveAs call further down
                ' joins them.
                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then

                    ' Comparing a String with Nothing by = treats Nothing as an empty string, so
                    ' an empty location is rejected as well as one that was never set.
                    If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' The same rule applies to the name: both an empty name and one never set stop
                    ' the run before any sheet is touched.
                    If GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If
            End If

            '******************************************TREND CHART*********************************************************
            If rb_Chart.Checked = True Then

                ' The three trend-chart flags are written to GlobalVariable1 and not read again in
                ' this method. A worksheet target records whether a new sheet was chosen and
                ' whether the chart goes below the data. Display on the form clears both placement
                ' flags so that an earlier worksheet choice cannot carry over. If neither target
                ' button is checked, all three keep their earlier values.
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
            '***************************************EACH SHEET LOOP*****************************************
            For SheetACL_LoopCounter As Integer = 0 To GlobalVariable1.eLambda_WorkbookNames.Count - 1

                ' The loop index is reused below as the 1-based workbook number in the new
                ' workbook's file name, so the second workbook in eLambda_WorkbookNames adds _2_
                ' to that name.
                Dim WorkbookName As String = GlobalVariable1.eLambda_WorkbookNames(SheetACL_LoopCounter).ToString

                '************************************ACTIVATE FILE******************************
                Try
                    ' If the window cannot be activated, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(WorkbookName).Activate()
                Catch ex As Exception
                    Continue For
                End Try

                ' The full path of the workbook just activated becomes the Data Source of the
                ' Excel connection below. The OLE DB provider therefore reads the file as last
                ' saved to disk, not the state held in Excel's memory. The Save calls at the end
                ' of each sheet and each workbook write the current state back to that file.
                GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                ' Built fresh for each workbook from its worksheet names, so a requested sheet
                ' name is looked up only in the workbook being processed. An error while listing
                ' is swallowed, which can leave the list short or empty, and the requested sheets
                ' not in it are then skipped.
                Dim sheetnameAl_file As New ArrayList
                '*******************************************LOOP*********************************
                Try
                    For Each i In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets

                        sheetnameAl_file.Add(i.Name)

                    Next
                Catch ex As Exception
                End Try

                ' The same list of requested sheet names is applied to every workbook, and a name
                ' missing from the current one is passed over. ArrayList.Contains compares with
                ' String.Equals, so this lookup is case-sensitive even though Option Compare Text
                ' is in effect.
                For Lp_S = 0 To GlobalVariable1.eLambda_WorksheetNames.Count - 1

                    Dim Sheetname As String
                    Sheetname = GlobalVariable1.eLambda_WorksheetNames(Lp_S).ToString

                    If sheetnameAl_file.Contains(Sheetname) Then

                    Else
                        ' The jump to NextSheet still ends the progress bar and saves the active
                        ' workbook, even for a sheet name that was skipped.
                        GoTo NextSheet
                    End If

                    ' Shows a status text naming the sheet in double quotes, for example Loading
                    ' "Sales" Results...Please Wait.
                    PRISAREX_PF.processThread.Show("Loading " & Chr(34) & Sheetname & Chr(34) & " Results...Please Wait")

                    ' The ACE Excel driver addresses a whole worksheet as a table whose name ends
                    ' in a dollar sign, so sheet Sales is queried as [Sales$] in the SELECT INTO
                    ' below.
                    GlobalVariable1.tabname = Sheetname & "$"

                    ' Started for each sheet and ended at NextSheet, so every sheet gets its own
                    ' progress run.
                    GlobalVariable1.STartProgressBar()

                    ' gReMinVal only records the direction as the text High or Low for the audit
                    ' copy below, while the queries branch on the radio buttons themselves. If
                    ' neither button is checked, gReMinVal keeps its earlier value and no query
                    ' text is built, so executing the empty Qryht throws into the outer Catch.
                    If Rb_High.Checked = True Then
                        GlobalVariable1.gReMinVal = "High"
                    ElseIf Rb_Low.Checked = True Then
                        GlobalVariable1.gReMinVal = "Low"
                    End If

                    ' Both names are placed inside square brackets in every query below, which
                    ' lets them hold spaces, for example [Invoice Amount]. If cbo_MVFField has
                    ' nothing selected, ToString throws here, and the outer Catch ends the whole
                    ' run.
                    GlobalVariable1.gReFirstFld = cbo_MVFField.SelectedItem.ToString
                    GlobalVariable1.gReSecFld = Cbo_NumericField.SelectedItem.ToString
                    GlobalVariable1.gReMinVal = GlobalVariable1.gReMinVal

                    ' Four cases combine the OptAll or OptRange choice with whether txtCondition
                    ' still holds text after trimming. gReActualcond is the SQL tail appended
                    ' exactly as typed to the SELECT INTO, so it must be valid for the ACE driver
                    ' over the sheet's column names. gReCondtoDisp is the text kept for display
                    ' and audit. For example, OptRange with condition Amount > 0, from 10 and to
                    ' 20 gives WHERE Amount > 0 AND  sc_no BETWEEN 10 AND 20. If neither option is
                    ' checked, both values keep their earlier contents.
                    If (OptAll.Checked And Trim(txtCondition.Text) = Nothing) Then
                        GlobalVariable1.gReCondtoDisp = Nothing
                        GlobalVariable1.gReActualcond = Nothing
                    ElseIf (OptAll.Checked And Trim(txtCondition.Text) <> Nothing) Then
                        GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                        GlobalVariable1.gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    ElseIf (OptRange.Checked And Trim(txtCondition.Text) = Nothing) Then
                        GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                        ' The range form needs a column named sc_no in the sheet. txtFrom and
                        ' txtTo are inserted as typed, without quotes or checks.
                        GlobalVariable1.gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    ElseIf (OptRange.Checked And Trim(txtCondition.Text) <> Nothing) Then
                        GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                        ' The typed condition is not wrapped in parentheses, so SQL precedence
                        ' applies to it as written: with A OR B typed, the result is A OR (B AND
                        ' the sc_no range).
                        GlobalVariable1.gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    End If

                    ' Hands the group-selection list box to GlobalVariable1. The queries below
                    ' group only by gReFirstFld.
                    GlobalVariable1.AddGroupByFieldsPost(lstGrpSelFlds)

                    GlobalVariable1.GFName = "RSF"
                    ' The audit copies are reset and then refilled for every sheet. gReMaxVal,
                    ' gReIncrVal, gReintFld, gRePeriodType, gReRngFrom and gReRngTo are never
                    ' assigned in this method, so their audit copies carry whatever values earlier
                    ' code left in them.
                    GlobalVariable1.EmptyAuditLogVariables()
                    '*****************************AUDIT LOG************************************************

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
                    ' The audit copy always records RSF as the function name, the same text just
                    ' put in GFName.
                    GlobalVariable1.ALgReActualFuncName = "RSF"

                    '-------------------------------Select Fields-------------------------------------

                    Try
                        ' A new list is built for each sheet from the checked items of
                        ' Lst_SelInputFld, in list order. The queries below take their columns
                        ' from SELECT * and the fixed aggregate lists, not from this list.
                        GlobalVariable1.gRESelFld_ToDis = New ArrayList

                        For Loop_Field = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(Loop_Field) Then
                                GlobalVariable1.gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(Loop_Field).ToString)
                            End If
                        Next Loop_Field

                        ' With no field checked, Exit Sub leaves both loops, not just this sheet,
                        ' and shows the form again so the choice can be corrected. Sheets handled
                        ' earlier in this run have already been processed and saved.
                        If GlobalVariable1.gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try

                    ' This connection string names the same Access file as the [;database=...]
                    ' prefix in the SELECT INTO below, so the two paths must change together.
                    dbconn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Try
                        dbconn1.Open()
                        Dim cmd11 As System.Data.OleDb.OleDbCommand
                        ' Dropping a table that does not exist raises an error. The inner Catch
                        ' swallows it so that a first run, or a run after a failed one, still
                        ' continues. A failure to open the file is swallowed too, and the SELECT
                        ' INTO below then fails if RSFTemp is still present.
                        cmd11 = New OleDbCommand("DROP TABLE [RSFTemp]", dbconn1)
                        Try
                            cmd11.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                        cmd11.Cancel()
                        dbconn1.Close()
                    Catch ex As Exception
                    End Try

                    ' HDR=YES makes the driver read the first row of the sheet as column names, so
                    ' the names chosen in the combo boxes refer to header cells and data starts on
                    ' the second row.
                    dbconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))

                    Dim RSFstr As String = Nothing
                    ' SELECT INTO with a [;database=...] prefix copies the sheet rows that meet
                    ' the condition (gReActualcond, empty for none) from the Excel connection
                    ' straight into a table of the Access file. The table must not exist
                    ' beforehand, which is why RSFTemp is dropped first.
                    RSFstr = "SELECT * into " & "[;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[RSFTemp]" & " From [" & GlobalVariable1.tabname & "]" & GlobalVariable1.gReActualcond

                    ' The copy runs on the Excel connection alone. It reaches the Access file
                    ' through the database prefix in the statement, so dbconn1 is not open for it.
                    dbconn.Open()
                    Dim cmd As OleDb.OleDbCommand = Nothing
                    Dim dta As OleDb.OleDbDataAdapter = Nothing
                    cmd = New OleDb.OleDbCommand(RSFstr, dbconn)
                    ' A condition the driver rejects, a missing sc_no column or a sheet name the
                    ' driver cannot find fails here, and the outer Catch then stops all remaining
                    ' sheets.
                    cmd.ExecuteNonQuery()
                    cmd.Cancel()
                    ' Closed right away, so the workbook file is held open only for the copy.
                    dbconn.Close()
                    Dim Qryht As String = Nothing
                    Dim Qrylt As String = Nothing


                    ' Qryht builds temp1 with one row per distinct key, holding the row count and
                    ' the largest value (High) or the smallest (Low). Count over IsNull of the key
                    ' counts every row of the group, because IsNull returns True or False and
                    ' never Null. Qrylt builds temp2 from the rows whose value differs from the
                    ' group's extreme, so rows tied with the extreme drop out and the next
                    ' distinct value is taken. For a key with values 100, 100 and 80, High gives a
                    ' count of 3, 1stMax 100 and 2ndMax 80.
                    If Rb_High.Checked = True Then
                        Qryht = "SELECT p.[" & GlobalVariable1.gReFirstFld & "],Count(isnull(p.[" & GlobalVariable1.gReFirstFld & "])) as [CountOf_" & GlobalVariable1.gReFirstFld & "],MAX(p.[" & GlobalVariable1.gReSecFld & "]) as [1stMax_" & GlobalVariable1.gReSecFld & "] into [temp1] FROM [RSFTemp] As p GROUP BY p.[" & GlobalVariable1.gReFirstFld & "]"
                        ' A key whose rows all hold one value, including a key with a single row,
                        ' gets no row in temp2, because the NOT IN test removes every row of its
                        ' group. The join further down then drops that key from the result.
                        Qrylt = "SELECT s.[" & GlobalVariable1.gReFirstFld & "],MAX(s.[" & GlobalVariable1.gReSecFld & "]) as [2ndMax_" & GlobalVariable1.gReSecFld & "] into [temp2] FROM [RSFTemp] s WHERE s.[" & GlobalVariable1.gReSecFld & "] NOT IN (SELECT MAX(t.[" & GlobalVariable1.gReSecFld & "]) FROM [RSFTemp] t WHERE t.[" & GlobalVariable1.gReFirstFld & "] = s.[" & GlobalVariable1.gReFirstFld & "]) GROUP BY s.[" & GlobalVariable1.gReFirstFld & "]"
                    ElseIf Rb_Low.Checked = True Then
                        Qryht = "SELECT p.[" & GlobalVariable1.gReFirstFld & "],Count(isnull(p.[" & GlobalVariable1.gReFirstFld & "])) as [CountOf_" & GlobalVariable1.gReFirstFld & "],MIN(p.[" & GlobalVariable1.gReSecFld & "]) as [1stMin_" & GlobalVariable1.gReSecFld & "] into [temp1] FROM [RSFTemp] As p GROUP BY p.[" & GlobalVariable1.gReFirstFld & "]"
                        ' Low mirrors High with MIN. For values 80, 80 and 95, it gives 1stMin 80
                        ' and 2ndMin 95.
                        Qrylt = "SELECT s.[" & GlobalVariable1.gReFirstFld & "],MIN(s.[" & GlobalVariable1.gReSecFld & "]) as [2ndMin_" & GlobalVariable1.gReSecFld & "] into [temp2] FROM [RSFTemp] s WHERE s.[" & GlobalVariable1.gReSecFld & "] NOT IN (SELECT MIN(t.[" & GlobalVariable1.gReSecFld & "]) FROM [RSFTemp] t WHERE t.[" & GlobalVariable1.gReFirstFld & "] = s.[" & GlobalVariable1.gReFirstFld & "]) GROUP BY s.[" & GlobalVariable1.gReFirstFld & "]"
                    End If

                    ' From here dbconn1 stays open until the result has been filled, filtered and
                    ' sorted. temp1 and temp2 are dropped first for the same reason as RSFTemp:
                    ' SELECT INTO only creates a new table, and the error for a missing table is
                    ' swallowed.
                    dbconn1.Open()
                    Dim cmd12 As OleDb.OleDbCommand
                    cmd12 = New OleDbCommand("DROP TABLE [temp1]", dbconn1)
                    Try
                        cmd12.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    cmd12.Cancel()

                    cmd12 = New OleDbCommand("DROP TABLE [temp2]", dbconn1)
                    Try
                        cmd12.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    cmd12.Cancel()

                    cmd = New OleDb.OleDbCommand
                    dta = New OleDb.OleDbDataAdapter
                    ' Both temp tables are built from RSFTemp only, so the two statements do not
                    ' depend on each other, but both must follow the drops above. An error here,
                    ' such as a numeric field name missing from the sheet, goes to the outer
                    ' Catch.
                    cmd = New OleDb.OleDbCommand(Qryht, dbconn1)
                    cmd.ExecuteNonQuery()
                    cmd.Cancel()

                    cmd = New OleDb.OleDbCommand(Qrylt, dbconn1)
                    cmd.ExecuteNonQuery()
                    cmd.Cancel()

                    ' The join keeps only keys present in both temp tables and returns four
                    ' columns in this order: key, count, first extreme and second extreme. The
                    ' ordinals 0 to 3 used in the calculation loop depend on this order. For key
                    ' Vendor and value Amount under High, the columns are Vendor, CountOf_Vendor,
                    ' 1stMax_Amount and 2ndMax_Amount.
                    If Rb_High.Checked = True Then 'Greater
                        GlobalVariable1.gREQryStr = "SELECT temp1.[" & GlobalVariable1.gReFirstFld & "],temp1.[CountOf_" & GlobalVariable1.gReFirstFld & "],temp1.[1stMax_" & GlobalVariable1.gReSecFld & "],temp2.[2ndMax_" & GlobalVariable1.gReSecFld & "] FROM [temp1], [temp2] WHERE temp1.[" & GlobalVariable1.gReFirstFld & "] = temp2.[" & GlobalVariable1.gReFirstFld & "]"

                    ElseIf Rb_Low.Checked = True Then 'Less Than
                        GlobalVariable1.gREQryStr = "SELECT temp1.[" & GlobalVariable1.gReFirstFld & "],temp1.[CountOf_" & GlobalVariable1.gReFirstFld & "],temp1.[1stMin_" & GlobalVariable1.gReSecFld & "],temp2.[2ndMin_" & GlobalVariable1.gReSecFld & "] FROM [temp1], [temp2] WHERE temp1.[" & GlobalVariable1.gReFirstFld & "] = temp2.[" & GlobalVariable1.gReFirstFld & "]"

                    End If

                    ' A new table is created for each sheet, so the Clear calls meet an empty
                    ' table. Fill runs with the adapter's default of accepting changes, so every
                    ' loaded row starts as Unchanged, which the Delete calls in the band filter
                    ' rely on.
                    Dim dtTest As New System.Data.DataTable

                    dtTest.Rows.Clear()
                    dtTest.Columns.Clear()

                    cmd = New OleDb.OleDbCommand(GlobalVariable1.gREQryStr, dbconn1)
                    Dim da As New OleDb.OleDbDataAdapter(cmd)
                    ' dbconn1 is already open, so Fill leaves it open after loading, and the Close
                    ' after sorting is what releases it.
                    da.Fill(dtTest)
                    cmd.Cancel()

                    ' f is used only for LoadClassify and ExportToExcel below, and only when the
                    ' Excel-sheet output is chosen. ff refers to the same object.
                    Dim f As New FrmNavigate
                    Dim ff As FrmNavigate = f

                    ' Clearing the shared DataSet and adding this sheet's result makes it the only
                    ' table. Every later step here reads and edits the result through
                    ' cDs.Tables(0), not through dtTest. Each sheet replaces the table, so after
                    ' the run cDs holds the last processed sheet's result.
                    GlobalVariable1.cDs.Tables.Clear()
                    GlobalVariable1.cDs.Tables.Add(dtTest)

                    ' An empty result only shows the message. The code still adds the computed
                    ' columns, sorts and saves, and the calculation loop then makes no passes.
                    If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                        GlobalVariable1.EndProgressBar()

                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else

                        ' Export runs only for the Excel-sheet output, and it runs before the
                        ' three computed columns are added and before the band filter. The two
                        ' classify lists are cleared before the two calls on f and read after
                        ' them. AryClassifyFld supplies the names of the sheets to copy, and
                        ' AryClassifyDel supplies the names of the sheets to delete.
                        If Rb_ExcelSheet.Checked = True Then

                            GlobalVariable1.AryClassifyFld.Clear()
                            GlobalVariable1.AryClassifyDel.Clear()

                            ' With alerts off, Excel does not ask for confirmation on the sheet
                            ' deletes or on a SaveAs over an existing file. Screen updating is off
                            ' while sheets are created and copied.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            f.LoadClassify()
                            f.ExportToExcel()

                            '*****************************NEW WORKBOOK*************************************************
                            Try
                                ' For a new workbook, the file name joins the sheet name, the
                                ' workbook's 1-based position in the list and the entered name
                                ' with underscores. For example, sheet Sales in the second
                                ' workbook with name Result gives Sales_2_Result, and the SaveAs
                                ' below puts the folder in front.
                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then

                                    Dim WBloc As String
                                    Dim Counter As Integer

                                    WBloc = GlobalVariable1.ExcelSheetLoc_WBLocation
                                    NewFileName = Sheetname & "_" & (SheetACL_LoopCounter + 1) & "_" & GlobalVariable1.ExcelSheetLoc_WBName

                                    Counter = 0

                                    ' Only one or two classified sheets are copied.
                                    ' Sheets(array).Copy with no target makes Excel create a new
                                    ' workbook that holds the copies and becomes active, so the
                                    ' SaveAs below saves that new workbook. With any other count,
                                    ' no copy is made, the source workbook stays active, and
                                    ' SaveAs saves the source workbook under the new name.
                                    Counter = GlobalVariable1.AryClassifyFld.Count

                                    ' The catch block also activates Cp again after a failure, so
                                    ' it needs the source name recorded before Copy changes the
                                    ' active workbook.
                                    Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                                    Select Case Counter
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Select
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Copy()

                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Select
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Copy()
                                    End Select

                                    ' ChDir changes the process's current folder to the chosen
                                    ' location. A folder that does not exist raises an error here,
                                    ' which is handled the same way as a failed save.
                                    ChDir(WBloc)
                                    ' The location and the name are joined with no separator, so
                                    ' the location has to end with a path separator. For example,
                                    ' "Reports\" and "RSF1" give "Reports\RSF1". The file is
                                    ' written in the Open XML workbook format. A failure is shown
                                    ' and skips the delete step.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBloc & NewFileName, FileFormat:=XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                End If
                            Catch ex As Exception
                                ' Any failure in the new-workbook step ends the progress bar,
                                ' shows the exception message, activates the source workbook again
                                ' and skips the delete step. Processing of this sheet then
                                ' continues with the computed columns.
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                GoTo SkipDelete
                            End Try

                            '*****************************************NEW WORKBOOK DELETE SELECT SHEET************************************************************************
                            Try
                                ' The sheets named in AryClassifyDel are removed from the source
                                ' workbook only after their copies have been saved, so they remain
                                ' only in the new file. Application.Sheets refers to the active
                                ' workbook, which is why Cp is activated first. The first delete
                                ' that fails ends the loop without a message and leaves the later
                                ' names in place.
                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                    ' Cp is set just before the copy. Here it names the workbook
                                    ' that held the classified sheets when they were copied.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                    For Idx As Integer = 0 To GlobalVariable1.AryClassifyDel.Count - 1

                                        Dim SeletSheetName As String = Nothing
                                        SeletSheetName = GlobalVariable1.AryClassifyDel(Idx).ToString

                                        ' Alerts are turned off again before each delete so that
                                        ' Excel does not ask to confirm the removal of a sheet.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(SeletSheetName).Delete()

                                    Next
                                End If
                            Catch ex As Exception

                            End Try
' Label for the failure path above, which skips only the deletes, not the calculation that
' follows.
SkipDelete:

                        End If
                    End If

                    ' The three Decimal columns are inserted at ordinals 4, 5 and 6, right after
                    ' the four query columns, so the loop reads positions 2 and 3 and writes
                    ' positions 4 to 6. A column added to the query would shift these positions.
                    ' Each sheet gets a new table, so adding the same column names on the next
                    ' sheet does not clash.
                    Dim clm As DataColumn
                    clm = GlobalVariable1.cDs.Tables(0).Columns.Add("Relative Variance", GetType(System.Decimal))
                    clm.SetOrdinal(4)
                    clm = GlobalVariable1.cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(System.Decimal))
                    clm.SetOrdinal(5)
                    clm = GlobalVariable1.cDs.Tables(0).Columns.Add("%RSF", GetType(System.Decimal))
                    clm.SetOrdinal(6)

                    ' Rows are visited by index while some are deleted. Loaded rows are Unchanged,
                    ' so Delete only marks a row as Deleted and leaves it in Rows, which keeps
                    ' later indexes valid. Marked rows are left out of DefaultView, which the sort
                    ' below uses. Each row has its own Try, so an error leaves that row with the
                    ' columns set so far and without the band test.
                    For i As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1

                        Try
                            ' Without a second value, the variance is the first value itself, the
                            ' factor and %RSF stay empty, and the row is never removed by the band
                            ' test.
                            If GlobalVariable1.cDs.Tables(0).Rows(i).Item(3) Is DBNull.Value Then
                                GlobalVariable1.cDs.Tables(0).Rows(i).Item(4) = GlobalVariable1.cDs.Tables(0).Rows(i).Item(2) - 0
                            Else
                                ' Variance is the first value minus the second, the factor is the
                                ' first divided by the second, and %RSF is the factor minus 1,
                                ' times 100. High with 150 and 100 gives variance 50, factor 1.5
                                ' and %RSF 50. Low with 80 and 100 gives variance -20, factor 0.8
                                ' and %RSF -20. A zero second value makes the division or the
                                ' Decimal conversion of its infinite result throw, after the
                                ' variance has been set.
                                GlobalVariable1.cDs.Tables(0).Rows(i).Item(4) = GlobalVariable1.cDs.Tables(0).Rows(i).Item(2) - GlobalVariable1.cDs.Tables(0).Rows(i).Item(3)
                                GlobalVariable1.cDs.Tables(0).Rows(i).Item(5) = CDec(GlobalVariable1.cDs.Tables(0).Rows(i).Item(2) / GlobalVariable1.cDs.Tables(0).Rows(i).Item(3))
                                GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) = CDec((GlobalVariable1.cDs.Tables(0).Rows(i).Item(5) - 1) * 100)

                                ' The six check boxes stand for %RSF bands: above 0 up to 25,
                                ' above 25 up to 50, above 50 up to 75, above 75 up to 100, above
                                ' 100 up to 200, and above 200. Each branch below matches one
                                ' exact on/off pattern and deletes the row unless its %RSF lies in
                                ' a band whose box is on. With all six boxes on, this first branch
                                ' keeps every row, including those with a %RSF of zero or less.
                                ' With all six off, no branch matches, and every row also stays.
                                If (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    ' The bounds are written as strings. Comparing the Decimal
                                    ' cell, held as Object, with a String makes Visual Basic
                                    ' convert the string to a number, so these are numeric tests
                                    ' that Option Compare Text does not affect. Here only the
                                    ' above-200 band is off: a %RSF of 30 passes 30 > "25" and 30
                                    ' <= "50" and stays, while 250 is deleted.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        ' Delete only marks the row, and nothing later in the loop
                                        ' touches this row again, so the index of the next row is
                                        ' unaffected.
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    ' Here only the 100-to-200 band is off: a %RSF of 150 is
                                    ' deleted, while 250 stays through the above-200 test.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    ' Here only the 75-to-100 band is off: a %RSF of 80 is
                                    ' deleted, while exactly 75 stays because each upper bound is
                                    ' inclusive.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    ' Here only the 50-to-75 band is off: a %RSF of 60 is deleted,
                                    ' while 50 stays in the band above 25 up to 50.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    ' Here only the 25-to-50 band is off: a %RSF of 40 is deleted,
                                    ' while exactly 25 stays in the lowest band.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    ' Here only the lowest band is off: a %RSF of 10 is deleted,
                                    ' and so is any value of zero or less, because no band
                                    ' contains it.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    ' Only the four bands up to 100 are on: a %RSF of 100 stays,
                                    ' while 150 and 250 are both deleted.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    ' Bands up to 75 plus the above-200 band: a %RSF of 90 or 150
                                    ' is deleted, while 300 stays.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    ' Only the three bands up to 75 are on: a %RSF of 75 stays,
                                    ' while 75.5 is deleted.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    ' The two lowest bands plus the above-200 band: a %RSF of 50
                                    ' stays, while 51 and 200 are deleted and 201 stays.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    ' The three top bands, from above 75 upward: a %RSF of 76
                                    ' stays, while 75 and anything lower, including negative
                                    ' values, are deleted.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    ' Only the two lowest bands are on: a %RSF from just above 0
                                    ' through 50 stays, and everything else is deleted.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    ' The lowest band plus the above-200 band: a %RSF of 20 or 220
                                    ' stays, while 0, 100 and 200 are deleted.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200")) Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = True) Then

                                    ' The two top bands together keep every %RSF above 100, so 101
                                    ' and 500 stay and 100 is deleted.
                                    If ((GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Or GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = True And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    ' The lowest band alone: a %RSF of 25 stays, while 0 and 25.01
                                    ' are deleted.
                                    If (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "0" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "25") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = True And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    ' The 25-to-50 band alone: a %RSF of 26 stays, while 25 is
                                    ' deleted because the lower bound is exclusive.
                                    If (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "25" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "50") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = True And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    ' The 50-to-75 band alone: a %RSF of 75 stays, while 50 and 76
                                    ' are deleted.
                                    If (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "50" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "75") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = True And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = False) Then

                                    ' The 75-to-100 band alone: a %RSF of 100 stays, while 75 is
                                    ' deleted.
                                    If (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "75" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "100") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = True And Chk_Rng200.Checked = False) Then

                                    ' The 100-to-200 band alone: a %RSF of 200 stays, while 100
                                    ' and 201 are deleted.
                                    If (GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "100" And GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) <= "200") Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                ElseIf (Chk_Rng0To25.Checked = False And Chk_Rng25To50.Checked = False And Chk_Rng50To75.Checked = False And Chk_Rng75To100.Checked = False And Chk_Rng100To200.Checked = False And Chk_Rng200.Checked = True) Then

                                    ' The above-200 band alone has no upper bound: a %RSF of 200
                                    ' is deleted, while 200.01 stays.
                                    If GlobalVariable1.cDs.Tables(0).Rows(i).Item(6) > "200" Then

                                    Else
                                        GlobalVariable1.cDs.Tables(0).Rows(i).Delete()
                                    End If
                                End If


                            End If
                        Catch ex As Exception

                        End Try

                    Next i


                    ' The sort changes only DefaultView, not the order of Rows, and rows marked
                    ' Deleted are left out of that view. If neither button is checked, the view
                    ' keeps its earlier sort, which on a new table is none.
                    If Rb_Ascending.Checked = True Then
                        GlobalVariable1.cDs.Tables(0).DefaultView.Sort = "Relative Size Factor Asc"
                    ElseIf Rb_Descending.Checked = True Then
                        GlobalVariable1.cDs.Tables(0).DefaultView.Sort = "Relative Size Factor Desc"
                    End If
                    ff = Nothing
                    ' The Access file is released once per sheet, after the result is in memory.
                    ' temp1, temp2 and RSFTemp stay in the file until the next run drops them.
                    dbconn1.Close()

                    ' This workbook name is kept in Cp after the pass.
                    Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    ' Me.Close() runs after every processed sheet, yet the loops go on with the
                    ' remaining sheets and still read this form's controls for each of them.
                    Me.Close()
                    ' The Excel cursor and the form cursor are reset at the end of each processed
                    ' sheet. GFName is set to RSF again after the calls on f above.
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    GlobalVariable1.GFName = "RSF"
                    Me.Cursor = Cursors.Default

NextSheet:
                    ' Reached after each processed sheet and, through the GoTo, for each missing
                    ' one. When a new workbook was written, the step above activated Cp again, so
                    ' this save goes to the source workbook. The save carries results and sheet
                    ' deletions to the file on disk, which the Excel connection of the next pass
                    ' reads.
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next Lp_S

                ' A second save once every requested sheet name has been tried for this workbook,
                ' including when none of them was found in it.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next SheetACL_LoopCounter

        Catch ex As Exception
            ' The outer Catch closes whichever connection object exists, resets the cursor, ends
            ' the progress bar, closes the form and shows the shared error text from
            ' GlobalVariable1. Work already saved for earlier sheets stays in place.
            If dbconn IsNot Nothing Then dbconn.Close()
            If dbconn1 IsNot Nothing Then dbconn1.Close()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            GlobalVariable1.EndProgressBar()
            Me.Close()
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' Normal completion, also reached when the workbook list is empty: the Excel cursor is
        ' reset and the progress bar is ended once more.
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        GlobalVariable1.EndProgressBar()
    End Sub

End Class
