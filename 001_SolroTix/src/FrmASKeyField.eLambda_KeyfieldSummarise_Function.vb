Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WINCER_TAB
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.VisualBasic.Logging
Imports WINCER_PF
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.CompilerServices

Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing; its results are the shared variables it sets, the Excel sheets it exports
    ''' and the workbooks it saves. It needs lstKeySelFlds to hold at least one item whose text ends
    ''' in a two-character sort suffix such as "/A" or "/D", and eLambda_WorkbookNames and
    ''' eLambda_WorksheetNames to list the names to process.
    ''' </summary>
    Private Sub eLambda_KeyfieldSummarise_Function()
        ' The progress bar is ended before most validation messages below, restarted for each
        ' processed worksheet and ended again at nextSheet, nextSheet2 and skip1.
        STartProgressBar()
        ' Runs before any shared query variable is assigned, so whatever it resets cannot undo
        ' values set later in this run.
        EmptyGlobalVariables()
        ' Clears earlier error markers so the one set by a failed check on this run is the only
        ' one shown.
        ErrorProvider1.Clear()
        ' Cleared here and built again below, before the per-field total queries, so the grand
        ' sum and count cover the same rows as the grouped query.
        gReActualcond = Nothing
        'classify analysis with growth factor
        If Chk_GrowthFactor.Checked = True Then
            ' GroupByValidation is called only when growth factor is on and at least one group
            ' field is checked.
            If lstGrpSelFlds.CheckedItems.Count = 0 Then
            Else
                GroupByValidation()
            End If
        End If
        ' Exceptions not handled by the inner Try blocks land in the Catch at the end, which
        ' closes the form, resets the cursor, ends the progress bar and shows WINCER_Err_Msg.
        Try
            Dim SelFields As String = Nothing
            ' At least one accumulation field must be checked. Otherwise the user is sent to tab
            ' index 1 with an error marker on that list, and DialogResult None keeps the form from
            ' closing as a dialog.
            If lstAccuSelFlds.CheckedItems.Count = 0 Then
                EndProgressBar()
                TabControl1.SelectedIndex = 1
                ErrorProvider1.SetError(lstAccuSelFlds, "Please select the field for accumulation")
                Me.DialogResult = DialogResult.None
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            ''Validation for Excel Sheet retrieve Status 
            If Rb_ExcelSheet.Checked = True Then
                ' When output goes to a new workbook, a save location and a workbook name are both
                ' required; the location is checked first, so a form with both empty reports only
                ' the location.
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        EndProgressBar()
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf ExcelSheetLoc_WBName = Nothing Then
                        EndProgressBar()
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            'End Of Excel work sheet status
            Dim AuthMatchingNumFld, AuthMatchingNumFldsql As String
            Try
                'checking items in Matching listbox
                AuthMatchingNumFld = Nothing
                ' Reset so a matching filter from an earlier run is not merged into this run's
                ' condition; it is set again only when the matching list yields text.
                Classify_CompareCond = Nothing
                Try
                    ' Joins the matching conditions with " AND ", then trims the trailing
                    ' separator one character class at a time. Example: "x>1 AND y<2 AND " becomes
                    ' "x>1 AND y<2". With an empty list the string stays Nothing and is read as
                    ' empty, so Classify_CompareCond stays Nothing, meaning no extra filter, and
                    ' the DisplayFlds trims below still run.
                    For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                        AuthMatchingNumFld = AuthMatchingNumFld & lstAuthMatchingNumFlds.Items(i).ToString & " AND "
                    Next
                    AuthMatchingNumFld = If(AuthMatchingNumFld, "").TrimEnd(" ")
                    AuthMatchingNumFld = AuthMatchingNumFld.TrimEnd("D")
                    AuthMatchingNumFld = AuthMatchingNumFld.TrimEnd("N")
                    AuthMatchingNumFld = AuthMatchingNumFld.TrimEnd("A")
                    AuthMatchingNumFld = AuthMatchingNumFld.TrimEnd(" ")
                    If AuthMatchingNumFld <> "" Then Classify_CompareCond = AuthMatchingNumFld
                    'remove comma
                    DisplayFlds = DisplayFlds.TrimEnd(",")
                    DisplayGrpFlds = DisplayGrpFlds.TrimEnd(",")
                Catch ex As Exception

                End Try

                ' When neither comparison option is checked, Display_Condition keeps the value it
                ' already had.
                If Rb_Comp_FromResults.Checked = True Then
                    Display_Condition = "ResultForm"
                ElseIf Rb_Comp_Default.Checked = True Then
                    Display_Condition = "Default"
                End If
            Catch ex As Exception

            End Try

            ' Runs after Classify_CompareCond and Display_Condition hold their values for this run
            ' and before the select list is built.
            SetTotalsCondition()

            ''To concatenate the select fields into single string
            Dim QryFields As String = Nothing

            Dim CreateQry As String = Nothing
            ' DiffQry is rebuilt from scratch; each difference expression adds one "expression As
            ' [alias]," entry to it.
            DiffQry = Nothing
            ' Each item is split on single spaces. The four arithmetic operators pass through, and
            ' every other token becomes IIF(IsNull(x),0,x) so a null operand counts as zero. A
            ' token with "(" loses its leading parentheses and gets one "(" placed before the IIF;
            ' a token with ")" loses its trailing parentheses and gets one ")" placed after.
            ' Example: "(A - B)" gives "(IIF(IsNull(A),0,A) - IIF(IsNull(B),0,B)) ".
            For d = 0 To lstDifferenceFlds.Items.Count - 1


                Dim regex As String = lstDifferenceFlds.Items(d).ToString
                Dim SplitItems As String() = regex.Split(" ")
                CreateQry = Nothing
                For s1 = 0 To SplitItems.Count - 1
                    Select Case SplitItems(s1)
                        Case "+"
                            CreateQry = CreateQry & SplitItems(s1) & " "
                        Case "-"
                            CreateQry = CreateQry & SplitItems(s1) & " "
                        Case "*"
                            CreateQry = CreateQry & SplitItems(s1) & " "
                        Case "/"
                            CreateQry = CreateQry & SplitItems(s1) & " "
                        Case Else
                            If SplitItems(s1).ToString.Contains("(") Then
                                CreateQry = CreateQry & "(IIF(IsNull(" & SplitItems(s1).TrimStart("(") & "),0,"
                                CreateQry = CreateQry & SplitItems(s1).TrimStart("(") & ") "
                            ElseIf SplitItems(s1).ToString.Contains(")") Then
                                CreateQry = CreateQry & "IIF(IsNull(" & SplitItems(s1).TrimEnd(")") & "),0,"
                                CreateQry = CreateQry & SplitItems(s1).TrimEnd(")") & ")) "
                            Else
                                CreateQry = CreateQry & "IIF(IsNull(" & SplitItems(s1) & "),0,"
                                CreateQry = CreateQry & SplitItems(s1) & ") "
                            End If
                    End Select
                Next

                ' Default compute sums the per-row expression per group and rounds it to two
                ' places, wrapping it as Round(Sum(...),2). From-result keeps the row expression
                ' unaggregated and only turns Nothing into an empty string. With neither option
                ' checked, the expression is used as built.
                If Rb_ComputeDefault.Checked = True Then
                    CreateQry = "Round(Sum(" & CreateQry & "),2)"
                ElseIf Rb_ComputeFromResult.Checked = True Then
                    Dim sa As String = CreateQry
                    If CreateQry Is Nothing Then
                        sa = ""
                    End If
                    If sa Is Nothing Then
                        sa = ""
                    End If
                    CreateQry = sa
                Else

                End If
                ' The alias is the item text with every space removed, so "(A - B)" becomes the
                ' column name [(A-B)].
                Dim TempStr As String = lstDifferenceFlds.Items(d).ToString
                Try
                    TempStr = TempStr.Replace(" ", "")
                Catch ex As Exception

                End Try
                DiffQry = DiffQry & CreateQry & " As [" & TempStr & "],"

            Next
            ' With no difference items DiffQry is still Nothing, so TrimEnd throws and the empty
            ' Catch leaves ClassifyDiff at whatever value it had.
            Try
                ClassifyDiff = DiffQry.TrimEnd(",")
            Catch ex As Exception

            End Try
            Try
                ' Only Total, Min, Max and Count satisfy this check, so a run with only First,
                ' Last or Average checked stops here. The difference columns and
                ' SetTotalsCondition above have already run by then.
                If chkBoxTotal.Checked = False And chkBoxMin.Checked = False And chkBoxMax.Checked = False And chkBoxCount.Checked = False Then
                    EndProgressBar()
                    MessageBox.Show("Please select at least one Summarise Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' The select list, the totals query and, with growth factor, the whole export run only
            ' when Svr_sCAAT_Active is False.
            If Svr_sCAAT_Active = False Then
                ' One pass per checked accumulation field, in checked order. Without growth factor
                ' QryFields keeps growing across passes, so the final list holds the columns of
                ' every field. With growth factor it is cleared at the start of each pass and each
                ' field gets its own export run.
                For AccumulationFields = 0 To lstAccuSelFlds.CheckedItems.Count - 1
                    SelFields = lstAccuSelFlds.CheckedItems(AccumulationFields).ToString

                    ' The cleaned name (no enclosing bracket, leading quote or spaces) is only
                    ' handed to SelectedNumericFld in growth factor mode; the SQL below uses the
                    ' checked item text as it stands, inside its own brackets.
                    SelFields = SelFields.TrimStart("[")
                    SelFields = SelFields.TrimEnd("]")
                    SelFields = SelFields.TrimStart("'")
                    SelFields = SelFields.Replace(" ", "")

                    If Chk_GrowthFactor.Checked = False Then
                    Else
                        QryFields = ""
                        SelectedNumericFld = SelFields
                    End If

                    Dim NumericFldName As String = Nothing
                    Dim NumericdCountName As String = Nothing
                    Dim conscore As OleDb.OleDbConnection = Nothing
                    Try
                        ' Grand sum and count of the field over the table in tabname, filtered by
                        ' gReActualcond as it stands now. tabname and s hold whatever earlier code
                        ' left in them; in growth factor mode, from the second field on, they and
                        ' gReActualcond come from the previous field's pass.
                        Dim ActiveAllAccuFld As String = "select sum([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]),count(([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "])) from [" & tabname & "] " & gReActualcond & ""
                        ' gREeCAATDemo selects the data source: the database file named in the
                        ' first string, or the workbook at path s read through the ACE Excel
                        ' driver with HDR=YES, so row 1 supplies the column names.
                        If gREeCAATDemo = True Then
                            conscore = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            conscore = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        conscore.Open()
                        Dim cmdConscore As New OleDb.OleDbCommand(ActiveAllAccuFld, conscore)
                        cmdConscore.CommandType = System.Data.CommandType.Text
                        Dim readConscore As OleDbDataReader
                        readConscore = cmdConscore.ExecuteReader
                        ' The aggregate returns one row. The sum is formatted with the invariant
                        ' culture so it goes into SQL with a decimal point, e.g. 1234.5 stays
                        ' "1234.5" under a comma-decimal locale. A null sum over zero rows makes
                        ' CDbl throw, and the empty Catch then leaves both values Nothing.
                        While readConscore.Read
                            NumericFldName = CDbl(readConscore.Item(0)).ToString(System.Globalization.CultureInfo.InvariantCulture)
                            NumericdCountName = CStr(readConscore.Item(1))
                        End While
                        readConscore.Close()
                    Catch ex As Exception

                    Finally
                        ' Finally disposes the connection whether the query succeeded or failed,
                        ' so it is closed before the next pass opens its own.
                        If conscore IsNot Nothing Then conscore.Dispose()
                    End Try

                    'To Generate select Statement to accept all select fields to display
                    If chkBoxFirst.Checked = True Then
                        ' First_ is computed with Min and Last_ with Max, so these columns give
                        ' the lowest and highest value of the field in each group. Every appended
                        ' column ends with a comma; the last one is removed before use.
                        QryFields = QryFields & "Min([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "])" & " as [First_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "],"
                    End If
                    If chkBocLast.Checked = True Then
                        QryFields = QryFields & " Max([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "])" & " as [Last_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "],"
                    End If
                    If chkBoxCount.Checked = True Then
                        ' Percentage of count is the group count over the sheet count, times 100.
                        ' Example: 5 of 20 gives 25. The sheet count is pasted into the SQL as
                        ' text; without a sheet count, or with 0, the column is left empty.
                        If NumericdCountName = Nothing Or NumericdCountName = "0" Then
                            QryFields = QryFields & "Count([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]) as [Count_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]" & "," & " ''" & " As [PercentageOfCount_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]" & ","
                        Else
                            QryFields = QryFields & "Count([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]) as [Count_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]" & ",((Count(([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "])))/" & NumericdCountName & ")*" & 100 & " As [PercentageOfCount_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]" & ","
                        End If
                    End If
                    If chkBoxMin.Checked = True Then
                        QryFields = QryFields & "Min([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "])" & " as [Min_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "],"
                    End If
                    If chkBoxMax.Checked = True Then
                        QryFields = QryFields & "Max([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "])" & " as [Max_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "],"
                    End If
                    If chkBoxAverage.Checked = True Then
                        QryFields = QryFields & "Avg([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "])" & " as [Avg_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "],"
                    End If
                    If chkBoxTotal.Checked = True Then
                        ' Total is the group sum rounded to two places; its percentage uses the
                        ' unrounded group sum over the grand sum, e.g. 250 of 1000 gives 25. A
                        ' grand sum of Nothing (which converts to 0 in this comparison) or zero
                        ' gives an empty-string percentage column, so no division by zero goes
                        ' into the SQL.
                        If NumericFldName = 0 Or NumericFldName = "0" Then
                            QryFields = QryFields & "Round(Sum([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]),2)" & " as [Total_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]," & " ''" & " As [PercentageOf" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]" & ","
                        Else
                            QryFields = QryFields & "Round(Sum([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]),2)" & " as [Total_" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]," & " ((Sum([" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]))/" & NumericFldName & ")*" & 100 & " As [PercentageOf" & lstAccuSelFlds.CheckedItems(AccumulationFields).ToString & "]" & ","
                        End If

                    End If
                    If Chk_GrowthFactor.Checked = False Then
                    Else
                        ' Drops the one trailing comma left by the last appended column, e.g.
                        ' "Min([A]) as [Min_A]," becomes "Min([A]) as [Min_A]".
                        QryFields = QryFields.Substring(0, QryFields.Length - 1)


                        ' The first key field decides grouping and sort order. Its item text ends
                        ' with a two-character suffix: "Region/D" gives gReFirstFld "[Region]" and
                        ' gReintFld "desc". With any other suffix gReintFld keeps its previous
                        ' value. An empty key list makes this line throw into the outer Catch.
                        lstKeySelFlds.SelectedIndex = 0
                        gReFirstFld = lstKeySelFlds.SelectedItem
                        OrderFields = gReFirstFld
                        gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 2)
                        OrderFields = OrderFields.Substring(gReFirstFld.Length)

                        If OrderFields = "/A" Then
                            gReintFld = "asc"
                        ElseIf OrderFields = "/D" Then
                            gReintFld = "desc"
                        Else

                        End If

                        gReFirstFld = "[" & gReFirstFld & "]"

                        gReSecFld = QryFields

                        gReRngFrom = TxtFrom.Text
                        gReRngTo = TxtTo.Text

                        ' A checked group field equal to the key field (case-insensitive under
                        ' Option Compare Text) is refused: tab 2 is shown with an error marker and
                        ' the method returns. This check runs on the first pass before any
                        ' workbook is opened, so a refusal exports nothing.
                        FirFld = Nothing
                        FirFld = lstKeySelFlds.SelectedItem
                        FirFld = FirFld.Substring(0, FirFld.Length - 2)
                        For i = 0 To lstGrpSelFlds.Items.Count - 1
                            If lstGrpSelFlds.GetItemChecked(i) = True Then
                                If (FirFld = lstGrpSelFlds.Items(i)) = True Then
                                    TabControl1.SelectedIndex = 2
                                    ErrorProvider1.SetError(lstGrpSelFlds, "Cannot Group By Field " & FirFld & "")
                                    Me.DialogResult = DialogResult.None
                                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                    Exit Sub
                                End If
                            End If
                        Next
                        ' Builds the WHERE clause from the All/Range option and the condition
                        ' text. Example: Range with "Amt > 0", From 1 and To 50 gives " WHERE Amt
                        ' > 0 AND  sc_no BETWEEN 1 AND 50". The From and To text goes into the SQL
                        ' as typed, and gReCondtoDisp carries only the typed condition, never the
                        ' range. With neither option checked both values are left as they were.
                        If OptAll.Checked = True And Trim(TxtCondition.Text) = Nothing Then
                            gReCondtoDisp = Nothing
                            gReActualcond = Nothing

                        ElseIf OptAll.Checked = True And Trim(TxtCondition.Text) <> Nothing Then
                            gReCondtoDisp = Trim(TxtCondition.Text)
                            gReActualcond = " WHERE " & Trim(TxtCondition.Text)
                        ElseIf OptRange.Checked = True And Trim(TxtCondition.Text) = Nothing Then
                            gReCondtoDisp = Trim(TxtCondition.Text)
                            gReActualcond = " WHERE  sc_no BETWEEN " & TxtFrom.Text & " AND " & TxtTo.Text
                        ElseIf OptRange.Checked = True And Trim(TxtCondition.Text) <> Nothing Then
                            gReCondtoDisp = Trim(TxtCondition.Text)
                            gReActualcond = " WHERE " & Trim(TxtCondition.Text) & " AND  sc_no BETWEEN " & TxtFrom.Text & " AND " & TxtTo.Text
                        End If

                        ' Appends the matching condition from the list: Nothing and "x>1" give "
                        ' WHERE x>1", while " WHERE Amt > 0" and "x>1" give " WHERE Amt > 0 AND
                        ' x>1".
                        Try
                            If gReActualcond = Nothing Then
                                If Classify_CompareCond = Nothing Then

                                Else
                                    gReActualcond = " WHERE " & Classify_CompareCond
                                End If
                            Else
                                If Classify_CompareCond = Nothing Then
                                    gReActualcond = gReActualcond
                                Else
                                    gReActualcond = gReActualcond & " AND " & Classify_CompareCond
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' Called once the WHERE clause and the select list are in the shared
                        ' variables, with the group-by list passed in.
                        AddGroupByFieldsPost(lstGrpSelFlds)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.DisplayFormulaBar = True


                        ' Audit copies of the shared values. EmptyAuditLogVariables runs below,
                        ' and this block is then assigned again with the min, max, increment and
                        ' period values added.
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReintFld = gReintFld
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReActualFuncName = "KeySummarise"
                        ALgRechkFunc = "KeySummarise"

                        'To storing the Selected Field in another variable to display in Heading
                        Try
                            ' A fresh list of the checked input fields' texts, in list order, is
                            ' kept for the result heading; an error here leaves the list partly
                            ' filled and the run goes on.
                            gRESelFld_ToDis = New ArrayList

                            For gRESelFld = 0 To Lst_SelInputFld.Items.Count - 1
                                If Lst_SelInputFld.GetItemChecked(gRESelFld) = True Then
                                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(gRESelFld).ToString)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' The form is asked to close before the export loop, but this method keeps
                        ' running and still reads the form's check boxes and lists below.
                        Me.Close()
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                        EmptyAuditLogVariables()

                        ''Audit Function Loading

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ALgReintFld = gReintFld
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp 'Condition to display
                        ALgReActualcond = gReActualcond 'Actual condition for accessing data
                        ALgReRngFrom = gReRngFrom 'Range From
                        ALgReRngTo = gReRngTo   'Range To
                        ALgReActualFuncName = "KeySummarise" 'Actual Function Name which is passed to sub to indicate which Function to run
                        'to retrieve Worksheet name fromm the excel file

                        GFName = "KeySummarise"
                        ' The workbook active at the start is remembered by name. It is never
                        ' reopened or closed here.
                        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Each listed workbook other than the one active at the start is opened
                        ' from eLambda_Filepath joined directly with its name, so that path must
                        ' end with a separator. Opening makes it the active workbook, so the
                        ' FullName read below is its path and becomes s, which the next field's
                        ' totals query reads.
                        For j As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            Dim Workbookpath As String = eLambda_WorkbookNames(j).ToString

                            If Workbookpath = Cp Then
                            Else
                                'Opening the Excel file 
                                Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & Workbookpath)
                            End If

                            'Getting the path from the opened workbook
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            'to add already existing sheet name
                            Dim Str As New ArrayList
                            ' Collects the sheet names of the active workbook; an error part-way
                            ' leaves a partial list, and sheets missing from it are skipped below.
                            Try
                                For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    Str.Add(ws.Name)
                                Next
                            Catch ex As Exception

                            End Try

                            ' Only names present in both eLambda_WorksheetNames and the workbook
                            ' are processed. ArrayList.Contains compares with String.Equals, so
                            ' this match is case-sensitive despite Option Compare Text. A missing
                            ' sheet jumps to nextSheet, which only ends the progress bar.
                            For i As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim SheetName As String = eLambda_WorksheetNames(i).ToString

                                If Str.Contains(SheetName) Then
                                Else
                                    GoTo nextSheet
                                End If
                                WINCER_PF.processThread.Show("Loading """ & SheetName & """ Results...Please Wait")

                                ' The "$" suffix is how the ACE Excel driver names a worksheet as
                                ' a table, e.g. sheet "Sales" is queried as [Sales$].
                                tabname = SheetName & "$"

                                ' A new FrmNavigate is made for each sheet; Obj1 refers to the
                                ' same object and is cleared after the sheet is done.
                                Dim obj As New FrmNavigate

                                STartProgressBar()
                                Dim Obj1 As FrmNavigate
                                Obj1 = obj
                                If Svr_sCAAT_Active = False Then
                                    ' A False result from FrmResultsEarlyBinding shows
                                    ' WINCER_Err_Msg and leaves the method at once, so later
                                    ' sheets, workbooks and fields are not processed and workbooks
                                    ' opened here stay open.
                                    If FrmResultsEarlyBinding() = True Then
                                        ' A harmonised sheet closes the form and jumps to skip2,
                                        ' ending the whole run. A result with no rows shows a
                                        ' message, then falls through to AddToAuditLog with a
                                        ' count of 0, as does any result when Excel sheet output
                                        ' is not selected.
                                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                            Me.Close()
                                            GoTo skip2
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            If Rb_ExcelSheet.Checked = True Then
                                                ''Displayed Default or FromResult after adding to the Classify table add results to Excel Sheet.
                                                AryClassifyFld.Clear()
                                                ' Both lists are emptied before the two FrmNavigate
                                                ' calls. Afterwards AryClassifyFld gives the sheets
                                                ' to copy into a new workbook and AryClassifyDel the
                                                ' sheets to delete from the source.
                                                AryClassifyDel.Clear()
                                                ' Alerts stay off through the sort, the sheet copy,
                                                ' SaveAs and the deletions, so Excel asks for no
                                                ' confirmations. They are turned back on at skip2 or
                                                ' when the save fails.
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False

                                                'Loading Classify Table
                                                obj.LoadClassify() ''For Export To Excel After Loading Classify Table

                                                obj.ExportToExcel()


                                                If Chk_GrowthFactor.Checked = True Then
                                                    If lstGrpSelFlds.CheckedItems.Count = 0 Then
                                                    Else
                                                        ' The used range address, e.g. "$A$1:$F$20", is
                                                        ' split at the colon and its second half becomes
                                                        ' "F20", so the rows sorted are A2:F20 and row 1 is
                                                        ' left out.
                                                        Dim worksheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                                                        Dim sheetaddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                                                        Dim WordArray As String() = sheetaddress.Split(":")
                                                        WordArray(1) = WordArray(1).Replace("$", "")
                                                        Dim GrpByFieldname As String = Nothing

                                                        ' Only the last checked group field survives this
                                                        ' loop; it is the one searched for in row 1.
                                                        For GrpBy = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                            GrpByFieldname = lstGrpSelFlds.CheckedItems(GrpBy).ToString
                                                        Next

                                                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                                                        ' Searches row 1 for a cell whose whole content
                                                        ' equals the group field name, ignoring case, and
                                                        ' selects it as the column to sort on.
                                                        Globals.ThisAddIn.Application.Selection.Find(What:=GrpByFieldname & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows _
                         , SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                         SearchFormat:=False).Select()

                                                        Dim CellAddress As String = Globals.ThisAddIn.Application.Selection.Address()
                                                        ' The found cell's address is passed through
                                                        ' REMOVEALPHA, and the result joined with "2" names
                                                        ' the sort key cell in the first data row.
                                                        CellAddress = REMOVEALPHA(CellAddress)
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(worksheetname & "").Sort.SortFields.Clear()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(worksheetname & "").Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(CellAddress & "2"), _
                                      SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)

                                                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(worksheetname & "").Sort

                                                            ' Header is xlNo because the range already starts at
                                                            ' row 2, so the title row is never part of the sort.
                                                            .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & WordArray(1) & ""))
                                                            .Header = XlYesNoGuess.xlNo
                                                            .MatchCase = False
                                                            .Orientation = Microsoft.Office.Interop.Excel.Constants.xlTopToBottom
                                                            .SortMethod = XlSortMethod.xlPinYin
                                                            .Apply()
                                                        End With
                                                    End If
                                                    ' These run only after the sort, in this fixed
                                                    ' order, and Add_GroupBy runs only when a group
                                                    ' field is checked.
                                                    RunningTotal()
                                                    Add_GrowthFactor()
                                                    Add_ChangeFactor()
                                                    ''For sorting by Group by field in growth factor
                                                    If lstGrpSelFlds.CheckedItems.Count = 0 Then
                                                    Else
                                                        Add_GroupBy()
                                                    End If

                                                    ' After alignment, every cell whose whole value is
                                                    ' "#DIV/0!" is replaced with 0. Any failure here is
                                                    ' ignored, and A2 is selected to finish.
                                                    ExcelSheetManualAlignment()
                                                    Try
                                                        Globals.ThisAddIn.Application.Cells.Select()
                                                        Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", _
                                                         LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                                                         MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                                        Globals.ThisAddIn.Application.Range("A2").Select()
                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                                Try
                                                    ''Saving Sheet to New File
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        Dim ExcelSheetLoc_Path As String = ExcelSheetLoc_WBLocation
                                                        ' The file name is the sheet name, the 1-based
                                                        ' workbook position and the entered name, e.g.
                                                        ' "Sales_2_Out.xlsx" for sheet Sales in the second
                                                        ' listed workbook. It is joined to the location with
                                                        ' no separator added.
                                                        NewFileName = SheetName & "_" & (j + 1) & "_" & ExcelSheetLoc_WBName
                                                        Dim NoOfClassifyFieldsCnt As Integer = 0
                                                        NoOfClassifyFieldsCnt = AryClassifyFld.Count

                                                        ' One or two classify sheets are selected and
                                                        ' copied. Copy with no destination puts them in a
                                                        ' new workbook that becomes active, and that is the
                                                        ' workbook SaveAs writes in xlsx format.
                                                        Select Case NoOfClassifyFieldsCnt
                                                            Case 1
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()

                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()

                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                                            Case 2
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()

                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()

                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                        End Select
                                                        ChDir(ExcelSheetLoc_Path)
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=ExcelSheetLoc_Path & NewFileName, FileFormat:=XlFileFormat.xlOpenXMLWorkbook)
                                                    End If

                                                Catch ex As Exception
                                                    ' A failed copy or save restores alerts and screen
                                                    ' updating, reports the message and ends the whole
                                                    ' method.
                                                    EndProgressBar()
                                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Exit Sub
                                                End Try
                                                Try
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        ' Returns to the source workbook by name and deletes
                                                        ' each sheet in AryClassifyDel with alerts off; an
                                                        ' error stops the remaining deletions silently.
                                                        Globals.ThisAddIn.Application.Workbooks(Workbookpath).Activate()
                                                        'Deleting All the Fields
                                                        For K As Integer = 0 To AryClassifyDel.Count - 1
                                                            Dim delete As String = Nothing
                                                            delete = AryClassifyDel(K).ToString
                                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                                            Globals.ThisAddIn.Application.Sheets(delete).Delete()
                                                        Next
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ' GoTo nextSheet goes on with the next listed sheet
                                                ' once this sheet is exported to Excel.
                                                ' AddToAuditLog below is not reached on this path.
                                                GoTo nextSheet
                                            End If
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If

                                    ' Logs the row count for this sheet. It is reached when rows
                                    ' were found without Excel sheet output, or when no rows were
                                    ' found.
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)

                                End If
                                Obj1 = Nothing
                                ' Fits the column widths of whichever sheet is active now and
                                ' selects A1.
                                Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
nextSheet:
                                ' Every processed or skipped sheet ends the progress bar here.
                                EndProgressBar()
                            Next

                            ' Workbooks this loop opened are saved while active and closed by
                            ' name; the starting workbook stays open and is not saved here.
                            If Workbookpath = Cp Then
                            Else
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                'Close the Workbook
                                Globals.ThisAddIn.Application.Workbooks(Workbookpath).close()
                            End If
                        Next
Skip:
                    End If
                Next
            End If
            If Chk_GrowthFactor.Checked = False Then
                ' Without growth factor, the setup below runs once with the columns of all fields
                ' and the export loop then runs once. It mirrors the growth factor block but has
                ' no sort or factor steps. This line removes the trailing comma.
                QryFields = QryFields.Substring(0, QryFields.Length - 1)


                ' Same key-field parsing as in the growth factor block: "Region/D" gives
                ' "[Region]" and "desc".
                lstKeySelFlds.SelectedIndex = 0
                gReFirstFld = lstKeySelFlds.SelectedItem
                OrderFields = gReFirstFld
                gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 2)
                OrderFields = OrderFields.Substring(gReFirstFld.Length)

                If OrderFields = "/A" Then
                    gReintFld = "asc"
                ElseIf OrderFields = "/D" Then
                    gReintFld = "desc"
                Else

                End If

                gReFirstFld = "[" & gReFirstFld & "]"

                gReSecFld = QryFields

                gReRngFrom = TxtFrom.Text
                gReRngTo = TxtTo.Text

                FirFld = Nothing
                FirFld = lstKeySelFlds.SelectedItem
                FirFld = FirFld.Substring(0, FirFld.Length - 2)
                ' Grouping by the key field is refused here, before any workbook is touched.
                For i = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(i) = True Then
                        If (FirFld = lstGrpSelFlds.Items(i)) = True Then
                            TabControl1.SelectedIndex = 2
                            ErrorProvider1.SetError(lstGrpSelFlds, "Cannot Group By Field " & FirFld & "")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
                ' Same WHERE rules as in the growth factor block. With neither option checked,
                ' gReActualcond stays Nothing, as cleared at the top.
                If OptAll.Checked = True And Trim(TxtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                ElseIf OptAll.Checked = True And Trim(TxtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(TxtCondition.Text)
                    gReActualcond = " WHERE " & Trim(TxtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(TxtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(TxtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & TxtFrom.Text & " AND " & TxtTo.Text
                ElseIf OptRange.Checked = True And Trim(TxtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(TxtCondition.Text)
                    gReActualcond = " WHERE " & Trim(TxtCondition.Text) & " AND  sc_no BETWEEN " & TxtFrom.Text & " AND " & TxtTo.Text
                End If

                ' Merges the matching condition into the clause in the same way as the growth
                ' factor block.
                Try
                    If gReActualcond = Nothing Then
                        If Classify_CompareCond = Nothing Then

                        Else
                            gReActualcond = " WHERE " & Classify_CompareCond
                        End If
                    Else
                        If Classify_CompareCond = Nothing Then
                            gReActualcond = gReActualcond
                        Else
                            gReActualcond = gReActualcond & " AND " & Classify_CompareCond
                        End If
                    End If
                Catch ex As Exception

                End Try

                AddGroupByFieldsPost(lstGrpSelFlds)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True


                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReintFld = gReintFld
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReActualFuncName = "KeySummarise"
                ALgRechkFunc = "KeySummarise"

                'To storing the Selected Field in another variable to display in Heading
                Try
                    gRESelFld_ToDis = New ArrayList

                    For gRESelFld = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(gRESelFld) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(gRESelFld).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' Close is requested before the loop; the method keeps running and reads the
                ' form's controls below.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                EmptyAuditLogVariables()

                ''Audit Function Loading

                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp 'Condition to display
                ALgReActualcond = gReActualcond 'Actual condition for accessing data
                ALgReRngFrom = gReRngFrom 'Range From
                ALgReRngTo = gReRngTo   'Range To
                ALgReActualFuncName = "KeySummarise" 'Actual Function Name which is passed to sub to indicate which Function to run
                'to retrieve Worksheet name fromm the excel file

                GFName = "KeySummarise"
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Unlike the growth factor loop, no workbook is opened or closed here.
                For j As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim Workbookpath As String = eLambda_WorkbookNames(j).ToString

                    ' This path expects each listed workbook to be open already and only activates
                    ' its window. If that fails, this workbook is skipped.
                    Try
                        'Activating the workbook window
                        Globals.ThisAddIn.Application.Windows(Workbookpath & "").Activate()
                    Catch ex As Exception
                        Continue For
                    End Try


                    'Getting the path from the opened workbook
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    ' Cp is reset to each processed workbook's name, so the deletions below return
                    ' to this workbook after a new-workbook save.
                    Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    'to add already existing sheet name
                    Dim Str As New ArrayList
                    Try
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            Str.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    ' Same case-sensitive sheet match as above; sheets the workbook lacks jump to
                    ' nextSheet2.
                    For i As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim SheetName As String = eLambda_WorksheetNames(i).ToString

                        If Str.Contains(SheetName) Then
                        Else
                            GoTo nextSheet2
                        End If
                        WINCER_PF.processThread.Show("Loading """ & SheetName & """ Results...Please Wait")

                        ' Table name with the "$" suffix the ACE Excel driver expects.
                        tabname = SheetName & "$"

                        Dim obj As New FrmNavigate

                        STartProgressBar()
                        Dim Obj1 As FrmNavigate
                        Obj1 = obj
                        If Svr_sCAAT_Active = False Then
                            If FrmResultsEarlyBinding() = True Then
                                ' A harmonised sheet ends the whole run through skip2; a result
                                ' with no rows only shows a message and moves on to the next
                                ' sheet.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo skip2
                                ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If Rb_ExcelSheet.Checked = True Then
                                        ''Displayed Default or FromResult after adding to the Classify table add results to Excel Sheet.
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        'Loading Classify Table
                                        obj.LoadClassify() ''For Export To Excel After Loading Classify Table

                                        ' Without growth factor the exported sheet goes straight
                                        ' to saving, with no sort, running total or factor steps.
                                        obj.ExportToExcel()
                                        ''Saving Sheet to New File
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim ExcelSheetLoc_Path As String = ExcelSheetLoc_WBLocation
                                                ' Same naming as above, e.g. "Sales_1_Out.xlsx" for
                                                ' sheet Sales in the first listed workbook.
                                                NewFileName = SheetName & "_" & (j + 1) & "_" & ExcelSheetLoc_WBName
                                                Dim NoOfClassifyFieldsCnt As Integer = 0
                                                NoOfClassifyFieldsCnt = AryClassifyFld.Count

                                                Select Case NoOfClassifyFieldsCnt
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()

                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()

                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()

                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()

                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                End Select
                                                ChDir(ExcelSheetLoc_Path)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=ExcelSheetLoc_Path & NewFileName, FileFormat:=XlFileFormat.xlOpenXMLWorkbook)
                                            End If

                                        Catch ex As Exception
                                            EndProgressBar()
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End Try
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                ' Cp here is the processed workbook's name, set
                                                ' above.
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                'Deleting All the Fields
                                                For K As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim delete As String = Nothing
                                                    delete = AryClassifyDel(K).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(delete).Delete()
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Else
                                ' Ends the whole run at the first sheet whose results cannot be
                                ' produced.
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                        End If
                        Obj1 = Nothing
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
nextSheet2:
                        EndProgressBar()
                    Next

                    ' Saves whichever workbook is active after its sheets are done; the workbook
                    ' stays open.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            Else
                ' Growth factor runs did all their work inside the field loop, so they jump to
                ' skip1 and skip the cursor reset that follows the Try.
                GoTo skip1
            End If
        Catch ex As Exception
            ' Any escaped exception closes the form and shows the common message; the alert and
            ' screen-updating lines at skip2 are not reached from here.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
skip1:
        ' Reached by both paths after their loops: the form is closed and the progress bar ended.
        Me.Close()
        EndProgressBar()
skip2:
        ' Restores Excel's alerts and screen updating, which the export turns off. skip2 is also
        ' where a harmonised sheet ends the run.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
