' Runs saved analysis tasks again for every grid row ticked in column 22, one row after another in
' grid order. For each row it copies the cells into shared global variables, fills the stratum
' boundary lists that match the analysis name, and checks through the ACE OLE DB provider that the
' task's workbook and sheet can be opened. It then passes control to the routine or result form
' for that analysis name and, last, classifies and exports the results through FrmNavigate. Each
' row overwrites the same globals, so a row's cells must be read before
' LoadGlobalVariables_ReRunTask and the analysis routines run. Option Compare Text makes every =
' and <> on strings ignore case, so the GFName tests are case-insensitive.
Option Compare Text

Imports eCAAT_SW_Common
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel
Imports System.Threading.Thread
Imports Microsoft.Win32.TaskScheduler
Imports System.IO
Imports System.Math
Imports Prisarex_Reports
Imports System.Xml
Imports Microsoft.Office.Interop

Partial Public Class Frm_AutoRun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each ticked row is run to the end, modal dialogs included, before the next row starts. A
    ''' handled failure that ends in Exit Sub stops all the remaining rows and skips the two
    ''' settings restored after the loop. An exception caught by the per-row handler only shows a
    ''' message, and the loop then goes on to the next row.
    ''' </summary>
    Private Sub Btn_MultipleRerun_Click(sender As Object, e As EventArgs) Handles Btn_MultipleRerun.Click
        ' The progress bar is started once for the whole batch. Every branch that leaves early
        ' calls EndProgressBar before showing its message.
        STartProgressBar()
        For I As Integer = 0 To Dgv_Sch_AutoRun.Rows.Count - 1
            ' The late-bound comparison treats a cell that holds Nothing as False, so a checkbox
            ' that was never touched counts as unticked.
            If Dgv_Sch_AutoRun.Rows(I).Cells(22).Value = True Then
                Dim Newpath As String = Nothing
                Newpath = Dgv_Sch_AutoRun.Rows(I).Cells(1).Value.ToString()

                Try
                    ' This call runs before any cell is read, so the values assigned below for
                    ' this row survive it. The field list is rebuilt each time so that names from
                    ' an earlier ticked row do not pile up.
                    EmptyGlobalVariables()
                    gRESelFld_ToDis = New ArrayList
                    Dim SelectedIndex As Single = I
                    If SelectedIndex = -1 Then Exit Sub
                    ' Column map used below: 1 analysis name, 2 process id, 4 and 5 first and
                    ' second field, 6 to 8 min, max and increment, 9 period type, 10 and 11
                    ' display and actual condition, 15 sheet name, 18 workbook path. Calling
                    ' ToString on a cell that holds Nothing throws, and the per-row handler then
                    ' reports the general error.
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
                        ' This read has its own Try, so a missing value in column 17 leaves
                        ' gCFTopLastOptions unchanged and does not abort the row.
                        gCFTopLastOptions = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(17).Value.ToString
                    Catch ex As Exception

                    End Try

                    ' VB treats a Nothing string as empty, so an empty condition stays empty.
                    ' Otherwise " Where " is added unless the text already begins with "where",
                    ' in any case. LCase is needed because String.StartsWith ignores
                    ' Option Compare Text. Example: "Amount > 100" becomes " Where Amount > 100".
                    If gReActualcond <> Nothing Then
                        If Not LCase(gReActualcond).Trim().StartsWith("where ") Then
                            gReActualcond = " Where " & gReActualcond
                        End If
                    End If
                    ' Columns 12 to 14 and 16 give the range limits, the group-by text and the
                    ' interval field.
                    gReRngFrom = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(12).Value.ToString

                    gReRngTo = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(13).Value.ToString
                    gReGroupBy = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(14).Value.ToString
                    gReintFld = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(16).Value.ToString
                    ' The text is converted to Integer implicitly. Non-numeric text throws
                    ' InvalidCastException, which the per-row handler catches.
                    Dim ProcID As Integer = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(2).Value.ToString
                    Dim SelFlds As String = Nothing

                    ' Column 19 holds a comma-separated field list. DBNull leaves the list empty.
                    ' Split keeps spaces and empty pieces, so "Amt, Qty" adds "Amt" and " Qty".
                    If Not Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(19).Value Is DBNull.Value Then
                        SelFlds = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(19).Value.ToString
                        Dim Sel() As String = SelFlds.Split(",")
                        For j As Integer = 0 To Sel.Length - 1
                            gRESelFld_ToDis.Add(Sel(j).ToString)
                        Next
                    End If

                    ' Columns 20 and 21 hold comma-separated lower and upper bounds. The analysis
                    ' cases below pair them by position.
                    Dim FLowerbound As String = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(20).Value.ToString

                    Dim Fupperbound As String = Dgv_Sch_AutoRun.Rows(SelectedIndex).Cells(21).Value.ToString
                    AddGroupByFieldsFromString(gReGroupBy)

                    ' Because both lists are cleared just here, the Count test that follows is
                    ' always true and the Select always runs.
                    gLowerBound.Clear() '' For Dynamic Strtum Boundaries
                    gUpperBound.Clear() '' For Dynamic Strtum Boundaries

                    If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                        ' Under Option Compare Text these Case labels match GFName regardless of
                        ' case.
                        Select Case GFName
                            Case = "Aging Analysis"
                                ' Only the lower bounds are loaded in this case, and gmax stays
                                ' Nothing. For example, "0,31,61" gives three entries and gmin
                                ' "0". An empty cell still yields one empty entry, so index 0
                                ' exists.
                                Dim LB() As String = FLowerbound.Split(",")
                                Dim UB() As String = Fupperbound.Split(",")
                                For idx As Integer = 0 To LB.Length - 1
                                    gLowerBound.Add(LB(idx))
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0) '' For view stratum boundary
                            Case = "SNumeric"
                                ' Bounds are paired by index: lower "0,100" with upper "99,500"
                                ' gives strata (0,99) and (100,500), gmin "0" and gmax "500". If
                                ' the upper list is shorter, UB(idx) throws and the per-row
                                ' handler reports it; extra upper entries are ignored.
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
                                ' This case has its own Try, so a missing or mismatched date
                                ' boundary shows "Please set Stratums" and ends the whole handler
                                ' instead of only this row.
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
                                ' Character strata are fixed: lower-case a to z paired by index
                                ' with capitals A to Z, 26 pairs. gmin and gmax are not assigned
                                ' in this case.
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
                                ' Same pairing as the numeric case: the upper list must have at
                                ' least as many entries as the lower list, or the per-row handler
                                ' catches the index error.
                                Dim LB() As String = FLowerbound.Split(",")
                                Dim UB() As String = Fupperbound.Split(",")
                                For idx As Integer = 0 To LB.Length - 1
                                    gLowerBound.Add(LB(idx))
                                    ''£ Modified on 05-Jul-2016 for Error while "Data Field Value is blank"
                                    gUpperBound.Add(UB(idx))
                                    ''£ End of Modification on 05-Jul-2016 for Error while "Data Field Value is blank"
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0) '' For view stratum boundary
                                gmax = gUpperBound(gUpperBound.Count - 1) '' For view stratum boundary
                            Case = "AnalyticalReview"
                                ' For this analysis the period-type column is taken as the query
                                ' string.
                                gREQryStr = gRePeriodType

                        End Select

                    End If
                    ''£ Check the Valid ReRun Task Sheet
                    Try
                        ' Opening the connection checks that the workbook exists, and the count
                        ' query checks that the sheet exists. The reader's rows are discarded
                        ' because only success matters.
                        Dim CustCMD As OleDb.OleDbCommand = Nothing
                        Dim MyCustOleDbDataAdapter As OleDbDataAdapter = Nothing
                        Dim MyCustDS As DataSet = New DataSet
                        ' HDR=YES makes the provider read the first sheet row as column names.
                        Dim CustConStr As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")


                        Try
                            ' If the open fails, the message names the file, and the handler ends
                            ' for all remaining rows.
                            CustConStr.Open()

                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Dim SqlQuery As String = Nothing
                        ' "]" is stripped so the name cannot close the bracket early, and "$"
                        ' selects the worksheet. For example, sheet "Data" gives "Select count(*)
                        ' from [Data$]".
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
                        ' Any failure of the count query, or of building the connection, lands
                        ' here and is reported as a missing sheet name.
                        EndProgressBar()
                        MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                    ' s and tabname point at the task's workbook and sheet before
                    ' LoadGlobalVariables_ReRunTask is called. Both are reset to CurrentFilePath
                    ' once the row ends.
                    s = gReRunTaskFilePath
                    tabname = gReRunTaskFileName & "$"
                    LoadGlobalVariables_ReRunTask()
                    ' The key-field result form gets a combo of the distinct values in the
                    ' period-type column, then computes and shows its strata. Because GFName stays
                    ' "SKeyfield", none of the dispatch tests below match this row.
                    If GFName = "SKeyfield" Then
                        Dim KA As New FrmAnaKeyFieldStratisficationResult
                        KA.LabelIndex.Text = gRePeriodType
                        KA.Label4.Text = gReFirstFld
                        KA.Label5.Text = gReSecFld
                        GFName = "SKeyfield"
                        Dim CustConStr As OleDbConnection
                        ' When the demo flag is set, the values come from a fixed local Access
                        ' database file instead of the workbook. tabname is still used as the
                        ' table name.
                        If gREeCAATDemo = True Then
                            CustConStr = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                        Else
                            CustConStr = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        ' This open sits outside the Try, so a failure here goes to the per-row
                        ' handler, which shows the general message and moves on to the next row.
                        CustConStr.Open()
                        Try
                            Dim sqlstr4 As String = Nothing
                            ' The global itself is rewritten, so "Region" becomes "[Region]". The
                            ' gCFDate membership test below uses this bracketed form.
                            gRePeriodType = "[" & Replace(gRePeriodType, "]", "") & "]"
                            ' DISTINCT with ORDER BY ASC gives each value once, sorted. For
                            ' example: SELECT distinct [Region] from [Data$] order by [Region]
                            ' ASC.
                            sqlstr4 = "SELECT distinct " & gRePeriodType & " from [" & Replace(tabname, "]", "") & "] order by " & gRePeriodType & " ASC"
                            Dim dcmd4 As New OleDb.OleDbCommand(sqlstr4, CustConStr)
                            dcmd4.CommandType = CommandType.Text
                            Dim drCust4 As OleDbDataReader = dcmd4.ExecuteReader
                            '£ Modified on 10-Aug-2016 for Date Formatting.
                            KA.CBOKeyField.Items.Add("None")
                            '£ End of Modification on 10-Aug-2016 for Date Formatting.
                            While drCust4.Read
                                '£ Modified on 10-Aug-2016 for Date Formatting.
                                If gCFDate.Contains(gRePeriodType) = True Then
                                    ' For date columns an empty value is listed as an empty entry;
                                    ' otherwise the value is converted with CDate. Under VB string
                                    ' rules both tests on str match the same empty text.
                                    Dim str As String = drCust4.Item(0).ToString
                                    If str = Nothing Or str = "" Then
                                        KA.CBOKeyField.Items.Add("")
                                    Else
                                        ' The value is listed as the short-date string of the
                                        ' current culture, without the time part.
                                        Dim newdate As Date = CDate(drCust4.Item(0))
                                        ' The short-date string of the current culture is listed,
                                        ' without the time part.
                                        KA.CBOKeyField.Items.Add(FormatDateTime(newdate, DateFormat.ShortDate))
                                    End If

                                Else
                                    ' Values from columns that are not dates are listed as plain
                                    ' text.
                                    Dim str As String = drCust4.Item(0).ToString
                                    KA.CBOKeyField.Items.Add(str)
                                End If
                                '£ End of Modification on 10-Aug-2016 for Date Formatting.
                            End While


                            '£ Close Connection
                        Finally
                            CustConStr.Close()
                        End Try
                        ' The combo must be filled before the strata are loaded and the dialog is
                        ' shown. ShowDialog blocks until the user closes the form.
                        KA.LoadStrataResults()

                        ExtensionMethods.ExtensionMethods.DoubleBuffered(KA.DataGridView1, True)

                        KA.ShowDialog()
                        ' The Excel cursor and formula bar are reset through the add-in's
                        ' application object. Me.Close does not end this handler, so the rest of
                        ' the iteration still runs.
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.DisplayFormulaBar = True
                        Me.Close()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If

                    ' Each analysis name is tested on its own, and equality is exact apart from
                    ' case, so "Cluster" and "Cluster Analysis" choose different forms.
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
                    ' Quadrant analysis shows its result in the pattern-analysis result form
                    ' through Load_Result.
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
                        ' As in the blocks below, the form's Load handler is called directly with
                        ' Nothing arguments, so the results are built from the globals before
                        ' ShowDialog. The next ticked row waits until the user closes the dialog.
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

                    ' Memory is collected after the result form closes and before the export phase
                    ' starts.
                    GC.Collect()
                    Dim FrmNavigate As New FrmNavigate
                    ' The progress bar is started again for the classify-and-export phase of this
                    ' row.
                    STartProgressBar()
                    With FrmNavigate
                        '£ Modified to check whether results are Drawn from Early Binding
                        If FrmResultsEarlyBinding() Then
                            ' An empty first table gives a message and no export. Otherwise
                            ' LoadClassify runs before ExportToExcel, so the export sees the
                            ' classified data.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found in " & GFName & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                .LoadClassify()
                                .ExportToExcel()
                            End If
                        Else
                            ' When the results are not drawn, the state is reset and the whole
                            ' handler ends, so any later ticked rows are not run.
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            gReReRunStatus = False
                            s = CurrentFilePath
                            Exit Sub
                        End If
                    End With
                    EndProgressBar()
                    GC.Collect()
                    ' Before the next row, the FrmNavigate reference is dropped, and the rerun
                    ' flag and file path are restored.
                    FrmNavigate = Nothing
                    gReReRunStatus = False
                    s = CurrentFilePath
                Catch ex As Exception
                    ' Errors reach here from any step of this row that has no handler of its own.
                    ' After the message the loop continues with the next ticked row.
                    EndProgressBar()
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If

            ' This runs for every row, ticked or not, so s equals CurrentFilePath when the loop
            ' ends.
            gReReRunStatus = False
            s = CurrentFilePath

        Next
        ' Excel screen updating and alerts are switched back on once, after all rows. The early
        ' Exit Sub paths do not reach these lines.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' The body is empty, so clicking Btn_New has no effect.
    ''' </summary>
    Private Sub Btn_New_Click(sender As Object, e As EventArgs) Handles Btn_New.Click
    End Sub

    ''' <summary>
    ''' The body is empty, so clicking Btn_Existing has no effect.
    ''' </summary>
    Private Sub Btn_Existing_Click(sender As Object, e As EventArgs) Handles Btn_Existing.Click

    End Sub
End Class
