' Replays a saved analysis when a row of the rerun grid is double-clicked. The row's cells are
' copied into shared global variables, and the stratum bound lists are rebuilt for the function
' named in the row. The rerun workbook and sheet are then checked through the ACE OLE DB provider
' before the shared s and tabname are pointed at them. After LoadGlobalVariables_ReRunTask runs,
' GFName picks one result form, or FrmNavigate fed by FrmResultsEarlyBinding when no name matches.
' Option Compare Text makes every = and Select Case string test here ignore case, so "sdate" still
' matches "SDate".
Option Compare Text
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports SolroTix.Globals_Vars
Imports SolroTix.WINCER_ENCRYT
Imports System.IO
Imports SolroTix.ExtensionMethods
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.EventArgs
Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The progress bar is started before the Try, so every early exit below calls EndProgressBar
    ''' itself before leaving. Any Exit Sub inside the Try still runs the Finally, so gReReRunStatus
    ''' and s are reset on every path after this point.
    ''' </summary>
    Private Sub Dgv_AutoRun_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_AutoRun.CellDoubleClick
        STartProgressBar()
        Try
            EmptyGlobalVariables()
            gRESelFld_ToDis = New ArrayList
            ' The row and column indexes are held as Single and converted back to whole numbers
            ' when used to index Rows. A value of -1 means the header row was double-clicked, and
            ' the handler stops without changing anything further.
            Dim cr As Single = e.RowIndex
            Dim cc As Single = e.ColumnIndex
            If cr = -1 Then
                EndProgressBar()
                Exit Sub
            End If
            ' Cell positions are fixed: 1 is the function name, 4 to 11 and 12 to 16 are analysis
            ' settings, 18 is the workbook path and 15 the sheet name. A DBNull cell becomes an
            ' empty string through ToString. A cell whose Value is Nothing throws, and the outer
            ' Catch then shows WINCER_Err_Msg.
            GFName = Dgv_AutoRun.Rows(cr).Cells(1).Value.ToString 'Functional Name
            GFName = CStr(Dgv_AutoRun.Rows(cr).Cells(1).Value.ToString) 'Functional Name
            gReFirstFld = CStr(Dgv_AutoRun.Rows(cr).Cells(4).Value.ToString) 'First FieldName
            gReSecFld = CStr(Dgv_AutoRun.Rows(cr).Cells(5).Value.ToString) 'Secondary Fld Name
            gReMinVal = CStr(Dgv_AutoRun.Rows(cr).Cells(6).Value.ToString) 'Min Value
            gReMaxVal = CStr(Dgv_AutoRun.Rows(cr).Cells(7).Value.ToString) ' Max Value
            gReIncrVal = CStr(Dgv_AutoRun.Rows(cr).Cells(8).Value.ToString) 'Percentile Interval or Increase periods 
            gRePeriodType = CStr(Dgv_AutoRun.Rows(cr).Cells(9).Value.ToString) ' Period type
            gReCondtoDisp = CStr(Dgv_AutoRun.Rows(cr).Cells(10).Value.ToString) ' Condition to display in Last applied filter box.
            gReActualcond = CStr(Dgv_AutoRun.Rows(cr).Cells(11).Value.ToString) ' Condition applied
            gReRunTaskFilePath = CStr(Dgv_AutoRun.Rows(cr).Cells(18).Value.ToString)
            gReRunTaskFileName = CStr(Dgv_AutoRun.Rows(cr).Cells(15).Value.ToString)
            Try
                ' Cell 17 is read in its own Try, so a missing or unreadable options cell is
                ' ignored and gCFTopLastOptions keeps its previous value.
                gCFTopLastOptions = CStr(Dgv_AutoRun.Rows(cr).Cells(17).Value.ToString) 'Top to / Last Top to / Bottom to options
            Catch ex As Exception

            End Try

            ' " Where " is prefixed unless the condition already begins with "where". For
            ' example, "Amount > 100" becomes " Where Amount > 100". LCase makes the check ignore
            ' case.
            If gReActualcond <> Nothing Then
                If LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                    gReActualcond = " Where " & gReActualcond
                End If
            End If
            gReRngFrom = CStr(Dgv_AutoRun.Rows(cr).Cells(12).Value.ToString) 'Range From 
            gReRngTo = CStr(Dgv_AutoRun.Rows(cr).Cells(13).Value.ToString) ' Range To
            gReGroupBy = CStr(Dgv_AutoRun.Rows(cr).Cells(14).Value.ToString) 'Group By
            gReintFld = CStr(Dgv_AutoRun.Rows(cr).Cells(16).Value.ToString) ' Integer Field
            'rerun task Period
            Dim gCFPercIntval As Integer = CInt(Dgv_AutoRun.Rows(cr).Cells(2).Value.ToString)
            'Rerun task selected field
            Dim gCFSeldfields1 As String = Nothing
            ' Only a non-null cell 19 fills gRESelFld_ToDis. With a DBNull cell the list stays
            ' empty, instead of holding the single "" that splitting an empty string would give.
            ' For example, "Amount,Date" adds "Amount" and then "Date" in that order.
            If Dgv_AutoRun.Rows(cr).Cells(19).Value IsNot DBNull.Value Then
                Dim sFields() As String
                gCFSeldfields1 = CStr(Dgv_AutoRun.Rows(cr).Cells(19).Value.ToString) ' selected field
                sFields = gCFSeldfields1.Split(",")
                Dim i As Integer
                For i = 0 To sFields.Length - 1
                    gRESelFld_ToDis.Add(sFields(i).ToString)
                Next
            End If
            'Stratum min Value selection
            Dim gCFStratumStart As String
            Dim gCFStratumtEnd As String
            ' Cells 20 and 21 hold the comma-separated lower and upper stratum bounds that the
            ' Select Case below splits.
            gCFStratumStart = Dgv_AutoRun.Rows(cr).Cells(20).Value.ToString
            gCFStratumtEnd = Dgv_AutoRun.Rows(cr).Cells(21).Value.ToString
            ' The group-by string from cell 14 is handed to AddGroupByFieldsFromString before the
            ' function-specific setup.
            AddGroupByFieldsFromString(gReGroupBy)
            gLowerBound.Clear()
            gUpperBound.Clear()
            ' Both lists were cleared just above, so this test always passes and the Select Case
            ' always runs.
            If (gLowerBound.Count = 0 And gUpperBound.Count = 0) Then
                Select Case GFName
                    Case "Aging Analysis"
                        ' Aging Analysis fills only gLowerBound, so gUpperBound stays empty. gmin
                        ' becomes the first lower bound and gmax stays Nothing.
                        Dim lbound() As String = gCFStratumStart.Split(",")  ' value separated by coma(,)
                        Dim ubound() As String = gCFStratumtEnd.Split(",")  ' value separated by coma(,)
                        For i As Integer = 0 To lbound.Length - 1
                            gLowerBound.Add(lbound(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                    Case "SNumeric"
                        ' Each lower bound is paired by index with the upper bound at the same
                        ' position. For example, "1,10,100" and "9,99,999" give the pairs 1-9,
                        ' 10-99 and 100-999, with gmin "1" and gmax "999". A cell 21 with fewer
                        ' entries throws IndexOutOfRange, and the outer Catch handles it.
                        Dim lb() As String = gCFStratumStart.Split(",")  ' value separated by coma(,)
                        Dim ub() As String = gCFStratumtEnd.Split(",")
                        For i As Integer = 0 To lb.Length - 1
                            gLowerBound.Add(lb(i))
                            gUpperBound.Add(ub(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    Case "SDate"
                        ' For dates, any failure while splitting or pairing is caught here. The
                        ' user is asked to set stratums and the handler exits, with the Finally
                        ' still resetting s.
                        Try
                            gLowerBound.Clear()
                            gUpperBound.Clear()
                            Dim lbdates() As String = Dgv_AutoRun.Rows(cr).Cells(20).Value.ToString.Split(",")
                            Dim ubdates() As String = Dgv_AutoRun.Rows(cr).Cells(21).Value.ToString.Split(",")
                            For i As Integer = 0 To lbdates.Length - 1
                                gLowerBound.Add(lbdates(i))
                                gUpperBound.Add(ubdates(i))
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
                        ' Character stratification uses a fixed set of 26 pairs, "a" with "A"
                        ' through "z" with "Z", matched by index. This branch leaves gmin and gmax
                        ' untouched.
                        gLowerBound.Clear()
                        gUpperBound.Clear()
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
                    Case "SKeyfield"
                        ' Key-field bounds are paired by index exactly as in the SNumeric case.
                        Dim keylbound() As String = gCFStratumStart.Split(",")
                        Dim keyubound() As String = gCFStratumtEnd.Split(",")
                        For i As Integer = 0 To keylbound.Length - 1
                            gLowerBound.Add(keylbound(i))
                            gUpperBound.Add(keyubound(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    Case "AnalyticalReview"
                        ' For analytical review, the period-type cell (9) becomes the query
                        ' string.
                        gREQryStr = gRePeriodType
                End Select
            End If

            ' Opening the connection proves the file path exists, and the count query proves the
            ' sheet exists. Each failure has its own message and exits before s is pointed at the
            ' rerun file.
            Dim fpath As OleDbConnection = Nothing
            ' A failure on Open, such as a wrong path or a missing provider, gets the file
            ' message. A failure in the count query, which names the sheet as "[name$]" as ACE
            ' requires for a worksheet, falls to the outer Catch and gets the sheet message.
            Try
                Dim Cmd As OleDbCommand = Nothing
                Dim da As OleDbDataAdapter = Nothing
                Dim ds As New DataSet
                fpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try

                    fpath.Open()
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try

                'Checking selected sheet
                Dim sSQL As String = Nothing
                sSQL = "Select count(*) from [" & gReRunTaskFileName & "$]"
                Dim oCmd As New OleDbCommand(sSQL, fpath)
                oCmd.CommandType = CommandType.Text
                Dim oDR As OleDb.OleDbDataReader = oCmd.ExecuteReader
                ' The rows are drained only so the query fully executes. The count itself is not
                ' used.
                While oDR.Read()
                End While
                oDR.Close()
                fpath.Close()
            Catch ex As Exception
                If fpath IsNot Nothing Then fpath.Close()
                EndProgressBar()
                MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            ' From here the shared s and tabname name the rerun workbook and sheet, so
            ' LoadGlobalVariables_ReRunTask and every result form read from it. The Finally puts s
            ' back to CurrentFilePath once the handler leaves.
            s = gReRunTaskFilePath
            tabname = gReRunTaskFileName & "$"
            LoadGlobalVariables_ReRunTask()
            'Stratification Function
            If GFName = "SKeyfield" Then
                Dim FrmF As New FrmAnaKeyFieldStratisficationResult
                FrmF.LabelIndex.Text = gRePeriodType
                FrmF.Label4.Text = gReFirstFld
                FrmF.Label5.Text = gReSecFld
                GFName = "SKeyfield"
                Dim xlconn As OleDbConnection
                ' In demo mode the distinct key values are read from a fixed Access database path
                ' instead of the rerun workbook.
                If gREeCAATDemo = True Then
                    xlconn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";" & "Jet OLEDB:Database Password=" & ";")
                Else
                    xlconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                ' The connection is opened outside the Try, so an Open failure skips the Finally
                ' close and goes straight to the outer Catch.
                xlconn.Open()
                Try
                    Dim Strsql As String = Nothing
                    ' The period-type column name is wrapped in brackets so names with spaces work
                    ' in the SQL. From here gRePeriodType keeps the brackets, and the gCFDate
                    ' lookup below uses the bracketed form.
                    gRePeriodType = "[" & gRePeriodType & "]"
                    ' This builds the key-field choices as the distinct values of that column in
                    ' ascending order, for example "SELECT distinct [Region] from [Sheet1$] order
                    ' by [Region] ASC".
                    Strsql = "SELECT distinct " & gRePeriodType & " from " & "[" & tabname & "]" & " order by " & gRePeriodType & " ASC"
                    Dim Com As New OleDbCommand(Strsql, xlconn)
                    Com.CommandType = CommandType.Text
                    Dim dr As OleDb.OleDbDataReader = Com.ExecuteReader
                    ' "None" is always the first item, ahead of the column values.
                    FrmF.CBOKeyField.Items.Add("None")
                    While dr.Read
                        ' Values from date columns are shown as short dates, and blank dates are
                        ' added as empty items. Other values are added as their text.
                        If gCFDate.Contains(gRePeriodType) Then
                            Dim ddate = dr.Item(0).ToString
                            If ddate = Nothing Or ddate = "" Then
                                FrmF.CBOKeyField.Items.Add("")
                            Else
                                Dim tdate As Date = CDate(dr.Item(0))
                                FrmF.CBOKeyField.Items.Add(FormatDateTime(tdate, DateFormat.ShortDate))
                            End If
                        Else
                            FrmF.CBOKeyField.Items.Add(dr.Item(0).ToString)
                        End If
                    End While
                    dr.Close()
                Finally
                    xlconn.Close()
                End Try
                ' The result form loads its strata only after its labels and key-field list are
                ' filled, and the handler waits on the modal dialog before restoring Excel's
                ' cursor and formula bar.
                FrmF.LoadStrataResults()
                FrmF.DataGridView1.DoubleBuffered(True)
                FrmF.ShowDialog()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                Exit Sub
            End If
            'Pareto Anlysis
            If GFName = "Pareto Analysis" Then
                CallParetoAnalysis()
                Exit Sub
            End If

            'TWO Table Pareto Anlysis
            If GFName = "Pareto Analysis Two" Then
                Two_CallParetoAnalysis()
                Exit Sub
            End If

            'ABC ANALYSIS
            If GFName = "ABC Analysis" Then
                CallABCAnalysis()
                Exit Sub
            End If

            'SUM ABC ANALYSIS
            If GFName = "ABC Analysis Sum" Then
                SumCallABCAnalysis()
                Exit Sub
            End If

            'ABCD ANALYSIS
            If GFName = "ABCD Analysis Single" Then
                CallPatternAnalysis()
                Exit Sub
            End If

            'SUM ABCD ANALYSIS
            If GFName = "ABCD Analysis Two" Then
                Sum_CallPatternAnalysis()
                Exit Sub
            End If

            'Quadrant Anlaysis
            If GFName = "Quadrant Analysis" Then
                ' Quadrant Analysis uses the pattern-analysis result form, calling Load_Result
                ' before showing it.
                Dim frmstr As New Frm_ResultForm_PatternAnalysis
                With frmstr
                    frmstr.Load_Result()
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'Data percentile anlaysis
            If GFName = "Percentile Analysis Default" Then
                PercentileAnalysisDefault()
                Exit Sub
            End If

            'data Data percentile anlaysis
            If GFName = "Data Percentile Analysis Default" Then
                PercentileAnalysisDefaultData()
                Exit Sub
            End If

            'CLUSTER ANALYSIS
            If GFName = "Cluster Analysis" Then
                Dim frmstr As New Frm_ClusterAnalysisResult
                With frmstr
                    ' The form's Load handler is called directly, with Nothing for sender and e,
                    ' to fill its results. ShowDialog then raises Load again through the normal
                    ' event.
                    frmstr.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'CLUSTER 
            If GFName = "Cluster" Then
                Dim frmstr As New Frm_ClusterResult
                With frmstr
                    frmstr.Frm_ClusterResult_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            ' PATTERN ANALYSIS
            If GFName = "Pattern Analysis" Then
                Dim frmstr As New Frm_Analysis_Pattern_Result
                With frmstr
                    frmstr.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            ' PATTERN 
            If GFName = "Pattern" Then
                Dim frmstr As New Frm_Pattern_Result
                With frmstr
                    frmstr.Frm_Pattern_Result_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'Numerical Result
            If GFName = "SNumeric" Then
                Dim frmstr As New Frm_NumericAnalysisResult
                With frmstr
                    frmstr.Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'Date Result
            If GFName = "SDate" Then
                Dim frmstr As New Frm_DateAnalysisResult
                With frmstr
                    frmstr.Frm_DateAnalysisResult_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'Character Result
            If GFName = "SCharacter" Then
                Dim frmstr As New Frm_CharacterAnalysisResult
                With frmstr
                    frmstr.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'Aging Result
            If GFName = "Aging Analysis" Then
                Dim frmstr As New Frm_AgingAnalysisResult
                With frmstr
                    frmstr.Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'Day Of week Analysis Results
            If GFName = "Day Of Week Analysis" Then
                Dim frmstr As New Frm_DayofWeek_Analysis_Result
                With frmstr
                    frmstr.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If

            'Quarterly Analysis Results
            If GFName = "Quarterly" Then
                Dim frmstr As New Frm_Quarterly_Analysis_Result
                With frmstr
                    frmstr.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                    frmstr.ShowDialog()
                End With
                Exit Sub
            End If
            ' Any function name not matched above falls through to the general results navigator.
            GC.Collect()
            Dim Frmres As New FrmNavigate 'result forms Loading
            ' The bar is started again here because the named branches above do not reach this
            ' point.
            STartProgressBar()
            With Frmres
                ' FrmResultsEarlyBinding reports success as a Boolean. The cDs table is read only
                ' on success, and an empty first table is reported as "No Records available".
                Dim BoolReturn As Boolean = FrmResultsEarlyBinding()

                If BoolReturn = True Then
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    ' On failure the error message is shown and the rerun state is reset here as
                    ' well as in the Finally.
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    gReReRunStatus = False
                    s = CurrentFilePath
                    Exit Sub
                End If
                EndProgressBar()
                ' The navigator is shown modally, so the state reset below waits until the user
                ' closes it.
                .ShowDialog()
                GC.Collect()
            End With
            gReReRunStatus = False
            s = CurrentFilePath
        Catch ex As Exception
            ' Any unexpected error anywhere above ends here with the general message. The Finally
            ' then restores the rerun flag and the current file path.
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            gReReRunStatus = False
            s = CurrentFilePath
        End Try
    End Sub

End Class
