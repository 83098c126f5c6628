' Adds remark columns to chosen worksheets in one or more workbooks. Each user condition becomes a
' computed column, Remarks4Conditions1, 2 and so on, in an OLE DB query run against the workbook
' file, and the query can keep only rows that meet any condition. eLambda_AddRemarks_Function
' builds the SELECT list and the OR-joined WHERE clause from Getcondition_multiple and
' Condition_multiple, then walks eLambda_WorkbookNames and eLambda_WorksheetNames and passes each
' non-empty result through cDs to Excel output or a FrmNavigate grid. LoadTo_eC_Template copies
' the same selections into the ALg* globals for template logging. Option Compare Text makes "="
' string comparisons here case-insensitive, such as wb_nme = Cp and eCTemp = "Yes".
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports System.Management
Imports System.Windows.forms
Imports Microsoft.Office.Core
Imports WINCER_GRD
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Excel.Extensions
Imports WINCER_PF
Imports System.Reflection
Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the current form selections into the ALg* globals so they can be logged as a
    ''' template; it builds no query and touches no workbook. Every exception is swallowed, so a
    ''' failure can leave only some ALg* values set.
    ''' </summary>
    Private Sub LoadTo_eC_Template()

        Try
            ' ALgLowerBound and AlgUpperBound are built with &= below, which appends to their
            ' current value; only a prior reset keeps entries from an earlier run out of the
            ' lists.
            EmptyGlobalVariables()

            EmptyAuditLogVariables()

            Try
                If Rb_SingleColumn.Checked = True Then
                    Dim cond_list As New List(Of String)
                    ' The condition expressions are joined with commas, e.g. "A>1" and "B<2" give
                    ' "A>1,B<2" once the trailing comma is trimmed.
                    cond_list = Getcondition_multiple()
                    Dim cond_name As String = Nothing
                    Dim cond_val As String = Nothing
                    ' FldName receives the condition count only in single-column mode.
                    FldName = cond_list.Count
                    For FName = 0 To cond_list.Count - 1
                        ALgLowerBound &= cond_list(FName) & ","
                    Next

                    ALgLowerBound = ALgLowerBound.TrimEnd(",")
                    ' In single-column mode each apostrophe in the joined text is tripled, e.g.
                    ' O'Neil becomes O'''Neil; the multiple-column branch leaves apostrophes
                    ' unchanged.
                    ALgLowerBound = ALgLowerBound.Replace("'", "'''")
                    ' Condition_multiple is read separately from cond_list, and its items are
                    ' joined the same way into AlgUpperBound.
                    For j = 0 To Condition_multiple.Count - 1
                        AlgUpperBound &= Condition_multiple.Item(j) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                    AlgUpperBound = AlgUpperBound.Replace("'", "'''")
                    ' If neither radio button is checked, gRePeriodType keeps its previous value.
                    If Rb_All.Checked = True Then
                        gRePeriodType = "all"
                    ElseIf Rb_OnlyRemarks.Checked = True Then
                        gRePeriodType = "onlyremarks"
                    End If
                    gReIncrVal = "single"

                ElseIf Rb_MultipleColumn.Checked = True Then
                    Dim cond_list As New List(Of String)
                    cond_list = Getcondition_multiple()
                    Dim cond_name As String = Nothing
                    Dim cond_val As String = Nothing
                    For FName = 0 To cond_list.Count - 1
                        ALgLowerBound &= cond_list(FName) & ","
                    Next

                    ALgLowerBound = ALgLowerBound.TrimEnd(",")

                    For j = 0 To Condition_multiple.Count - 1
                        AlgUpperBound &= Condition_multiple(j) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                    If Rb_All.Checked = True Then
                        gRePeriodType = "all"
                    ElseIf Rb_OnlyRemarks.Checked = True Then
                        gRePeriodType = "onlyremarks"
                    End If
                    gReIncrVal = "multiple"

                End If
                Try
                    ' gRESelFld_ToDis becomes a new list holding the items of gCFAllFields, so
                    ' adding to or removing from one list does not change the other.
                    gRESelFld_ToDis = New ArrayList
                    For i = 0 To gCFAllFields.Count - 1
                        gRESelFld_ToDis.Add(gCFAllFields(i))
                    Next
                Catch ex As Exception

                End Try

                ' GFName also fills ALgRechkFunc and ALgRetypofFunc, so both become "AddRemarks".
                GFName = "AddRemarks"
                ' Each gRe* value is copied to its ALg* counterpart; values this form never sets
                ' are carried over as they stand.
                ALgReFirstFld = gReFirstFld
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType

                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld

                ' Because of Option Compare Text, "yes" or "YES" also triggers the template log.
                If eCTemp = "Yes" Then
                    temp_GFunName = "AddRemarks"
                    AddTo_TemplateLog(1)

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the tip window modally; Using disposes it once ShowDialog returns.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        Using TipofDay As New Frm_TipOftheDay
            TipofDay.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the add-remarks operation. Excel alerts and screen updating are switched off here and
    ''' turned back on at each exit: the empty-condition exits, the catch block and the normal end.
    ''' The catch block and the normal end also close this form.
    ''' </summary>
    Private Sub eLambda_AddRemarks_Function()

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
            GFName = "AddRemarks"
            Dim Cal_Condition_multiple As String = Nothing
            Dim Where_Condition_multiple As String = Nothing
            ' Single-column mode always writes results back through the Excel post-processing
            ' steps; multiple-column mode below can show them in a form instead.
            If Rb_SingleColumn.Checked = True Then
                Dim cond_list As New List(Of String)
                ' When Svr_sCAAT_Active is True, both condition strings stay Nothing and no query
                ' text is built.
                If Svr_sCAAT_Active = False Then
                    cond_list = Getcondition_multiple()
                    Cal_Condition_multiple = ""
                    Where_Condition_multiple = ""
                    FldName = cond_list.Count
                    ' With no conditions, the progress bar is ended and the Excel settings
                    ' restored before the early exit, because the catch block and end code do not
                    ' run.
                    If FldName = 0 Then
                        EndProgressBar()
                        MessageBox.Show("Please fill the select options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    ' cond_list and Condition_multiple are read at the same index i, so
                    ' Condition_multiple needs at least as many items as cond_list. Item i of
                    ' cond_list becomes a SELECT expression and item i of Condition_multiple a
                    ' WHERE term.
                    For i = 0 To cond_list.Count - 1
                        Dim cond_name As String = Nothing
                        Dim cond_val As String = Nothing
                        cond_name = cond_list(i)
                        cond_val = Condition_multiple.Item(i).ToString
                        ' A doubled opening bracket, with or without a space between the brackets,
                        ' is reduced to one, so [[Amt] becomes [Amt] before it reaches the query.
                        cond_name = cond_name.Replace("[[", "[")
                        cond_val = cond_val.Replace("[[", "[")
                        cond_name = cond_name.Replace("[ [", "[")
                        cond_val = cond_val.Replace("[ [", "[")
                        ' Each condition becomes a computed column named by its 1-based position,
                        ' e.g. two conditions give "c1 as Remarks4Conditions1,c2 as
                        ' Remarks4Conditions2".
                        Cal_Condition_multiple &= cond_name & " as Remarks4Conditions" & i + 1 & ","


                        ' Terms are OR-joined, so the only-remarks filter keeps a row when any
                        ' condition holds.
                        Where_Condition_multiple &= cond_val & " OR "

                    Next
                    ' These four trims strip the trailing " OR ": "A OR B OR " becomes "A OR B
                    ' OR", then "A OR B O", then "A OR B ", and finally "A OR B".
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd(" ")
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd("R")
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd("O")
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd(" ")
                    Cal_Condition_multiple = Cal_Condition_multiple.TrimEnd(",")


                End If
                For i = 0 To eLambda_WorkbookNames.Count - 1
                    Dim wb_nme As String = eLambda_WorkbookNames.Item(i).ToString
                    ' For Cp the workbook already active is used and not opened again; it is also
                    ' the one workbook left open after its sheets are processed.
                    If wb_nme = Cp Then

                    Else
                        ' Opening the file makes it the active workbook, whose full path is read
                        ' next as the OLE DB data source.
                        Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & wb_nme, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                    End If
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim shee As New ArrayList
                    Try
                        ' Sheet names are collected so that requested sheets missing from this
                        ' workbook are skipped. A failure while listing leaves the list partial,
                        ' and the loop carries on.
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            shee.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For p = 0 To eLambda_WorksheetNames.Count - 1
                        Dim worksh_name As String = eLambda_WorksheetNames.Item(p).ToString
                        If shee.Contains(worksh_name) Then

                            processThread.Show("Loading """ & worksh_name & """ Results...Please Wait")
                            ' The ACE provider exposes a worksheet as a table whose name ends in
                            ' $, e.g. sheet Data is queried as [Data$].
                            tabname = worksh_name & "$"
                            ' The query reads the file at path s rather than the open workbook in
                            ' memory, and HDR=YES makes the first row supply the column names.
                            Using ocn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                Dim objdt As New DataTable
                                Dim strquery As String = Nothing
                                Dim objcmd As New OleDbCommand
                                Dim objda As OleDbDataAdapter
                                Dim objds As New DataTable

                                objds.Rows.Clear()
                                objds.Columns.Clear()

                                strquery = Nothing
                                Dim Getordecolm As String = Nothing
                                Try
                                    ' Single-column mode selects the gCFOrderFields columns;
                                    ' multiple-column mode uses gCFAllFields instead.
                                    For jk = 0 To gCFOrderFields.Count - 1


                                        Getordecolm &= gCFOrderFields.Item(jk).ToString & ","
                                    Next
                                    Getordecolm = Getordecolm.TrimEnd(",")

                                Catch ex As Exception

                                End Try

                                If Svr_sCAAT_Active = False Then
                                    If Rb_All.Checked = True Then

                                        ' With Getordecolm "A,B" and one condition x this gives
                                        ' SELECT A,B,x as Remarks4Conditions1 FROM [Data$];
                                        ' only-remarks mode adds a Where with the OR-joined terms.
                                        strquery = "SELECT " & Getordecolm & "," & Cal_Condition_multiple & " FROM [" & tabname & "]"

                                    ElseIf Rb_OnlyRemarks.Checked = True Then
                                        strquery = "SELECT " & Getordecolm & "," & Cal_Condition_multiple & " FROM [" & tabname & "] Where " & Where_Condition_multiple & ""

                                    End If
                                End If

                                Dim objnme As New OleDbCommand(strquery, ocn)
                                objda = New OleDbDataAdapter(objnme)


                                ' Fill opens and closes the connection itself, so no explicit Open
                                ' is needed.
                                objda.Fill(objds)
                                objnme.Cancel()
                                objdt.Merge(objds)

                                Dim GetResult As New FrmNavigate

                                Dim StudFM As FrmNavigate = GetResult
                                ' cDs is cleared so that it holds only this sheet's result, as
                                ' table 0.
                                cDs.Tables.Clear()
                                If Svr_sCAAT_Active = False Then
                                    cDs.Tables.Add(objdt)
                                End If

                                ' The grid is bound only when rows exist, so the RowCount check
                                ' below stays 0 for an empty result.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                Else
                                    GetResult.DataGridView1.DataSource = cDs.Tables(0)

                                End If
                                ' A sheet with no matching rows is reported and skipped. Later
                                ' sheets and workbooks are still processed.
                                If GetResult.DataGridView1.RowCount = 0 Then
                                    EndPrb()

                                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If Svr_sCAAT_Active = False Then

                                        ' These four steps run in this order on each non-empty
                                        ' result; no result form is shown in single-column mode.
                                        Load_to_Excel_Sheet()
                                        Concatenate()

                                        Remove_Unwanted_Char()

                                        RemoveLeading_Spaces()

                                    End If
                                End If

                                StudFM = Nothing
                            End Using
                        End If
                        EndProgressBar()
                        ' The save runs for each entry in eLambda_WorksheetNames, found or not. It
                        ' keeps the file on disk, which the next OLE DB query reads, in step with
                        ' the workbook in Excel.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    If wb_nme = Cp Then
                    Else
                        ' Each workbook opened above is closed once all its sheets are done; its
                        ' saves were already made in the loop.
                        CType(Globals.ThisAddIn.Application.Workbooks(wb_nme), Microsoft.Office.Interop.Excel._Workbook).Close(Missing.Value, Missing.Value, Missing.Value)
                    End If

                Next
            ElseIf Rb_MultipleColumn.Checked = True Then
                Dim cond_list As New List(Of String)
                If Svr_sCAAT_Active = False Then
                    cond_list = Getcondition_multiple()
                    Cal_Condition_multiple = ""
                    Where_Condition_multiple = ""
                    FldName = cond_list.Count
                    If FldName = 0 Then
                        EndProgressBar()
                        MessageBox.Show("Please fill the select options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    For i = 0 To cond_list.Count - 1
                        Dim cond_name As String = Nothing
                        Dim cond_val As String = Nothing
                        cond_name = cond_list(i)
                        cond_val = Condition_multiple.Item(i).ToString
                        cond_name = cond_name.Replace("[[", "[")
                        cond_val = cond_val.Replace("[[", "[")
                        cond_name = cond_name.Replace("[ [", "[")
                        cond_val = cond_val.Replace("[ [", "[")
                        Cal_Condition_multiple &= cond_name & " as Remarks4Conditions" & i + 1 & ","


                        Where_Condition_multiple &= cond_val & " OR "

                    Next
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd(" ")
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd("R")
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd("O")
                    Where_Condition_multiple = Where_Condition_multiple.TrimEnd(" ")
                    Cal_Condition_multiple = Cal_Condition_multiple.TrimEnd(",")

                End If
                ' Multiple-column mode activates an already open window instead of opening the
                ' file. If activation fails, that workbook is skipped.
                For i = 0 To eLambda_WorkbookNames.Count - 1
                    Dim wb_nme As String = eLambda_WorkbookNames.Item(i).ToString
                    Try
                        Globals.ThisAddIn.Application.Windows.Item(wb_nme & "").Activate()

                    Catch ex As Exception
                        Continue For
                    End Try
                    ' s is the full path of the activated workbook and serves as the data source
                    ' of each connection below.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim shee As New ArrayList
                    Try
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            shee.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For p = 0 To eLambda_WorksheetNames.Count - 1
                        Dim worksh_name As String = eLambda_WorksheetNames.Item(p).ToString
                        If shee.Contains(worksh_name) Then

                            processThread.Show("Loading """ & worksh_name & """ Results...Please Wait")
                            tabname = worksh_name & "$"
                            Using ocn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                Dim objdt As New DataTable
                                Dim strquery As String = Nothing
                                Dim objcmd As New OleDbCommand
                                Dim objda As OleDbDataAdapter
                                Dim objds As New DataTable

                                objds.Rows.Clear()
                                objds.Columns.Clear()

                                strquery = Nothing
                                Dim Getordecolm As String = Nothing
                                Try
                                    ' gCFAllFields supplies the column list here, unlike the
                                    ' gCFOrderFields list used in single-column mode.
                                    For jk = 0 To gCFAllFields.Count - 1


                                        Getordecolm &= gCFAllFields.Item(jk).ToString & ","
                                    Next
                                    Getordecolm = Getordecolm.TrimEnd(",")

                                Catch ex As Exception

                                End Try

                                If Svr_sCAAT_Active = False Then
                                    If Rb_All.Checked = True Then

                                        strquery = "SELECT " & Getordecolm & "," & Cal_Condition_multiple & " FROM [" & tabname & "]"

                                    ElseIf Rb_OnlyRemarks.Checked = True Then
                                        strquery = "SELECT " & Getordecolm & "," & Cal_Condition_multiple & " FROM [" & tabname & "] Where " & Where_Condition_multiple & ""

                                    End If
                                End If

                                Dim objnme As New OleDbCommand(strquery, ocn)
                                objda = New OleDbDataAdapter(objnme)


                                objda.Fill(objds)
                                objnme.Cancel()
                                objdt.Merge(objds)

                                Dim GetResult As New FrmNavigate

                                Dim StudFM As FrmNavigate = GetResult
                                cDs.Tables.Clear()
                                If Svr_sCAAT_Active = False Then
                                    cDs.Tables.Add(objdt)
                                End If

                                If cDs.Tables(0).Rows.Count = 0 Then
                                Else
                                    GetResult.DataGridView1.DataSource = cDs.Tables(0)

                                End If
                                If GetResult.DataGridView1.RowCount = 0 Then
                                    EndPrb()

                                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    ' Rb_ResultForm shows the rows modally in FrmNavigate and then
                                    ' disposes it, while Rb_Excel loads them to a sheet. With
                                    ' neither checked, the rows are fetched but not output.
                                    If Rb_ResultForm.Checked = True Then
                                        StudFM.ShowDialog()
                                        StudFM.Dispose()

                                    ElseIf Rb_Excel.Checked = True Then
                                        Load_to_Excel_Sheet()
                                    End If
                                End If

                                StudFM = Nothing
                            End Using
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    ' The active workbook is saved once more after all its sheets; multiple-column
                    ' mode never closes workbooks.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next

            End If
        Catch ex As Exception
            ' Any failure stops the whole run, and remaining sheets and workbooks are not
            ' processed. The form closes, both the exception text and WINCER_Err_Msg are shown,
            ' and then the Excel settings are restored.
            EndProgressBar()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            EndProgressBar()

            Me.Close()


            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try
        ' Normal completion ends the progress bar, closes the form and turns Excel alerts and
        ' screen updating back on.
        EndProgressBar()

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
