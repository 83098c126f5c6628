' Reruns a saved analysis task. It reads the task's settings from the first row of Dgv_AutoRun
' into shared globals and rebuilds the stratum bound lists for the analysis type. It then checks
' that the rerun workbook and sheet can be opened through the ACE OLE DB provider, and opens the
' result form that matches GFName. Any other name falls back to FrmResultsEarlyBinding and
' FrmNavigate, and the Finally block restores gReReRunStatus and s. Option Compare Text makes
' every string equality and Select Case here case-insensitive, so "sdate" matches "SDate". The
' grid click handler flips the clicked check box in Dgv_Sch_AutoRun.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Imports System.IO
Imports System.Drawing.Printing
Imports SolroTix.ExtensionMethods
Imports Microsoft.Win32
Imports PRISAREX_Tab.CustomTabControl
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Frm_AutoRun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order matters: globals are emptied first, then filled from grid cells, then the workbook
    ''' is validated, and only then are s and tabname set and LoadGlobalVariables_ReRunTask called.
    ''' The analysis branches read those globals rather than taking parameters.
    ''' </summary>
    Public Sub Rerun_Refresh()

        STartProgressBar()

        ' With an empty grid nothing is read or reset, and the method only reports that there is
        ' no task.
        If Dgv_AutoRun.RowCount = 0 Then

            EndProgressBar()
            MessageBox.Show("No Task(s) available.")

        Else
            Try
                ' This runs before any task value is assigned. gRESelFld_ToDis gets a new list so
                ' the field names added below start from an empty list.
                Call EmptyGlobalVariables()
                gRESelFld_ToDis = New ArrayList

                ' The row index is 0, so the task in the first grid row is the one that is rerun.
                Dim gReTaskName As Single = 0
                Dim gSno As Single = 0
                If gReTaskName = -1 Then
                    Exit Sub
                End If

                ' Column 1 holds the analysis name that chooses both the stratum setup and the
                ' result form. A cell whose Value is Nothing makes ToString throw, and the outer
                ' Catch then shows PRISAREX_Err_Msg.
                GFName = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(1).Value.ToString
                GFName = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(1).Value.ToString

                gReFirstFld = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(4).Value.ToString
                gReSecFld = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(5).Value.ToString
                gReMinVal = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(6).Value.ToString
                gReMaxVal = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(7).Value.ToString
                gReIncrVal = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(8).Value.ToString
                gRePeriodType = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(9).Value.ToString
                gReCondtoDisp = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(10).Value.ToString
                gReActualcond = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(11).Value.ToString
                gReRunTaskFilePath = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(18).Value.ToString
                gReRunTaskFileName = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(15).Value.ToString
                ' Column 17 is read in its own Try, so a missing value leaves gCFTopLastOptions as
                ' it was instead of aborting the rerun.
                Try
                    gCFTopLastOptions = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(17).Value.ToString
                Catch ex As Exception

                End Try

                ' Comparing with Nothing treats it as "", so an empty condition gets no prefix.
                ' StartsWith is case-sensitive, hence LCase. A text that already begins with
                ' "where" gets no second " Where ".
                If gReActualcond <> Nothing Then
                    ' Trim only affects the test, not the stored text. For example, "WHERE x=1" is
                    ' kept as is, while "amount > 5" becomes " Where amount > 5".
                    If LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                        gReActualcond = " Where " & gReActualcond
                    End If
                End If
                gReRngFrom = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(12).Value.ToString
                gReRngTo = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(13).Value.ToString
                gReGroupBy = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(14).Value.ToString
                gReintFld = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(16).Value.ToString

                ' CInt throws on a non-numeric serial-number cell, which ends in the outer Catch.
                Dim SSno As Integer = CInt(Me.Dgv_AutoRun.Rows(gReTaskName).Cells(2).Value.ToString)
                Dim gStr As String = Nothing
                ' Column 19 is a comma list of fields to display, and a DBNull leaves
                ' gRESelFld_ToDis empty. Parts are not trimmed, so "A, B" adds "A" and " B".
                If Me.Dgv_AutoRun.Rows(gReTaskName).Cells(19).Value Is DBNull.Value Then

                Else
                    gStr = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(19).Value.ToString
                    Dim SplitString() As String = gStr.Split(",")
                    For i As Integer = 0 To SplitString.Length - 1
                        gRESelFld_ToDis.Add(SplitString(i).ToString)
                    Next

                End If

                ' Columns 20 and 21 are comma lists of stratum lower and upper bounds that are
                ' paired by position.
                Dim gStratLBound As String = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(20).Value.ToString
                Dim gStratUBound As String = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(21).Value.ToString

                AddGroupByFieldsFromString(gReGroupBy)

                ' Both lists are cleared so the bounds come only from this task's cells.
                gLowerBound.Clear()
                gUpperBound.Clear()

                If (gLowerBound.Count = 0 And gUpperBound.Count = 0) Then
                    ' A name with no case here, such as "Pareto Analysis", leaves both bound lists
                    ' empty and gmin and gmax as they were.
                    Select Case GFName

                        ' Aging uses only lower bounds. gmin becomes the first entry and gmax
                        ' stays Nothing. For example, "0,31,61" gives gmin "0".
                        Case "Aging Analysis"

                            Dim SplitString() As String = gStratLBound.Split(",")
                            Dim SplitStringUB() As String = gStratUBound.Split(",")
                            For i As Integer = 0 To SplitString.Length - 1
                                gLowerBound.Add(SplitString(i))
                            Next

                            gmin = Nothing
                            gmax = Nothing

                            gmin = gLowerBound(0)

                        ' Upper bounds are indexed by the lower list's positions. A column 21 list
                        ' with fewer entries throws IndexOutOfRangeException into the outer Catch.
                        ' For example, "0,100" and "99,500" give gmin "0" and gmax "500".
                        Case "SNumeric"

                            Dim SplitString() As String = gStratLBound.Split(",")
                            Dim SplitStringUB() As String = gStratUBound.Split(",")
                            For i As Integer = 0 To SplitString.Length - 1
                                gLowerBound.Add(SplitString(i))
                                gUpperBound.Add(SplitStringUB(i))
                            Next

                            gmin = Nothing
                            gmax = Nothing

                            gmin = gLowerBound(0)

                            gmax = gUpperBound(gUpperBound.Count - 1)

                        ' This case has the same pairing as SNumeric but its own Try. A missing or
                        ' short bound list shows "Please set Stratums" and exits before the
                        ' workbook is touched.
                        Case "SDate"
                            Try
                                gLowerBound.Clear()
                                gUpperBound.Clear()

                                Dim SplitString() As String = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(20).Value.ToString.Split(",")
                                Dim SplitStringUB() As String = Me.Dgv_AutoRun.Rows(gReTaskName).Cells(21).Value.ToString.Split(",")

                                For i As Integer = 0 To SplitString.Length - 1
                                    gLowerBound.Add(SplitString(i))
                                    gUpperBound.Add(SplitStringUB(i))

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

                        ' Character strata are fixed rather than read from the grid: 26 lowercase
                        ' letters as lower bounds and 26 uppercase letters as upper bounds. gmin
                        ' and gmax are not set here.
                        Case "SCharacter"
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
                        ' This case has the same pairing and gmin/gmax rule as SNumeric, with no
                        ' local Catch.
                        Case "SKeyfield"

                            Dim SplitString() As String = gStratLBound.Split(",")
                            Dim SplitStringUB() As String = gStratUBound.Split(",")
                            For i As Integer = 0 To SplitString.Length - 1
                                gLowerBound.Add(SplitString(i))
                                gUpperBound.Add(SplitStringUB(i))
                            Next

                            gmin = Nothing
                            gmax = Nothing

                            gmin = gLowerBound(0)

                            gmax = gUpperBound(gUpperBound.Count - 1)
                        ' Analytical review takes its query text from column 9 instead of building
                        ' bounds.
                        Case "AnalyticalReview"
                            gREQryStr = gRePeriodType


                    End Select
                End If

                ' This block checks that the file and sheet can be opened; the query's data is
                ' never used. A failure to open the file and a failure to query the sheet give
                ' different messages.
                Try
                    Dim cmd1 As OleDbCommand = Nothing
                    Dim adp1 As OleDbDataAdapter = Nothing
                    Dim dst1 As New DataSet
                    ' HDR=YES makes the provider treat the sheet's first row as column names,
                    ' which the later bracketed column queries rely on.
                    Dim cnPwd As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                    Try
                        cnPwd.Open()
                    Catch ex As Exception
                        EndProgressBar()
                        MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try
                    Dim query1 As String = Nothing
                    ' Excel worksheets are addressed through OLE DB as [Name$]. For example, sheet
                    ' "Sales" becomes [Sales$].
                    query1 = "Select count(*) from [" & gReRunTaskFileName & "$]"
                    Dim cmd9 As OleDbCommand = New OleDbCommand(query1, cnPwd)
                    cmd9.CommandType = CommandType.Text
                    Dim dwrr As OleDbDataReader
                    Try
                        dwrr = cmd9.ExecuteReader
                        While dwrr.Read()

                        End While
                        ' The rows are read and discarded. Only the absence of an exception
                        ' matters.
                        dwrr.Close()
                    Finally
                        cnPwd.Close()
                    End Try
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                ' s and tabname are set only after validation succeeds. The Finally block puts s
                ' back to CurrentFilePath.
                s = gReRunTaskFilePath
                tabname = gReRunTaskFileName & "$"

                Call LoadGlobalVariables_ReRunTask()

                ' Each branch below opens its own result form and exits, so at most one runs.
                ' Names not matched by any branch reach the FrmNavigate fallback.
                If GFName = "SKeyfield" Then
                    Dim KF As New FrmAnaKeyFieldStratisficationResult()
                    ' Column 9 here names the key field column, and columns 4 and 5 go to the
                    ' form's labels.
                    KF.LabelIndex.Text = gRePeriodType
                    KF.Label4.Text = gReFirstFld
                    KF.Label5.Text = gReSecFld
                    GFName = "SKeyfield"
                    Dim conn As OleDbConnection
                    ' When gREeCAATDemo is True, the distinct values come from the fixed Access
                    ' database instead of the rerun workbook.
                    If gREeCAATDemo = True Then
                        conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                    conn.Open()
                    Try
                        Dim query As String = Nothing
                        ' The global itself is replaced with the bracketed name, so the
                        ' gCFDate.Contains test below uses the bracketed form. For example,
                        ' "Region" gives SELECT distinct [Region] from [Sales$] order by [Region]
                        ' ASC.
                        gRePeriodType = "[" & gRePeriodType & "]"
                        query = "SELECT distinct " & gRePeriodType & " from [" & tabname & "] order by " & gRePeriodType & " ASC"
                        Dim command As OleDbCommand = New OleDbCommand(query, conn)
                        command.CommandType = CommandType.Text
                        Dim dr As OleDbDataReader

                        dr = command.ExecuteReader
                        ' "None" is always the first choice, ahead of the distinct values.
                        KF.CBOKeyField.Items.Add("None")
                        While dr.Read()
                            ' For date columns, blank values are added as "" and the others are
                            ' cast to Date and shown in short date format. A non-date value throws
                            ' after the Finally closes the connection, and ends in the outer
                            ' Catch.
                            If gCFDate.Contains(gRePeriodType) Then
                                Dim sNS As String = dr(0).ToString
                                If sNS = Nothing Or sNS = "" Then
                                    KF.CBOKeyField.Items.Add("")
                                Else
                                    Dim simple As Date = dr(0)
                                    KF.CBOKeyField.Items.Add(FormatDateTime(simple, DateFormat.ShortDate))
                                End If
                            Else
                                KF.CBOKeyField.Items.Add(dr(0).ToString)
                            End If
                        End While
                    Finally
                        conn.Close()
                    End Try
                    ' Strata results are loaded only after the combo box is filled and before the
                    ' form is shown.
                    Call KF.LoadStrataResults()
                    KF.DataGridView1.DoubleBuffered(True)


                    KF.ShowDialog()
                    ' Once the modal dialog closes, the Excel add-in's cursor and formula bar are
                    ' restored; no other branch does this.
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    Exit Sub
                ElseIf GFName = "Pareto Analysis" Then
                    ' The Pareto, ABC and pattern methods are members of this class and work from
                    ' the globals set above.
                    Call CallParetoAnalysis()
                    Exit Sub
                ElseIf GFName = "Pareto Analysis Two" Then
                    Call Two_CallParetoAnalysis()
                    Exit Sub
                ElseIf GFName = "ABC Analysis" Then
                    Call CallABCAnalysis()
                    Exit Sub
                ElseIf GFName = "ABC Analysis Sum" Then
                    Call SumCallABCAnalysis()
                    Exit Sub
                ElseIf GFName = "ABCD Analysis Single" Then
                    Call CallPatternAnalysis()
                    Exit Sub
                ElseIf GFName = "ABCD Analysis Two" Then
                    Call Sum_CallPatternAnalysis()
                    Exit Sub
                ElseIf GFName = "Quadrant Analysis" Then
                    ' Quadrant results are loaded through Load_Result before the dialog is shown.
                    Dim FrmRptQuadrantAnalysis As New Frm_ResultForm_PatternAnalysis
                    With FrmRptQuadrantAnalysis
                        Call .Load_Result()

                        .ShowDialog()

                    End With
                    Exit Sub
                ElseIf GFName = "Percentile Analysis Default" Then

                    Call PercentileAnalysisDefault()

                    Exit Sub
                ElseIf GFName = "Data Percentile Analysis Default" Then

                    Call PercentileAnalysisDefaultData()

                    Exit Sub
                ElseIf GFName = "Cluster Analysis" Then
                    Dim CAna As New Frm_ClusterAnalysisResult
                    With CAna


                        ' Result forms in these branches have their Load handler called directly
                        ' with Nothing for sender and arguments, so those handlers must not use
                        ' either.
                        Call .Frm_ClusterAnalysisResult_Load(Nothing, Nothing)


                        .ShowDialog()

                    End With
                    Exit Sub
                End If
                ' This and the following If blocks act like further ElseIf cases, because every
                ' earlier branch exits.
                If GFName = "Cluster" Then
                    Dim CAna As New Frm_ClusterResult
                    With CAna


                        Call .Frm_ClusterResult_Load(Nothing, Nothing)


                        .ShowDialog()

                    End With

                    Exit Sub
                End If
                If GFName = "Pattern Analysis" Then
                    Dim F As New Frm_Analysis_Pattern_Result
                    With F


                        Call .Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)


                        .ShowDialog()

                    End With
                    Exit Sub
                End If

                If GFName = "Pattern" Then
                    Dim F As New Frm_Pattern_Result
                    With F


                        Call .Frm_Pattern_Result_Load(Nothing, Nothing)


                        .ShowDialog()

                    End With
                    Exit Sub
                End If
                If GFName = "SNumeric" Then
                    Dim NumAna As New Frm_NumericAnalysisResult
                    With NumAna

                        Call .Frm_NumericAnalysisResult_Load(Nothing, Nothing)


                        .ShowDialog()
                    End With
                    Exit Sub
                End If

                If GFName = "SDate" Then
                    Dim CFDateAna As New Frm_DateAnalysisResult
                    With CFDateAna

                        Call .Frm_DateAnalysisResult_Load(Nothing, Nothing)


                        .ShowDialog()


                    End With
                    Exit Sub
                End If

                If GFName = "SCharacter" Then
                    Dim CharAna As New Frm_CharacterAnalysisResult
                    With CharAna


                        Call .Frm_CharacterAnalysisResult_Load(Nothing, Nothing)


                        .ShowDialog()


                    End With

                    Exit Sub
                End If
                If GFName = "Aging Analysis" Then
                    Dim Aging As New Frm_AgingAnalysisResult
                    With Aging


                        Call .Frm_AgingAnalysisResult_Load(Nothing, Nothing)


                        .ShowDialog()


                    End With
                    Exit Sub

                End If
                If GFName = "Day Of Week Analysis" Then
                    Dim DayofWeekResult As New Frm_DayofWeek_Analysis_Result
                    With DayofWeekResult


                        Call .Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)


                        .ShowDialog()


                    End With
                    Exit Sub
                End If
                If GFName = "Quarterly" Then

                    Dim Quater As New Frm_Quarterly_Analysis_Result
                    With Quater


                        Call .Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)


                        .ShowDialog()
                    End With
                    Exit Sub
                End If
                ' This is the fallback for any unmatched name, such as "AnalyticalReview". The
                ' progress bar is restarted because the validation path may have left it in any
                ' state.
                System.GC.Collect()
                Dim FrmNav As New FrmNavigate
                STartProgressBar()
                With FrmNav
                    ' A False result means binding failed, and the user sees PRISAREX_Err_Msg. On
                    ' success, an empty first table in cDs stops the rerun with "No Records
                    ' available."
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        ' On a failed bind the rerun status and s are reset here, and again by the
                        ' Finally.
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        gReReRunStatus = False
                        s = CurrentFilePath
                        Exit Sub
                    End If
                    EndProgressBar()

                    ' FrmNavigate is shown modally, so the reset below happens only after the user
                    ' closes it.
                    .ShowDialog()
                    System.GC.Collect()
                End With

                gReReRunStatus = False
                s = CurrentFilePath
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                gReReRunStatus = False
                s = CurrentFilePath
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The current cell is cast to a check box cell, so a click in a column that is not a check box
    ''' throws InvalidCastException.
    ''' </summary>
    Private Sub Dgv_Sch_AutoRun_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_Sch_AutoRun.CellContentClick

        Dim cell As DataGridViewCheckBoxCell = CType(Dgv_Sch_AutoRun(Dgv_Sch_AutoRun.CurrentCell.ColumnIndex, Dgv_Sch_AutoRun.CurrentCell.RowIndex), DataGridViewCheckBoxCell)

        ' The value is flipped explicitly rather than left to the grid. A cell with no value yet
        ' compares as not True, so its first click sets it to True.
        If Dgv_Sch_AutoRun(Dgv_Sch_AutoRun.CurrentCell.ColumnIndex, Dgv_Sch_AutoRun.CurrentCell.RowIndex).Value = CBool(True) Then
            cell.Value = CBool(False)
        Else

            cell.Value = CBool(True)

        End If

    End Sub

End Class
