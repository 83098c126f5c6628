' Double-clicking a row of the scheduled-task grid reruns a saved analysis. The handler copies the
' row's cells into shared global variables, adds a Where keyword to the condition if it lacks one,
' and rebuilds the stratum bound lists for the analysis type. It then checks that the rerun
' workbook opens and that its sheet can be queried, and opens the result form or helper picked by
' the analysis name. Option Compare Text makes every string "=" and Select Case in the file ignore
' case, so "sdate" matches "SDate". The Finally block always clears gReReRunStatus and points s
' back at CurrentFilePath. The other handlers close the form, open help, clear records or export
' the tab grids to Excel.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Drawing.Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports SolroTix.ExtensionMethods


Partial Public Class Frm_AutoRun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The progress bar starts before anything is read. Any unexpected exception falls to the outer
    ''' Catch, which ends the bar and shows PRISAREX_Err_Msg. Known failures, such as a missing
    ''' file, sheet or stratum, show their own message and return early.
    ''' </summary>
    Private Sub Dgv_Sch_AutoRun_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_Sch_AutoRun.CellDoubleClick
        STartProgressBar()
        Try
            ' Shared state is reset and the selected-field list is replaced before any cell is
            ' read, so each double-click builds its list from scratch.
            EmptyGlobalVariables()
            gRESelFld_ToDis = New ArrayList
            Dim row As Single
            Dim col As Single
            row = e.RowIndex
            col = e.ColumnIndex
            ' A double-click on the column header gives RowIndex -1, which has no data row, so the
            ' bar is stopped and nothing else runs.
            If row = -1 Then
                EndProgressBar()
                Exit Sub
            End If
            ' Cells are read by fixed position (1 is the analysis name, 4 and 5 the fields, 6 to 8
            ' the min, max and step, 18 the file path, 15 the sheet name). A DBNull cell gives an
            ' empty string, but a cell whose Value is Nothing throws, which lands in the outer
            ' Catch.
            GFName = Dgv_Sch_AutoRun.Rows(row).Cells(1).Value.ToString
            GFName = Dgv_Sch_AutoRun.Rows(row).Cells(1).Value.ToString
            gReFirstFld = Dgv_Sch_AutoRun.Rows(row).Cells(4).Value.ToString()
            gReSecFld = Dgv_Sch_AutoRun.Rows(row).Cells(5).Value.ToString()
            gReMinVal = Dgv_Sch_AutoRun.Rows(row).Cells(6).Value.ToString()
            gReMaxVal = Dgv_Sch_AutoRun.Rows(row).Cells(7).Value.ToString()
            gReIncrVal = Dgv_Sch_AutoRun.Rows(row).Cells(8).Value.ToString()
            gRePeriodType = Dgv_Sch_AutoRun.Rows(row).Cells(9).Value.ToString()
            gReCondtoDisp = Dgv_Sch_AutoRun.Rows(row).Cells(10).Value.ToString()
            gReActualcond = Dgv_Sch_AutoRun.Rows(row).Cells(11).Value.ToString()
            gReRunTaskFilePath = Dgv_Sch_AutoRun.Rows(row).Cells(18).Value.ToString()
            gReRunTaskFileName = Dgv_Sch_AutoRun.Rows(row).Cells(15).Value.ToString()
            ' Cell 17 has its own Try, so if it can't be read the rerun goes on and
            ' gCFTopLastOptions keeps its previous value.
            Try
                gCFTopLastOptions = Dgv_Sch_AutoRun.Rows(row).Cells(17).Value.ToString()
            Catch ex As Exception

            End Try
            ' Comparing with Nothing in VB also treats an empty string as Nothing, so a blank
            ' condition stays blank. A condition saved without the keyword gets one, e.g. "Amount
            ' > 5" becomes " Where Amount > 5". A condition that already begins with "where"
            ' keeps its text.
            If Not gReActualcond = Nothing Then
                ' StartsWith is a .NET call and does not follow Option Compare Text, so the text
                ' is lower-cased first. The space after "where" stops a field such as
                ' "whereabouts" from passing as the keyword.
                If VB.LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                    gReActualcond = " Where " & gReActualcond & ""
                End If
            End If
            gReRngFrom = Dgv_Sch_AutoRun.Rows(row).Cells(12).Value.ToString()
            gReRngTo = Dgv_Sch_AutoRun.Rows(row).Cells(13).Value.ToString()
            gReGroupBy = Dgv_Sch_AutoRun.Rows(row).Cells(14).Value.ToString()
            gReintFld = Dgv_Sch_AutoRun.Rows(row).Cells(16).Value.ToString()
            Dim ReFiledLenght As Integer
            ' CInt throws on a non-numeric cell, and the outer Catch handles that.
            ReFiledLenght = CInt(Dgv_Sch_AutoRun.Rows(row).Cells(2).Value.ToString())
            Dim FirstField_Selected As String = Nothing
            ' Cell 19 holds the selected fields as a comma list, e.g. "Amount,Date" becomes two
            ' entries. A non-null empty string still adds one empty entry, because Split returns
            ' one element.
            If Not (Dgv_Sch_AutoRun.Rows(row).Cells(19).Value Is System.DBNull.Value) Then

                FirstField_Selected = Dgv_Sch_AutoRun.Rows(row).Cells(19).Value.ToString()
                Dim DatasrcSplit_FirstFld() As String
                DatasrcSplit_FirstFld = FirstField_Selected.Split(",")
                For i As Integer = 0 To DatasrcSplit_FirstFld.Length - 1
                    gRESelFld_ToDis.Add(DatasrcSplit_FirstFld(i).ToString)
                Next
            End If
            ' Cells 20 and 21 hold the stratum lower and upper bounds as parallel comma lists,
            ' which the cases below use.
            Dim gMinw As String = Dgv_Sch_AutoRun.Rows(row).Cells(20).Value.ToString()
            Dim GMaxw As String = Dgv_Sch_AutoRun.Rows(row).Cells(21).Value.ToString()
            ' The group-by query text is built from the raw group-by cell before the stratum
            ' bounds are set up.
            Call AddGroupByFieldsFromString(gReGroupBy)
            gLowerBound.Clear()
            gUpperBound.Clear()
            'For Stratification
            If (gLowerBound.Count = 0) And (gUpperBound.Count = 0) Then
                ' Analysis names without a case here leave both bound lists empty, and gmin and
                ' gmax keep whatever values they already had.
                Select Case GFName
                    ' Aging uses only the lower bounds. "0,30,60" gives gLowerBound = 0, 30, 60,
                    ' gmin = "0" and gmax Nothing. Split always returns at least one element, so
                    ' index 0 exists.
                    Case "Aging Analysis"
                        Dim DatasrcSplit_gMinw() As String
                        Dim DatasrcSplit_GMaxw() As String
                        DatasrcSplit_gMinw = gMinw.Split(",")
                        DatasrcSplit_GMaxw = GMaxw.Split(",")
                        For i As Integer = 0 To (DatasrcSplit_gMinw.Length - 1)
                            gLowerBound.Add(DatasrcSplit_gMinw(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                    ' Bounds are paired by index up to the count of lower bounds. Min "0,100" with
                    ' max "99,199" gives gmin "0" and gmax "199". If the max list is shorter, the
                    ' index fails and the outer Catch runs.
                    Case "SNumeric"
                        Dim DatasrcSplit_gMinw() As String
                        Dim DatasrcSplit_GMaxw() As String
                        DatasrcSplit_gMinw = gMinw.Split(",")
                        DatasrcSplit_GMaxw = GMaxw.Split(",")
                        For i As Integer = 0 To (DatasrcSplit_gMinw.Length - 1)
                            gLowerBound.Add(DatasrcSplit_gMinw(i))
                            gUpperBound.Add(DatasrcSplit_GMaxw(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    ' The date strata are read straight from cells 20 and 21. Here a mismatched or
                    ' missing list shows "Please set Stratums" instead of the generic error.
                    Case "SDate"
                        Try
                            gLowerBound.Clear()
                            gUpperBound.Clear()
                            Dim datagrid_First_Maxw() As String
                            Dim datagrid_First_minw() As String
                            Dim datagrid_First_Min_String As String
                            Dim datagrid_First_MAx_String As String

                            datagrid_First_Min_String = Dgv_Sch_AutoRun.Rows(row).Cells(20).Value.ToString
                            datagrid_First_minw = datagrid_First_Min_String.Split(",")

                            datagrid_First_MAx_String = Dgv_Sch_AutoRun.Rows(row).Cells(21).Value.ToString
                            datagrid_First_Maxw = datagrid_First_MAx_String.Split(",")
                            For i As Integer = 0 To datagrid_First_minw.Length - 1
                                gLowerBound.Add(datagrid_First_minw(i))
                                gUpperBound.Add(datagrid_First_Maxw(i))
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
                    ' Character strata are fixed at one pair per letter: lower bound "a" pairs
                    ' with upper bound "A", through "z" with "Z". That gives 26 pairs, and gmin
                    ' and gmax are not set.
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
                    ' Key-field strata use the same index pairing as SNumeric, with the same
                    ' result for a shorter max list.
                    Case "SKeyfield"
                        Dim DatasrcSplit_gMinw() As String
                        Dim DatasrcSplit_GMaxw() As String
                        DatasrcSplit_gMinw = gMinw.Split(",")
                        DatasrcSplit_GMaxw = GMaxw.Split(",")
                        For i As Integer = 0 To (DatasrcSplit_gMinw.Length - 1)
                            gLowerBound.Add(DatasrcSplit_gMinw(i))
                            gUpperBound.Add(DatasrcSplit_GMaxw(i))
                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)

                    ' For analytical review, the period-type cell is used directly as the query
                    ' string.
                    Case "AnalyticalReview"
                        gREQryStr = gRePeriodType
                End Select
            End If
            Try
                Dim sCommand As OleDbCommand = Nothing
                Dim sAdapter As OleDbDataAdapter = Nothing
                Dim ds As New DataSet
                ' The connection opens the workbook through the ACE OLEDB provider with HDR=YES,
                ' so the first row supplies column names. Chr(34) quotes the extended properties,
                ' which contain a semicolon.
                Dim sCon As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Try
                    ' A failed open means the workbook path cannot be reached, so that case gets
                    ' its own message and the sub returns.
                    sCon.Open()
                Catch ex1 As Exception
                    EndProgressBar()
                    MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Dim ssqltable As String = Nothing
                ' The count query only proves the sheet exists as an OLEDB table ("Sheet1" is
                ' queried as [Sheet1$]). The reader is drained and closed without using the count,
                ' and a failure reaches the sheet-name message below.
                ssqltable = "Select count(*) from [" & gReRunTaskFileName & "$]"
                Dim command As OleDbCommand = New OleDbCommand(ssqltable, sCon)
                command.CommandType = CommandType.Text
                Try
                    Dim DR1 As OleDbDataReader = command.ExecuteReader

                    While DR1.Read
                    End While
                    DR1.Close()

                Finally
                    ' Finally closes the probe connection whether or not the query succeeded.
                    sCon.Close()
                End Try
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            ' s and tabname now point at the rerun workbook and sheet for the loader and result
            ' forms. The outer Finally later sets s back to CurrentFilePath.
            s = gReRunTaskFilePath
            tabname = gReRunTaskFileName + "$"

            ' The globals must be loaded after s and tabname are set, because every branch below
            ' reads from them.
            Call LoadGlobalVariables_ReRunTask()
            ' The key-field result form gets a list of the distinct values of the period-type
            ' column before it is shown.
            If (GFName = "SKeyfield") = True Then
                Dim FrmAnaKeyFldStratRes As New FrmAnaKeyFieldStratisficationResult
                FrmAnaKeyFldStratRes.LabelIndex.Text = gRePeriodType
                FrmAnaKeyFldStratRes.Label4.Text = gReFirstFld
                FrmAnaKeyFldStratRes.Label5.Text = gReSecFld
                GFName = "SKeyfield"
                Dim AgingCon As OleDbConnection = Nothing
                ' In demo mode the values come from a fixed Access database instead of the rerun
                ' workbook.
                If gREeCAATDemo = True Then
                    AgingCon = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    AgingCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                End If

                ' Open sits outside the inner Try, so a failure here skips the Finally close and
                ' goes to the outer Catch.
                AgingCon.Open()
                Try
                    Dim sqltable As String = Nothing
                    ' gRePeriodType is bracketed in place, so the shared value keeps the brackets.
                    ' "Region" gives "SELECT distinct [Region] from [Sheet1$] order by [Region]
                    ' ASC".
                    gRePeriodType = "[" & gRePeriodType & "]"
                    sqltable = "SELECT distinct " & gRePeriodType & " from [" & tabname & "] order by " & gRePeriodType & " ASC"
                    Dim AgingCom As OleDbCommand = New OleDbCommand(sqltable, AgingCon)
                    AgingCom.CommandType = CommandType.Text
                    Dim AgingRead As OleDbDataReader = AgingCom.ExecuteReader
                    ' "None" is always the first combo entry, ahead of the distinct values.
                    FrmAnaKeyFldStratRes.CBOKeyField.Items.Add("None")
                    While AgingRead.Read

                        ' The lookup in gCFDate uses the bracketed column name, because the
                        ' brackets were added above.
                        If gCFDate.Contains(gRePeriodType) Then
                            Dim DateStr As String
                            Dim DateTimeNow As DateTime
                            DateStr = AgingRead(0).ToString
                            ' A null date cell's ToString is empty, so a blank entry is kept in
                            ' its sorted position.
                            If DateStr = Nothing Or DateStr = "" Then
                                FrmAnaKeyFldStratRes.CBOKeyField.Items.Add("")
                            Else
                                ' The value is converted to a DateTime here, and a value that
                                ' cannot be converted throws into the outer Catch.
                                DateTimeNow = AgingRead(0)
                                ' The short-date string is listed, without the time part.
                                FrmAnaKeyFldStratRes.CBOKeyField.Items.Add(FormatDateTime(DateTimeNow, DateFormat.ShortDate))
                            End If

                        Else
                            FrmAnaKeyFldStratRes.CBOKeyField.Items.Add(AgingRead(0).ToString)
                        End If
                    End While
                Finally
                    AgingCon.Close()
                End Try
                ' The strata results are loaded before the modal dialog opens. After the dialog
                ' closes, the Excel cursor and formula bar are restored.
                FrmAnaKeyFldStratRes.LoadStrataResults()
                FrmAnaKeyFldStratRes.DataGridView1.DoubleBuffered(True)
                FrmAnaKeyFldStratRes.ShowDialog()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                Exit Sub
            End If
            ' Each analysis name sends the rerun to one helper or result form and then exits. Exit
            ' Sub inside the Try still runs the Finally, so the reset always happens.
            If (GFName = "Pareto Analysis") = True Then
                CallParetoAnalysis()
                Exit Sub
            ElseIf (GFName = "Pareto Analysis Two") = True Then
                Two_CallParetoAnalysis()
                Exit Sub
            ElseIf (GFName = "ABC Analysis") = True Then
                CallABCAnalysis()
                Exit Sub
            ElseIf (GFName = "ABC Analysis Sum") = True Then
                SumCallABCAnalysis()
                Exit Sub
            ElseIf (GFName = "ABCD Analysis Single") = True Then
                CallPatternAnalysis()
                Exit Sub
            ElseIf (GFName = "ABCD Analysis Two") = True Then
                Sum_CallPatternAnalysis()
                Exit Sub
            ElseIf (GFName = "Quadrant Analysis") = True Then
                ' These result forms build their output in Load_Result or their Load handler,
                ' which is called directly with Nothing arguments before ShowDialog.
                Dim FrmQuadForm As New Frm_ResultForm_PatternAnalysis
                With FrmQuadForm
                    FrmQuadForm.Load_Result()
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "Percentile Analysis Default") = True Then
                PercentileAnalysisDefault()
                Exit Sub
            ElseIf (GFName = "Data Percentile Analysis Default") = True Then
                PercentileAnalysisDefaultData()
                Exit Sub
            ElseIf (GFName = "Cluster Analysis") = True Then
                Dim FrmQuadForm As New Frm_ClusterAnalysisResult
                With FrmQuadForm
                    FrmQuadForm.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "Cluster") = True Then
                Dim FrmQuadForm As New Frm_ClusterResult
                With FrmQuadForm
                    FrmQuadForm.Frm_ClusterResult_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "Pattern Analysis") = True Then
                Dim FrmQuadForm As New Frm_Analysis_Pattern_Result
                With FrmQuadForm
                    FrmQuadForm.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "Pattern") = True Then
                Dim FrmQuadForm As New Frm_Pattern_Result
                With FrmQuadForm
                    FrmQuadForm.Frm_Pattern_Result_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "SNumeric") = True Then
                Dim FrmQuadForm As New Frm_NumericAnalysisResult
                With FrmQuadForm
                    FrmQuadForm.Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "SDate") = True Then
                Dim FrmQuadForm As New Frm_DateAnalysisResult
                With FrmQuadForm
                    FrmQuadForm.Frm_DateAnalysisResult_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "SCharacter") = True Then
                Dim FrmQuadForm As New Frm_CharacterAnalysisResult
                With FrmQuadForm
                    FrmQuadForm.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "Aging Analysis") = True Then
                Dim FrmQuadForm As New Frm_AgingAnalysisResult
                With FrmQuadForm
                    FrmQuadForm.Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "Day Of Week Analysis") = True Then
                Dim FrmQuadForm As New Frm_DayofWeek_Analysis_Result
                With FrmQuadForm
                    FrmQuadForm.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            ElseIf (GFName = "Quarterly") = True Then
                Dim FrmQuadForm As New Frm_Quarterly_Analysis_Result
                With FrmQuadForm
                    FrmQuadForm.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                    FrmQuadForm.ShowDialog()
                End With
                Exit Sub
            Else
                ' Names not matched above use the generic navigation form. FrmResultsEarlyBinding
                ' must succeed and produce at least one row in cDs.Tables(0) before the form is
                ' shown.
                GC.Collect()
                Dim FrmNavigation As New FrmNavigate
                Dim WinvarRe As FrmNavigate
                STartProgressBar()
                WinvarRe = FrmNavigation
                Dim ResResult As Boolean = FrmResultsEarlyBinding()
                ' On failure the rerun flag and s are reset before returning. The Finally repeats
                ' the same reset.
                If Not ResResult Then
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    gReReRunStatus = False
                    s = CurrentFilePath
                    Exit Sub
                Else
                    ' Zero rows is reported as a separate case from a failed build, and the
                    ' navigation form is not opened.
                    If (cDs.Tables(0).Rows.Count = 0) Then
                        EndProgressBar()
                        MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                EndProgressBar()
                ' The progress bar is ended before ShowDialog so that it is not left running while
                ' the modal form is open.
                WinvarRe.ShowDialog()

                GC.Collect()
                WinvarRe = Nothing
            End If
            gReReRunStatus = False
            s = CurrentFilePath
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            gReReRunStatus = False
            s = CurrentFilePath
        End Try
    End Sub

    ''' <summary>
    ''' Adds a column and a Count(isnull(...)) alias for each group-by field to gReGroupByQry. It
    ''' appends to the existing value rather than replacing it. "[A],[B]" adds "A,Count(isnull([A]))
    ''' as Cnt_A,B,Count(isnull([B])) as Cnt_B" once the trailing comma is trimmed.
    ''' </summary>
    Sub AddGroupByFieldsFromString(p1 As String)
        ' Brackets are removed first so each name can be bracketed exactly once. p1 is ByVal, so
        ' the global gReGroupBy keeps its brackets.
        p1 = p1.Replace("[", "")
        p1 = p1.Replace("]", "")
        Dim P1Arr As Array
        P1Arr = p1.Split(",")
        For K As Integer = 0 To P1Arr.Length - 1 Step 1
            ' Empty pieces, as in "A,,B" or a blank cell, equal Nothing under VB comparison and
            ' are skipped.
            If Not P1Arr.GetValue(K).ToString = Nothing Then
                gReGroupByQry = gReGroupByQry & P1Arr.GetValue(K).ToString & ",Count(isnull(" & "[" & P1Arr.GetValue(K).ToString & "]" & ")) as Cnt_" & P1Arr.GetValue(K).ToString & ","
            End If
        Next
        Try
            ' The trim acts on the global gReGroupBy, not on p1. The empty Catch covers a Nothing
            ' value.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch
        End Try
        Try
            ' If gReGroupByQry is still Nothing, TrimEnd throws and the Catch sets it to an empty
            ' string.
            gReGroupByQry = gReGroupByQry.TrimEnd(",")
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
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' The help file follows the selected edition flag, checked in the order BI, Pro, TS. If none
    ''' is set, the default file is used, and every branch opens the same RerunTask topic.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Call Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "RerunTask.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Call Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RerunTask.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Call Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "RerunTask.html")
        Else
            Call Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RerunTask.html")
        End If

    End Sub
    ''' <summary>
    ''' The clear-records dialog is modal, and any exception it raises is swallowed, so this form
    ''' stays open.
    ''' </summary>
    Private Sub Btn_ClearRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ClearRecords.Click

        Try
            Dim ClearRocrds As New Frm_ClearRocrds_Rerun()
            ClearRocrds.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Writes the grid of the tab on view (the rerun list, parameters or usage statistics) to a
    ''' new sheet named after the tab, then closes the form.
    ''' </summary>
    Private Sub Btn_ViewInExcel_Click(sender As Object, e As EventArgs) Handles Btn_ViewInExcel.Click
        ' The form closes only after the export returns at least one grid. With nothing exported,
        ' the message is shown and the form stays open.
        If ResultFormShared.ExportTabGrids(tabDataTopLast, True).Count = 0 Then
            MessageBox.Show("No Records Found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Close()
    End Sub
End Class
