' When the Rerun button is clicked, the saved analysis definition in the selected grid row is
' copied into shared global variables. The code then checks that the workbook and sheet named in
' that row open through the ACE OLE DB provider. Finally it picks a routine or result form by
' analysis name, falling back to a generic results form. Every path depends on the globals being
' filled before LoadGlobalVariables_ReRunTask and the result forms run, and the Finally block
' resets gReReRunStatus and s on every way out. Option Compare Text makes the "=" name tests and
' the Select Case match regardless of letter case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports SolroTix.ExtensionMethods
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_AutoRun
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites XmlStr to test_Db.XML under pfFolderPath after dropping every line that contains a
    ''' UDF opening or closing tag. Every failure is swallowed, so a caller gets no sign that the
    ''' file was not written.
    ''' </summary>
    Private Sub GetNewXMLFile(ByVal XmlStr As String)
        Try


            ' The delete has its own Try, so a failed delete still lets the code go on to the
            ' write, which then overwrites the file if it can.
            Try
                If System.IO.File.Exists(globalVariable1.pfFolderPath & "\" & "WINCER" & "\" & "e2TSoft" & "\" & "test_Db.XML") Then
                    System.IO.File.Delete(globalVariable1.pfFolderPath & "\" & "WINCER" & "\" & "e2TSoft" & "\" & "test_Db.XML")
                End If
            Catch ex As Exception

            End Try


            ' vbCrLf is listed first so a CR-LF pair splits as one break rather than leaving an
            ' empty line between CR and LF. StringSplitOptions.None keeps blank lines that were
            ' really in the text.
            Dim fileLines As String() = XmlStr.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
            Dim fileLinesList As List(Of String) = New List(Of String)(fileLines)

            ' The loop walks backwards so RemoveAt shifts only lines already visited. A whole line
            ' is dropped when it holds either tag, so any other text on that line is lost with it.
            For i As Integer = fileLinesList.Count - 1 To 0 Step -1
                If fileLinesList(i).Contains("<UDF:") Or fileLinesList(i).Contains("</UDF:") Then
                    fileLinesList.RemoveAt(i)
                End If
            Next

            ' WriteAllLines ends each kept line with Environment.NewLine, so mixed line endings in
            ' XmlStr all come out the same.
            System.IO.File.WriteAllLines(globalVariable1.pfFolderPath & "\" & "WINCER" & "\" & "e2TSoft" & "\" & "test_Db.XML", fileLinesList)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Releases one COM reference held by obj through its runtime callable wrapper. The Finally
    ''' block runs GC.Collect whether or not the release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Reruns the analysis saved in the current grid row by loading its settings into globals and
    ''' then opening the matching result.
    ''' </summary>
    Private Sub Btn_Rerun_Click(sender As Object, e As EventArgs) Handles Btn_Rerun.Click
        STartProgressBar()
        Try

            ' The globals are cleared and gRESelFld_ToDis is replaced, so selected fields from an
            ' earlier rerun do not pile up with this row's.
            EmptyGlobalVariables()
            gRESelFld_ToDis = New ArrayList()


            With Dgv_AutoRun
                Dim row As Single
                ' If no cell is current, reading RowIndex throws, and the outer Catch shows
                ' WINCER_Err_Msg.
                row = Dgv_AutoRun.CurrentCell.RowIndex
                If (row = -1) Then

                    Exit Sub
                Else
                    ' Each setting is read by a fixed column position in the grid, with column 1
                    ' holding the analysis name that drives the dispatch below. A DBNull cell
                    ' gives "" through ToString, but a cell whose Value is Nothing throws.
                    GFName = Dgv_AutoRun.Rows(row).Cells(1).Value.ToString()
                    GFName = Dgv_AutoRun.Rows(row).Cells(1).Value.ToString()
                    gReFirstFld = Dgv_AutoRun.Rows(row).Cells(4).Value.ToString()
                    gReSecFld = Dgv_AutoRun.Rows(row).Cells(5).Value.ToString()
                    gReMinVal = Dgv_AutoRun.Rows(row).Cells(6).Value.ToString()
                    gReMaxVal = Dgv_AutoRun.Rows(row).Cells(7).Value.ToString()
                    gReIncrVal = Dgv_AutoRun.Rows(row).Cells(8).Value.ToString()
                    gRePeriodType = Dgv_AutoRun.Rows(row).Cells(9).Value.ToString()
                    gReCondtoDisp = Dgv_AutoRun.Rows(row).Cells(10).Value.ToString()
                    gReActualcond = Dgv_AutoRun.Rows(row).Cells(11).Value.ToString()
                    gReRunTaskFilePath = Dgv_AutoRun.Rows(row).Cells(18).Value.ToString()
                    gReRunTaskFileName = Dgv_AutoRun.Rows(row).Cells(15).Value.ToString()
                    ' Column 17 is read in its own Try, so a failure here leaves gCFTopLastOptions
                    ' as it was and the rerun goes on.
                    Try
                        gCFTopLastOptions = Dgv_AutoRun.Rows(row).Cells(17).Value.ToString()
                    Catch ex As Exception

                    End Try


                    ' VB treats a Nothing string as "" in this comparison, so both a missing and
                    ' an empty condition skip the prefixing.
                    If gReActualcond <> Nothing Then
                        ' For example, "Amount > 100" becomes " Where Amount > 100". A condition
                        ' beginning with "where", in any case, is left as it is.
                        If Not LCase(gReActualcond).Trim().StartsWith("where ") Then
                            gReActualcond = " Where " & gReActualcond
                        End If
                    End If

                    gReRngFrom = Dgv_AutoRun.Rows(row).Cells(12).Value.ToString()
                    gReRngTo = Dgv_AutoRun.Rows(row).Cells(13).Value.ToString()
                    gReGroupBy = Dgv_AutoRun.Rows(row).Cells(14).Value.ToString()
                    gReintFld = Dgv_AutoRun.Rows(row).Cells(16).Value.ToString()

                    ' The cell text is converted implicitly to Integer. Non-numeric text throws
                    ' into the outer Catch.
                    Dim lgLimit As Integer = Dgv_AutoRun.Rows(row).Cells(2).Value.ToString()

                    Dim selFields As String = Nothing

                    ' Column 19 holds a comma-separated field list. Pieces are added untrimmed, so
                    ' "A, B" yields "A" and " B".
                    If Not Dgv_AutoRun.Rows(row).Cells(19).Value Is DBNull.Value Then
                        selFields = Dgv_AutoRun.Rows(row).Cells(19).Value.ToString()
                        Dim selArry As String() = selFields.Split(","c)
                        For cnt = 0 To selArry.Length - 1
                            gRESelFld_ToDis.Add(selArry(cnt).ToString)
                        Next

                    End If

                    ' Columns 20 and 21 hold the comma-separated lower and upper strata bounds,
                    ' which are paired by position in the cases below.
                    Dim stratverStrng As String = Dgv_AutoRun.Rows(row).Cells(20).Value.ToString()
                    Dim stratHighStrng As String = Dgv_AutoRun.Rows(row).Cells(21).Value.ToString()

                    ' For Time Being Stratifications
                    AddGroupByFieldsFromString(gReGroupBy)

                    gLowerBound.Clear()
                    gUpperBound.Clear()

                    If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                        ' Only the stratification and analytical-review names set bounds here. Any
                        ' other name leaves both bound lists empty.
                        Select Case (GFName)
                            Case "Aging Analysis"
                                ' Only the lower bounds are loaded, and gmax stays Nothing. For
                                ' example, "0,31,61" gives gLowerBound {"0","31","61"} and gmin
                                ' "0". An empty cell splits into one "" entry, so gmin becomes "".
                                Dim stratdiffperiodverArray As String() = stratverStrng.Split(","c)
                                Dim stratDiffPeriodHighArray As String() = stratHighStrng.Split(","c)
                                For Lower = 0 To stratdiffperiodverArray.Length - 1
                                    gLowerBound.Add(stratdiffperiodverArray(Lower))
                                Next
                                gmin = Nothing
                                gmax = Nothing

                                gmin = gLowerBound(0)

                            Case "SNumeric"
                                ' Bounds are paired by index, so the upper string needs at least
                                ' as many entries as the lower one, or the indexing throws into
                                ' the outer Catch. For example, "0,100" with "99,500" gives the
                                ' pairs (0,99) and (100,500), gmin "0" and gmax "500".
                                Dim stratverArray As String() = stratverStrng.Split(","c)
                                Dim stratHighArray As String() = stratHighStrng.Split(","c)
                                For Lower = 0 To stratverArray.Length - 1
                                    gLowerBound.Add(stratverArray(Lower))
                                    gUpperBound.Add(stratHighArray(Lower))
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0)
                                gmax = gUpperBound(gUpperBound.Count - 1)
                            Case "SDate"

                                ' The date case works the same way but catches its own failure. It
                                ' asks the user to set strata and exits, and the outer Finally
                                ' still resets the rerun state.
                                Try
                                    gLowerBound.Clear()
                                    gUpperBound.Clear()
                                    Dim stratdateverArray As String() = Dgv_AutoRun.Rows(row).Cells(20).Value.ToString().Split(","c)
                                    Dim stratdateHighArray As String() = Dgv_AutoRun.Rows(row).Cells(21).Value.ToString().Split(","c)
                                    For Lower = 0 To stratdateverArray.Length - 1
                                        gLowerBound.Add(stratdateverArray(Lower))
                                        gUpperBound.Add(stratdateHighArray(Lower))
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
                                ' The character strata are fixed rather than read from the row.
                                ' Index n pairs lowercase and uppercase forms of the same letter,
                                ' so "a" pairs with "A" and "z" with "Z". gmin and gmax are not
                                ' set in this case.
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
                                Dim stratgroupverArray As String() = stratverStrng.Split(","c)
                                Dim stratgroupHighArray As String() = stratHighStrng.Split(","c)
                                For Lower = 0 To stratgroupverArray.Length - 1
                                    gLowerBound.Add(stratgroupverArray(Lower))
                                    gUpperBound.Add(stratgroupHighArray(Lower))
                                Next
                                gmin = Nothing
                                gmax = Nothing
                                gmin = gLowerBound(0)
                                gmax = gUpperBound(gUpperBound.Count - 1)
                            Case "AnalyticalReview"
                                ' Analytical review keeps no strata. The period-type column is
                                ' carried on as gREQryStr instead.
                                gREQryStr = gRePeriodType
                        End Select
                    End If

                    ''In ReRun check whether that file and Reruntask table is available or not.
                    Try
                        Dim oleCmd As OleDb.OleDbCommand = Nothing
                        Dim oleDa As OleDb.OleDbDataAdapter = Nothing
                        Dim dt As New DataSet


                        ' HDR=YES makes the first worksheet row supply the column names. If the
                        ' open fails, the code reports a missing file and exits before any sheet
                        ' is tested.
                        Dim oleConn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & gReRunTaskFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                        Try
                            oleConn.Open()
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try

                        Dim sqlquery As String = Nothing

                        ' Closing brackets are stripped so the name cannot end the bracketed
                        ' identifier early, and "$" addresses a worksheet. For example, "Sheet1"
                        ' gives "Select count(*) from [Sheet1$]".
                        sqlquery = "Select count(*) from [" & gReRunTaskFileName.Replace("]", "") & "$]"
                        Dim selectCommand As New OleDb.OleDbCommand(sqlquery, oleConn)
                        selectCommand.CommandType = CommandType.Text
                        Try
                            ' The count itself is never read. The query only has to succeed, and a
                            ' missing sheet makes ExecuteReader throw. The inner Finally closes
                            ' the connection before the outer Catch reports the sheet as
                            ' unavailable.
                            Dim getdata As OleDb.OleDbDataReader = selectCommand.ExecuteReader
                            While getdata.Read
                            End While
                            getdata.Close()
                        Finally
                            oleConn.Close()
                        End Try
                    Catch ex As Exception
                        EndProgressBar()
                        MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try
                    ' s and tabname are set before LoadGlobalVariables_ReRunTask is called. The
                    ' key-field query below also reads them, for example using "Sheet1$" as the
                    ' table name.
                    s = gReRunTaskFilePath
                    tabname = gReRunTaskFileName & "$"
                    LoadGlobalVariables_ReRunTask()


                    If (GFName = "SKeyfield") Then

                        ' Key-field stratification fills the result form's labels and key-value
                        ' combo box here, then loads and shows the form modally.
                        Dim objFrmAnaKeyFieldStratisficationResult = New FrmAnaKeyFieldStratisficationResult()

                        objFrmAnaKeyFieldStratisficationResult.LabelIndex.Text = gRePeriodType
                        objFrmAnaKeyFieldStratisficationResult.Label4.Text = gReFirstFld
                        objFrmAnaKeyFieldStratisficationResult.Label5.Text = gReSecFld

                        GFName = "SKeyfield"

                        Dim oleConn As OleDb.OleDbConnection

                        ' In demo mode the distinct values come from a fixed Access database
                        ' instead of the rerun workbook. The same SQL is then run against
                        ' whichever source was chosen.
                        If gREeCAATDemo Then

                            oleConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            oleConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If


                        oleConn.Open()
                        Try
                            Dim sqlquery As String = Nothing

                            ' gRePeriodType is overwritten in bracketed form, for example "Region"
                            ' becomes "[Region]". Later code, including the gCFDate test below,
                            ' therefore sees the brackets.
                            gRePeriodType = "[" & gRePeriodType.Replace("]", "") & "]"
                            sqlquery = "SELECT distinct " & gRePeriodType & " from [" & tabname.Replace("]", "") & "]" & " order by " & gRePeriodType & " ASC"
                            Dim selectCommand As New OleDb.OleDbCommand(sqlquery, oleConn)
                            selectCommand.CommandType = CommandType.Text
                            Dim getdata As OleDb.OleDbDataReader = selectCommand.ExecuteReader

                            ' "None" is always the first combo entry. The distinct column values
                            ' follow it in ascending order.
                            objFrmAnaKeyFieldStratisficationResult.CBOKeyField.Items.Add("None")

                            While getdata.Read
                                ' A column is formatted as a date only when gCFDate contains its
                                ' bracketed name. Empty values become "" entries, and non-date
                                ' text in such a column makes CDate throw into the outer Catch
                                ' after the connection closes.
                                If gCFDate.Contains(gRePeriodType) Then
                                    Dim dateConvert As String = getdata(0).ToString
                                    If dateConvert = Nothing Or dateConvert = "" Then
                                        objFrmAnaKeyFieldStratisficationResult.CBOKeyField.Items.Add("")
                                    Else
                                        Dim RESULT01 = CDate(getdata(0))
                                        ' ShortDate follows the current culture, so the same
                                        ' stored date can show differently on different machines.
                                        objFrmAnaKeyFieldStratisficationResult.CBOKeyField.Items.Add(FormatDateTime(RESULT01, DateFormat.ShortDate))
                                    End If
                                Else
                                    objFrmAnaKeyFieldStratisficationResult.CBOKeyField.Items.Add(getdata(0).ToString)
                                End If
                            End While
                        Finally
                            oleConn.Close()
                        End Try

                        ' Results are loaded before ShowDialog, which blocks until the user closes
                        ' the form. Only after that are the Excel cursor and formula bar restored.
                        objFrmAnaKeyFieldStratisficationResult.LoadStrataResults()
                        objFrmAnaKeyFieldStratisficationResult.DataGridView1.DoubleBuffered(True)
                        objFrmAnaKeyFieldStratisficationResult.ShowDialog()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.DisplayFormulaBar = True

                        Exit Sub
                    End If

                    ' The name tests run in order, and the first match runs its routine and exits.
                    ' Names matched nowhere reach the generic results path at the end.
                    If (GFName = "Pareto Analysis") Then
                        CallParetoAnalysis()
                        Exit Sub
                    End If
                    If (GFName = "Pareto Analysis Two") Then
                        Two_CallParetoAnalysis()
                        Exit Sub
                    End If
                    If (GFName = "ABC Analysis") Then
                        CallABCAnalysis()

                        Exit Sub
                    End If
                    If (GFName = "ABC Analysis Sum") Then
                        SumCallABCAnalysis()

                        Exit Sub
                    End If
                    If (GFName = "ABCD Analysis Single") Then
                        CallPatternAnalysis()

                        Exit Sub
                    End If
                    If (GFName = "ABCD Analysis Two") Then
                        Sum_CallPatternAnalysis()

                        Exit Sub
                    End If

                    If (GFName = "Quadrant Analysis") Then
                        ' Each result form gets its load routine called directly with Nothing
                        ' arguments before it is shown modally, so the globals set above must
                        ' already be in place.
                        Dim QuadrantResult = New Frm_ResultForm_PatternAnalysis
                        With QuadrantResult
                            QuadrantResult.Load_Result()
                            QuadrantResult.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "Percentile Analysis Default") Then
                        PercentileAnalysisDefault()
                        Exit Sub
                    End If
                    If (GFName = "Data Percentile Analysis Default") Then
                        PercentileAnalysisDefaultData()
                        Exit Sub
                    End If
                    If (GFName = "Cluster Analysis") Then
                        Dim cluresult = New Frm_ClusterAnalysisResult
                        With cluresult
                            cluresult.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                            cluresult.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "Cluster") Then
                        Dim cluresult = New Frm_ClusterResult
                        With cluresult
                            cluresult.Frm_ClusterResult_Load(Nothing, Nothing)
                            cluresult.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "Pattern Analysis") Then
                        Dim cluresult = New Frm_Analysis_Pattern_Result
                        With cluresult
                            cluresult.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                            cluresult.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "Pattern") Then
                        Dim cluresult = New Frm_Pattern_Result
                        With cluresult
                            cluresult.Frm_Pattern_Result_Load(Nothing, Nothing)
                            cluresult.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "SNumeric") Then
                        Dim numericanalysis = New Frm_NumericAnalysisResult
                        With numericanalysis
                            numericanalysis.Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                            numericanalysis.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "SDate") Then


                        Dim Dateanalysis = New Frm_DateAnalysisResult
                        With Dateanalysis
                            Dateanalysis.Frm_DateAnalysisResult_Load(Nothing, Nothing)
                            Dateanalysis.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "SCharacter") Then
                        Dim Charanalysis = New Frm_CharacterAnalysisResult
                        With Charanalysis
                            Charanalysis.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                            Charanalysis.ShowDialog()
                        End With
                        Exit Sub
                    End If
                    If (GFName = "Aging Analysis") Then

                        Dim agevalanalysis = New Frm_AgingAnalysisResult
                        With agevalanalysis
                            agevalanalysis.Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                            agevalanalysis.ShowDialog()
                        End With

                        Exit Sub
                    End If
                    If (GFName = "Day Of Week Analysis") Then
                        Dim dayofwkanalysis = New Frm_DayofWeek_Analysis_Result
                        With dayofwkanalysis
                            dayofwkanalysis.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                            dayofwkanalysis.ShowDialog()
                        End With

                        Exit Sub
                    End If
                    If (GFName = "Quarterly") Then
                        Dim Quarterlyanalysis = New Frm_Quarterly_Analysis_Result
                        With Quarterlyanalysis
                            Quarterlyanalysis.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                            Quarterlyanalysis.ShowDialog()
                        End With

                        Exit Sub
                    End If

                    ' The generic path restarts the progress bar. FrmResultsEarlyBinding signals
                    ' success with True, and after success the code reads the first table of cDs.
                    GC.Collect()

                    Dim objFrmResults As New FrmNavigate()

                    STartProgressBar()

                    With objFrmResults

                        If FrmResultsEarlyBinding() Then

                            ' An empty first table ends the rerun with a notice instead of opening
                            ' an empty results form.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub

                            End If

                        Else
                            ' On failure the WINCER_Err_Msg text is shown. The rerun flag and s
                            ' are reset here and again by the Finally block.
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()

                            gReReRunStatus = False
                            s = CurrentFilePath
                            Exit Sub
                        End If

                        ' The progress bar is stopped before the modal dialog, so it does not stay
                        ' up while the user reads the results.
                        EndProgressBar()
                        objFrmResults.ShowDialog()

                        GC.Collect()
                    End With

                End If

            End With
        Catch ex As Exception
            ' Any unhandled failure above, such as a bad cell value, a bound-pairing mismatch or a
            ' query error, ends here with WINCER_Err_Msg and no exception detail.
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' This reset runs on every way out of the Try, each Exit Sub included.
            gReReRunStatus = False
            s = CurrentFilePath
        End Try
    End Sub
End Class
