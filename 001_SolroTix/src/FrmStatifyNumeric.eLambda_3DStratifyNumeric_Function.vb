' Runs a numeric stratification over every listed workbook and worksheet and writes each sheet's
' results to Excel. It first reads the lower and upper bounds from the interval grid and checks
' that the chosen field is not also a group-by field. It then copies shared settings into the
' audit-log globals and closes the form. For each sheet it builds the aggregate column list from
' the rows of DataGridView1, querying the sheet through OLE DB for totals used as percentage
' divisors. Finally it either logs the run to the template log or loads, formats and pivots the
' results, and saves the workbook.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

#Region "Execute_Statify_Numeric"

#Region "Statify Numeric Function"

    Private Sub eLambda_3DStratifyNumeric_Function()

        ' Alerts and screen updating stay off for the whole run and are turned back on at every
        ' exit.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        EmptyGlobalVariables()
        Dim wcBN As String = Nothing
        wcBN = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        gReActualcond = Nothing
        gReFirstFld = ""
        gReSecFld = ""
        gRePeriodType = ""
        gReIncrVal = ""
        gReCondtoDisp = ""
        gLowerBound.Clear()
        gUpperBound.Clear()
        ' Only rows 0 to Count - 2 are read, so the last grid row is never taken as a bound. With
        ' zero or one row, no bounds are added.
        Dim rowCount1 As Integer = dgIntervals.Rows.Count
        If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
            With dgIntervals
                For rowIndex As Integer = 0 To rowCount1 - 2
                    If IsNumeric(.Rows(rowIndex).Cells(0).Value) Then
                        gLowerBound.Add(.Rows(rowIndex).Cells(0).Value)
                    Else
                        tabCtrlNumericStrat.SelectedIndex = 0
                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' These exits come before the Try block, so its Finally does not run and
                        ' the settings have to be restored here.
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    If IsNumeric(.Rows(rowIndex).Cells(1).Value) Then
                        gUpperBound.Add(.Rows(rowIndex).Cells(1).Value)
                    Else
                        tabCtrlNumericStrat.SelectedIndex = 0
                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                Next
            End With
        End If

        Try
            ' The field name is wrapped in brackets so names with spaces stay one identifier in
            ' the SQL text.
            gReFirstFld = "[" & (Cbo_DateFld.SelectedItem) & "]"
            ' The stratified field cannot also be a checked group-by field. This exit is inside
            ' the Try, so the Finally still restores alerts and screen updating.
            For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                If lstGrpSelFlds.GetItemChecked(i) = True Then
                    If Cbo_DateFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                        MessageBox.Show("Cannot Group By Field " & (Cbo_DateFld.SelectedItem) & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                End If
            Next i

            AddGroupByFieldsPost(lstGrpSelFlds)
            ' An empty group-by result clears both the keyword and its joining comma, so neither
            ' appears in the built query.
            If gReGroupBy = vbNullString Then
                gReGroupCmd = Nothing
                gReComma = Nothing
            Else
                gReGroupCmd = "Group By"
                gReComma = ","
            End If
            ' '----******* Audit Log variables *******-----'
            EmptyAuditLogVariables()
            ' This copy has to come after AddGroupByFieldsPost so the audit log gets the final
            ' values. The field list and aggregates are copied for each sheet in the loop below.
            ALgReFirstFld = gReFirstFld
            ALgReIncrVal = gReIncrVal
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgRechkFunc = "3D_NumericStratify"
            ALgReActualFuncName = "3D_NumericStratify"
            Application.DoEvents()
            '-----*****************************-----'

            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            GFName = "3D_NumericStratify"
            Me.Close()
            'Loop through each workbook opened
            For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim eLambda_WorkbookName As String = eLambda_WorkbookNames.Item(i).ToString
                Try
                    ' If activation fails, the workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(eLambda_WorkbookName & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' The active workbook's full path is the data source for the Excel connection
                ' opened for each field below.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim sheets As New ArrayList
                ' If listing the sheets fails partway, the list keeps the names read so far and
                ' any sheet not in it is skipped.
                Try
                    For Each wrkSheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        sheets.Add(wrkSheet.Name)
                    Next
                Catch ex As Exception

                End Try
                'Loop to check if the worksheet exist in the Audit log and create the corresponding output workbook.
                For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eLambda_WorksheetName As String = eLambda_WorksheetNames.Item(j).ToString

                    If sheets.Contains(eLambda_WorksheetName) Then
                        PRISAREX_PF.processThread.Show("Loading """ & eLambda_WorksheetName & """ Results...Please Wait")

                        ' The OLE DB Excel provider addresses a worksheet as its name followed by
                        ' "$".
                        tabname = eLambda_WorksheetName & "" & "$"
                        ' Both strings are reset for each sheet so aggregates from the previous
                        ' sheet are not carried over.
                        gReSecFld = ""
                        gRePeriodType = ""
                        Dim dr As DataGridViewRow
                        For Each dr In DataGridView1.Rows
                            If Not dr.IsNewRow Then
                                ' The field list builds up as "[A],[B]," and its trailing comma is
                                ' cut off after the loop.
                                gReSecFld = gReSecFld & ("[") & dr.Cells(0).Value & "],"
                                ' The bracket- and quote-free name is used only inside aliases,
                                ' e.g. "[Amount]" becomes "Amount" in "Sum_Amount".
                                Dim read_field = CStr(dr.Cells(0).Value)
                                read_field = read_field.TrimStart("[")
                                read_field = read_field.TrimEnd("]")
                                read_field = read_field.TrimStart("'")
                                Dim read_field_value As String = Nothing
                                Dim field_count As String = Nothing
                                Try
                                    ' tabname and s are those of the workbook and sheet this pass
                                    ' runs on.
                                    Dim readcmd = "select sum([" + dr.Cells(0).Value + "]),count(*) from [" + tabname & "] " & (gReActualcond) & ""
                                    Dim oledbConn As OleDbConnection
                                    ' In demo mode the query runs against a local Access database
                                    ' instead of the workbook.
                                    If gREeCAATDemo Then
                                        oledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                                    Else
                                        oledbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If
                                    oledbConn.Open()
                                    Dim cmd As New OleDbCommand(readcmd, oledbConn)
                                    cmd.CommandType = CommandType.Text
                                    Dim dbrd As OleDbDataReader
                                    dbrd = cmd.ExecuteReader
                                    ' The aggregate query gives a single row, so these values hold
                                    ' that row's total and count.
                                    While dbrd.Read 'fetches records in the recordset object
                                        read_field_value = (dbrd(0))
                                        field_count = (dbrd(1))
                                    End While
                                    dbrd.Close()
                                    oledbConn.Close()
                                    Try
                                        ' A zero total becomes 1 so the percentage of sum does not
                                        ' divide by zero. A total of 0 gives Sum*100/1. A
                                        ' non-numeric value makes CDbl throw, and the inner Catch
                                        ' leaves the value unchanged.
                                        If CDbl(read_field_value) = 0 Or read_field_value = "0" Then
                                            read_field_value = "1"
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception
                                    ' A failed or null total leaves the divisor as Null, so the percentage column is empty.
                                    If read_field_value Is Nothing Then read_field_value = "Null"
                                    If field_count Is Nothing Then field_count = "Null"
                                End Try
                                ' Cell 1 selects Count, cell 2 Sum and cell 3 percentage, which is
                                ' added only alongside Count or Sum. Count over IsNull counts
                                ' every row of the group. With 200 rows this adds "...*100)/200 As
                                ' [PercentageOfCount_Amount],".
                                If dr.Cells(1).Value = True And dr.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & ("(Count(isnull([") & dr.Cells(0).Value & "]))) As [Count_" & read_field & "], ((Count(isnull([" & dr.Cells(0).Value & "])))*100)/" & field_count & " As [PercentageOfCount_" & read_field & "],"
                                ElseIf dr.Cells(1).Value = True Then
                                    gRePeriodType = gRePeriodType & ("(Count(isnull([") & dr.Cells(0).Value & "]))) As [Count_" & read_field & "],"
                                End If
                                If dr.Cells(2).Value = True And dr.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & ("(Sum([") & dr.Cells(0).Value & "])) As [Sum_" & read_field & "],((Sum([" & dr.Cells(0).Value & "]))*100)/" & read_field_value & " As [PercentageOf" & read_field & "],"
                                ElseIf dr.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & ("(Sum([") & dr.Cells(0).Value & "])) As [Sum_" & read_field & "],"
                                End If
                                ' Cells 4, 5 and 6 add Avg, Min and Max, each with its own
                                ' comma-terminated alias.
                                If dr.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & ("(Avg([") & dr.Cells(0).Value & "])) As [Avg_" & read_field & "],"
                                End If
                                If dr.Cells(5).Value = True Then
                                    gRePeriodType = gRePeriodType & ("(Min([") & dr.Cells(0).Value & "])) As [Min_" & read_field & "],"
                                End If
                                If dr.Cells(6).Value = True Then
                                    gRePeriodType = gRePeriodType & ("(Max([") & dr.Cells(0).Value & "])) As [Max_" & read_field & "],"
                                End If
                            End If
                        Next
                        ' If no aggregate was checked, or DataGridView1 has no rows, the string is
                        ' empty. Substring then throws, and the outer handler shows the error
                        ' message and ends the run.
                        gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                        gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                        ' The audit log gets the field list and aggregates of the sheet being
                        ' processed.
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType
                        ' In template mode the run is only recorded through AddTo_TemplateLog and
                        ' no query results are loaded.
                        If eCTemp = "Yes" Then
                            temp_GFunName = "3D_NumericStratify"
                            AddTo_TemplateLog(1)

                        Else
                            Dim frmresult As New FrmNavigate
                            STartProgressBar()
                            With frmresult
                                ' When FrmResultsEarlyBinding returns True, the first table of cDs
                                ' holds the rows to output.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else

                                        ' The results are written to a sheet before EmpCol and
                                        ' PivotTableMacro run on them.
                                        Load_to_Excel_Sheet()
                                        EmpCol()
                                        PivotTableMacro()
                                    End If
                                Else
                                    ' A False result shows the error and ends the whole run, so
                                    ' the remaining sheets and workbooks are not processed.
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                                EndProgressBar()
                            End With
                        End If
                    End If
                    ' The workbook is saved after every entry in the worksheet list, including
                    ' names this workbook lacks.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next j
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch ex As Exception
            ' Any uncaught error closes the form, stops the progress bar and reports once, ending
            ' every remaining workbook.
            Me.Close()
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        Finally
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' Reached only after all workbooks finish without an error or an early exit.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region

#End Region

End Class
