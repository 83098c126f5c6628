' Reruns a saved analysis task from the parameters stored in one grid row. The row's cells are
' copied into shared global variables, and stratum bound lists are built for the analysis type.
' The code then checks that the source Excel workbook and sheet can be opened, and dispatches on
' the analysis name to a result form or to the generic FrmNavigate flow. NewRefresh does this once
' for the first row of Dgv_AutoRun and shows results on screen. Btn_MultipleRerun_Click walks
' Dgv_Sch_AutoRun and runs each ticked row, exporting instead of showing for the generic flow.
' Both follow the same order: EmptyGlobalVariables, the cell copies, s and tabname, then
' LoadGlobalVariables_ReRunTask, and finally s is set back to CurrentFilePath.
Option Compare Text

Imports System.Data.OleDb
Imports excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the user to confirm, then shows Frm_ClearRocrds_Rerun modally. When that dialog
    ''' returns, this form closes instead of reloading its grids, so the cleared lists are not shown
    ''' again here.
    ''' </summary>
    Private Sub Btn_ClearRecords_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ClearRecords.Click
        Try

            ' Only Yes and No can come back from this box. Yes continues, and No returns with
            ' nothing changed. The outer Try swallows any exception without a message.
            Dim result = MessageBox.Show("Do you want to clear the rerun tasks and audit log?" & vbNewLine & " Click ""Yes"" to clear both the details." & vbNewLine & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If result = Windows.Forms.DialogResult.Yes Then
                Try
                    ' Any exception while creating or showing the clearing dialog is swallowed by
                    ' the empty Catch, and the form still closes below.
                    Dim frm_ClRec As New Frm_ClearRocrds_Rerun
                    frm_ClRec.Text = "Clear Records From Rerun"

                    frm_ClRec.ShowDialog()

                Catch ex As Exception

                End Try


                ' The form closes whether or not the clearing dialog succeeded, because failures
                ' inside it never leave the inner Try.
                Me.Close()

            ElseIf result = Windows.Forms.DialogResult.No Then
                Exit Sub


            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reruns the task in the first row of Dgv_AutoRun and shows its results modally. It returns
    ''' early with a message when the grid is empty, when the workbook cannot be opened, when the
    ''' sheet cannot be queried, or when SDate bounds cannot be built. Every exit taken inside the
    ''' Try still passes through the Finally, which resets gReReRunStatus and s.
    ''' </summary>
    Public Sub NewRefresh()
        ' The progress bar starts before the empty-grid test. The empty branch must therefore end
        ' it itself, and that exit happens before the Try, so the Finally reset does not run for
        ' it.
        STartProgressBar()
        If Dgv_AutoRun.RowCount = 0 Then
            EndProgressBar()

            MessageBox.Show("No Task(s) available.")
            Exit Sub
        End If
        Try
            ' Globals are reset before any cell is copied, so whatever EmptyGlobalVariables clears
            ' is then refilled from this row alone.
            EmptyGlobalVariables()

            ' The selected-fields list is replaced on each run and filled from column 19 further
            ' down.
            gRESelFld_ToDis = New ArrayList
            ' rowIndex is fixed at 0, so the parameters always come from the first grid row,
            ' whatever row is selected. As a Single it is converted implicitly to an Integer when
            ' used as a Rows index.
            Dim rowIndex As Single = 0
            Dim foundCount As Single = 0

            If rowIndex = -1 Then Exit Sub

            ' Column layout: 1 is the analysis name, 4 and 5 the first and second field, 6 to 8
            ' min, max and increment, 9 the period type, 10 the displayed condition and 11 the
            ' actual condition. A DBNull cell gives an empty string through ToString. A cell whose
            ' Value is Nothing throws instead and ends in the outer Catch.
            GFName = Dgv_AutoRun.Rows(rowIndex).Cells(1).Value.ToString

            GFName = Dgv_AutoRun.Rows(rowIndex).Cells(1).Value.ToString

            gReFirstFld = Dgv_AutoRun.Rows(rowIndex).Cells(4).Value.ToString

            gReSecFld = Dgv_AutoRun.Rows(rowIndex).Cells(5).Value.ToString

            gReMinVal = Dgv_AutoRun.Rows(rowIndex).Cells(6).Value.ToString

            gReMaxVal = Dgv_AutoRun.Rows(rowIndex).Cells(7).Value.ToString

            gReIncrVal = Dgv_AutoRun.Rows(rowIndex).Cells(8).Value.ToString

            gRePeriodType = Dgv_AutoRun.Rows(rowIndex).Cells(9).Value.ToString

            gReCondtoDisp = Dgv_AutoRun.Rows(rowIndex).Cells(10).Value.ToString

            gReActualcond = Dgv_AutoRun.Rows(rowIndex).Cells(11).Value.ToString

            ' Column 18 holds the workbook path and column 15 the sheet name. Both feed the
            ' connection test and the sheet query below.
            gReRunTaskFilePath = Dgv_AutoRun.Rows(rowIndex).Cells(18).Value.ToString

            gReRunTaskFileName = Dgv_AutoRun.Rows(rowIndex).Cells(15).Value.ToString

            Try
                ' Column 17 is read in its own Try so that a Nothing value there only leaves
                ' gCFTopLastOptions unchanged instead of aborting the whole rerun.
                gCFTopLastOptions = Dgv_AutoRun.Rows(rowIndex).Cells(17).Value.ToString

            Catch ex As Exception

            End Try

            ' Conditions are stored without the keyword, so one is added. For example, "Amount >
            ' 100" becomes " Where Amount > 100". LCase makes the check case-insensitive, and a
            ' condition that already begins with "where" is left unchanged.
            If gReActualcond <> Nothing Then
                ' Only a non-empty condition reaches this test, because VB treats Nothing and an
                ' empty string as equal in the comparison above. An empty condition therefore gets
                ' no Where keyword at all.
                If LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                    gReActualcond = " Where " & gReActualcond
                End If
            End If

            ' Columns 12 and 13 hold the range from and to values, column 14 the group-by text and
            ' column 16 the interval field.
            gReRngFrom = Dgv_AutoRun.Rows(rowIndex).Cells(12).Value.ToString

            gReRngTo = Dgv_AutoRun.Rows(rowIndex).Cells(13).Value.ToString

            gReGroupBy = Dgv_AutoRun.Rows(rowIndex).Cells(14).Value.ToString

            gReintFld = Dgv_AutoRun.Rows(rowIndex).Cells(16).Value.ToString

            Dim ReRerun_id As Integer
            ' The text of column 2 is converted implicitly to Integer. A non-numeric value throws
            ' here and lands in the outer Catch with the generic message.
            ReRerun_id = Dgv_AutoRun.Rows(rowIndex).Cells(2).Value.ToString

            Dim selectedFields As String = Nothing

            ' Column 19 is a comma-separated field list. For example, "Amount,Date" adds "Amount"
            ' and "Date" to gRESelFld_ToDis. Split does not trim, so "Amount, Date" keeps a
            ' leading space on " Date". A DBNull cell leaves the list empty.
            If (Dgv_AutoRun.Rows(rowIndex).Cells(19).Value Is DBNull.Value) = False Then

                selectedFields = Dgv_AutoRun.Rows(rowIndex).Cells(19).Value.ToString
                Dim fields() As String = selectedFields.Split(","c)
                For i As Integer = 0 To fields.Length - 1
                    gRESelFld_ToDis.Add(fields(i).ToString)
                Next
            End If

            ' Columns 20 and 21 hold comma-separated lower and upper stratum bounds, kept as text
            ' and split per analysis type below.
            Dim ReLower_Bound = Dgv_AutoRun.Rows(rowIndex).Cells(20).Value.ToString

            Dim ReUpper_Bound = Dgv_AutoRun.Rows(rowIndex).Cells(21).Value.ToString

            ' The group-by text from column 14 is handed on before any bounds are built.
            AddGroupByFieldsFromString(gReGroupBy)

            ' Both lists are cleared just before the Count test, so that test is always true and
            ' the Select below always runs.
            gLowerBound.Clear()
            gUpperBound.Clear()

            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                ' Option Compare Text makes these Case labels match the analysis name regardless
                ' of letter case.
                Select Case GFName
                    Case "Aging Analysis"

                        ' Aging analysis keeps lower bounds only: gUpperBound stays empty and gmax
                        ' stays Nothing. For example, "0,30,60" gives three lower bounds and gmin
                        ' "0". An empty column 20 still splits into one empty element, so gmin
                        ' becomes an empty string.
                        Dim bounds = ReLower_Bound.Split(",")
                        Dim Upperbounds = ReUpper_Bound.Split(",")


                        For index = 0 To bounds.Length - 1
                            gLowerBound.Add(bounds(index))
                        Next

                        gmin = Nothing
                        gmax = Nothing

                        gmin = gLowerBound(0)

                    Case "SNumeric"

                        ' Lower and upper bounds are paired by index. For example, "0,100,200"
                        ' with "99,199,299" gives gmin "0" and gmax "299". Extra upper values are
                        ' ignored. Fewer upper values than lower ones makes Upperbounds(index)
                        ' throw, which ends in the outer Catch.
                        Dim bounds = ReLower_Bound.Split(",")
                        Dim Upperbounds = ReUpper_Bound.Split(",")

                        For index = 0 To bounds.Length - 1
                            gLowerBound.Add(bounds(index))
                            gUpperBound.Add(Upperbounds(index))

                        Next

                        gmin = Nothing
                        gmax = Nothing

                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)

                    Case "SDate"

                        ' SDate pairs bounds the same way but reads the cells directly and has its
                        ' own Catch. A missing or mismatched bound list therefore shows the
                        ' stratum message and returns, and the Finally still resets state.
                        Try

                            gLowerBound.Clear()
                            gUpperBound.Clear()

                            Dim bounds = Dgv_AutoRun.Rows(rowIndex).Cells(20).Value.ToString.Split(",")

                            Dim Upperbounds = Dgv_AutoRun.Rows(rowIndex).Cells(21).Value.ToString.Split(",")


                            For index = 0 To bounds.Length - 1
                                gLowerBound.Add(bounds(index))
                                gUpperBound.Add(Upperbounds(index))

                            Next

                            gmin = Nothing
                            gmax = Nothing

                            gmin = gLowerBound(0)
                            gmax = gUpperBound(gUpperBound.Count - 1)


                        Catch ex As Exception
                            EndProgressBar()

                            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try

                    Case "SCharacter"

                        ' Character stratification ignores columns 20 and 21 and uses fixed
                        ' bounds. Index i pairs lowercase letter i with the same uppercase letter,
                        ' 26 pairs in all, and gmin and gmax are left as EmptyGlobalVariables set
                        ' them.
                        gLowerBound.Clear()
                        gUpperBound.Clear()

                        gLowerBound.Add("a")
                        gLowerBound.Add("b") : gLowerBound.Add("c") : gLowerBound.Add("d")
                        gLowerBound.Add("e") : gLowerBound.Add("f") : gLowerBound.Add("g")
                        gLowerBound.Add("h") : gLowerBound.Add("i") : gLowerBound.Add("j")
                        gLowerBound.Add("k") : gLowerBound.Add("l") : gLowerBound.Add("m")
                        gLowerBound.Add("n") : gLowerBound.Add("o") : gLowerBound.Add("p")
                        gLowerBound.Add("q") : gLowerBound.Add("r") : gLowerBound.Add("s")
                        gLowerBound.Add("t") : gLowerBound.Add("u") : gLowerBound.Add("v")
                        gLowerBound.Add("w") : gLowerBound.Add("x") : gLowerBound.Add("y")
                        gLowerBound.Add("z")

                        gUpperBound.Add("A")
                        gUpperBound.Add("B") : gUpperBound.Add("C") : gUpperBound.Add("D")
                        gUpperBound.Add("E") : gUpperBound.Add("F") : gUpperBound.Add("G")
                        gUpperBound.Add("H") : gUpperBound.Add("I") : gUpperBound.Add("J")
                        gUpperBound.Add("K") : gUpperBound.Add("L") : gUpperBound.Add("M")
                        gUpperBound.Add("N") : gUpperBound.Add("O") : gUpperBound.Add("P")
                        gUpperBound.Add("Q") : gUpperBound.Add("R") : gUpperBound.Add("S")
                        gUpperBound.Add("T") : gUpperBound.Add("U") : gUpperBound.Add("V")
                        gUpperBound.Add("W") : gUpperBound.Add("X") : gUpperBound.Add("Y")
                        gUpperBound.Add("Z")

                    Case "SKeyfield"


                        ' Key-field stratification pairs bounds like SNumeric, with no local
                        ' Catch, so mismatched lists end in the outer Catch.
                        Dim bounds = ReLower_Bound.Split(",")
                        Dim Upperbounds = ReUpper_Bound.Split(",")

                        For index = 0 To bounds.Length - 1
                            gLowerBound.Add(bounds(index))
                            gUpperBound.Add(Upperbounds(index))

                        Next

                        gmin = Nothing
                        gmax = Nothing

                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    Case "AnalyticalReview"
                        ' Analytical review builds no bounds and copies the period type into
                        ' gREQryStr instead. Any name without a Case here leaves both bound lists
                        ' empty.
                        gREQryStr = gRePeriodType
                End Select
            End If


            'Open ReRun file
            Try
                ' This block only proves access. It opens the workbook through the ACE OLE DB
                ' provider, with HDR=YES so the first sheet row is read as column names, runs a
                ' count on the sheet and discards the rows. A failed open shows the path message.
                ' Any other failure shows the sheet-name message.
                Dim ReReRunDB As OleDbCommand = Nothing
                Dim ReReRunDA As OleDbDataAdapter = Nothing
                Dim ReReRunDS As DataSet = New DataSet
                Dim cnReReRunfile As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try

                    cnReReRunfile.Open()
                Catch ex As Exception
                    EndProgressBar()

                    MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Dim sqlReReRun As String = Nothing

                ' Excel sheets are addressed as bracketed names ending in $. For example, sheet
                ' Sales becomes "Select count(*) from [Sales$]".
                sqlReReRun = "Select count(*) from [" & gReRunTaskFileName & "$" & "]"
                Dim cmd As OleDbCommand = New OleDbCommand(sqlReReRun, cnReReRunfile)
                cmd.CommandType = CommandType.Text
                Try
                    Dim dr As OleDbDataReader = cmd.ExecuteReader()
                    'Loop on recordset
                    While dr.Read()

                    End While
                    dr.Close()
                Finally
                    ' The connection is closed even when the query throws, before the outer Catch
                    ' shows the sheet-name message.
                    cnReReRunfile.Close()
                End Try

            Catch ex As Exception
                EndProgressBar()

                MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            ' s and tabname must be set before LoadGlobalVariables_ReRunTask is called. The
            ' Finally sets s back to CurrentFilePath after the run.
            s = gReRunTaskFilePath
            tabname = gReRunTaskFileName & "$"
            LoadGlobalVariables_ReRunTask()

            ' Each listed analysis opens its own result form and exits. Only names without a Case
            ' here go on to the generic FrmNavigate flow.
            Select Case GFName

                Case "SKeyfield"
                    Dim fFrmSKeyfieldResult As FrmAnaKeyFieldStratisficationResult

                    ' The key-field result form gets the period type and both field names as
                    ' labels. Its combo box is filled with "None" followed by the distinct values
                    ' of the period-type column, in ascending order.
                    fFrmSKeyfieldResult = New FrmAnaKeyFieldStratisficationResult()
                    fFrmSKeyfieldResult.LabelIndex.Text = gRePeriodType
                    fFrmSKeyfieldResult.Label4.Text = gReFirstFld
                    fFrmSKeyfieldResult.Label5.Text = gReSecFld

                    GFName = "SKeyfield"
                    Dim cn2 As OleDbConnection
                    Dim Qry2 As String

                    ' In demo mode the distinct values come from a fixed local Access database
                    ' instead of the rerun workbook, but the query still names tabname.
                    If gREeCAATDemo = True Then
                        cn2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                    Else
                        cn2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")


                    End If
                    ' The open sits outside the inner Try. A failure here skips the Finally close
                    ' and goes straight to the outer Catch.
                    cn2.Open()
                    Try
                        Qry2 = Nothing


                        ' Brackets let column names with spaces be queried, so Invoice Date
                        ' becomes [Invoice Date]. The global itself is changed, so the gCFDate
                        ' test below and any later reader see the bracketed form.
                        gRePeriodType = "[" & gRePeriodType & "]"
                        Qry2 = "SELECT distinct " & gRePeriodType & " from [" & tabname & "] order by " & gRePeriodType & " ASC"


                        'Execute query
                        Dim cmd_2 As OleDbCommand = New OleDbCommand(Qry2, cn2)
                        cmd_2.CommandType = CommandType.Text
                        Dim dr_2 As OleDbDataReader = cmd_2.ExecuteReader()
                        'Loop on recordset

                        fFrmSKeyfieldResult.CBOKeyField.Items.Add("None")

                        While dr_2.Read()

                            ' Values from date columns are listed as short dates and blanks as
                            ' empty entries. Assigning the item to a Date uses implicit
                            ' conversion, which throws for a non-date value and ends in the outer
                            ' Catch.
                            If gCFDate.Contains(gRePeriodType) Then
                                Dim StrDate As String = dr_2.Item(0).ToString
                                If StrDate = Nothing Or StrDate = "" Then
                                    fFrmSKeyfieldResult.CBOKeyField.Items.Add("")

                                Else

                                    Dim dtDate As Date = dr_2.Item(0)
                                    Dim strShortDate As String = FormatDateTime(dtDate, DateFormat.ShortDate)
                                    fFrmSKeyfieldResult.CBOKeyField.Items.Add(strShortDate)

                                End If

                            Else
                                fFrmSKeyfieldResult.CBOKeyField.Items.Add(dr_2.Item(0).ToString)

                            End If
                        End While

                    Finally
                        cn2.Close()
                    End Try
                    ' Strata results load after the combo is filled and before the form is shown.
                    ' Once the dialog closes, the Excel cursor and formula bar are restored.
                    fFrmSKeyfieldResult.LoadStrataResults()
                    fFrmSKeyfieldResult.DataGridView1.DoubleBuffered(True)
                    fFrmSKeyfieldResult.ShowDialog()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    ' Exiting here still runs the Finally, so status and s are reset for every
                    ' result form in this Select.
                    Exit Sub

                Case "Pareto Analysis"
                    ' These analyses go through helper methods that read the globals set above,
                    ' instead of a form created here.
                    CallParetoAnalysis()
                    Exit Sub

                Case "Pareto Analysis Two"
                    Two_CallParetoAnalysis()
                    Exit Sub

                Case "ABC Analysis"
                    CallABCAnalysis()
                    Exit Sub

                Case "ABC Analysis Sum"
                    SumCallABCAnalysis()
                    Exit Sub

                Case "ABCD Analysis Single"
                    CallPatternAnalysis()
                    Exit Sub

                Case "ABCD Analysis Two"
                    Sum_CallPatternAnalysis()
                    Exit Sub

                Case "Quadrant Analysis"
                    ' Each form-based result calls its load routine directly, with Nothing for
                    ' sender and arguments, before being shown modally.
                    Dim Frm_result As New Frm_ResultForm_PatternAnalysis
                    With Frm_result
                        Frm_result.Load_Result()

                        Frm_result.ShowDialog()


                    End With
                    Exit Sub

                Case "Percentile Analysis Default"
                    PercentileAnalysisDefault()
                    Exit Sub

                Case "Data Percentile Analysis Default"
                    PercentileAnalysisDefaultData()
                    Exit Sub


                Case "Cluster Analysis"
                    Dim Frm_Cluster_result As New Frm_ClusterAnalysisResult
                    With Frm_Cluster_result
                        Frm_Cluster_result.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)

                        Frm_Cluster_result.ShowDialog()
                    End With
                    Exit Sub

                Case "Cluster"
                    Dim Frm_Cluster_result As New Frm_ClusterResult
                    With Frm_Cluster_result
                        Frm_Cluster_result.Frm_ClusterResult_Load(Nothing, Nothing)

                        Frm_Cluster_result.ShowDialog()
                    End With
                    Exit Sub

                Case "Pattern Analysis"
                    Dim Frm_Pattern_result As New Frm_Analysis_Pattern_Result
                    With Frm_Pattern_result
                        Frm_Pattern_result.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)

                        Frm_Pattern_result.ShowDialog()

                    End With
                    Exit Sub

                Case "Pattern"
                    Dim Frm_p_result As New Frm_Pattern_Result
                    With Frm_p_result
                        Frm_p_result.Frm_Pattern_Result_Load(Nothing, Nothing)

                        Frm_p_result.ShowDialog()

                    End With
                    Exit Sub

                Case "SNumeric"
                    Dim Frm_numeric_result As New Frm_NumericAnalysisResult
                    With Frm_numeric_result
                        Frm_numeric_result.Frm_NumericAnalysisResult_Load(Nothing, Nothing)

                        Frm_numeric_result.ShowDialog()
                    End With
                    Exit Sub

                Case "SDate"
                    Dim Frm_date_result As New Frm_DateAnalysisResult
                    With Frm_date_result
                        Frm_date_result.Frm_DateAnalysisResult_Load(Nothing, Nothing)

                        Frm_date_result.ShowDialog()
                    End With
                    Exit Sub
                Case "SCharacter"
                    Dim Frm_charResult As New Frm_CharacterAnalysisResult
                    With Frm_charResult
                        Frm_charResult.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)

                        Frm_charResult.ShowDialog()
                    End With
                    Exit Sub

                Case "Aging Analysis"
                    Dim Frm_Aging_result As New Frm_AgingAnalysisResult
                    With Frm_Aging_result
                        Frm_Aging_result.Frm_AgingAnalysisResult_Load(Nothing, Nothing)

                        Frm_Aging_result.ShowDialog()
                    End With
                    Exit Sub
                Case "Day Of Week Analysis"
                    Dim Frm_Day_Result As New Frm_DayofWeek_Analysis_Result
                    With Frm_Day_Result
                        Frm_Day_Result.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)

                        Frm_Day_Result.ShowDialog()
                    End With
                    Exit Sub

                Case "Quarterly"
                    Dim Frm_quart_Result As New Frm_Quarterly_Analysis_Result
                    With Frm_quart_Result
                        Frm_quart_Result.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)

                        Frm_quart_Result.ShowDialog()
                    End With
                    Exit Sub
            End Select
            ' Reached only by analysis names that match no Case above.
            GC.Collect()

            Dim fFrmNavigate As FrmNavigate
            fFrmNavigate = New FrmNavigate()
            STartProgressBar()
            With fFrmNavigate
                ' FrmResultsEarlyBinding reports success and leaves its data in cDs. An empty
                ' first table shows a message and returns. A failed binding shows the stored error
                ' message and resets status and s before returning.
                If FrmResultsEarlyBinding() Then
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()

                        MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    gReReRunStatus = False
                    s = CurrentFilePath
                    Exit Sub
                End If
                EndProgressBar()
                ' The navigate form is shown modally only after the progress bar has ended.
                .ShowDialog()
                GC.Collect()
            End With
            ' The same resets run again in the Finally, so they hold on every path that entered
            ' the Try.
            gReReRunStatus = False
            s = CurrentFilePath

        Catch ex As Exception
            ' Any unexpected failure, such as a Nothing cell or a bad conversion, ends here with
            ' the generic message and no detail.
            EndProgressBar()

            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            gReReRunStatus = False
            s = CurrentFilePath
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the check box under the current cell by hand. A ticked cell becomes False, and an
    ''' unticked cell, False or Nothing, becomes True, because Nothing = True is false. The CType
    ''' cast expects a check-box cell and throws for any other cell type.
    ''' </summary>
    Private Sub Dgv_Sch_AutoRun_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_Sch_AutoRun.CellContentClick
        Dim DC As DataGridViewCheckBoxCell = CType(Dgv_Sch_AutoRun.Item(Dgv_Sch_AutoRun.CurrentCell.ColumnIndex, Dgv_Sch_AutoRun.CurrentCell.RowIndex), DataGridViewCheckBoxCell)
        If Dgv_Sch_AutoRun.Item(Dgv_Sch_AutoRun.CurrentCell.ColumnIndex, Dgv_Sch_AutoRun.CurrentCell.RowIndex).Value = True Then
            DC.Value = False
        Else
            DC.Value = True
        End If
    End Sub


    ''' <summary>
    ''' Reruns every analysis ticked in the last column of Dgv_Sch_AutoRun, one after the other,
    ''' from the parameters stored in its row (the same steps as Frm_AutoRun's multiple rerun).
    ''' </summary>
    Private Sub Btn_MultipleRerun_Click(sender As Object, e As EventArgs) Handles Btn_MultipleRerun.Click
        ' One progress bar start covers the whole loop. Each task ends the bar, and the generic
        ' flow starts it again.
        STartProgressBar()
        For I As Integer = 0 To Dgv_Sch_AutoRun.Rows.Count - 1
            ' Only rows whose column 22 equals True run. Unticked rows skip straight to the status
            ' reset at the bottom of the loop.
            If Dgv_Sch_AutoRun.Rows(I).Cells(22).Value = True Then
                Dim Newpath As String = Nothing
                Newpath = Dgv_Sch_AutoRun.Rows(I).Cells(1).Value.ToString()

                Try
                    ' Globals are cleared per row before this row's cells are copied in, using the
                    ' same column layout as NewRefresh.
                    EmptyGlobalVariables()
                    gRESelFld_ToDis = New ArrayList
                    Dim SelectedIndex As Single = I
                    If SelectedIndex = -1 Then Exit Sub
                    GFName = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(1).Value.ToString
                    GFName = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(1).Value.ToString
                    gReFirstFld = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(4).Value.ToString
                    gReSecFld = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(5).Value.ToString
                    gReMinVal = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(6).Value.ToString
                    gReMaxVal = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(7).Value.ToString
                    gReIncrVal = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(8).Value.ToString
                    gRePeriodType = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(9).Value.ToString
                    gReCondtoDisp = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(10).Value.ToString
                    gReActualcond = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(11).Value.ToString
                    gReRunTaskFilePath = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(18).Value.ToString
                    gReRunTaskFileName = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(15).Value.ToString

                    Try
                        gCFTopLastOptions = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(17).Value.ToString
                    Catch ex As Exception

                    End Try

                    ' Same rule as NewRefresh: a non-empty condition gets a leading " Where "
                    ' unless it already starts with "where ".
                    If gReActualcond <> Nothing Then
                        If Not LCase(gReActualcond).Trim().StartsWith("where ") Then
                            gReActualcond = " Where " & gReActualcond
                        End If
                    End If
                    gReRngFrom = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(12).Value.ToString

                    gReRngTo = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(13).Value.ToString
                    gReGroupBy = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(14).Value.ToString
                    gReintFld = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(16).Value.ToString
                    ' The text of column 2 is converted implicitly to Integer. Non-numeric text
                    ' throws into this row's Catch.
                    Dim ProcID As Integer = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(2).Value.ToString
                    Dim SelFlds As String = Nothing

                    If Not Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(19).Value Is DBNull.Value Then
                        SelFlds = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(19).Value.ToString
                        ' Column 19 is split on commas without trimming, so each part is added to
                        ' gRESelFld_ToDis exactly as stored.
                        Dim Sel() As String = SelFlds.Split(",")
                        For j As Integer = 0 To Sel.Length - 1
                            gRESelFld_ToDis.Add(Sel(j).ToString)
                        Next
                    End If

                    Dim FLowerbound As String = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(20).Value.ToString

                    Dim Fupperbound As String = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(21).Value.ToString
                    AddGroupByFieldsFromString(gReGroupBy)

                    ' Bounds are rebuilt per row exactly as in NewRefresh. The lists are cleared
                    ' first, so the Count test always passes.
                    gLowerBound.Clear() '' For Dynamic Strtum Boundaries
                    gUpperBound.Clear() '' For Dynamic Strtum Boundaries

                    If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                        Select Case GFName
                            Case = "Aging Analysis"
                                Dim LB() As String = FLowerbound.Split(",")
                                Dim UB() As String = Fupperbound.Split(",")
                                For idx As Integer = 0 To LB.Length - 1
                                    gLowerBound.Add(LB(idx))
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0) '' For view stratum boundary
                            Case = "SNumeric"
                                Dim LB() As String = FLowerbound.Split(",")
                                Dim UB() As String = Fupperbound.Split(",")
                                For idx As Integer = 0 To LB.Length - 1
                                    gLowerBound.Add(LB(idx))
                                    gUpperBound.Add(UB(idx))
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0) '' For view stratum boundary
                                gmax = gUpperBound(gUpperBound.Count - 1) '' For view stratum boundary

                            Case = "SDate"
                                ' A failure here leaves the whole handler, not just this row.
                                ' Later ticked rows are not run, and the status reset and the
                                ' Excel ScreenUpdating and DisplayAlerts restore at the end are
                                ' skipped.
                                Try
                                    gLowerBound.Clear() '' For Dynamic Strtum Boundaries
                                    gUpperBound.Clear() '' For Dynamic Strtum Boundaries
                                    Dim LB() As String = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(20).Value.ToString.Split(",")
                                    Dim UB() As String = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(21).Value.ToString.Split(",")
                                    For idx As Integer = 0 To LB.Length - 1
                                        gLowerBound.Add(LB(idx))
                                        gUpperBound.Add(UB(idx))
                                    Next
                                    gmin = Nothing
                                    gmax = Nothing
                                    gmin = gLowerBound(0) '' For view stratum boundary
                                    gmax = gUpperBound(gUpperBound.Count - 1) '' For view stratum boundary
                                Catch ex As Exception

                                    EndProgressBar()
                                    MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End Try
                            Case = "SCharacter"
                                gLowerBound.Clear() '' For Dynamic Strtum Boundaries
                                gUpperBound.Clear() '' For Dynamic Strtum Boundaries
                                gLowerBound.Add("a")
                                gLowerBound.Add("b")
                                gLowerBound.Add("c")
                                gLowerBound.Add("d")
                                gLowerBound.Add("e")
                                gLowerBound.Add("f")
                                gLowerBound.Add("g")
                                gLowerBound.Add("h")
                                gLowerBound.Add("i")
                                gLowerBound.Add("j")
                                gLowerBound.Add("k")
                                gLowerBound.Add("l")
                                gLowerBound.Add("m")
                                gLowerBound.Add("n")
                                gLowerBound.Add("o")
                                gLowerBound.Add("p")
                                gLowerBound.Add("q")
                                gLowerBound.Add("r")
                                gLowerBound.Add("s")
                                gLowerBound.Add("t")
                                gLowerBound.Add("u")
                                gLowerBound.Add("v")
                                gLowerBound.Add("w")
                                gLowerBound.Add("x")
                                gLowerBound.Add("y")
                                gLowerBound.Add("z")
                                gUpperBound.Add("A")
                                gUpperBound.Add("B")
                                gUpperBound.Add("C")
                                gUpperBound.Add("D")
                                gUpperBound.Add("E")
                                gUpperBound.Add("F")
                                gUpperBound.Add("G")
                                gUpperBound.Add("H")
                                gUpperBound.Add("I")
                                gUpperBound.Add("J")
                                gUpperBound.Add("K")
                                gUpperBound.Add("L")
                                gUpperBound.Add("M")
                                gUpperBound.Add("N")
                                gUpperBound.Add("O")
                                gUpperBound.Add("P")
                                gUpperBound.Add("Q")
                                gUpperBound.Add("R")
                                gUpperBound.Add("S")
                                gUpperBound.Add("T")
                                gUpperBound.Add("U")
                                gUpperBound.Add("V")
                                gUpperBound.Add("W")
                                gUpperBound.Add("X")
                                gUpperBound.Add("Y")
                                gUpperBound.Add("Z")
                            Case = "SKeyfield"
                                Dim LB() As String = FLowerbound.Split(",")
                                Dim UB() As String = Fupperbound.Split(",")
                                For idx As Integer = 0 To LB.Length - 1
                                    gLowerBound.Add(LB(idx))
                                    gUpperBound.Add(UB(idx))
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0) '' For view stratum boundary
                                gmax = gUpperBound(gUpperBound.Count - 1) '' For view stratum boundary
                            Case = "AnalyticalReview"
                                gREQryStr = gRePeriodType

                        End Select

                    End If
                    ' Same access check as NewRefresh, except that any ] is stripped from the
                    ' sheet name first. For example, "Q1]x" is queried as [Q1x$]. Either failure
                    ' message also leaves the whole loop.
                    Try
                        Dim CustCMD As OleDb.OleDbCommand = Nothing
                        Dim MyCustOleDbDataAdapter As OleDbDataAdapter = Nothing
                        Dim MyCustDS As DataSet = New DataSet
                        Dim CustConStr As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                        Try
                            CustConStr.Open()

                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Dim SqlQuery As String = Nothing
                        SqlQuery = "Select count(*) from [" & Replace(gReRunTaskFileName, "]", "") & "$]"
                        Dim cmd As New OleDb.OleDbCommand(SqlQuery, CustConStr)
                        cmd.CommandType = CommandType.Text
                        Try
                            Dim odrCust As OleDbDataReader = cmd.ExecuteReader
                            While odrCust.Read

                            End While
                            odrCust.Close()
                        Finally
                            CustConStr.Close()
                        End Try

                    Catch ex As Exception
                        EndProgressBar()
                        MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                    ' s and tabname are set before LoadGlobalVariables_ReRunTask, as in
                    ' NewRefresh.
                    s = gReRunTaskFilePath
                    tabname = gReRunTaskFileName & "$"
                    LoadGlobalVariables_ReRunTask()
                    ' The analysis types are tested with separate If statements instead of a
                    ' Select, and none of them exits. After a result form closes, the row still
                    ' continues into the generic flow below.
                    If GFName = "SKeyfield" Then
                        Dim KA As New FrmAnaKeyFieldStratisficationResult
                        KA.LabelIndex.Text = gRePeriodType
                        KA.Label4.Text = gReFirstFld
                        KA.Label5.Text = gReSecFld
                        GFName = "SKeyfield"
                        Dim CustConStr As OleDbConnection
                        If gREeCAATDemo = True Then
                            CustConStr = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                        Else
                            CustConStr = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        CustConStr.Open()
                        Try
                            Dim sqlstr4 As String = Nothing
                            ' Removing ] before adding brackets keeps the column name from closing
                            ' the bracket early. For example, Amt] becomes [Amt].
                            gRePeriodType = "[" & Replace(gRePeriodType, "]", "") & "]"
                            sqlstr4 = "SELECT distinct " & gRePeriodType & " from [" & Replace(tabname, "]", "") & "] order by " & gRePeriodType & " ASC"
                            Dim dcmd4 As New OleDb.OleDbCommand(sqlstr4, CustConStr)
                            dcmd4.CommandType = CommandType.Text
                            Dim drCust4 As OleDbDataReader = dcmd4.ExecuteReader
                            KA.CBOKeyField.Items.Add("None")
                            While drCust4.Read
                                If gCFDate.Contains(gRePeriodType) = True Then
                                    Dim str As String = drCust4.Item(0).ToString
                                    If str = Nothing Or str = "" Then
                                        KA.CBOKeyField.Items.Add("")
                                    Else
                                        ' CDate converts explicitly. A non-date value in a date
                                        ' column still throws into this row's Catch.
                                        Dim newdate As Date = CDate(drCust4.Item(0))
                                        KA.CBOKeyField.Items.Add(FormatDateTime(newdate, DateFormat.ShortDate))
                                    End If

                                Else
                                    Dim str As String = drCust4.Item(0).ToString
                                    KA.CBOKeyField.Items.Add(str)
                                End If
                            End While

                        Finally
                            CustConStr.Close()
                        End Try
                        KA.LoadStrataResults()

                        ' This calls the same DoubleBuffered extension that NewRefresh uses, in
                        ' its plain shared-method form.
                        ExtensionMethods.ExtensionMethods.DoubleBuffered(KA.DataGridView1, True)

                        KA.ShowDialog()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.DisplayFormulaBar = True
                        ' The form is asked to close while this loop is still running. The handler
                        ' carries on with the statements and rows that follow.
                        Me.Close()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If

                    If GFName = "Pareto Analysis" Then
                        CallParetoAnalysis()
                    End If
                    If GFName = "Pareto Analysis Two" Then
                        Two_CallParetoAnalysis()
                    End If
                    If GFName = "ABC Analysis" Then
                        CallABCAnalysis()
                    End If
                    If GFName = "ABC Analysis Sum" Then
                        SumCallABCAnalysis()
                    End If
                    If GFName = "ABCD Analysis Single" Then
                        CallPatternAnalysis()
                    End If
                    If GFName = "ABCD Analysis Two" Then
                        Sum_CallPatternAnalysis()
                    End If
                    If GFName = "Quadrant Analysis" Then
                        Dim frm_PatternAnalysis As New Frm_ResultForm_PatternAnalysis
                        With frm_PatternAnalysis
                            .Load_Result()
                            .ShowDialog()
                        End With
                    End If
                    If GFName = "Percentile Analysis Default" Then
                        PercentileAnalysisDefault()

                    End If
                    If GFName = "Data Percentile Analysis Default" Then
                        PercentileAnalysisDefaultData()
                    End If
                    If GFName = "Cluster Analysis" Then
                        Dim Rs_frm_ClusterAnalysisResult As New Frm_ClusterAnalysisResult
                        With Rs_frm_ClusterAnalysisResult
                            .Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If
                    If GFName = "Cluster" Then
                        Dim Rs_frm_ClusterAnalysisResult As New Frm_ClusterResult
                        With Rs_frm_ClusterAnalysisResult
                            .Frm_ClusterResult_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If
                    If GFName = "Pattern Analysis" Then
                        Dim Rs_frm_Analysis_Pattern_Result As New Frm_Analysis_Pattern_Result
                        With Rs_frm_Analysis_Pattern_Result
                            .Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If
                    If GFName = "Pattern" Then
                        Dim Rs_frm_Analysis_Pattern_Result As New Frm_Pattern_Result
                        With Rs_frm_Analysis_Pattern_Result
                            .Frm_Pattern_Result_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If
                    If GFName = "SNumeric" Then
                        Dim Rs_frmNumericAnalysisResult As New Frm_NumericAnalysisResult
                        With Rs_frmNumericAnalysisResult
                            .Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If
                    If GFName = "SDate" Then
                        Dim Rs_frmDateAnalysisResult As New Frm_DateAnalysisResult
                        With Rs_frmDateAnalysisResult
                            .Frm_DateAnalysisResult_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If
                    If GFName = "SCharacter" Then
                        Dim Rs_frm_CharacterAnalysisResult As New Frm_CharacterAnalysisResult
                        With Rs_frm_CharacterAnalysisResult
                            .Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If
                    If GFName = "Aging Analysis" Then
                        Dim Rs_frm_AgingAnalysisResult As New Frm_AgingAnalysisResult
                        With Rs_frm_AgingAnalysisResult
                            .Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If

                    If GFName = "Day Of Week Analysis" Then
                        Dim Rs_frmDayofWeek_Analysis_Result As New Frm_DayofWeek_Analysis_Result
                        With Rs_frmDayofWeek_Analysis_Result
                            .Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If

                    If GFName = "Quarterly" Then
                        Dim Rs_frmQuarterlyAnalysisResult As New Frm_Quarterly_Analysis_Result
                        With Rs_frmQuarterlyAnalysisResult
                            .Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                            .ShowDialog()

                        End With
                    End If

                    ' Every ticked row reaches this block, whatever its analysis name. When the
                    ' binding returns rows, LoadClassify and then ExportToExcel run without
                    ' showing the navigate form. When the binding fails, Exit Sub ends the whole
                    ' loop.
                    GC.Collect()
                    Dim FrmNavigate As New FrmNavigate
                    STartProgressBar()
                    With FrmNavigate
                        If FrmResultsEarlyBinding() Then
                            ' An empty result names the analysis, as in "No Records Found in
                            ' SNumeric", and the loop moves on to the next row.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found in " & GFName & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                .LoadClassify()
                                .ExportToExcel()
                            End If
                        Else
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            gReReRunStatus = False
                            s = CurrentFilePath
                            Exit Sub
                        End If
                    End With
                    EndProgressBar()
                    GC.Collect()
                    ' The navigate form reference is dropped after each row, so every ticked row
                    ' gets a new instance.
                    FrmNavigate = Nothing
                    gReReRunStatus = False
                    s = CurrentFilePath
                Catch ex As Exception
                    ' An error in one row shows the stored message here and the loop continues
                    ' with the next row, unlike the Exit Sub branches above.
                    EndProgressBar()
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If

            ' Status and s are reset after every row, ticked or not, before the next row is
            ' examined.
            gReReRunStatus = False
            s = CurrentFilePath

        Next
        ' Excel screen updating and alerts are switched back on only when the loop completes.
        ' Every Exit Sub inside the loop skips this.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
End Class
