' Lists saved analysis tasks and reruns one of them. On load, LoadResultsInformation fills the
' grid from the ReRunMst table of a local Access database, one 22-value row per task. The
' double-click handler, or Rerun_Refresh, which always takes the first row, copies that row's
' cells into shared global variables, rebuilds the group-by query text and the stratum bound
' lists, and checks that the task's workbook and sheet open through the ACE OLE DB provider. It
' then points the shared s and tabname at that sheet and hands control to the result form or
' helper picked by the function name in cell 1, or to FrmNavigate for any other name. Once a rerun
' enters its Try, s is written back from CurrentFilePath on exit, so the grid must be filled and
' that value captured at load before any rerun; Option Compare Text makes every = and Select Case
' string test here ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods

Public Class Frm_RerunTasks
    ''' <summary>
    ''' Holds the value of the shared s as it was when the form loaded. A rerun points s at the
    ''' task's workbook and then copies this value back into s in its Finally block, so the rest of
    ''' the program sees its earlier file again.
    ''' </summary>
    Dim CurrentFilePath As String = Nothing

    ''' <summary>
    ''' All four branches of the flag checks set QuickTip to the same text, so which product flag is
    ''' set does not change the result.
    ''' </summary>
    Private Sub Frm_RerunTasks_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Refresh"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Refresh"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Refresh"
        Else
            QuickTip = "Refresh"
        End If
        ' The Catch is empty, so an exception from any step here, such as a column index the grid
        ' does not have, ends the block silently and the steps after it, including the row load,
        ' are skipped.
        Try
            ' Grid columns receive the SELECT fields by position, so index i here is the i-th
            ' field of the query. Columns 4 to 17 and 19 to 21 are hidden, which leaves
            ' ActualTblName, chkFunc, ResultType, TaskDate and FilePath (0 to 3 and 18) visible;
            ' the hidden cells still hold the values the rerun handlers read back.
            Me.DGVResults.Columns(4).Visible = False
            Me.DGVResults.Columns(5).Visible = False
            Me.DGVResults.Columns(6).Visible = False
            Me.DGVResults.Columns(7).Visible = False
            Me.DGVResults.Columns(8).Visible = False
            Me.DGVResults.Columns(9).Visible = False
            Me.DGVResults.Columns(10).Visible = False
            Me.DGVResults.Columns(11).Visible = False
            Me.DGVResults.Columns(12).Visible = False
            Me.DGVResults.Columns(13).Visible = False
            Me.DGVResults.Columns(14).Visible = False
            Me.DGVResults.Columns(15).Visible = False
            Me.DGVResults.Columns(16).Visible = False
            Me.DGVResults.Columns(17).Visible = False
            Me.DGVResults.Columns(19).Visible = False
            Me.DGVResults.Columns(20).Visible = False
            Me.DGVResults.Columns(21).Visible = False
            Me.DGVResults.Rows.Clear()
            LoadResultsInformation()
            ' The pattern shows the day, the full month name and a four-digit year, with the
            ' quoted hyphens written literally. It only changes how cells holding DateTime values
            ' are shown; a cell holding text is displayed as stored.
            Me.DGVResults.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
        Catch ex As Exception
        End Try
        ' This runs after the Try whether or not loading failed, so CurrentFilePath always records
        ' s as it stood at load time.
        CurrentFilePath = s
    End Sub
    ''' <summary>
    ''' Reads every ReRunMst row whose ResultType is not '0', newest TaskDate first, and adds each
    ''' as one grid row. The rerun handlers read cells by fixed index, so the SELECT field order and
    ''' the grid's column order must stay in step: moving a field here shifts every later index they
    ''' use.
    ''' </summary>
    Sub LoadResultsInformation()
        Me.DGVResults.Rows.Clear()
        Dim SqlStr As String = "SELECT [ActualTblName],[chkFunc],[ResultType],[TaskDate],[FirstFld],[SecFld]," _
                                & "[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond],[RngFrom],[RngTo]," _
                                & "[groupby],[TblNo],[intfld],[gTopSummaryChk],[FilePath],[gRESelFld_ToDis],[gLowerBound]," _
                                & "[gUpperBound] FROM [ReRunMst] where [ResultType]<>'0'  Order By TaskDate desc"
        Dim sSql As String
        Dim cmd As New OleDbCommand
        Dim dataReader As OleDbDataReader = Nothing
        ' The connection always targets the same local Access file through the ACE 12.0 provider,
        ' independent of the task being listed.
        Dim OleDbConn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            OleDbConn.Open()
            sSql = SqlStr
            cmd = New OleDbCommand(sSql, OleDbConn)
            ' The reader is forward-only, and each Read moves to the next row in
            ' TaskDate-descending order, so grid row 0 ends up holding the most recent task.
            dataReader = cmd.ExecuteReader()
            Dim row As Object() ' use for multiple columns
            While (dataReader.Read())
                ' Each field keeps its stored value, so a null field stays DBNull.Value in its cell.
                row = New Object() {dataReader.Item(0),
                                    dataReader.Item(1),
                                    dataReader.Item(2),
                                    dataReader.Item(3),
                                    dataReader.Item(4),
                                    dataReader.Item(5),
                                    dataReader.Item(6),
                                    dataReader.Item(7),
                                    dataReader.Item(8),
                                    dataReader.Item(9),
                                    dataReader.Item(10),
                                    dataReader.Item(11),
                                    dataReader.Item(12),
                                    dataReader.Item(13),
                                    dataReader.Item(14),
                                    dataReader.Item(15),
                                    dataReader.Item(16),
                                    dataReader.Item(17),
                                    dataReader.Item(18),
                                    dataReader.Item(19),
                                    dataReader.Item(20),
                                    dataReader.Item(21)}
                ' Rows.Add with an object array fills the cells left to right, so the grid needs
                ' at least 22 columns or the add throws and the Catch below ends the load.
                Me.DGVResults.Rows.Add(row)
            End While
            ' The reader and connection are closed here when the loop finishes, and in the catch after an error.
            dataReader.Close()
            ' On the normal path the reader, command and connection are finished in this order
            ' once the last row has been read.
            cmd.Cancel()
            OleDbConn.Close()
        Catch ex As Exception
            ' dataReader stays Nothing if Open or ExecuteReader threw, hence the check. The error
            ' is only written to the console, and rows added before the failure stay in the grid.
            If dataReader IsNot Nothing Then dataReader.Close()
            OleDbConn.Close()
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the task's global parameters from the double-clicked row, checks that its workbook
    ''' and sheet can be opened, then opens the result for that function name. The Finally sets s
    ''' back to CurrentFilePath on every exit.
    ''' </summary>
    Private Sub DGVResults_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVResults.CellDoubleClick
        ' The progress bar starts before any check, and every early exit below, including the
        ' header-row click, calls EndProgressBar before leaving.
        STartProgressBar()
        Try
            ' The globals are reset before any of them is filled from the row, so whatever this
            ' reset clears is then replaced by this task's values; gRESelFld_ToDis gets a fresh
            ' list for the same reason.
            EmptyGlobalVariables()
            gRESelFld_ToDis = New ArrayList
            ' e.RowIndex is -1 when a column header is double-clicked; the Single is converted
            ' back to an integer wherever it indexes Rows.
            Dim selectedRow As Single = e.RowIndex
            Dim selectedCol As Single = e.ColumnIndex
            If selectedRow = (-1) Then EndProgressBar() : Exit Sub
            ' Cell 1 is chkFunc, the function name that later picks the result form. Calling
            ' ToString on a DBNull cell does not throw, so a null field reaches these globals as
            ' text instead of failing.
            GFName = DGVResults.Rows(selectedRow).Cells(1).Value.ToString()
            GFName = DGVResults.Rows(selectedRow).Cells(1).Value.ToString()
            ' Cell indexes follow the SELECT order: 4 FirstFld, 5 SecFld, 6 MinVal, 7 MaxVal, 8
            ' IncrVal, 9 PeriodType, 10 CondtoDisp, 11 Actualcond, 18 FilePath.
            gReFirstFld = DGVResults.Rows(selectedRow).Cells(4).Value.ToString()
            gReSecFld = DGVResults.Rows(selectedRow).Cells(5).Value.ToString()
            gReMinVal = DGVResults.Rows(selectedRow).Cells(6).Value.ToString()
            gReMaxVal = DGVResults.Rows(selectedRow).Cells(7).Value.ToString()
            gReIncrVal = DGVResults.Rows(selectedRow).Cells(8).Value.ToString()
            gRePeriodType = DGVResults.Rows(selectedRow).Cells(9).Value.ToString()
            gReCondtoDisp = DGVResults.Rows(selectedRow).Cells(10).Value.ToString()
            gReActualcond = DGVResults.Rows(selectedRow).Cells(11).Value.ToString()
            gReRunTaskFilePath = DGVResults.Rows(selectedRow).Cells(18).Value.ToString()
            ' Cell 15 holds the TblNo field; it is used as the worksheet name, to which "$" is
            ' appended further down to address that sheet through the Excel provider.
            gReRunTaskFileName = DGVResults.Rows(selectedRow).Cells(15).Value.ToString()
            Try
                ' If reading cell 17 throws, the empty Catch leaves gCFTopLastOptions with
                ' whatever value it already had.
                gCFTopLastOptions = DGVResults.Rows(selectedRow).Cells(17).Value.ToString()
            Catch ex_71 As Exception
            End Try

            ' The condition is stored without its keyword. " Where " is added unless the text
            ' already begins with "where", in any case. For example, [Amt] > 100 becomes
            ' " Where [Amt] > 100".
            If gReActualcond <> Nothing Then
                ' Comparing a string to Nothing in VB treats Nothing as an empty string, so an
                ' empty condition skips this block and stays empty. The match needs a space after
                ' "where", and only the test uses the trimmed text: "  WHERE [Qty]=1" is left as
                ' it is, leading spaces included, while "where[Qty]=1" still gets the prefix.
                If LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                    gReActualcond = " Where " & gReActualcond
                End If
            End If
            ' Cells 12 to 16 are RngFrom, RngTo, groupby, TblNo and intfld; groupby is passed on
            ' to AddGroupByFieldsFromString below.
            gReRngFrom = DGVResults.Rows(selectedRow).Cells(12).Value.ToString()
            gReRngTo = DGVResults.Rows(selectedRow).Cells(13).Value.ToString()
            gReGroupBy = DGVResults.Rows(selectedRow).Cells(14).Value.ToString()
            gReintFld = DGVResults.Rows(selectedRow).Cells(16).Value.ToString()
            ' Assigning the ResultType text to an Integer converts it implicitly, so a non-numeric
            ' value throws here and the outer Catch shows the general error message.
            Dim rowindex As Integer = DGVResults.Rows(selectedRow).Cells(2).Value.ToString()
            Dim strFieldsToDisp As String = Nothing
            ' A null field list leaves gRESelFld_ToDis empty. Otherwise each comma-separated piece
            ' is added untrimmed, so "A, B" gives "A" and " B".
            If Not DGVResults.Rows(selectedRow).Cells(19).Value Is DBNull.Value Then
                strFieldsToDisp = DGVResults.Rows(selectedRow).Cells(19).Value.ToString()
                Dim FldsTodispArry() As String = strFieldsToDisp.Split(",")
                For i As Integer = 0 To FldsTodispArry.Length - 1
                    gRESelFld_ToDis.Add(FldsTodispArry(i).ToString)
                Next
            End If

            'Lower And Upper Bound
            Dim gLowerBound_Str As String = DGVResults.Rows(selectedRow).Cells(20).Value.ToString()
            ' Cells 20 and 21 hold the stored lower and upper bounds as comma-separated text; a
            ' null cell becomes text through ToString and yields a single entry when split.
            Dim gUpperBound_Str As String = DGVResults.Rows(selectedRow).Cells(21).Value.ToString()

            ' Called before the bound lists are rebuilt; it appends to gReGroupByQry and trims
            ' trailing commas from gReGroupBy.
            AddGroupByFieldsFromString(gReGroupBy)
            ' Both lists have just been cleared, so the Count test below holds every time and the
            ' Select Case always runs.
            gLowerBound.Clear()
            gUpperBound.Clear()
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                ' Under Option Compare Text these Case labels match GFName regardless of case.
                Select Case GFName
                    ' Only the lower bounds are filled for aging, so gUpperBound stays empty and
                    ' gmax stays Nothing. For example, "0,30,60" gives three lower bounds and gmin
                    ' "0".
                    Case "Aging Analysis"
                        Dim LBARy() As String = gLowerBound_Str.Split(",")
                        Dim UBARy() As String = gUpperBound_Str.Split(",")
                        For i = 0 To LBARy.Length - 1
                            gLowerBound.Add(LBARy(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                    ' Bounds are paired by position, so the upper text needs at least as many
                    ' entries as the lower text; a shorter upper list throws and ends in the outer
                    ' Catch. For example, lower "0,100" with upper "99,500" gives gmin "0" and
                    ' gmax "500".
                    Case "SNumeric"
                        Dim LBARy() As String = gLowerBound_Str.Split(",")
                        Dim UBARy() As String = gUpperBound_Str.Split(",")
                        For i = 0 To LBARy.Length - 1
                            gLowerBound.Add(LBARy(i))
                            gUpperBound.Add(UBARy(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    ' Unlike the other cases this has its own Try, so missing or mismatched date
                    ' bounds show the stratum message and exit; Exit Sub inside the Try still runs
                    ' the Finally that restores s.
                    Case "SDate"
                        Try
                            gLowerBound.Clear()
                            gUpperBound.Clear()
                            Dim LBARy() As String = DGVResults.Rows(selectedRow).Cells(20).Value.ToString().Split(",")
                            Dim UBARy() As String = DGVResults.Rows(selectedRow).Cells(21).Value.ToString().Split(",")
                            For i = 0 To LBARy.Length - 1
                                gLowerBound.Add(LBARy(i))
                                gUpperBound.Add(UBARy(i))
                            Next
                            gmin = Nothing
                            gmax = Nothing
                            gmin = gLowerBound(0)
                            gmax = gUpperBound(gUpperBound.Count - 1)
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Exit Sub
                        End Try
                    ' Character strata are fixed at 26 pairs, each lowercase letter in gLowerBound
                    ' with its capital at the same index in gUpperBound. gmin and gmax are not set
                    ' in this case.
                    Case "SCharacter"
                        gLowerBound.Clear() : gUpperBound.Clear()
                        gLowerBound.Add("a") : gLowerBound.Add("b") : gLowerBound.Add("c") : gLowerBound.Add("d") : gLowerBound.Add("e") : gLowerBound.Add("f") : gLowerBound.Add("g") : gLowerBound.Add("h") : gLowerBound.Add("i") : gLowerBound.Add("j") : gLowerBound.Add("k") : gLowerBound.Add("l") : gLowerBound.Add("m") : gLowerBound.Add("n") : gLowerBound.Add("o") : gLowerBound.Add("p") : gLowerBound.Add("q") : gLowerBound.Add("r") : gLowerBound.Add("s") : gLowerBound.Add("t") : gLowerBound.Add("u") : gLowerBound.Add("v") : gLowerBound.Add("w") : gLowerBound.Add("x") : gLowerBound.Add("y") : gLowerBound.Add("z")
                        gUpperBound.Add("A") : gUpperBound.Add("B") : gUpperBound.Add("C") : gUpperBound.Add("D") : gUpperBound.Add("E") : gUpperBound.Add("F") : gUpperBound.Add("G") : gUpperBound.Add("H") : gUpperBound.Add("I") : gUpperBound.Add("J") : gUpperBound.Add("K") : gUpperBound.Add("L") : gUpperBound.Add("M") : gUpperBound.Add("N") : gUpperBound.Add("O") : gUpperBound.Add("P") : gUpperBound.Add("Q") : gUpperBound.Add("R") : gUpperBound.Add("S") : gUpperBound.Add("T") : gUpperBound.Add("U") : gUpperBound.Add("V") : gUpperBound.Add("W") : gUpperBound.Add("X") : gUpperBound.Add("Y") : gUpperBound.Add("Z")
                    ' Same pairing rule and worked result as the numeric case: the first lower
                    ' bound becomes gmin and the last upper bound becomes gmax.
                    Case "SKeyfield"
                        Dim LBARy() As String = gLowerBound_Str.Split(",")
                        Dim UBARy() As String = gUpperBound_Str.Split(",")
                        For i = 0 To LBARy.Length - 1
                            gLowerBound.Add(LBARy(i))
                            gUpperBound.Add(UBARy(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    ' For analytical review the stored period type text is reused as gREQryStr.
                    Case "AnalyticalReview"
                        gREQryStr = gRePeriodType
                End Select
            End If

            'Check the ReRUnTask File
            Try

                ' Two nested Try blocks tell the failures apart: failing to open the workbook
                ' gives the file message, while any failure after that, such as a missing sheet,
                ' reaches the outer Catch and gives the sheet message.
                Dim ReRun_OleDbCmd_temp As OleDbCommand = Nothing
                Dim ReRun_OleDbdataAdapter_temp As OleDbDataAdapter = Nothing
                Dim ReRun_Ds_Temp As New DataSet
                Dim ReRun_path_temp As String = gReRunTaskFilePath
                ' HDR=YES makes the provider treat the first row of the sheet as column names,
                ' which the later queries rely on when they refer to columns by name in brackets.
                Using ReRun_conString_temp As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ReRun_path_temp & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    ReRun_conString_temp.Open()
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End Try
                Dim SheetNameQry_temp As String = Nothing
                ' Appending "$" to a name in brackets addresses the whole worksheet; the query
                ' throws if the workbook has no sheet by that name. The rows read are discarded,
                ' since running the query is the check.
                SheetNameQry_temp = "Select count(*) from [" & gReRunTaskFileName & "$]"
                Dim cmd12_temp As New OleDbCommand(SheetNameQry_temp, ReRun_conString_temp)
                cmd12_temp.CommandType = CommandType.Text
                Dim rdr_temp As OleDbDataReader = cmd12_temp.ExecuteReader()
                While rdr_temp.Read()
                End While

                rdr_temp.Close() : ReRun_conString_temp.Close()
                End Using
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End Try
            ' s and tabname are pointed at the task's workbook and sheet before
            ' LoadGlobalVariables_ReRunTask and before any result form is opened, so everything
            ' after this reads the task's data.
            s = gReRunTaskFilePath
            tabname = gReRunTaskFileName & "$"
            LoadGlobalVariables_ReRunTask()

            ' Key-field results fill the form's combo with "None" followed by each distinct value
            ' of the period-type column, then load and show the strata.
            If GFName = "SKeyfield" Then
                Dim frm As New FrmAnaKeyFieldStratisficationResult
                frm.LabelIndex.Text = gRePeriodType
                frm.Label4.Text = gReFirstFld
                frm.Label5.Text = gReSecFld
                GFName = "SKeyfield"
                Dim OleDbConn As OleDbConnection
                ' In demo mode the distinct values come from the local Access database; otherwise
                ' they come from the task workbook at s, with the same tabname in both cases.
                If gREeCAATDemo = True Then
                    OleDbConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    OleDbConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" &
                                                              "Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                Using OleDbConn
                OleDbConn.Open()
                Dim Sql As String = Nothing
                ' The column name is wrapped in brackets and keeps them afterwards. For example,
                ' Region becomes [Region] and the query reads SELECT distinct [Region] from
                ' [Sheet1$] order by [Region] ASC.
                gRePeriodType = "[" & gRePeriodType & "]"
                Sql = "SELECT distinct " & gRePeriodType & " from [" & tabname & "] order by " & gRePeriodType & " ASC"
                Dim Cmd13 As New OleDbCommand(Sql, OleDbConn)
                Cmd13.CommandType = CommandType.Text
                Using drr13 As OleDbDataReader = Cmd13.ExecuteReader()
                frm.CBOKeyField.Items.Add("None")
                While drr13.Read()
                    ' The test uses the bracketed name, since the brackets were added above.
                    If gCFDate.Contains(gRePeriodType) Then
                        Dim dateToString As String = drr13(0).ToString
                        ' An empty value still adds a blank entry, so the combo keeps one entry
                        ' per distinct value read.
                        If dateToString = Nothing Or dateToString = "" Then
                            frm.CBOKeyField.Items.Add("")
                        Else
                            ' The value is converted to DateTime implicitly; a non-date value
                            ' throws and ends in the outer Catch with the general error message.
                            Dim dateFromString As DateTime = drr13(0)
                            ' FormatDateTime returns a string, which the combo lists: the date
                            ' without its time of day.
                            frm.CBOKeyField.Items.Add(FormatDateTime(dateFromString, DateFormat.ShortDate))
                        End If
                    Else
                        frm.CBOKeyField.Items.Add(drr13(0).ToString())
                    End If
                End While
                End Using
                OleDbConn.Close()
                End Using
                ' After the dialog closes, the host Excel application's cursor is reset and its
                ' formula bar is shown again; Exit Sub then runs the Finally that restores s.
                frm.LoadStrataResults()
                frm.DataGridView1.DoubleBuffered(True)
                frm.ShowDialog()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                Exit Sub
            End If
            ' Each name below is checked in turn, and the first match runs its helper or result
            ' form and exits; under Option Compare Text the comparisons ignore case.
            If GFName = "Pareto Analysis" Then
                CallParetoAnalysis()
                Exit Sub
            End If
            If GFName = "Pareto Analysis Two" Then
                Two_CallParetoAnalysis()
                Exit Sub
            End If
            If GFName = "ABC Analysis" Then
                CallABCAnalysis()
                Exit Sub
            End If
            If GFName = "ABC Analysis Sum" Then
                SumCallABCAnalysis()
                Exit Sub
            End If
            If GFName = "ABCD Analysis Single" Then
                CallPatternAnalysis()
                Exit Sub
            End If
            If GFName = "ABCD Analysis Two" Then
                Sum_CallPatternAnalysis()
                Exit Sub
            End If
            If GFName = "Quadrant Analysis" Then
                Dim frm As New Frm_ResultForm_PatternAnalysis
                With frm
                    frm.Load_Result()
                    frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Percentile Analysis Default" Then
                PercentileAnalysisDefault()
                Exit Sub
            End If
            If GFName = "Data Percentile Analysis Default" Then
                PercentileAnalysisDefaultData()
                Exit Sub
            End If
            If GFName = "Cluster Analysis" Then
                Dim Frm As New Frm_ClusterAnalysisResult
                With Frm
                    ' The result forms' load methods are called directly with Nothing for both
                    ' arguments before ShowDialog, so each form is filled from the globals set
                    ' above before it appears.
                    Frm.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                    Frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Cluster" Then
                Dim Frm As New Frm_ClusterResult
                With Frm
                    Frm.Frm_ClusterResult_Load(Nothing, Nothing)
                    Frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Pattern Analysis" Then
                Dim frm As New Frm_Analysis_Pattern_Result
                With frm
                    frm.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                    frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Pattern" Then
                Dim frm_pattern As New Frm_Pattern_Result
                With frm_pattern
                    frm_pattern.Frm_Pattern_Result_Load(Nothing, Nothing)
                    frm_pattern.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "SNumeric" Then
                Dim frmNumericRes As New Frm_NumericAnalysisResult
                With frmNumericRes
                    Call frmNumericRes.Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                    frmNumericRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "SDate" Then
                Dim frmDateRes As New Frm_DateAnalysisResult
                With frmDateRes
                    Call frmDateRes.Frm_DateAnalysisResult_Load(Nothing, Nothing)
                    frmDateRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "SCharacter" Then
                Dim frmCharcterRes As New Frm_CharacterAnalysisResult
                With frmCharcterRes
                    Call frmCharcterRes.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                    frmCharcterRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Aging Analysis" Then
                Dim frmAgingRes As New Frm_AgingAnalysisResult
                With frmAgingRes
                    Call frmAgingRes.Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                    frmAgingRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Day Of Week Analysis" Then
                Dim frmDOWRes As New Frm_DayofWeek_Analysis_Result
                With frmDOWRes
                    Call frmDOWRes.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                    frmDOWRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Quarterly" Then
                Dim frmquartRes As New Frm_Quarterly_Analysis_Result
                With frmquartRes
                    Call frmquartRes.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                    frmquartRes.ShowDialog()
                End With
                Exit Sub
            End If
            ' Any function name not matched above ends up here and is shown through FrmNavigate,
            ' after FrmResultsEarlyBinding has been run.
            GC.Collect()
            Dim FrmNav As New FrmNavigate
            ' The bar is started again here; each exit below ends it before a message or the
            ' dialog.
            STartProgressBar()
            With FrmNav
                If FrmResultsEarlyBinding() = True Then
                    ' A True result with no rows in the first table of cDs counts as an empty
                    ' result and shows a message instead of the navigator.
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        gReReRunStatus = False
                        s = CurrentFilePath
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    EndProgressBar()
                    gReReRunStatus = False
                    s = CurrentFilePath
                    Exit Sub
                End If
                EndProgressBar()
                ' Inside the With block, .ShowDialog opens FrmNavigate modally, so the code after
                ' it waits until the user closes the form.
                .ShowDialog()
                GC.Collect()
            End With
            ' The Finally below repeats these two resets on every exit from the Try, including
            ' each Exit Sub and any exception.
            gReReRunStatus = False
            s = CurrentFilePath
        Catch ex As Exception
            ' Failures reading cells, converting ResultType or pairing bounds outside the date
            ' case all end here with the general error message.
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            ' This restores the previous file path even after the dispatch branches that exit
            ' early, which do not set it themselves.
            gReReRunStatus = False
            s = CurrentFilePath
        End Try
    End Sub
    ''' <summary>
    ''' Strips brackets from a comma-separated field list and, for each non-empty name, appends the
    ''' name and a Count(isnull(...)) column aliased Cnt_ plus that name to gReGroupByQry. It
    ''' appends to the existing value without resetting it. For example, "[Region],[Dept]" adds
    ''' "Region,Count(isnull([Region])) as Cnt_Region,Dept,Count(isnull([Dept])) as Cnt_Dept".
    ''' </summary>
    Sub AddGroupByFieldsFromString(ByVal p1 As String)
        Dim FldLst As String = p1
        FldLst = FldLst.Replace("[", "") : FldLst = FldLst.Replace("]", "")
        Dim arry As Array = FldLst.Split(",")
        For i As Integer = 0 To arry.Length - 1
            ' An empty piece, such as the middle of "A,,B" or an empty list, compares equal to
            ' Nothing in VB and is skipped. Pieces are not trimmed, so a space after a comma stays
            ' in the name.
            If Not arry.GetValue(i).ToString = Nothing Then
                gReGroupByQry = gReGroupByQry & arry.GetValue(i).ToString & ","
                gReGroupByQry = gReGroupByQry & "Count(isnull([" & arry.GetValue(i).ToString & "])) as Cnt_" & arry.GetValue(i).ToString & ","
            End If
        Next
        Try
            ' TrimEnd removes every trailing comma. If gReGroupBy is Nothing, the call throws and
            ' the empty Catch leaves it Nothing.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try
        Try
            ' If nothing was appended and gReGroupByQry was Nothing, TrimEnd throws and the Catch
            ' sets it to an empty string instead.
            gReGroupByQry = gReGroupByQry.TrimEnd(",")
        Catch ex As Exception
            gReGroupByQry = ""
        End Try
        If IsNothing(gReGroupBy) Then gReGroupBy = Nothing
        If IsNothing(gReGroupByQry) Then gReGroupBy = Nothing
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The BI flag is checked before the Pro flag, so if both are set the BI help file opens; each
    ''' product has its own help file and topic page.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "RerunTasks.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RerunTask.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RerunTask.html")
        End If
    End Sub

    ''' <summary>
    ''' Any exception raised while opening the clearing dialog is ignored by the empty Catch.
    ''' </summary>
    Private Sub Btn_ClearRecords_Click(sender As Object, e As EventArgs) Handles Btn_ClearRecords.Click
        Try
            Dim frmclear As New Frm_ClearRocrds_Rerun
            frmclear.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same rerun steps as the double-click handler, but always on row 0, which after
    ''' LoadResultsInformation is the task with the latest TaskDate. An empty grid shows a message
    ''' and returns before the Try, so s is left as it was.
    ''' </summary>
    Sub Rerun_Refresh()
        STartProgressBar()
        If DGVResults.RowCount = 0 Then
            EndProgressBar()
            MessageBox.Show("No Task(s) available.")
            Exit Sub
        End If
        Try
            EmptyGlobalVariables()
            gRESelFld_ToDis = New ArrayList
            ' The row is fixed at 0, so the -1 test below is always false.
            Dim selectedRow As Single = 0
            Dim selectedCol As Single = 0
            If selectedRow = (-1) Then Exit Sub
            ' Cells are read with the same index-to-field mapping as in the double-click handler.
            GFName = DGVResults.Rows(selectedRow).Cells(1).Value.ToString()
            GFName = DGVResults.Rows(selectedRow).Cells(1).Value.ToString()
            gReFirstFld = DGVResults.Rows(selectedRow).Cells(4).Value.ToString()
            gReSecFld = DGVResults.Rows(selectedRow).Cells(5).Value.ToString()
            gReMinVal = DGVResults.Rows(selectedRow).Cells(6).Value.ToString()
            gReMaxVal = DGVResults.Rows(selectedRow).Cells(7).Value.ToString()
            gReIncrVal = DGVResults.Rows(selectedRow).Cells(8).Value.ToString()
            gRePeriodType = DGVResults.Rows(selectedRow).Cells(9).Value.ToString()
            gReCondtoDisp = DGVResults.Rows(selectedRow).Cells(10).Value.ToString()
            gReActualcond = DGVResults.Rows(selectedRow).Cells(11).Value.ToString()
            gReRunTaskFilePath = DGVResults.Rows(selectedRow).Cells(18).Value.ToString()
            gReRunTaskFileName = DGVResults.Rows(selectedRow).Cells(15).Value.ToString()
            Try
                gCFTopLastOptions = DGVResults.Rows(selectedRow).Cells(17).Value.ToString()
            Catch ex_71 As Exception
            End Try

            ' Same rule as for double-click: " Where " is added unless the text begins with "where".
            If gReActualcond <> Nothing Then
                ' The test and the added prefix work exactly as in the double-click handler.
                If LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                    gReActualcond = " Where " & gReActualcond
                End If
            End If
            gReRngFrom = DGVResults.Rows(selectedRow).Cells(12).Value.ToString()
            gReRngTo = DGVResults.Rows(selectedRow).Cells(13).Value.ToString()
            gReGroupBy = DGVResults.Rows(selectedRow).Cells(14).Value.ToString()
            gReintFld = DGVResults.Rows(selectedRow).Cells(16).Value.ToString()
            Dim rowindex As Integer = DGVResults.Rows(selectedRow).Cells(2).Value.ToString()
            Dim strFieldsToDisp As String = Nothing
            If Not DGVResults.Rows(selectedRow).Cells(19).Value Is DBNull.Value Then
                strFieldsToDisp = DGVResults.Rows(selectedRow).Cells(19).Value.ToString()
                Dim FldsTodispArry() As String = strFieldsToDisp.Split(",")
                For i As Integer = 0 To FldsTodispArry.Length - 1
                    gRESelFld_ToDis.Add(FldsTodispArry(i).ToString)
                Next
            End If

            'Lower And Upper Bound
            Dim gLowerBound_Str As String = DGVResults.Rows(selectedRow).Cells(20).Value.ToString()
            Dim gUpperBound_Str As String = DGVResults.Rows(selectedRow).Cells(21).Value.ToString()

            AddGroupByFieldsFromString(gReGroupBy)
            gLowerBound.Clear()
            gUpperBound.Clear()
            ' Both lists were just cleared, so this always runs, and each case builds the bounds
            ' as in the double-click handler.
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                Select Case GFName
                    Case "Aging Analysis"
                        Dim LBARy() As String = gLowerBound_Str.Split(",")
                        Dim UBARy() As String = gUpperBound_Str.Split(",")
                        For i = 0 To LBARy.Length - 1
                            gLowerBound.Add(LBARy(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                    Case "SNumeric"
                        Dim LBARy() As String = gLowerBound_Str.Split(",")
                        Dim UBARy() As String = gUpperBound_Str.Split(",")
                        For i = 0 To LBARy.Length - 1
                            gLowerBound.Add(LBARy(i))
                            gUpperBound.Add(UBARy(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    ' Missing or mismatched date bounds show the stratum message and exit; the
                    ' Finally still restores s.
                    Case "SDate"
                        Try
                            gLowerBound.Clear()
                            gUpperBound.Clear()
                            Dim LBARy() As String = DGVResults.Rows(selectedRow).Cells(20).Value.ToString().Split(",")
                            Dim UBARy() As String = DGVResults.Rows(selectedRow).Cells(21).Value.ToString().Split(",")
                            For i = 0 To LBARy.Length - 1
                                gLowerBound.Add(LBARy(i))
                                gUpperBound.Add(UBARy(i))
                            Next
                            gmin = Nothing
                            gmax = Nothing
                            gmin = gLowerBound(0)
                            gmax = gUpperBound(gUpperBound.Count - 1)
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Exit Sub
                        End Try
                    Case "SCharacter"
                        gLowerBound.Clear() : gUpperBound.Clear()
                        gLowerBound.Add("a") : gLowerBound.Add("b") : gLowerBound.Add("c") : gLowerBound.Add("d") : gLowerBound.Add("e") : gLowerBound.Add("f") : gLowerBound.Add("g") : gLowerBound.Add("h") : gLowerBound.Add("i") : gLowerBound.Add("j") : gLowerBound.Add("k") : gLowerBound.Add("l") : gLowerBound.Add("m") : gLowerBound.Add("n") : gLowerBound.Add("o") : gLowerBound.Add("p") : gLowerBound.Add("q") : gLowerBound.Add("r") : gLowerBound.Add("s") : gLowerBound.Add("t") : gLowerBound.Add("u") : gLowerBound.Add("v") : gLowerBound.Add("w") : gLowerBound.Add("x") : gLowerBound.Add("y") : gLowerBound.Add("z")
                        gUpperBound.Add("A") : gUpperBound.Add("B") : gUpperBound.Add("C") : gUpperBound.Add("D") : gUpperBound.Add("E") : gUpperBound.Add("F") : gUpperBound.Add("G") : gUpperBound.Add("H") : gUpperBound.Add("I") : gUpperBound.Add("J") : gUpperBound.Add("K") : gUpperBound.Add("L") : gUpperBound.Add("M") : gUpperBound.Add("N") : gUpperBound.Add("O") : gUpperBound.Add("P") : gUpperBound.Add("Q") : gUpperBound.Add("R") : gUpperBound.Add("S") : gUpperBound.Add("T") : gUpperBound.Add("U") : gUpperBound.Add("V") : gUpperBound.Add("W") : gUpperBound.Add("X") : gUpperBound.Add("Y") : gUpperBound.Add("Z")
                    Case "SKeyfield"
                        Dim LBARy() As String = gLowerBound_Str.Split(",")
                        Dim UBARy() As String = gUpperBound_Str.Split(",")
                        For i = 0 To LBARy.Length - 1
                            gLowerBound.Add(LBARy(i))
                            gUpperBound.Add(UBARy(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    Case "AnalyticalReview"
                        gREQryStr = gRePeriodType
                End Select
            End If

            'Check the ReRUnTask File
            Try

                Dim ReRun_OleDbCmd_temp As OleDbCommand = Nothing
                Dim ReRun_OleDbdataAdapter_temp As OleDbDataAdapter = Nothing
                Dim ReRun_Ds_Temp As New DataSet
                Dim ReRun_path_temp As String = gReRunTaskFilePath
                ' The file and sheet checks and their two messages match the double-click handler.
                Using ReRun_conString_temp As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ReRun_path_temp & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    ReRun_conString_temp.Open()
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End Try
                Dim SheetNameQry_temp As String = Nothing
                SheetNameQry_temp = "Select count(*) from [" & gReRunTaskFileName & "$]"
                Dim cmd12_temp As New OleDbCommand(SheetNameQry_temp, ReRun_conString_temp)
                cmd12_temp.CommandType = CommandType.Text
                Dim rdr_temp As OleDbDataReader = cmd12_temp.ExecuteReader()
                While rdr_temp.Read()
                End While

                rdr_temp.Close() : ReRun_conString_temp.Close()
                End Using
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End Try
            ' s and tabname are switched to the task's sheet before LoadGlobalVariables_ReRunTask
            ' and before the dispatch below.
            s = gReRunTaskFilePath
            tabname = gReRunTaskFileName & "$"
            LoadGlobalVariables_ReRunTask()

            ' Fills the key-field combo from the distinct period-type values, then shows the
            ' strata form, as in the double-click handler.
            If GFName = "SKeyfield" Then
                Dim frm As New FrmAnaKeyFieldStratisficationResult
                frm.LabelIndex.Text = gRePeriodType
                frm.Label4.Text = gReFirstFld
                frm.Label5.Text = gReSecFld
                GFName = "SKeyfield"
                Dim OleDbConn As OleDbConnection
                If gREeCAATDemo = True Then
                    OleDbConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    OleDbConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" &
                                                              "Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                Using OleDbConn
                OleDbConn.Open()
                Dim Sql As String = Nothing
                gRePeriodType = "[" & gRePeriodType & "]"
                Sql = "SELECT distinct " & gRePeriodType & " from [" & tabname & "] order by " & gRePeriodType & " ASC"
                Dim Cmd13 As New OleDbCommand(Sql, OleDbConn)
                Cmd13.CommandType = CommandType.Text
                Using drr13 As OleDbDataReader = Cmd13.ExecuteReader()
                frm.CBOKeyField.Items.Add("None")
                While drr13.Read()
                    If gCFDate.Contains(gRePeriodType) Then
                        Dim dateToString As String = drr13(0).ToString
                        If dateToString = Nothing Or dateToString = "" Then
                            frm.CBOKeyField.Items.Add("")
                        Else
                            Dim dateFromString As DateTime = drr13(0)
                            ' The short-date string is listed, without the time of day.
                            frm.CBOKeyField.Items.Add(FormatDateTime(dateFromString, DateFormat.ShortDate))
                        End If
                    Else
                        frm.CBOKeyField.Items.Add(drr13(0).ToString())
                    End If
                End While
                End Using
                OleDbConn.Close()
                End Using
                frm.LoadStrataResults()
                frm.DataGridView1.DoubleBuffered(True)
                frm.ShowDialog()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                Exit Sub
            End If
            ' The first matching function name opens its result and exits; the name comparisons
            ' ignore case.
            If GFName = "Pareto Analysis" Then
                CallParetoAnalysis()
                Exit Sub
            End If
            If GFName = "Pareto Analysis Two" Then
                Two_CallParetoAnalysis()
                Exit Sub
            End If
            If GFName = "ABC Analysis" Then
                CallABCAnalysis()
                Exit Sub
            End If
            If GFName = "ABC Analysis Sum" Then
                SumCallABCAnalysis()
                Exit Sub
            End If
            If GFName = "ABCD Analysis Single" Then
                CallPatternAnalysis()
                Exit Sub
            End If
            If GFName = "ABCD Analysis Two" Then
                Sum_CallPatternAnalysis()
                Exit Sub
            End If
            If GFName = "Quadrant Analysis" Then
                Dim frm As New Frm_ResultForm_PatternAnalysis
                With frm
                    frm.Load_Result()
                    frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Percentile Analysis Default" Then
                PercentileAnalysisDefault()
                Exit Sub
            End If
            If GFName = "Data Percentile Analysis Default" Then
                PercentileAnalysisDefaultData()
                Exit Sub
            End If
            If GFName = "Cluster Analysis" Then
                Dim Frm As New Frm_ClusterAnalysisResult
                With Frm
                    Frm.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                    Frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Cluster" Then
                Dim Frm As New Frm_ClusterResult
                With Frm
                    Frm.Frm_ClusterResult_Load(Nothing, Nothing)
                    Frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Pattern Analysis" Then
                Dim frm As New Frm_Analysis_Pattern_Result
                With frm
                    frm.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                    frm.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Pattern" Then
                Dim frm_pattern As New Frm_Pattern_Result
                With frm_pattern
                    frm_pattern.Frm_Pattern_Result_Load(Nothing, Nothing)
                    frm_pattern.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "SNumeric" Then
                Dim frmNumericRes As New Frm_NumericAnalysisResult
                With frmNumericRes
                    Call frmNumericRes.Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                    frmNumericRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "SDate" Then
                Dim frmDateRes As New Frm_DateAnalysisResult
                With frmDateRes
                    Call frmDateRes.Frm_DateAnalysisResult_Load(Nothing, Nothing)
                    frmDateRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "SCharacter" Then
                Dim frmCharcterRes As New Frm_CharacterAnalysisResult
                With frmCharcterRes
                    Call frmCharcterRes.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                    frmCharcterRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Aging Analysis" Then
                Dim frmAgingRes As New Frm_AgingAnalysisResult
                With frmAgingRes
                    Call frmAgingRes.Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                    frmAgingRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Day Of Week Analysis" Then
                Dim frmDOWRes As New Frm_DayofWeek_Analysis_Result
                With frmDOWRes
                    Call frmDOWRes.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                    frmDOWRes.ShowDialog()
                End With
                Exit Sub
            End If
            If GFName = "Quarterly" Then
                Dim frmquartRes As New Frm_Quarterly_Analysis_Result
                With frmquartRes
                    Call frmquartRes.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                    frmquartRes.ShowDialog()
                End With
                Exit Sub
            End If
            ' Unmatched names fall through to FrmNavigate after FrmResultsEarlyBinding, as in the
            ' double-click handler.
            GC.Collect()
            Dim FrmNav As New FrmNavigate
            STartProgressBar()
            With FrmNav
                If FrmResultsEarlyBinding() = True Then
                    ' On an empty result this path exits without resetting the flags itself; the
                    ' Finally below resets gReReRunStatus and s.
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    EndProgressBar()
                    gReReRunStatus = False
                    s = CurrentFilePath
                    Exit Sub
                End If
                EndProgressBar()
                .ShowDialog()
                GC.Collect()
            End With
            ' The Finally repeats these resets on every exit from the Try.
            gReReRunStatus = False
            s = CurrentFilePath
        Catch ex As Exception
            ' Any failure while reading the first row or building its bounds ends here with the
            ' general error message.
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            ' Restores s to the path captured at load, whichever way the Try was left.
            gReReRunStatus = False
            s = CurrentFilePath
        End Try
    End Sub

End Class
