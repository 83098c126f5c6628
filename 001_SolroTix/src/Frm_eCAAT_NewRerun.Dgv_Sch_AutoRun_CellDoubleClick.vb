' Reruns a saved analysis task when a row of the rerun grid is double-clicked. The row's cells are
' copied into shared global variables and per-task bound lists are built. The source workbook and
' sheet are then probed through ACE OLEDB, and the result form chosen by the task name is shown
' modally. All state travels through globals, so order matters: globals are emptied first,
' group-by text is built before the bounds, and GlobalVariable1.s and tabname must point at the
' rerun workbook before LoadGlobalVariables_ReRunTask and any result form run. Option Compare Text
' makes every = and Select Case string test here case-insensitive, so a stored "snumeric" still
' matches "SNumeric".
Option Compare Text
Imports SolroTix.ExtensionMethods
Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the double-clicked saved task into globals, checks its workbook and sheet, then opens
    ''' the result form matching the task name in cell 1. Anything thrown outside the inner handlers
    ''' ends in the generic PRISAREX_Err_Msg message.
    ''' </summary>
    Private Sub Dgv_Sch_AutoRun_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_Sch_AutoRun.CellDoubleClick
        STartProgressBar()
        Try
            EmptyGlobalVariables()
            ' A fresh list on each double-click keeps display fields from an earlier row from
            ' piling up, because the cell 19 loop below only ever adds to it.
            GlobalVariable1.gRESelFld_ToDis = New ArrayList
            ' RowIndex is -1 when the column header is double-clicked, which ends the handler at
            ' once. The index is held as a Single and converted back implicitly when Rows is
            ' indexed.
            Dim tmprerow As Single = e.RowIndex
            Dim tmprecol As Single = e.ColumnIndex
            If tmprerow = -1 Then
                EndProgressBar()
                Return
            Else
                ' Cell 1 holds the task name that picks both the Select Case and the dispatch
                ' chain below. It is stored in gFname and in GlobalVariable1.GFName because the
                ' code below reads both. A cell whose Value is Nothing makes ToString throw and
                ' lands in the outer Catch, while a DBNull cell gives an empty string.
                gFname = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(1).Value.ToString
                GlobalVariable1.GFName = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(1).Value.ToString
                gReFirstFld = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(4).Value.ToString
                gReSecFld = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(5).Value.ToString
                gReMinVal = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(6).Value.ToString
                gReMaxVal = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(7).Value.ToString
                gReIncrVal = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(8).Value.ToString
                gRePeriodType = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(9).Value.ToString
                gReCondtoDisp = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(10).Value.ToString
                gReActualcond = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(11).Value.ToString
                ' Cell 18 is the workbook path used by the connection string further down.
                gReRunTaskFilePath = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(18).Value.ToString
                ' Cell 15 supplies the worksheet name, which is used below with a "$" suffix.
                gReRunTaskFileName = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(15).Value.ToString()

                Try
                    ' This has its own empty Catch, so a missing or null cell 17 does not stop the
                    ' rerun, and the global keeps whatever value it already had.
                    gCFTopLastOptions = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(17).Value.ToString
                Catch ex As Exception
                End Try


                ' In VB a String compared with Nothing counts as empty, so both a null and an
                ' empty condition skip this block. A condition beginning with "where", in any case,
                ' counts as already prefixed; otherwise "Amount > 100" becomes " Where Amount > 100",
                ' ready to follow a FROM clause.
                If gReActualcond <> Nothing Then
                    ' Leading blanks are ignored only for this test; the stored text keeps them.
                    ' "WHERE x" is left as it is, but "Wherever" has no space after "where" and so
                    ' still gets the prefix.
                    If LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                        gReActualcond = " Where " + gReActualcond
                    End If
                End If

                gReRngFrom = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(12).Value.ToString
                gReRngTo = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(13).Value.ToString
                gReGroupBy = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(14).Value.ToString
                gReintFld = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(16).Value.ToString
                ' CInt throws on a non-numeric id, which ends in the generic outer error message.
                Dim TmpId As Integer = CInt(Dgv_Sch_AutoRun.Rows(tmprerow).Cells(2).Value.ToString)
                Dim gResFld As String = Nothing
                ' An empty cell 19 leaves gRESelFld_ToDis empty. Otherwise each comma piece is
                ' added as it stands, with no trimming, so "A, B" adds "A" and " B".
                If Dgv_Sch_AutoRun.Rows(tmprerow).Cells(19).Value Is DBNull.Value Then
                Else
                    gResFld = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(19).Value.ToString
                    Dim ReResArr As String() = gResFld.Split(","c)
                    Dim i As Integer
                    For i = 0 To ReResArr.Length - 1
                        gRESelFld_ToDis.Add(ReResArr(i).ToString)
                    Next i
                End If

                ' Cells 20 and 21 hold comma-separated lower and upper bound lists, which each
                ' task case below reads in its own way.
                Dim minval As String = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(20).Value.ToString
                Dim maxval As String = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(21).Value.ToString

                AddGroupByFieldsFromString(gReGroupBy) 'Builds gReGroupByQry, which is required for aging sampling results

                ' Both lists are emptied so strata from an earlier rerun cannot leak in. With both
                ' at zero, the following Count test always passes.
                gLowerBound.Clear()
                gUpperBound.Clear()

                If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                    Select Case GlobalVariable1.gFname
                        Case "Aging Analysis"
                            ' Aging stores only the lower list. The max list is split but never
                            ' stored, and gmax stays Nothing. For example, minval "30,60,90" gives
                            ' gLowerBound 30, 60, 90 and gmin "30". Split always returns at least
                            ' one element, so index 0 exists.
                            Dim ArrMinVal() As String = minval.Split(",")
                            Dim ArrMaxVal() As String = maxval.Split(",")
                            Dim v As Integer
                            For v = 0 To ArrMinVal.Length - 1
                                gLowerBound.Add(ArrMinVal(v))
                            Next

                            gmin = Nothing
                            gmax = Nothing
                            gmin = gLowerBound(0) ''minimum value from Listed High Value
                        Case "SNumeric"
                            Dim ArrMinVal() As String = minval.Split(",")
                            Dim ArrMaxVal() As String = maxval.Split(",")
                            Dim v As Integer
                            ' The loop pairs the lists by the length of the min list. If the max
                            ' list has fewer pieces, ArrMaxVal(v) throws and the generic outer
                            ' message appears. For example, "0,100" and "99,500" give gmin "0" and
                            ' gmax "500", and both stay strings.
                            For v = 0 To ArrMinVal.Length - 1
                                gLowerBound.Add(ArrMinVal(v))
                                gUpperBound.Add(ArrMaxVal(v))
                            Next

                            gmin = Nothing
                            gmax = Nothing
                            gmin = gLowerBound(0) ''minimum value from Listed High Value
                            gmax = gUpperBound.Item(gUpperBound.Count - 1) ''maximum value from Listed High Value
                        Case "SDate"

                            ' Unlike the numeric cases, any failure here is caught locally and
                            ' ends with the "set Stratums" prompt. Its Exit Sub still runs the
                            ' outer Finally.
                            Try
                                'Range is used here instead of individual values in parameter population

                                gLowerBound.Clear()
                                gUpperBound.Clear()
                                ' These are the same cells 20 and 21 behind minval and maxval,
                                ' read again directly. A max list shorter than the min list throws
                                ' here and gives that prompt.
                                Dim gFromDate As String() = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(20).Value.ToString().Split(",")
                                Dim gToDate As String() = Dgv_Sch_AutoRun.Rows(tmprerow).Cells(21).Value.ToString().Split(",")
                                Dim a As Integer
                                For a = 0 To gFromDate.Length - 1
                                    gLowerBound.Add(gFromDate(a))
                                    gUpperBound.Add(gToDate(a))
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0) ''minimum value from Listed High Value
                                gmax = gUpperBound.Item(gUpperBound.Count - 1) 'maximum value from Listed High Value

                            Catch exDt As Exception
                                EndProgressBar()
                                MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try

                        Case "SCharacter"

                            ' The lists get a fixed 26 pairs, where index i pairs a lowercase
                            ' letter with its capital. gmin and gmax are not assigned in this
                            ' case.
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

                            ' Key field bounds are paired exactly as in SNumeric. A short max list
                            ' throws to the outer Catch in the same way.
                            Dim ArrMinVal() As String = minval.Split(",")
                            Dim ArrMaxVal() As String = maxval.Split(",")
                            Dim v As Integer
                            For v = 0 To ArrMinVal.Length - 1
                                gLowerBound.Add(ArrMinVal(v))
                                gUpperBound.Add(ArrMaxVal(v))
                            Next

                            gmin = Nothing
                            gmax = Nothing
                            gmin = gLowerBound(0) ''minimum value from Listed High Value
                            gmax = gUpperBound.Item(gUpperBound.Count - 1) ''maximum value from Listed High Value

                        Case "AnalyticalReview"
                            ' Analytical review takes the cell 9 text as its query string and
                            ' builds no bounds.
                            gREQryStr = gRePeriodType

                    End Select


                End If


                'Check the Excel File and Existance of Sheet At Reading Time

                Dim Con As System.Data.OleDb.OleDbConnection = Nothing
                Try
                    Dim Cmd As System.Data.OleDb.OleDbCommand = Nothing
                    Dim Da As System.Data.OleDb.OleDbDataAdapter = Nothing
                    Dim dst As New DataSet
                    ' HDR=YES makes ACE treat the first sheet row as column names, which the
                    ' bracketed column queries below rely on.
                    Con = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + gReRunTaskFilePath + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    Try
                        ' An open failure, such as a missing file or a locked workbook, gets its
                        ' own message. Exit Sub inside the Try still runs the outer Finally.
                        Con.Open()
                    Catch exdf As Exception
                        EndProgressBar()
                        MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try


                    Dim Str1 As String = Nothing
                    ' The count query only probes whether the sheet exists. ACE raises an error
                    ' from ExecuteReader for an unknown "[name$]", which reaches the sheet-missing
                    ' Catch.
                    Str1 = "Select count(*) from [" + GlobalVariable1.gReRunTaskFileName + "$]"
                    Dim Cmd1 As New OleDb.OleDbCommand(Str1, Con)
                    Cmd1.CommandType = CommandType.Text
                    Dim Dr1 As OleDb.OleDbDataReader
                    Dr1 = Cmd1.ExecuteReader()
                    ' The rows are read and thrown away; the count itself is never used.
                    While (Dr1.Read() = True)

                    End While
                    Dr1.Close()
                    Con.Close()

                Catch exm As Exception
                    If Con IsNot Nothing Then Con.Close()

                    EndProgressBar()
                    MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try

                ' The workbook path and sheet must be set before the globals are loaded and any
                ' result form runs. The Finally points s back at CurrentFilePath afterwards.
                GlobalVariable1.s = gReRunTaskFilePath
                GlobalVariable1.tabname = gReRunTaskFileName + "$"


                'Load The Global Variable Functions

                GlobalVariable1.LoadGlobalVariables_ReRunTask()

                If gFname = "SKeyfield" Then 'Get Analysis Question: STRATIFICATION MART
                    ' The labels take cell 9, cell 4 and cell 5 in that order.
                    Dim StratisficationResult As New FrmAnaKeyFieldStratisficationResult
                    StratisficationResult.LabelIndex.Text = gRePeriodType
                    StratisficationResult.Label4.Text = gReFirstFld
                    StratisficationResult.Label5.Text = gReSecFld
                    gFname = "SKeyfield"

                    Dim cn As OleDb.OleDbConnection
                    ' With the demo flag set, values come from a fixed local Access database with
                    ' a blank password instead of the rerun workbook.
                    If gREeCAATDemo = True Then
                        cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + GlobalVariable1.s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                    ' This Open is outside the inner Try, so a failure skips the Finally that
                    ' closes cn and ends in the generic outer message.
                    cn.Open()
                    Try
                        Dim Quy As String = Nothing
                        ' The bracketing changes the global itself, so later readers of
                        ' gRePeriodType see "[col]". For example, "Region" gives "SELECT distinct
                        ' [Region] from [Sheet1$] order by [Region] ASC".
                        gRePeriodType = "[" + gRePeriodType + "]"
                        Quy = "SELECT distinct " & gRePeriodType & " from [" + GlobalVariable1.tabname + "] order by " & gRePeriodType & " ASC"

                        Dim cmd As New OleDb.OleDbCommand(Quy, cn)
                        cmd.CommandType = CommandType.Text
                        Dim dr As OleDb.OleDbDataReader

                        dr = cmd.ExecuteReader()

                        ' "None" is always the first entry, even when the query returns no rows.
                        StratisficationResult.CBOKeyField.Items.Add("None")

                        While (dr.Read() = True)
                            ' The date lookup uses the bracketed name, so only a gCFDate entry
                            ' that matches "[col]" turns on short-date formatting.
                            If GlobalVariable1.gCFDate.Contains(gRePeriodType) Then
                                Dim tempVal2 As String = dr.Item(0).ToString
                                ' DBNull.ToString returns an empty string, so null cells are
                                ' listed as one blank entry per distinct row.
                                If tempVal2 = Nothing Or tempVal2 = "" Then
                                    StratisficationResult.CBOKeyField.Items.Add("")
                                Else
                                    ' The short date string is listed, so values differing only in
                                    ' time show the same date.
                                    Dim d2 As Date = CType(dr.Item(0), DateTime)
                                    ' A non-empty value that is not a DateTime makes CType throw.
                                    ' The Finally closes cn, and the outer Catch shows the generic
                                    ' message.
                                    StratisficationResult.CBOKeyField.Items.Add(FormatDateTime(d2, DateFormat.ShortDate))

                                End If
                            Else
                                StratisficationResult.CBOKeyField.Items.Add(dr.Item(0).ToString)
                            End If
                        End While
                    Finally
                        cn.Close()
                    End Try
                    ' Strata results load only after the labels and key field list are filled,
                    ' then the grid is double-buffered before the modal dialog opens.
                    StratisficationResult.LoadStrataResults()
                    StratisficationResult.DataGridView1.DoubleBuffered(True)
                    StratisficationResult.ShowDialog()
                    ' Once the dialog closes, the host Excel cursor is reset and the formula bar
                    ' is shown again.
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    Exit Sub

                ElseIf gFname = "Pareto Analysis" Then
                    ' These helper routines read the globals set above. Each Exit Sub in this
                    ' chain still passes through the outer Finally.
                    Call CallParetoAnalysis()
                    Exit Sub
                ElseIf gFname = "Pareto Analysis Two" Then
                    Call Two_CallParetoAnalysis()
                    Exit Sub
                ElseIf gFname = "ABC Analysis" Then
                    Call CallABCAnalysis()
                    Exit Sub
                ElseIf gFname = "ABC Analysis Sum" Then
                    Call SumCallABCAnalysis()
                    Exit Sub
                ElseIf gFname = "ABCD Analysis Single" Then
                    Call CallPatternAnalysis()
                    Exit Sub
                ElseIf gFname = "ABCD Analysis Two" Then
                    Call Sum_CallPatternAnalysis()
                    Exit Sub
                ElseIf gFname = "Quadrant Analysis" Then 'Quadrant analysis
                    ' Quadrant analysis reuses the pattern-analysis result form, filled through
                    ' Load_Result.
                    Dim FrmQuadrant_PatternResult As New Frm_ResultForm_PatternAnalysis
                    With FrmQuadrant_PatternResult
                        FrmQuadrant_PatternResult.Load_Result()
                        FrmQuadrant_PatternResult.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "Percentile Analysis Default" Then 'Percentile Analysis Default
                    Call PercentileAnalysisDefault()
                    Exit Sub
                ElseIf gFname = "Data Percentile Analysis Default" Then 'Data Percentile Analysis Default
                    Call PercentileAnalysisDefaultData()
                    Exit Sub
                ElseIf gFname = "Cluster Analysis" Then
                    Dim Cluster_Frm_Result As New Frm_ClusterAnalysisResult
                    With Cluster_Frm_Result
                        ' Load handlers here are called directly with Nothing sender and args, so
                        ' the results are built before ShowDialog opens the form.
                        Cluster_Frm_Result.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                        Cluster_Frm_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "Cluster" Then
                    Dim Cluster_Frm_Result As New Frm_ClusterResult
                    With Cluster_Frm_Result
                        Cluster_Frm_Result.Frm_ClusterResult_Load(Nothing, Nothing)
                        Cluster_Frm_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "Pattern Analysis" Then
                    Dim Frm_Analysis_Pattern_Result As New Frm_Analysis_Pattern_Result
                    With Frm_Analysis_Pattern_Result
                        Frm_Analysis_Pattern_Result.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                        Frm_Analysis_Pattern_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "Pattern" Then
                    Dim Frm_Analysis_Pattern_Result As New Frm_Pattern_Result
                    With Frm_Analysis_Pattern_Result
                        Frm_Analysis_Pattern_Result.Frm_Pattern_Result_Load(Nothing, Nothing)
                        Frm_Analysis_Pattern_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "SNumeric" Then
                    Dim Numeric_result As New Frm_NumericAnalysisResult
                    With Numeric_result
                        Numeric_result.Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                        Numeric_result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "SDate" Then
                    Dim Frm_Result As New Frm_DateAnalysisResult
                    With Frm_Result
                        Frm_Result.Frm_DateAnalysisResult_Load(Nothing, Nothing)
                        Frm_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "SCharacter" Then
                    Dim Character_Result As New Frm_CharacterAnalysisResult
                    With Character_Result
                        Character_Result.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                        Character_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "Aging Analysis" Then
                    Dim Frm_Aging_Analysis_Result As New Frm_AgingAnalysisResult
                    With Frm_Aging_Analysis_Result
                        Frm_Aging_Analysis_Result.Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                        Frm_Aging_Analysis_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "Day Of Week Analysis" Then
                    Dim Frm_DayofWeek_Analysis_Result As New Frm_DayofWeek_Analysis_Result
                    With Frm_DayofWeek_Analysis_Result
                        Frm_DayofWeek_Analysis_Result.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                        Frm_DayofWeek_Analysis_Result.ShowDialog()
                    End With
                    Exit Sub
                ElseIf gFname = "Quarterly" Then

                    Dim Frm_Quarterly_Analysis_Result As New Frm_Quarterly_Analysis_Result
                    With Frm_Quarterly_Analysis_Result
                        Frm_Quarterly_Analysis_Result.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                        Frm_Quarterly_Analysis_Result.ShowDialog()


                    End With
                    Exit Sub

                Else


                    ' Any task name not matched above falls through to the generic navigator form.
                    System.GC.Collect()
                    Dim FrmSubresult As New FrmNavigate

                    ' The progress bar starts again because the result binding below can take
                    ' time.
                    STartProgressBar()


                    With FrmSubresult
                        ' A False result shows PRISAREX_Err_Msg; on True an empty first table stops
                        ' with a notice instead of opening the navigator.
                        If GlobalVariable1.FrmResultsEarlyBinding() Then
                            ' Only the first table of cDs is checked, and an empty one stops with
                            ' a notice.
                            If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                        Else
                            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            GlobalVariable1.gReReRunStatus = False
                            ' The failure path resets the rerun flag and file path itself before
                            ' leaving; the Finally repeats the same reset.
                            GlobalVariable1.s = CurrentFilePath
                            Exit Sub
                        End If
                        EndProgressBar()
                        ' This modal call goes to FrmSubresult through the With block.
                        .ShowDialog()
                        System.GC.Collect()
                    End With
                End If
                ' This is reached only after the navigator branch, because every other branch
                ' exits earlier.
                GlobalVariable1.gReReRunStatus = False
                GlobalVariable1.s = CurrentFilePath
            End If
        Catch ex As Exception
            ' This catches whatever the inner handlers do not, such as null cells, bad ids or
            ' unequal bound lists.
            EndProgressBar()
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Finally runs on every exit, including each Exit Sub inside the Try, so the rerun
            ' flag is cleared and s points at CurrentFilePath again.
            GlobalVariable1.gReReRunStatus = False
            GlobalVariable1.s = CurrentFilePath
        End Try
    End Sub

    ''' <summary>
    ''' Builds a select list that pairs each group-by field with a count column. For example,
    ''' "[Region],[Branch]" gives "Region,Count(isnull([Region])) as
    ''' Cnt_Region,Branch,Count(isnull([Branch])) as Cnt_Branch".
    ''' </summary>
    Sub AddGroupByFieldsFromString(ByVal p1 As String)

        ' Brackets are removed so every name can be re-bracketed the same way below. A Nothing
        ' argument makes Replace throw to the caller's Catch.
        p1 = p1.Replace("[", "")
        p1 = p1.Replace("]", "")


        Dim fldName As System.Array
        fldName = p1.Split(","c)
        Dim j As Int32
        For j = 0 To fldName.Length - 1
            ' An empty piece equals Nothing under VB string comparison, so doubled or trailing
            ' commas are skipped.
            If fldName.GetValue(j).ToString <> Nothing Then
                ' The text is appended to whatever gReGroupByQry already holds, so the result
                ' depends on that global being cleared beforehand.
                GlobalVariable1.gReGroupByQry = GlobalVariable1.gReGroupByQry + fldName.GetValue(j).ToString + ",Count(isnull([" + fldName.GetValue(j).ToString + "])) as Cnt_" + fldName.GetValue(j).ToString + ","
            End If

        Next
        Try
            ' TrimEnd drops every trailing comma. A Nothing source throws here and is silently
            ' ignored.
            gReGroupBy = GlobalVariable1.gReGroupBy.TrimEnd(",")
        Catch

        End Try
        Try
            ' If the built query is Nothing, TrimEnd throws and the query falls back to an empty
            ' string.
            gReGroupByQry = GlobalVariable1.gReGroupByQry.TrimEnd(",")
        Catch ex As Exception
            gReGroupByQry = ""
        End Try

        If IsNothing(gReGroupBy) Then
            gReGroupBy = Nothing
        End If
        If IsNothing(gReGroupByQry) Then
            gReGroupBy = Nothing
        End If
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' The handler keeps running after Close, so alerts and screen updating on the host Excel
        ' application are turned back on.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The first edition flag that is True picks the help file, and every branch opens the same
        ' rerun topic.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "RerunTask.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RerunTask.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "RerunTask.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RerunTask.html")
        End If
    End Sub



    ''' <summary>
    ''' Writes the grid of the tab on view (the rerun list, parameters or usage statistics) to a
    ''' new sheet named after the tab, then closes the form.
    ''' </summary>
    Private Sub Btn_ViewInExcel_Click(sender As Object, e As EventArgs) Handles Btn_ViewInExcel.Click
        ' When nothing is exported, a notice is shown and the form stays open; otherwise it
        ' closes.
        If ResultFormShared.ExportTabGrids(TabControl1, True).Count = 0 Then
            MessageBox.Show("No Records Found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Close()
    End Sub
End Class
