' Reruns a saved analysis task picked in the Dgv_AutoRun grid. Btn_Rerun_Click copies that row's
' cells into shared globals, rebuilds the stratum bound lists for the analysis type, and checks
' over ACE OLE DB that the Excel workbook and sheet open. It then calls
' LoadGlobalVariables_ReRunTask and opens the result form named by the task, or FrmNavigate when
' no name matches. The globals, s and tabname must be set before those calls, and the Finally
' restores s and gReReRunStatus on every exit. GetNewXMLFile writes XML without its UDF tag lines,
' releaseObject1 frees a COM object, and a checkbox toggles template naming. Option Compare Text
' makes string = and Select Case ignore case.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Xml
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop.Excel
Imports WINCER_Tab.CustomTabControl
Imports SolroTix.ExtensionMethods
Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rewrites pfFolderPath\WINCER\e2TSoft\test_Db.XML from XmlStr, dropping every whole line that
    ''' holds a "&lt;UDF:" or "&lt;/UDF:" tag. Lines between such tags stay, and so does any other
    ''' content that shares a line with a tag; it goes with that line. The outer Catch swallows
    ''' every error, so the caller gets no sign that the write failed.
    ''' </summary>
    Private Sub GetNewXMLFile(ByVal XmlStr As String)
        Try
            ' A failed delete is swallowed on its own, so the write below is still tried.
            Try
                If File.Exists(pfFolderPath & "\WINCER\e2TSoft\test_Db.XML") = True Then
                    File.Delete(pfFolderPath & "\WINCER\e2TSoft\test_Db.XML")
                End If
            Catch ex As Exception
            End Try
            ' When separators overlap, String.Split uses the one listed first, so CRLF splits once
            ' and leaves no empty line between. StringSplitOptions.None keeps the blank lines that
            ' are really there.
            Dim lines() As String = XmlStr.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
            Dim list As List(Of String) = New List(Of String)(lines)
            ' Walks from the end so RemoveAt never shifts an index that has not been checked yet.
            For i As Integer = list.Count - 1 To 0 Step -1
                If list(i).Contains("<UDF:") = True Or list(i).Contains("</UDF:") = True Then
                    list.RemoveAt(i)
                End If
            Next
            ' WriteAllLines ends every line with Environment.NewLine, so the file's line endings
            ' become uniform whatever mix came in.
            File.WriteAllLines(pfFolderPath & "\WINCER\e2TSoft\test_Db.XML", list)
        Catch ex As Exception

        End Try



    End Sub


    ''' <summary>
    ''' Lowers the COM reference count of obj and then forces a collection in the Finally, even when
    ''' the release throws. For example, the release throws ArgumentException for a non-COM object,
    ''' and that exception is swallowed. Setting obj to Nothing clears only this ByVal parameter,
    ''' not the caller's variable.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally

            GC.Collect()
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds a saved task from the selected grid row and shows its result. Most failure exits
    ''' call EndProgressBar before a message, and any unexpected error reaches the outer Catch,
    ''' which shows WINCER_Err_Msg.
    ''' </summary>
    Private Sub Btn_Rerun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Rerun.Click
        STartProgressBar()
        Try
            ' Clears the previous run's globals first, and gives the selected-field list a fresh
            ' ArrayList so earlier fields never carry over.
            EmptyGlobalVariables()
            gRESelFld_ToDis = New ArrayList()
            ' If CurrentCell is Nothing, the NullReferenceException goes to the outer Catch
            ' instead of this -1 test.
            Dim row_index As Single = Dgv_AutoRun.CurrentCell.RowIndex
            If row_index = -1 Then Exit Sub
            ' Columns are read by fixed index: 1 analysis name, 4 and 5 the two fields, 6 to 8
            ' min, max and increment, 9 period type, 10 and 11 the shown and actual conditions, 15
            ' sheet name, 18 workbook path. A DBNull cell yields "", but a cell whose Value is
            ' Nothing throws and falls to the outer Catch.
            GFName = Dgv_AutoRun.Rows(row_index).Cells(1).Value.ToString()
            GFName = Dgv_AutoRun.Rows(row_index).Cells(1).Value.ToString()
            gReFirstFld = Dgv_AutoRun.Rows(row_index).Cells(4).Value.ToString()
            gReSecFld = Dgv_AutoRun.Rows(row_index).Cells(5).Value.ToString()
            gReMinVal = Dgv_AutoRun.Rows(row_index).Cells(6).Value.ToString()
            gReMaxVal = Dgv_AutoRun.Rows(row_index).Cells(7).Value.ToString()
            gReIncrVal = Dgv_AutoRun.Rows(row_index).Cells(8).Value.ToString()
            gRePeriodType = Dgv_AutoRun.Rows(row_index).Cells(9).Value.ToString()
            gReCondtoDisp = Dgv_AutoRun.Rows(row_index).Cells(10).Value.ToString()
            gReActualcond = Dgv_AutoRun.Rows(row_index).Cells(11).Value.ToString()
            gReRunTaskFilePath = Dgv_AutoRun.Rows(row_index).Cells(18).Value.ToString()
            gReRunTaskFileName = Dgv_AutoRun.Rows(row_index).Cells(15).Value.ToString()
            Try
                ' Has its own Try, so a missing or null cell 17 does not stop the rerun.
                gCFTopLastOptions = Dgv_AutoRun.Rows(row_index).Cells(17).Value.ToString()
            Catch ex As Exception

            End Try
            ' A stored condition that does not begin with "where" gets the keyword added in front,
            ' so "[Amount] > 100" becomes " Where [Amount] > 100". LCase is needed because
            ' String.StartsWith compares by culture and case, whatever Option Compare says.
            If gReActualcond <> Nothing Then
                ' Reached only for a non-empty condition, because VB string comparison treats
                ' Nothing and "" as equal.
                If LCase(gReActualcond).Trim().StartsWith("where ") = False Then
                    gReActualcond = " Where " & gReActualcond
                End If
            End If

            ' Cells 12 and 13 hold the range, 14 the group-by text and 16 the interval field.
            gReRngFrom = Dgv_AutoRun.Rows(row_index).Cells(12).Value.ToString()
            gReRngTo = Dgv_AutoRun.Rows(row_index).Cells(13).Value.ToString()
            gReGroupBy = Dgv_AutoRun.Rows(row_index).Cells(14).Value.ToString() 'GroupBy
            gReintFld = Dgv_AutoRun.Rows(row_index).Cells(16).Value.ToString()
            ' Cell 2 must hold a whole number, because the implicit conversion from String throws
            ' InvalidCastException on text. That error lands in the outer Catch.
            Dim g As Integer = Dgv_AutoRun.Rows(row_index).Cells(2).Value.ToString()
            Dim gSelectedFieldsToDisplay As String = Nothing
            ' Cell 19 is a comma list. "Amt, Date" gives "Amt" and " Date", and the leading space
            ' is kept. DBNull leaves gRESelFld_ToDis empty.
            If Not Dgv_AutoRun.Rows(row_index).Cells(19).Value Is DBNull.Value Then
                gSelectedFieldsToDisplay = Dgv_AutoRun.Rows(row_index).Cells(19).Value.ToString()
                Dim str3() As String = gSelectedFieldsToDisplay.Split(",")
                For i As Integer = 0 To str3.Length - 1
                    gRESelFld_ToDis.Add(str3(i).ToString())
                Next

            End If
            ' Cells 20 and 21 hold comma-separated lower and upper stratum bounds, read at
            ' matching positions.
            Dim low As String = Dgv_AutoRun.Rows(row_index).Cells(20).Value.ToString()
            Dim up As String = Dgv_AutoRun.Rows(row_index).Cells(21).Value.ToString()
            AddGroupByFieldsFromString(gReGroupBy)
            ' After the two Clear calls both lists are empty, so the Select Case below always
            ' runs.
            gLowerBound.Clear()
            gUpperBound.Clear()
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                ' Names match without regard to case under Option Compare Text. A name with no
                ' Case here leaves both bound lists empty.
                Select Case GFName
                    ' Fills only lower bounds. The upper list stays empty and gmax stays Nothing.
                    ' Cell 20 "0,30,60" gives {"0","30","60"} and gmin "0". An empty cell gives
                    ' one "" bound, so gmin is "".
                    Case "Aging Analysis"
                        Dim str As String = low
                        Dim str1() As String = str.Split(",")
                        Dim str2() As String = up.Split(",")
                        For i As Integer = 0 To str1.Length - 1
                            gLowerBound.Add(str1(i))

                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                    ' Pairs lower and upper bounds by position. Low "0,100" with up "99,199" gives
                    ' pairs (0,99) and (100,199), gmin "0" and gmax "199". Extra upper entries are
                    ' ignored. Fewer upper entries than lower ones throw IndexOutOfRangeException
                    ' into the outer Catch.
                    Case "SNumeric"
                        Dim str As String = low
                        Dim str1() As String = str.Split(",")
                        Dim str2() As String = up.Split(",")
                        For i As Integer = 0 To str1.Length - 1
                            gLowerBound.Add(str1(i))
                            gUpperBound.Add(str2(i))

                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    ' Same pairing as SNumeric, but it rereads cells 20 and 21 and catches any
                    ' failure itself. For example, fewer upper entries or a null cell ask the user
                    ' to set stratums and exit. The Finally still runs.
                    Case "SDate"
                        Try
                            gLowerBound.Clear()
                            gUpperBound.Clear()
                            Dim str1() As String = Dgv_AutoRun.Rows(row_index).Cells(20).Value.ToString().Split(",")
                            Dim str2() As String = Dgv_AutoRun.Rows(row_index).Cells(21).Value.ToString().Split(",")
                            For i As Integer = 0 To str1.Length - 1
                                gLowerBound.Add(str1(i))
                                gUpperBound.Add(str2(i))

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
                        ' Ignores cells 20 and 21. Position i pairs the lowercase and uppercase
                        ' forms of one letter, 26 pairs from a/A to z/Z, and gmin and gmax are not
                        ' set here.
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
                        ' Same positional pairing and gmin/gmax rule as SNumeric.
                        Dim str As String = low
                        Dim str1() As String = str.Split(",")
                        Dim str2() As String = up.Split(",")
                        For i As Integer = 0 To str1.Length - 1
                            gLowerBound.Add(str1(i))
                            gUpperBound.Add(str2(i))

                        Next
                        gmin = Nothing
                        gmax = Nothing
                        gmin = gLowerBound(0)
                        gmax = gUpperBound(gUpperBound.Count - 1)
                    Case "AnalyticalReview"
                        ' Copies the period-type cell into gREQryStr, with no bounds.
                        gREQryStr = gRePeriodType
                End Select
            End If

            Try
                Dim oleCmd As OleDbCommand = Nothing
                Dim oleAdapter As OleDbDataAdapter = Nothing
                Dim objDataSet = New DataSet()
                ' The Extended Properties value holds a semicolon, so Chr(34) quotes it as one
                ' value. HDR=YES treats the sheet's first row as column names.
                Dim oleConn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gReRunTaskFilePath & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                Try
                    ' Opening only proves the workbook at cell 18's path can be reached. The Exit
                    ' Sub here still passes through the Finally.
                    oleConn.Open()
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show("ReRun File is not available in the specified path.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Dim sheetname As String = Nothing
                ' "Sales" becomes [Sales$], the ACE form for a whole worksheet. The count is read
                ' and thrown away, so the query only proves the sheet exists. Any failure closes
                ' the connection and reports a missing sheet.
                sheetname = "Select count(*) from [" & gReRunTaskFileName & "$]"
                Dim cmd1 As OleDbCommand = New OleDbCommand(sheetname, oleConn)
                cmd1.CommandType = CommandType.Text

                Try
                    Dim dr As OleDbDataReader = cmd1.ExecuteReader()
                    While dr.Read()
                    End While

                    dr.Close()
                Finally
                    oleConn.Close()
                End Try
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("ReRun sheet Name is not available in the specified file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            ' Points s and tabname at the rerun source before LoadGlobalVariables_ReRunTask. The
            ' Finally sets s back to CurrentFilePath.
            s = gReRunTaskFilePath
            tabname = gReRunTaskFileName & "$"
            LoadGlobalVariables_ReRunTask()

            ' Each named branch below opens its own result form and leaves with Exit Sub; the
            ' Finally restores gReReRunStatus and s.
            If GFName = "SKeyfield" Then
                ' Fills the key-field list with the distinct values of the period-type column,
                ' then loads and shows the strata results.
                Dim frm1 As New FrmAnaKeyFieldStratisficationResult
                frm1.LabelIndex.Text = gRePeriodType
                frm1.Label4.Text = gReFirstFld
                frm1.Label5.Text = gReSecFld
                GFName = "SKeyfield"
                Dim conn As OleDbConnection
                ' In demo mode the query reads the Access database at a fixed path, but it still
                ' uses the same tabname.
                If gREeCAATDemo = True Then
                    conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

                ' Opened outside the Try, so a failure here skips the Finally close and goes to
                ' the outer Catch.
                conn.Open()
                Try
                    Dim sql As String = Nothing
                    ' Brackets the global itself, so "InvDate" becomes "[InvDate]", and the
                    ' gCFDate test below uses that bracketed name. The query is SELECT distinct
                    ' [InvDate] from [Sales$] order by [InvDate] ASC.
                    gRePeriodType = "[" & gRePeriodType & "]"
                    sql = "SELECT distinct " & gRePeriodType & " from [" & tabname & "] order by " & gRePeriodType & " ASC"
                    Dim command As OleDbCommand
                    command = New OleDbCommand(sql, conn)
                    command.CommandType = CommandType.Text
                    Dim reader As OleDbDataReader = command.ExecuteReader()
                    ' "None" is always the first list entry, ahead of the sorted values.
                    frm1.CBOKeyField.Items.Add("None")
                    While reader.Read

                        If gCFDate.Contains(gRePeriodType) = True Then
                            Dim x As String = reader(0).ToString()
                            ' Empty values still get a blank entry, so the list keeps one item per
                            ' distinct value. A non-empty value that CDate cannot read throws
                            ' after the Finally closes the connection.
                            If x = Nothing Or x = "" Then
                                frm1.CBOKeyField.Items.Add("")

                            Else
                                Dim result As Date = CDate(reader(0))

                                ' FormatDateTime returns a string, and the list shows that short
                                ' date string, so only the date part survives.
                                frm1.CBOKeyField.Items.Add(FormatDateTime(result, DateFormat.ShortDate))
                            End If
                        Else
                            frm1.CBOKeyField.Items.Add(reader(0).ToString())
                        End If

                    End While
                Finally
                    conn.Close()
                End Try

                ' Results load before the modal dialog. After it closes, the Excel cursor and
                ' formula bar are put back.
                frm1.LoadStrataResults()
                frm1.DataGridView1.DoubleBuffered(True)
                frm1.ShowDialog()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                Exit Sub
            ElseIf GFName = "Pareto Analysis" Then
                ' Calls the named helper and leaves. Unlike the fallback path, this branch shows
                ' no records check and ends no progress bar.
                CallParetoAnalysis()

                Exit Sub

            ElseIf GFName = "Pareto Analysis Two" Then
                Two_CallParetoAnalysis()

                Exit Sub
            ElseIf GFName = "ABC Analysis" Then
                CallABCAnalysis()


                Exit Sub
            ElseIf GFName = "ABC Analysis Sum" Then
                SumCallABCAnalysis()

                Exit Sub
            ElseIf GFName = "ABCD Analysis Single" Then
                CallPatternAnalysis()

                Exit Sub
            ElseIf GFName = "ABCD Analysis Two" Then
                Sum_CallPatternAnalysis()

                Exit Sub
            ElseIf GFName = "Quadrant Analysis" Then
                Dim ff2 As New Frm_ResultForm_PatternAnalysis
                With ff2
                    ' Load_Result runs before ShowDialog, so the grid is filled before the form
                    ' appears.
                    ff2.Load_Result()
                    ff2.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Percentile Analysis Default" Then
                PercentileAnalysisDefault()

                Exit Sub
            ElseIf GFName = "Data Percentile Analysis Default" Then
                PercentileAnalysisDefaultData()

                Exit Sub
            ElseIf GFName = "Cluster Analysis" Then
                Dim CA_frm As New Frm_ClusterAnalysisResult
                With CA_frm
                    ' The load routine is called directly with Nothing for sender and arguments,
                    ' before ShowDialog shows the form.
                    CA_frm.Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Cluster" Then
                Dim CA_frm As New Frm_ClusterResult
                With CA_frm
                    CA_frm.Frm_ClusterResult_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Pattern Analysis" Then
                Dim CA_frm As New Frm_Analysis_Pattern_Result
                With CA_frm
                    CA_frm.Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Pattern" Then
                Dim CA_frm As New Frm_Pattern_Result
                With CA_frm
                    CA_frm.Frm_Pattern_Result_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub


            ElseIf GFName = "SNumeric" Then
                Dim CA_frm As New Frm_NumericAnalysisResult
                With CA_frm
                    CA_frm.Frm_NumericAnalysisResult_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "SDate" Then
                Dim CA_frm As New Frm_DateAnalysisResult
                With CA_frm
                    CA_frm.Frm_DateAnalysisResult_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "SCharacter" Then
                Dim CA_frm As New Frm_CharacterAnalysisResult
                With CA_frm
                    CA_frm.Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Aging Analysis" Then
                Dim CA_frm As New Frm_AgingAnalysisResult
                With CA_frm
                    CA_frm.Frm_AgingAnalysisResult_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Day Of Week Analysis" Then
                Dim CA_frm As New Frm_DayofWeek_Analysis_Result
                With CA_frm
                    CA_frm.Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            ElseIf GFName = "Quarterly" Then
                Dim CA_frm As New Frm_Quarterly_Analysis_Result
                With CA_frm
                    CA_frm.Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
                    CA_frm.ShowDialog()
                End With
                Exit Sub
            End If
            ' Only a name that matches none of the branches above reaches this generic navigation
            ' form.
            GC.Collect()
            Dim ffr As New FrmNavigate
            STartProgressBar()
            With ffr
                ' FrmResultsEarlyBinding must return True and cDs.Tables(0) must have rows. Zero
                ' rows gives "No Records available." and a False return shows WINCER_Err_Msg, and
                ' both exit.
                If FrmResultsEarlyBinding() = True Then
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
                ' Shown only after the progress bar ends, so the bar does not stay up behind the
                ' modal dialog.
                .ShowDialog()
                GC.Collect()
            End With
            gReReRunStatus = False
            s = CurrentFilePath     'To retain external file path connection through globle variable
        Catch ex As Exception
            ' Catches every error not handled above, such as a null cell, a failed CDate or an
            ' unreachable demo database.
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Runs on every exit, including each Exit Sub and the Catch, so the rerun flag and the
            ' external file path are always restored.
            gReReRunStatus = False
            s = CurrentFilePath     'To retain external file path connection through globle variable
        End Try
    End Sub

    ''' <summary>
    ''' Template-name label and text box are usable only while the box is checked.
    ''' </summary>
    Private Sub Chk_SaveTemplate_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SaveTemplate.CheckedChanged
        If Chk_SaveTemplate.Checked = True Then
            Lbl_TemplateName.Enabled = True
            Txt_SaveTemplate.Enabled = True
        ElseIf Chk_SaveTemplate.Checked = False Then
            Lbl_TemplateName.Enabled = False
            Txt_SaveTemplate.Enabled = False
        End If
    End Sub
End Class
