' Merges a primary worksheet and the checked secondary worksheets into one Access table named
' Consolidate, then prepares a grouped Count/Sum query over that table for the results stage. One
' branch works on the open workbook and then deletes the sheets listed in Ary_Mul_AppendFile_Del.
' The other branch first creates and saves a new .xlsx workbook and afterwards copies checked
' sheets into it. Both branches share many form-level and global variables (condition, group-by
' and query strings, cDs, sheet lists) that other procedures read. Option Compare Text makes the =
' string comparisons case-insensitive, such as the ActiveWorkBook = Cp test.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Reflection

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub Consolidate_MultipleSheetlogic()

        ' Excel prompts and redraws stay off while sheets are queried, copied and deleted, so
        ' nothing asks the user to confirm a sheet deletion mid-run.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' These resets run before any shared value is assigned in this routine, so everything
        ' built below starts from their state.
        EmptyGlobalVariables()

        EmptyAuditLogVariables()

        Try

            'Sheet Based Consolidation
            If Rb_ActiveWorkbook.Checked = True Then
                Try

                    ' New lists are created on every run, so sheet and field choices from an
                    ' earlier run do not carry over.
                    Consolidate_SelSecSht = New ArrayList
                    Consolidate_SelSumFld = New ArrayList

                    ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                    ' s gets the full path only when the active workbook's name matches Cp,
                    ' compared without regard to case; s is overwritten again before the queries
                    ' run.
                    If ActiveWorkBook = Cp Then
                        s = objExcel.ActiveWorkbook.FullName
                    End If

                    ' Extract the selected Fields of Others
                    For i As Integer = 0 To Chlb_WorkshtList.Items.Count - 1

                        ' Only checked entries become secondary sheets, and they keep the list's
                        ' order, which is also the order of the inserts.
                        If Chlb_WorkshtList.GetItemChecked(i) Then

                            Consolidate_SelSecSht.Add(Chlb_WorkshtList.Items(i).ToString)

                        End If

                    Next

                    If Consolidate_SelSecSht.Count = 0 Then

                        ' Nothing has been written at this point, so leaving here changes no data
                        ' and the form stays open.
                        MessageBox.Show("Please select the Secondary sheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub

                    End If

                    '' Summary Fields
                    For i As Integer = 0 To ConsolidateAppendNum.Count - 1

                        ' Each entry of ConsolidateAppendNum becomes a field that gets both a
                        ' Count and a Sum in the final query.
                        Consolidate_SelSumFld.Add(ConsolidateAppendNum(i).ToString)

                    Next

                    If Consolidate_SelSumFld.Count = 0 Then

                        MessageBox.Show("Please select the Summary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub

                    End If

                    'Adding aall

                    If OptAll.Checked = True And txtCondition.Text = "" Then

                        ' With all records and no condition there is no WHERE clause; the Nothing
                        ' value concatenates as empty text in the query string. If neither option
                        ' is checked, both variables keep whatever they already held.
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing

                    ElseIf OptAll.Checked = True And Not txtCondition.Text = "" Then

                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text

                    ElseIf OptRange.Checked = True And txtCondition.Text = "" Then

                        ' A range without a condition filters only on sc_no, and the display
                        ' condition becomes the empty text.
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                    ElseIf OptRange.Checked = True And Not txtCondition.Text = "" Then

                        gReCondtoDisp = txtCondition.Text
                        ' Example: condition "Amt > 0", From 1, To 10 gives " WHERE Amt > 0 AND
                        ' sc_no BETWEEN 1 AND 10".
                        gReActualcond = " WHERE " & txtCondition.Text & " AND " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                    End If

                    ' Only one column drives the grouping, taken from ConsolidateAppendStr.
                    gReGroupBy = ConsolidateAppendStr

                    ' Append Fields String
                    Dim strsql As String
                    Dim SecFldStr As String
                    Dim GroupStr As String

                    strsql = Nothing

                    SecFldStr = Nothing

                    GroupStr = Nothing

                    For i As Integer = 0 To Consolidate_SelSumFld.Count - 1

                        SecFldStr = SecFldStr & "[" & Consolidate_SelSumFld.Item(i) & "],"
                        ' Example: fields Qty and Amt give SecFldStr "[Qty],[Amt]," and GroupStr
                        ' "Count([Qty]) as [Cnt_Qty], Sum([Qty]) as [Sum_Qty],Count([Amt]) as
                        ' [Cnt_Amt], Sum([Amt]) as [Sum_Amt],".
                        GroupStr = GroupStr & "Count([" & Consolidate_SelSumFld.Item(i) & "]) as [Cnt_" & Consolidate_SelSumFld.Item(i) & "], Sum(" & "[" & Consolidate_SelSumFld.Item(i) & "]) as [Sum_" & Consolidate_SelSumFld.Item(i) & "],"

                    Next

                    ' gReSecFld is stored before the trim below, so it keeps its trailing comma.
                    gReSecFld = SecFldStr

                    ' Formation the Append Sql Statement.
                    SecFldStr = SecFldStr.TrimEnd(CChar(","))
                    ' The check on Consolidate_SelSumFld guarantees at least one entry, so only
                    ' the final separator is removed.
                    GroupStr = GroupStr.TrimEnd(CChar(","))

                    ' SELECT ... INTO creates its target table, so an existing Consolidate table
                    ' has to be removed first.
                    DropIfExists("Consolidate")

                    For A As Integer = 0 To gCFAllFields.Count - 1

                        ' Every column name is bracketed and appended to whatever gCFAllPriField
                        ' already holds. The same list serves both the SELECT INTO and every
                        ' INSERT, so every sheet must share these headers.
                        gCFAllPriField = gCFAllPriField & "[" & gCFAllFields.Item(A) & "],"

                    Next

                    gCFAllPriField = gCFAllPriField.TrimEnd(CChar(","))

                    Try

                        sPath = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        s = sPath
                        ' The ACE provider reads the workbook file as a database. With HDR=YES the
                        ' first row supplies the column names, and a worksheet is addressed as
                        ' [SheetName$].
                        Using Connection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Dim cmd As OleDbCommand = Nothing
                        Dim da As OleDbDataAdapter = Nothing
                        Connection.Open()

                        ' The primary sheet's rows go first, plus a literal SheetName column. This
                        ' creates Consolidate inside the Access database named in the bracketed
                        ' prefix, while the source stays the workbook connection.
                        strsql = "Select " & gCFAllPriField & ",'" & Cbo_PrimaryFile.SelectedItem.ToString & "' as [SheetName] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] from [" & Cbo_PrimaryFile.SelectedItem.ToString & "$] "

                        cmd = New OleDbCommand(strsql, Connection)
                        cmd.ExecuteNonQuery()
                        cmd.Cancel()

                        For i As Integer = 0 To Consolidate_SelSecSht.Count - 1

                            ' Each secondary sheet is appended with the same columns and its own
                            ' name in SheetName. A sheet lacking any listed column makes the
                            ' insert throw, which is caught below with the table holding only the
                            ' rows added so far.
                            strsql = "Insert into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] (" & gCFAllPriField & ",[SheetName]) select " & gCFAllPriField & ",'" & Consolidate_SelSecSht.Item(i).ToString & "' as [SheetName] from [" & Consolidate_SelSecSht.Item(i).ToString & "$]"

                            cmd = New OleDbCommand(strsql, Connection)
                            cmd.ExecuteNonQuery()
                            cmd.Cancel()

                        Next

                        Connection.Close()
                        End Using

                    Catch ex As Exception
                        ' A failed read or insert shows the provider's message and stops before
                        ' any query string or result is produced.
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                    ' The query is stored, not run here. Example: group-by Region with Amt gives
                    ' "Select [Region], Count([Amt]) as [Cnt_Amt], Sum([Amt]) as [Sum_Amt] from
                    ' [Consolidate] a  group by a.[Region]".
                    gREQryStr = "Select [" & gReGroupBy & "], " & GroupStr & " from [Consolidate] a " & gReActualcond & " group by a.[" & gReGroupBy & "]"

                    'Form Result Creation of the table
                    GFName = "Consolidate Report"

                    ' The form closes before results are produced, but this routine keeps running
                    ' to the end.
                    Close()

                    Dim StartFrm2 As New FrmNavigate

                    'initiate Progress Bar
                    STartProgressBar()

                    With StartFrm2
                        ' A False result shows WINCER_Err_Msg and stops. On True, cDs is read, and
                        ' an empty first table also stops with a message.
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then

                                ' The progress bar is ended before each message, so it does not
                                ' remain open behind the dialog.
                                EndProgressBar()

                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub

                            Else

                                ' Only a non-empty result is loaded into the sheet, and only then
                                ' do the deletion steps below run.
                                Call Load_to_Excel_Sheet1()

                            End If
                        Else

                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            EndProgressBar()

                            Exit Sub

                        End If

                        EndProgressBar()
                    End With

                    'Delete the head sheet (older one)
                    Try

                        ' Cp is activated so that Sheets(DelSheet) resolves against that workbook
                        ' and not the one the results went to.
                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                        For Ai As Integer = 0 To Ary_Mul_AppendFile_Del.Count - 1

                            Dim DelSheet As String

                            DelSheet = Nothing
                            DelSheet = Ary_Mul_AppendFile_Del(Ai).ToString

                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            ' Alerts are switched off right before each delete and back on
                            ' afterwards. The first sheet that cannot be deleted ends the loop
                            ' silently through the Catch.
                            Globals.ThisAddIn.Application.Sheets(DelSheet).Delete

                            Globals.ThisAddIn.Application.DisplayAlerts = True

                        Next

                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try

                'Empty the List Box
                AryConLstWorkSheets.Clear()

            ElseIf Rb_NewWorkbook.Checked = True Then 'Consolidate by new workbook

                Try
                    Dim nPath As String
                    Dim strsql As String
                    Dim secFldStr As String
                    Dim GrupStr As String

                    Consolidate_SelSecSht = New ArrayList
                    Consolidate_SelSumFld = New ArrayList

                    'Adding a new workbook
                    Try

                        ' The added workbook becomes the active one and is saved under the folder
                        ' and name typed on the form. If this fails, later lookups of
                        ' Workbooks(WorkbookName) fail inside their own Try blocks.
                        Globals.ThisAddIn.Application.Workbooks.Add(Missing.Value)

                        nPath = Txt_FolderPath.Text & "\"
                        WorkbookName = Txt_WorkBookName.Text & ".xlsx"

                        ' The current directory is set to the target folder before saving.
                        ChDir(nPath)

                        ' xlOpenXMLWorkbook matches the .xlsx extension given to WorkbookName.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(nPath & WorkbookName, Excel.XlFileFormat.xlOpenXMLWorkbook, Missing.Value, Missing.Value, Missing.Value, False, Excel.XlSaveAsAccessMode.xlNoChange, Missing.Value, Missing.Value, Missing.Value, Missing.Value)

                    Catch ex As Exception

                    End Try

                    ' Adding a workbook moved the focus away from Cp, so it is activated again
                    ' before its name is checked.
                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                    ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                    If ActiveWorkBook = Cp Then
                        s = objExcel.ActiveWorkbook.FullName
                    End If

                    ' Extract the selected Fields of Others
                    For i As Integer = 0 To Chlb_WorkshtList.Items.Count - 1

                        If Chlb_WorkshtList.GetItemChecked(i) Then

                            Consolidate_SelSecSht.Add(Chlb_WorkshtList.Items(i).ToString)

                        End If

                    Next

                    ' The validation, condition and field-string steps repeat the first branch, so
                    ' a change to one branch usually needs the same change here.
                    If Consolidate_SelSecSht.Count = 0 Then

                        MessageBox.Show("Please select the Secondary sheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub

                    End If

                    '' Summary Fields
                    For i As Integer = 0 To ConsolidateAppendNum.Count - 1

                        Consolidate_SelSumFld.Add(ConsolidateAppendNum(i).ToString)

                    Next

                    If Consolidate_SelSumFld.Count = 0 Then

                        MessageBox.Show("Please select the Summary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub

                    End If

                    'Adding aall

                    If OptAll.Checked = True And txtCondition.Text = "" Then

                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing

                    ElseIf OptAll.Checked = True And Not txtCondition.Text = "" Then

                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text

                    ElseIf OptRange.Checked = True And txtCondition.Text = "" Then

                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                    ElseIf OptRange.Checked = True And Not txtCondition.Text = "" Then

                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text & " AND " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                    End If

                    gReGroupBy = ConsolidateAppendStr

                    ' Append Fields String
                    strsql = Nothing

                    secFldStr = Nothing

                    GrupStr = Nothing

                    For i As Integer = 0 To Consolidate_SelSumFld.Count - 1

                        secFldStr = secFldStr & "[" & Consolidate_SelSumFld.Item(i) & "],"
                        GrupStr = GrupStr & "Count([" & Consolidate_SelSumFld.Item(i) & "]) as [Cnt_" & Consolidate_SelSumFld.Item(i) & "], Sum(" & "[" & Consolidate_SelSumFld.Item(i) & "]) as [Sum_" & Consolidate_SelSumFld.Item(i) & "],"

                    Next

                    gReSecFld = secFldStr

                    ' Formation the Append Sql Statement.
                    secFldStr = secFldStr.TrimEnd(CChar(","))
                    GrupStr = GrupStr.TrimEnd(CChar(","))

                    ' As in the first branch, the table must not exist when SELECT ... INTO runs.
                    DropIfExists("Consolidate")

                    For A As Integer = 0 To gCFAllFields.Count - 1

                        gCFAllPriField = gCFAllPriField & "[" & gCFAllFields.Item(A) & "],"

                    Next

                    gCFAllPriField = gCFAllPriField.TrimEnd(CChar(","))

                    Try

                        ' This branch reads from the file in sPath as it stands, because the new
                        ' workbook holds no data to consolidate.
                        s = sPath
                        Using Connection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Dim cmd As OleDbCommand = Nothing
                        Dim da As OleDbDataAdapter = Nothing
                        Connection.Open()

                        ' The statements match the first branch: the primary sheet creates the
                        ' table, then each checked secondary sheet is appended.
                        strsql = "Select " & gCFAllPriField & ",'" & Cbo_PrimaryFile.SelectedItem.ToString & "' as [SheetName] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] from [" & Cbo_PrimaryFile.SelectedItem.ToString & "$] "

                        cmd = New OleDbCommand(strsql, Connection)
                        cmd.ExecuteNonQuery()
                        cmd.Cancel()

                        For i As Integer = 0 To Consolidate_SelSecSht.Count - 1

                            strsql = "Insert into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] (" & gCFAllPriField & ",[SheetName]) select " & gCFAllPriField & ",'" & Consolidate_SelSecSht.Item(i).ToString & "' as [SheetName] from [" & Consolidate_SelSecSht.Item(i).ToString & "$]"

                            cmd = New OleDbCommand(strsql, Connection)
                            cmd.ExecuteNonQuery()
                            cmd.Cancel()

                        Next

                        Connection.Close()
                        End Using

                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                    ' Built the same way as the first branch's query, with GrupStr supplying the
                    ' Count and Sum columns.
                    gREQryStr = "Select [" & gReGroupBy & "], " & GrupStr & " from [Consolidate] a " & gReActualcond & " group by a.[" & gReGroupBy & "]"

                    'Form Result Creation of the table
                    GFName = "Consolidate Report"

                    Close()

                    Dim StartFrm2 As New FrmNavigate

                    'initiate Progress Bar
                    STartProgressBar()

                    With StartFrm2
                        ' The result checks and progress-bar handling match the first branch.
                        ' Sheet copying below happens only when rows were found.
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then

                                EndProgressBar()

                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub

                            Else

                                Call Load_to_Excel_Sheet1()

                            End If
                        Else

                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            EndProgressBar()

                            Exit Sub

                        End If

                        EndProgressBar()
                    End With

                    'Start Append the Shets to the Main WorkBook
                    Try
                        '' Taking One by one check box Items
                        For j As Integer = 0 To Chlb_WorkshtList.CheckedItems.Count - 1

                            ' The checked names are collected again, in the list's order, as the
                            ' sheets to copy into the new workbook.
                            AryConLstWorkSheets.Add(Chlb_WorkshtList.CheckedItems(j).ToString)

                        Next

                    Catch ex As Exception

                    End Try

                    'In the loop add the sheet to excel book

                    Try
                        ' Prompts stay suppressed while sheets move between workbooks.
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        For AryCon As Integer = 0 To AryConLstWorkSheets.Count - 1

                            Dim StrWorSht As String

                            Try
                                ' With Chk_SourceFile checked, every listed sheet is copied.
                                ' Otherwise only names containing "Mul_Consolidate" are copied;
                                ' String.Contains compares case-sensitively whatever Option
                                ' Compare is set to.
                                If Chk_SourceFile.Checked = True Then '' If Includes New One as a Source file

                                    StrWorSht = Nothing
                                    StrWorSht = AryConLstWorkSheets(AryCon).ToString
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(StrWorSht).Select()
                                    ' Each copy is placed directly after Sheet1, so later copies
                                    ' land ahead of earlier ones. Example: A then B gives the
                                    ' order Sheet1, B, A.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(StrWorSht).Copy(After:=Globals.ThisAddIn.Application.Workbooks(WorkbookName).Worksheets("Sheet1"))

                                Else

                                    StrWorSht = Nothing
                                    StrWorSht = AryConLstWorkSheets(AryCon).ToString
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                    'Don't Copy the shts
                                    If StrWorSht.Contains("Mul_Consolidate") Then

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(StrWorSht).Select()
                                        ' Each sheet has its own Try, so one failed copy skips
                                        ' only that sheet and the loop continues.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(StrWorSht).Copy(After:=Globals.ThisAddIn.Application.Workbooks(WorkbookName).Worksheets("Sheet1"))

                                    End If

                                End If

                            Catch ex As Exception

                            End Try

                        Next 'End for -AryCon
                    Catch ex As Exception

                    End Try

                    'Empty the List Box
                    AryConLstWorkSheets.Clear()

                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
