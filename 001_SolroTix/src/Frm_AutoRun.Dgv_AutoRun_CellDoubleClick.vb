' Double-clicking a row of the saved-task grid re-runs that saved analysis. The row's cells are
' copied into shared global variables, and the stratum bounds are rebuilt according to the
' analysis name in column 1. The re-run workbook and sheet are checked over OLE DB, and then the
' matching result form is opened modally. The result forms and the helper routines read their
' inputs from those globals, so every assignment must finish before the branch at the end. Option
' Compare Text makes the "=" and Select Case comparisons on GFName ignore case, so "sdate" selects
' the same branch as "SDate".
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports SolroTix.GlobalVariable1
Imports SolroTix.ExtensionMethods
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_AutoRun
    Inherits System.Windows.Forms.Form

    Private Sub Dgv_AutoRun_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_AutoRun.CellDoubleClick
        ' The progress bar starts before any work. Every early exit below calls EndProgressBar
        ' itself, because the Finally block only resets gReReRunStatus and s.
        Call STartProgressBar()
        Try
            ' Globals are emptied first so that values from an earlier re-run cannot leak into
            ' this one. The selected-field list is then recreated empty.
            EmptyGlobalVariables()
            gRESelFld_ToDis = New ArrayList
            ' A row index of -1 is the column-header row. Double-clicking a header therefore does
            ' nothing beyond starting and stopping the progress bar.
            Dim kj As Single = e.RowIndex
            Dim colIndex As Single = e.ColumnIndex
            If kj = -1 Then
                Call EndProgressBar()
                Exit Sub
            End If
            ' Fixed cell indexes map the saved-task columns onto the globals, and column 1 chooses
            ' the branch taken later. A DBNull cell turns into an empty string through ToString,
            ' while a cell holding Nothing throws and ends in the outer Catch.
            GFName = Dgv_AutoRun.Rows(kj).Cells(1).Value.ToString
            GFName = Dgv_AutoRun.Rows(kj).Cells(1).Value.ToString
            gReFirstFld = Dgv_AutoRun.Rows(kj).Cells(4).Value.ToString
            gReSecFld = Dgv_AutoRun.Rows(kj).Cells(5).Value.ToString
            gReMinVal = Dgv_AutoRun.Rows(kj).Cells(6).Value.ToString
            gReMaxVal = Dgv_AutoRun.Rows(kj).Cells(7).Value.ToString
            gReIncrVal = Dgv_AutoRun.Rows(kj).Cells(8).Value.ToString
            gRePeriodType = Dgv_AutoRun.Rows(kj).Cells(9).Value.ToString
            gReCondtoDisp = Dgv_AutoRun.Rows(kj).Cells(10).Value.ToString
            gReActualcond = Dgv_AutoRun.Rows(kj).Cells(11).Value.ToString
            gReRunTaskFilePath = Dgv_AutoRun.Rows(kj).Cells(18).Value.ToString
            gReRunTaskFileName = Dgv_AutoRun.Rows(kj).Cells(15).Value.ToString
            Try
                ' Column 17 is read inside its own Try, so a failure there leaves
                ' gCFTopLastOptions as it was and does not stop the re-run.
                gCFTopLastOptions = Dgv_AutoRun.Rows(kj).Cells(17).Value.ToString
            Catch ex As Exception

            End Try

            ' An empty condition counts as equal to Nothing, so it gets no prefix. For example,
            ' "Amount > 100" becomes " Where Amount > 100". A condition that already begins with
            ' "where" in any case is left as stored.
            If gReActualcond <> Nothing Then
                ' The test lower-cases and trims the condition, so leading spaces before "where"
                ' are also accepted.
                If Not LCase(gReActualcond).Trim().StartsWith("where ") Then
                    gReActualcond = " Where " & gReActualcond
                End If
            End If

            gReRngFrom = Dgv_AutoRun.Rows(kj).Cells(12).Value.ToString
            gReRngTo = Dgv_AutoRun.Rows(kj).Cells(13).Value.ToString
            gReGroupBy = Dgv_AutoRun.Rows(kj).Cells(14).Value.ToString
            gReintFld = Dgv_AutoRun.Rows(kj).Cells(16).Value.ToString
            ' The string is converted to Integer implicitly. A non-numeric value throws and
            ' reaches the outer Catch, which shows the generic message.
            Dim gCFTopValue As Integer = Dgv_AutoRun.Rows(kj).Cells(2).Value.ToString
            Dim gRESelFile As String = Nothing

            ' Column 19 holds a comma-separated field list. Each piece is added as it is, so
            ' "Amount, Date" yields "Amount" and " Date" with the space kept. A DBNull cell leaves
            ' the list empty.
            If Not (Dgv_AutoRun.Rows(kj).Cells(19).Value Is DBNull.Value) Then
                gRESelFile = Dgv_AutoRun.Rows(kj).Cells(19).Value.ToString
                Dim s As String() = gRESelFile.Split(",")
                Dim count As Integer = s.Length - 1
                For index = 0 To count
                    gRESelFld_ToDis.Add(s(index).ToString)
                Next
            End If
            ' Columns 20 and 21 hold the comma-separated lower and upper stratum bounds. They are
            ' split in the cases below.
            Dim gllower_tobedisp As String = Dgv_AutoRun.Rows(kj).Cells(20).Value.ToString
            Dim gupper_tobedisp As String = Dgv_AutoRun.Rows(kj).Cells(21).Value.ToString

            Call AddGroupByFieldsFromString(gReGroupBy)

            ' Both lists are cleared just before the test, so the test is always true. Each case
            ' then refills the lists from scratch.
            gLowerBound.Clear()
            gUpperBound.Clear()
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                Select Case GFName
                    Case "Aging Analysis"
                        ' Aging Analysis keeps only the lower bounds. gmin becomes the first of
                        ' them and gmax stays Nothing.
                        Dim lowerbnd As String() = gllower_tobedisp.Split(",")
                        Dim upperbnd As String() = gupper_tobedisp.Split(",")
                        Dim count As Integer = lowerbnd.Length - 1
                        For i As Integer = 0 To count
                            gLowerBound.Add(lowerbnd(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                    Case "SNumeric"
                        ' Bounds are paired by position, so the upper list needs at least as many
                        ' entries as the lower list. For example, "0,100,500" and "99,499,1000"
                        ' give strata 0–99, 100–499 and 500–1000, with gmin "0" and gmax "1000". A
                        ' shorter upper list throws IndexOutOfRange, which is caught by the outer
                        ' handler.
                        Dim lowerbnd As String() = gllower_tobedisp.Split(",")
                        Dim upperbnd As String() = gupper_tobedisp.Split(",")
                        Dim count As Integer = lowerbnd.Length - 1
                        For i As Integer = 0 To count
                            gLowerBound.Add(lowerbnd(i))
                            gUpperBound.Add(upperbnd(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    Case "SDate"
                        Try
                            gLowerBound.Clear()
                            gUpperBound.Clear()
                            ' SDate reads the two cells again instead of using the strings saved
                            ' above. Any failure in this block tells the user to set stratums,
                            ' instead of showing the generic error.
                            Dim lowerbnd As String() = Dgv_AutoRun.Rows(kj).Cells(20).Value.ToString.Split(",")
                            Dim upperbnd As String() = Dgv_AutoRun.Rows(kj).Cells(21).Value.ToString.Split(",")
                            Dim count As Integer = lowerbnd.Length - 1
                            For i As Integer = 0 To count
                                gLowerBound.Add(lowerbnd(i))
                                gUpperBound.Add(upperbnd(i))
                            Next
                            gmin = Nothing
                            gmax = Nothing
                            gmin = gLowerBound(0)
                            gmax = gUpperBound(gUpperBound.Count - 1)
                        Catch ex As Exception
                            Call EndProgressBar()
                            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    Case "SCharacter"
                        gLowerBound.Clear()
                        gUpperBound.Clear()
                        ' Fill the lower with alphabets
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
                        ' Fill the upper with ALPHABETS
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
                        ' Key-field bounds are paired by index, the same way as in SNumeric, and
                        ' carry the same length requirement.
                        Dim lowerbnd As String() = gllower_tobedisp.Split(",")
                        Dim upperbnd As String() = gupper_tobedisp.Split(",")
                        Dim count As Integer = lowerbnd.Length - 1
                        For i As Integer = 0 To count
                            gLowerBound.Add(lowerbnd(i))
                            gUpperBound.Add(upperbnd(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    Case "AnalyticalReview"
                        ' For an analytical review, column 9 is reused as the query string. No
                        ' bounds are built.
                        Dim ahg As String = gRePeriodType
                        gREQryStr = ahg
                End Select
            End If

            Try
                ' The workbook path comes from column 18, and HDR=YES makes the first sheet row
                ' supply the column names. A failure to open is reported as a missing file.
                Dim reRunCon As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    reRunCon.Open()
                Catch ex As Exception
                    Call EndProgressBar()
                    MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Dim countQry As String = Nothing
                ' This count only proves that the sheet named in column 15 exists, and the rows
                ' read are discarded. An error here is caught by the outer handler after the inner
                ' Finally has closed the connection.
                countQry = "Select count(*) from [" & gReRunTaskFileName & "$]"
                Dim countCmd As OleDbCommand
                countCmd = New OleDbCommand(countQry, reRunCon)
                countCmd.CommandType = CommandType.Text
                Try
                    Dim countRdr As OleDbDataReader = countCmd.ExecuteReader()
                    While countRdr.Read()
                    End While
                    countRdr.Close()
                Finally
                    reRunCon.Close()
                End Try
            Catch ex As Exception
                Call EndProgressBar()
                MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            ' s and tabname are shared state used by LoadGlobalVariables_ReRunTask and the
            ' branches below. The "$" suffix turns the sheet name into the OLE DB table name.
            s = gReRunTaskFilePath
            tabname = gReRunTaskFileName & "$"
            Call LoadGlobalVariables_ReRunTask()

            If GFName = "SKeyfield" Then
                Dim iop As New FrmAnaKeyFieldStratisficationResult
                iop.LabelIndex.Text = gRePeriodType
                iop.Label4.Text = gReFirstFld
                iop.Label5.Text = gReSecFld
                GFName = "SKeyfield"
                Dim str_Con As OleDbConnection
                ' In demo mode, key values are read from the fixed demo database instead of the
                ' workbook.
                If gREeCAATDemo Then
                    str_Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    str_Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                str_Con.Open()
                Try
                    Dim Valuecollection As String = Nothing
                    ' The field name is wrapped in brackets and keeps them afterwards. The gCFDate
                    ' lookup below and any later use of gRePeriodType therefore see the bracketed
                    ' name.
                    gRePeriodType = "[" & gRePeriodType & "]"
                    ' The query returns the distinct key values in ascending order. The combo box
                    ' lists "None" first, followed by those values.
                    Valuecollection = "SELECT distinct " & gRePeriodType & " from " & "[" & tabname & "]" & " order by " & gRePeriodType & " ASC"
                    Dim oleDbCmd As OleDbCommand
                    oleDbCmd = New OleDbCommand(Valuecollection, str_Con)
                    oleDbCmd.CommandType = CommandType.Text
                    Dim rdr As OleDbDataReader = oleDbCmd.ExecuteReader()
                    iop.CBOKeyField.Items.Add("None")
                    While rdr.Read()
                        If gCFDate.Contains(gRePeriodType) Then
                            Dim Valueofstring As String = rdr(0).ToString
                            ' A blank value is listed as an empty item, so the combo keeps one
                            ' entry per distinct value.
                            If Valueofstring = Nothing Or Valueofstring = "" Then
                                Call iop.CBOKeyField.Items.Add("")
                            Else
                                ' The short-date string is listed, without the time portion.
                                Dim aser As DateTime = rdr(0)
                                iop.CBOKeyField.Items.Add(FormatDateTime(aser, DateFormat.ShortDate))
                            End If
                        Else
                            iop.CBOKeyField.Items.Add(rdr(0).ToString)
                        End If
                    End While
                Finally
                    str_Con.Close()
                End Try
                ' The strata results load after the reader's connection is closed, and the form is
                ' shown modally. After it closes, the Excel host's default cursor and formula bar
                ' are restored.
                iop.LoadStrataResults()
                iop.DataGridView1.DoubleBuffered(True)
                iop.ShowDialog()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                Exit Sub

            ElseIf GFName = "Pareto Analysis" Then
                ' Each named branch shows its result modally and returns. The Finally resets
                ' gReReRunStatus and s on these returns too.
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
                ' The quadrant result is loaded by calling Load_Result before the form is shown.
                Dim frmQuadrant As New Frm_ResultForm_PatternAnalysis
                With frmQuadrant
                    Call .Load_Result()
                    frmQuadrant.ShowDialog()
                End With
                Exit Sub

            ElseIf GFName = "Percentile Analysis Default" Then
                Call PercentileAnalysisDefault()
                Exit Sub
            ElseIf GFName = "Data Percentile Analysis Default" Then
                Call PercentileAnalysisDefaultData()
                Exit Sub
            ElseIf GFName = "Cluster Analysis" Then
                ' These result forms are filled by calling their Load handlers directly with
                ' Nothing arguments, and then shown modally. They depend entirely on the globals
                ' set above.
                Dim klj As New Frm_ClusterAnalysisResult
                With klj
                    Call .Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Cluster" Then
                Dim klj As New Frm_ClusterResult
                With klj
                    Call .Frm_ClusterResult_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Pattern Analysis" Then
                Dim klj As New Frm_Analysis_Pattern_Result
                With klj
                    Call .Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Pattern" Then
                Dim klj As New Frm_Pattern_Result
                With klj
                    Call .Frm_Pattern_Result_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "SNumeric" Then
                Dim klj As New Frm_NumericAnalysisResult
                With klj
                    Call .Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "SDate" Then
                Dim klj As New Frm_DateAnalysisResult
                With klj
                    Call .Frm_DateAnalysisResult_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "SCharacter" Then
                Dim klj As New Frm_CharacterAnalysisResult
                With klj
                    Call .Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Aging Analysis" Then
                Dim klj As New Frm_AgingAnalysisResult
                With klj
                    Call .Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Day Of Week Analysis" Then
                Dim klj As New Frm_DayofWeek_Analysis_Result
                With klj
                    Call .Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Quarterly" Then
                Dim klj As New Frm_Quarterly_Analysis_Result
                With klj
                    Call .Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                    klj.ShowDialog()
                End With
                Exit Sub
            Else
                ' Any analysis name not matched above goes to the generic navigation form. The
                ' progress bar is started again here because the result is built in this branch.
                GC.Collect()
                Dim klj As New FrmNavigate
                Call STartProgressBar()
                With klj
                    ' FrmResultsEarlyBinding returning False is treated as a failure. On success,
                    ' an empty first table in cDs shows "No Records available." and returns
                    ' without opening the form.
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            Call EndProgressBar()
                            MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call EndProgressBar()
                        gReReRunStatus = False
                        ' This branch restores the re-run state itself, and the Finally repeats
                        ' the same reset.
                        s = CurrentFilePath
                        Exit Sub
                    End If
                    Call EndProgressBar()
                    ' The progress bar ends before the modal dialog opens, so it is not left
                    ' running while the user works in the form.
                    .ShowDialog()
                    GC.Collect()
                End With
            End If
        Catch ex As Exception
            ' Any uncaught exception shows only the generic WINCER_Err_Msg, and the exception's
            ' own details are discarded.
            Call EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' The Finally block runs on every exit from the Try, including the header-row exit. So
            ' after each double-click, gReReRunStatus is False and s points back to
            ' CurrentFilePath.
            gReReRunStatus = False
            s = CurrentFilePath
        End Try
    End Sub

End Class
