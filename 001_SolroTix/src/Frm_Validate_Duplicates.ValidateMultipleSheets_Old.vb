' Finds the key values that two worksheets of the active workbook share, by running OLE DB queries
' against the saved workbook file, and shows or exports them. The Rb_Primary and Rb_Secondary
' choices decide which sheet is searched and which one supplies the list of values to look for.
' Both branches first fill shared fields (gREQryStr, gReFirstFld, gReSecFld, gReGroupBy, s,
' GFName), then call FrmResultsEarlyBinding and read cDs. In Details mode each key found is then
' queried again to fetch the chosen display columns, and the rows are merged into DrillDataSet. In
' Summary mode the first-stage result, with a count per key, is what the user gets. Option Compare
' Text makes the String comparisons written with = and <> in this file case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel.XlCalculation
Imports Microsoft.Office.Tools.Excel.Extensions
Imports System.Data.SqlClient

Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method does nothing when neither direction is checked. Each branch reports its own
    ''' failures, and the outer Try ends the method silently on anything else. One example is a
    ''' sheet combo with no selection, where SelectedItem.ToString throws.
    ''' </summary>
    Private Sub ValidateMultipleSheets_Old()
        Try
            Dim ColNameStr As String
            If Rb_Primary.Checked = True Then
                resultform = False
                DetailsOrSummary = ""
                Dim MultiSheetPriFirst1 As String
                Dim MultiSheetSecFirst1 As String
                Dim TestColName As String
                ' The primary sheet name is read before StartPrB, so a missing selection ends the
                ' method before any progress bar is started.
                MultiSheetPriFirst1 = cboPrimarySheet.SelectedItem.ToString
                StartPrB()
                Dim AllColNames As String = Nothing
                ' gRESelFld_ToDis is cleared and refilled so that it mirrors only the columns
                ' checked now. AllColNames gets the same names in brackets; for example, Name and
                ' Amount become "[Name],[Amount]," and then "[Name],[Amount]" after the trim.
                gRESelFld_ToDis.Clear()
                For selectedit = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(selectedit))
                    AllColNames &= "[" & (lstSelFldsToDisplay.CheckedItems(selectedit).ToString & "],")
                Next
                'remove , in last
                AllColNames = AllColNames.TrimEnd(",")
                ' SinglsheetOrMultipleSheet is a shared field set here for code outside this
                ' method; the value is "Multiple" in both branches.
                SinglsheetOrMultipleSheet = "Multiple"
                gReGroupBy = Nothing
                Dim ReStrin As String
                ReStrin = Nothing
                ' gReGroupBy is reset just above, so a run with no group columns leaves it Nothing
                ' instead of keeping the previous run's list. Region and Year checked give
                ' "[Region],[Year]".
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim GrcolStr As String
                    GrcolStr = Nothing
                    For GC As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GrcolStr &= "[" & (lstGrpSelFlds.CheckedItems(GC).ToString & "],")
                        ReStrin &= "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(GC).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = GrcolStr.TrimEnd(",")
                End If
                ' resultform is set to True here. The value it has later decides between a modal
                ' dialog (True) and ExportToExcel (False).
                resultform = True
                Try
                    Dim FirstSheet As String
                    Dim SecondSheetWhereNotExist As String
                    Dim gRefirstFldColName As String
                    Dim gReSecondFldColName As String
                    ' FirstSheet and SecondSheetWhereNotExist hold column names taken from the two
                    ' column lists. The sheet names get a "$" suffix because the Excel OLE DB
                    ' provider addresses a worksheet as [Name$].
                    FirstSheet = cb_PriShtCols.SelectedItem.ToString
                    SecondSheetWhereNotExist = cb_SecShtCols.SelectedItem.ToString
                    gReFirstFld = MultiSheetPriFirst1 & "$"
                    GFName = "ValidateDuplicates"
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString & "$"
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        ' In Visual Basic, comparing a String with Nothing treats Nothing as an
                        ' empty string, so this test is true both when gReGroupBy is Nothing and
                        ' when it is "".
                        If gReGroupBy = Nothing Then
                            ' Example: if the primary key column holds A, A, B and the secondary
                            ' column holds A, C, the IN subquery keeps the rows with A, and
                            ' DISTINCT reduces them to one row, A.
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "] FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] )"
                        Else
                            ' With grouping there is one row per distinct key and group-value
                            ' combination. The key is listed first, which the drill loop relies on
                            ' when it reads cell 0.
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & FirstSheet & "]"
                        End If

                        ' s and gREQryStr are set before FrmResultsEarlyBinding, and cDs.Tables(0)
                        ' is read right after it returns True. This code therefore depends on that
                        ' call leaving the first-stage result in cDs.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim FrmRes As FrmNavigate = New FrmNavigate
                        With FrmRes
                            If FrmResultsEarlyBinding() Then
                                ' When no key is shared, the progress bar is ended and the method
                                ' returns, so FrmRes is never shown.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Dim MyConnection As OleDbConnection = Nothing
                                Try
                                    ' Binding the grid to the first-stage table lets the loop read
                                    ' each key, and each group value by column name, through the
                                    ' grid's cells.
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    DrillDataSet = New DataSet
                                    Dim CommanD As OleDbCommand = Nothing
                                    Dim DataAdapteR As OleDbDataAdapter = Nothing
                                    Dim DS As New DataSet
                                    ' HDR=YES makes the first sheet row the column headers, so
                                    ' bracketed names such as [Region] resolve. The connection is
                                    ' opened once and reused for every per-key query in the loop.
                                    MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    MyConnection.Open()
                                    Dim SECFN As String = Nothing
                                    ' One query runs per grid row, and the rows it returns are
                                    ' merged in grid order. The work therefore grows with the
                                    ' number of shared keys.
                                    For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                        Dim SelectQueri As String = Nothing
                                        Dim RowParameters As New List(Of OleDbParameter)
                                        ' Cell 0 holds the key because every first-stage query
                                        ' lists [FirstSheet] as its first column.
                                        CelValue = .DataGridView1.Rows(i).Cells.Item(0).Value
                                        If gReGroupBy <> Nothing Then
                                            Dim wherestr As String = Nothing
                                            Try
                                                For g As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                    ' Convert.ToString returns "" for DBNull and
                                                    ' Nothing, and If(SECFN, "") also covers Nothing. A
                                                    ' blank group cell therefore sends "", which matches
                                                    ' the IIf(IsNull(...),'',...) side of the condition.
                                                    SECFN = Convert.ToString(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(g).ToString).Value)
                                                    Dim colvalSEc As String
                                                    colvalSEc = lstGrpSelFlds.CheckedItems(g).ToString
                                                    ' Text columns are compared as they are, while
                                                    ' numeric columns are wrapped in Cstr so they
                                                    ' compare with the string parameter. A column found
                                                    ' in neither gCFStr nor gCFNum adds no condition and
                                                    ' no parameter, so placeholders and parameters stay
                                                    ' equal in number.
                                                    If gCFStr.Contains(lstGrpSelFlds.CheckedItems(g).ToString) = True Then
                                                        wherestr &= "IIf(IsNull([" & colvalSEc & "]),'', [" & colvalSEc & "]) = ? And "
                                                        RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = If(SECFN, "")})
                                                    ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(g).ToString) = True Then
                                                        wherestr &= "Cstr(IIf(IsNull([" & colvalSEc & "]),'',[" & colvalSEc & "])) = ? And "
                                                        RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = If(SECFN, "")})
                                                    End If
                                                Next
                                            Catch ex As Exception
                                                Throw
                                            End Try
                                            ' The five trims strip the last " And ". For example,
                                            ' "[Region] = ? And " becomes "[Region] = ? And", then
                                            ' "...An", then "...A", then "...? ", and finally
                                            ' "[Region] = ?".
                                            wherestr = wherestr.TrimEnd(" ")
                                            wherestr = wherestr.TrimEnd("d")
                                            wherestr = wherestr.TrimEnd("n")
                                            wherestr = wherestr.TrimEnd("A")
                                            wherestr = wherestr.TrimEnd(" ")
                                            If rb_Details.Checked = True Then
                                                SelectQueri = "SELECT SELFLD From [ReFirstFld$] WHERE ReWhere"
                                                Dim TempSelFldVal As String = Nothing
                                                ' OLE DB binds "?" placeholders by position, not by
                                                ' name. The key parameter is therefore inserted at
                                                ' index 0 to match the first "?", ahead of the group
                                                ' values; key A with Region East gives the
                                                ' parameters A, East.
                                                TempSelFldVal = "Select " + AllColNames + " From [" & gReFirstFld & "] WHERE [" & FirstSheet & "] = ? And " + wherestr + ""
                                                RowParameters.Insert(0, New OleDbParameter With {.ParameterName = "?", .Value = CelValue})
                                                SelectQueri = TempSelFldVal
                                            ElseIf rb_Summary.Checked = True Then
                                            End If

                                        Else
                                            If rb_Details.Checked = True Then
                                                If gReGroupBy = Nothing Then
                                                    Dim wherestr As String = Nothing
                                                    Dim TempSelFldVal As String = Nothing
                                                    ' Without grouping, each drill query has exactly one
                                                    ' placeholder and one parameter, the key.
                                                    TempSelFldVal = "Select " + AllColNames + " From [" & gReFirstFld & "] WHERE [" & FirstSheet & "] = ?"
                                                    RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = CelValue})
                                                    SelectQueri = TempSelFldVal
                                                Else
                                                    Dim wherestr As String = Nothing
                                                    Dim TempSelFldVal As String = Nothing
                                                    TempSelFldVal = "Select " + AllColNames + " From [" & gReFirstFld & "] WHERE " + ReStrin + ""
                                                    SelectQueri = TempSelFldVal
                                                End If

                                            ElseIf rb_Summary.Checked = True Then
                                                If gReGroupBy = Nothing Then
                                                    SelectQueri = "SELECT SELFLD , COUNT(SELFLD) From [" & FirstSheet & "$] WHERE [" & FirstSheet & "] = ?"
                                                    RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = CelValue})
                                                Else
                                                    SelectQueri = "SELECT SELFLD,ReGRCols , COUNT(SELFLD) From [" & FirstSheet & "$] WHERE " + ReStrin + ""
                                                End If

                                            End If
                                        End If
                                        ' A failing query for one key stops the loop, and the
                                        ' error is reported below.
                                        Try
                                            ' A fresh DataSet per query means Fill puts only this
                                            ' key's rows in its table. Merge then adds them to the
                                            ' table of the same name in DrillDataSet, so Tables(0)
                                            ' collects the rows of every key.
                                            DS = New DataSet
                                            ' Each per-key query may run for up to 300 seconds
                                            ' before it times out.
                                            CommanD = New OleDbCommand(SelectQueri, MyConnection)
                                            CommanD.CommandType = CommandType.Text
                                            CommanD.CommandTimeout = 300
                                            ' An OleDbParameter can belong to only one parameter
                                            ' collection at a time, and RowParameters is built new
                                            ' for each row, so every command gets its own
                                            ' parameter objects.
                                            AssignParameters(CommanD, RowParameters.ToArray())
                                            DataAdapteR = New OleDbDataAdapter(CommanD)
                                            DataAdapteR.Fill(DS)
                                            ' Cancel runs after Fill has already read every row,
                                            ' so the DataSet holds this key's complete result.
                                            CommanD.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = DS
                                            Else
                                                DrillDataSet.Merge(DS)
                                            End If
                                        Catch ex As Exception
                                            Throw
                                        End Try
                                    Next
                                    ' After the loop, the grid and cDs both point to the merged
                                    ' detail rows. Code that reads cDs afterwards sees those rows,
                                    ' not the key list.
                                    MyConnection.Close()
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    EndProgressBar()
                                    ' With resultform False the grid is rebound only when rows
                                    ' exist and the results are exported. Otherwise FrmRes is
                                    ' shown modally and disposed when it closes.
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        .ExportToExcel()
                                    Else

                                        .ShowDialog()
                                        .Dispose()
                                    End If
                                Catch ex As Exception
                                    ' Errors rethrown from inside the loop land here. The
                                    ' connection is closed if it was created, the progress bar is
                                    ' ended, and the exception text is shown; FrmRes is not
                                    ' displayed.
                                    If MyConnection IsNot Nothing Then MyConnection.Close()
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else
                                ' When FrmResultsEarlyBinding returns False, Excel alerts and
                                ' screen updating are turned back on before WINCER_Err_Msg is
                                ' shown.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End With
                    Else 'Summary
                        DetailsOrSummary = "Summary"
                        If gReGroupBy = Nothing Then
                            ' Example: if key A occurs three times in the primary column and at
                            ' least once in the secondary column, the row is A with Count_Key 3.
                            ' The count is of searched-sheet rows, not of matches.
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "], Count([" & FirstSheet & "]) as [Count_" & FirstSheet & "] FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] ) Group By [" & FirstSheet & "]"
                        Else
                            ' With grouping, the count is per key and group combination. For
                            ' example, A/East with 2 rows and A/West with 1 row give two rows.
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "]," & gReGroupBy & ",Count([" & FirstSheet & "]) as [Count_" & FirstSheet & "] FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & FirstSheet & "]"
                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim FrmRes As FrmNavigate = New FrmNavigate
                        With FrmRes
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' Summary mode shows or exports the first-stage result directly;
                                ' no per-key drill queries run.
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End With
                    End If
                Catch ex As Exception
                    ' Any error not handled inside ends the progress bar and leaves the method
                    ' without a message.
                    EndProgressBar()
                    Exit Sub
                End Try
            ElseIf Rb_Secondary.Checked = True Then
                ' This branch repeats the primary steps with the roles reversed: it returns
                ' secondary-sheet keys that also appear in the primary sheet's chosen column.
                resultform = False
                DetailsOrSummary = ""
                Dim MultiSheetPriFirst1 As String
                Dim MultiSheetSecFirst1 As String
                Dim TestColName As String

                MultiSheetPriFirst1 = cboPrimarySheet.SelectedItem.ToString

                StartPrB()
                Dim AllColNames As String = Nothing
                gRESelFld_ToDis.Clear()
                For selectedit = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(selectedit))
                    AllColNames &= "[" & (lstSelFldsToDisplay.CheckedItems(selectedit).ToString & "],")
                Next
                'remove , in last
                AllColNames = AllColNames.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Multiple"
                gReGroupBy = Nothing
                Dim ReStrin As String
                ReStrin = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim GrcolStr As String
                    GrcolStr = Nothing
                    For GC As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GrcolStr &= "[" & (lstGrpSelFlds.CheckedItems(GC).ToString & "],")
                        ReStrin &= "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(GC).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = GrcolStr.TrimEnd(",")
                End If
                resultform = True
                Try
                    Dim FirstSheet As String
                    Dim SecondSheetWhereNotExist As String
                    Dim gRefirstFldColName As String
                    Dim gReSecondFldColName As String
                    ' The two column choices and the two sheets trade places here, so each
                    ' column is read from its own sheet.
                    FirstSheet = cb_SecShtCols.SelectedItem.ToString
                    SecondSheetWhereNotExist = cb_PriShtCols.SelectedItem.ToString
                    ' gReFirstFld now names the secondary sheet, so the first-stage query and
                    ' every drill query read rows from it.
                    gReFirstFld = cboSecondarySheet.SelectedItem.ToString & "$"
                    GFName = "ValidateDuplicates"
                    gReSecFld = MultiSheetPriFirst1 & "$"
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        If gReGroupBy = Nothing Then
                            ' Example: if the secondary column holds X, Y, Y and the primary
                            ' column holds Y, the result is the single key Y.
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "] FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] )"
                        Else
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & FirstSheet & "]"
                        End If

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim FrmRes As FrmNavigate = New FrmNavigate
                        With FrmRes
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Dim MyConnection As OleDbConnection = Nothing
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    DrillDataSet = New DataSet
                                    Dim CommanD As OleDbCommand = Nothing
                                    Dim DataAdapteR As OleDbDataAdapter = Nothing
                                    Dim DS As New DataSet
                                    ' One connection to the saved workbook file is again shared by
                                    ' all per-row queries and closed after the loop or in the
                                    ' catch.
                                    MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    MyConnection.Open()
                                    Dim SECFN As String = Nothing
                                    For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                        Dim SelectQueri As String = Nothing
                                        Dim RowParameters As New List(Of OleDbParameter)
                                        ' The key is taken from cell 0, which is the
                                        ' secondary-sheet column chosen in cb_SecShtCols.
                                        CelValue = .DataGridView1.Rows(i).Cells.Item(0).Value
                                        If gReGroupBy <> Nothing Then
                                            Dim wherestr As String = Nothing
                                            Try
                                                For g As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                    SECFN = Convert.ToString(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(g).ToString).Value)
                                                    Dim colvalSEc As String
                                                    colvalSEc = lstGrpSelFlds.CheckedItems(g).ToString
                                                    ' The group conditions test the same gCFStr and
                                                    ' gCFNum lists, now against columns of the secondary
                                                    ' sheet.
                                                    If gCFStr.Contains(lstGrpSelFlds.CheckedItems(g).ToString) = True Then
                                                        wherestr &= "IIf(IsNull([" & colvalSEc & "]),'', [" & colvalSEc & "]) = ? And "
                                                        RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = If(SECFN, "")})
                                                    ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(g).ToString) = True Then
                                                        wherestr &= "Cstr(IIf(IsNull([" & colvalSEc & "]),'',[" & colvalSEc & "])) = ? And "
                                                        RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = If(SECFN, "")})
                                                    End If
                                                Next
                                            Catch ex As Exception
                                                Throw
                                            End Try
                                            ' As in the primary branch, this sequence of trims
                                            ' turns a trailing "? And " into "?".
                                            wherestr = wherestr.TrimEnd(" ")
                                            wherestr = wherestr.TrimEnd("d")
                                            wherestr = wherestr.TrimEnd("n")
                                            wherestr = wherestr.TrimEnd("A")
                                            wherestr = wherestr.TrimEnd(" ")
                                            If rb_Details.Checked = True Then
                                                SelectQueri = "SELECT SELFLD From [ReFirstFld$] WHERE ReWhere"
                                                Dim TempSelFldVal As String = Nothing
                                                TempSelFldVal = "Select " + AllColNames + " From [" & gReFirstFld & "] WHERE [" & FirstSheet & "] = ? And " + wherestr + ""
                                                ' The key goes in first so the parameter order
                                                ' matches the placeholder order in the query text.
                                                RowParameters.Insert(0, New OleDbParameter With {.ParameterName = "?", .Value = CelValue})
                                                SelectQueri = TempSelFldVal
                                            ElseIf rb_Summary.Checked = True Then
                                            End If

                                        Else
                                            If rb_Details.Checked = True Then
                                                If gReGroupBy = Nothing Then
                                                    Dim wherestr As String = Nothing
                                                    Dim TempSelFldVal As String = Nothing
                                                    TempSelFldVal = "Select " + AllColNames + " From [" & gReFirstFld & "] WHERE [" & FirstSheet & "] = ?"
                                                    RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = CelValue})
                                                    SelectQueri = TempSelFldVal
                                                Else
                                                    Dim wherestr As String = Nothing
                                                    Dim TempSelFldVal As String = Nothing
                                                    TempSelFldVal = "Select " + AllColNames + " From [" & gReFirstFld & "] WHERE " + ReStrin + ""
                                                    SelectQueri = TempSelFldVal
                                                End If

                                            ElseIf rb_Summary.Checked = True Then
                                                If gReGroupBy = Nothing Then
                                                    SelectQueri = "SELECT SELFLD , COUNT(SELFLD) From [" & FirstSheet & "$] WHERE [" & FirstSheet & "] = ?"
                                                    RowParameters.Add(New OleDbParameter With {.ParameterName = "?", .Value = CelValue})
                                                Else
                                                    SelectQueri = "SELECT SELFLD,ReGRCols , COUNT(SELFLD) From [" & FirstSheet & "$] WHERE " + ReStrin + ""
                                                End If

                                            End If
                                        End If
                                        Try
                                            ' Each key's rows are filled into a new DataSet and
                                            ' merged into DrillDataSet; any failure is rethrown to
                                            ' the catch below.
                                            DS = New DataSet
                                            CommanD = New OleDbCommand(SelectQueri, MyConnection)
                                            CommanD.CommandType = CommandType.Text
                                            CommanD.CommandTimeout = 300
                                            AssignParameters(CommanD, RowParameters.ToArray())
                                            DataAdapteR = New OleDbDataAdapter(CommanD)
                                            DataAdapteR.Fill(DS)
                                            CommanD.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = DS
                                            Else
                                                DrillDataSet.Merge(DS)
                                            End If
                                        Catch ex As Exception
                                            Throw
                                        End Try
                                    Next
                                    ' The merged rows replace the key list in both the grid and
                                    ' cDs before the results are shown or exported.
                                    MyConnection.Close()
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    EndProgressBar()
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        .ExportToExcel()
                                    Else

                                        .ShowDialog()
                                        .Dispose()
                                    End If
                                Catch ex As Exception
                                    ' The connection is closed here only if it was created, since
                                    ' an error can occur before MyConnection is assigned.
                                    If MyConnection IsNot Nothing Then MyConnection.Close()
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End With
                    Else 'Summary
                        DetailsOrSummary = "Summary"
                        If gReGroupBy = Nothing Then
                            ' This counts secondary-sheet rows per key whose value also appears in
                            ' the primary column.
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "], Count([" & FirstSheet & "]) as [Count_" & FirstSheet & "] FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] ) Group By [" & FirstSheet & "]"
                        Else
                            gREQryStr = "SELECT Distinct [" & FirstSheet & "]," & gReGroupBy & ",Count([" & FirstSheet & "]) as [Count_" & FirstSheet & "] FROM [" & gReFirstFld & "] WHERE [" & FirstSheet & "] In (SELECT [" & SecondSheetWhereNotExist & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & FirstSheet & "]"
                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim FrmRes As FrmNavigate = New FrmNavigate
                        With FrmRes
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' Summary results are shown modally and then disposed, or exported
                                ' when resultform is False.
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End With

                    End If
                Catch ex As Exception
                    ' Errors reaching this point end the progress bar with no message, as in the
                    ' primary branch.
                    EndProgressBar()
                    Exit Sub
                End Try
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' AssignParameters is Shared and touches only the command it is given; a Nothing array leaves
    ''' the command unchanged.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter) 'select query
        If (cmdParameters Is Nothing) Then
            Exit Sub
        End If
        ' Parameters are added in array order, and that order must match the order of the "?"
        ' placeholders in the command text.
        For Each PArameteR As OleDbParameter In cmdParameters
            cmd.Parameters.Add(PArameteR)
        Next
    End Sub
End Class
