' Handles the OK button of the key-field summarise dialog. It checks the user's choices, turns
' them into SQL fragments held in shared globals, then creates a FrmNavigate and calls
' FrmResultsEarlyBinding, whose data set cDs is either exported to an Excel sheet through
' LoadClassify and ExportToExcel or shown in the FrmNavigate grid. SetTotalsCondition builds the
' filter first, so that per-field grand sum and count queries over OleDb can supply the
' denominators of the percentage columns. Aggregate columns go into keyfldstr, computed-field
' expressions into ClassifyDiff, matching-field conditions into Classify_CompareCond and the WHERE
' clause into gReActualcond, and the ALg globals copy these for the audit log. With the growth
' factor option each checked accumulation field is summarised and output in its own pass inside
' the loop; without it the loop gathers the columns of all fields and one query runs after the
' loop.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports SolroTix.ExtensionMethods

Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation failures return early with Exit Sub and leave the form open. An exception
    ''' reaching the outer Try instead closes the form, stops the progress bar and shows
    ''' WINCER_Err_Msg. Under Option Compare Text, the = and &lt;&gt; string tests in this file,
    ''' such as the "True" flags and the "/A" and "/D" suffixes, ignore letter case.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' When eLambda_Status holds "True", the whole summarise is left to
        ' eLambda_KeyfieldSummarise_Function, and none of the checks or query building below runs.
        If eLambda_Status = "True" Then
            eLambda_KeyfieldSummarise_Function()
            Exit Sub
        End If

        Try
            ' When a saved template is being updated, it is flagged as modified and its selected
            ' row is deleted before the new settings are processed. Any error there is swallowed,
            ' so the summarise still goes ahead.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        ' Starts the progress bar and resets state from an earlier run. gReActualcond is cleared
        ' so that, if neither OptAll nor OptRange is checked, SetTotalsCondition leaves the filter
        ' empty instead of reusing an old one.
        STartProgressBar()
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        gReActualcond = Nothing

        ' GroupByValidation runs only when the growth factor is on and at least one group-by field
        ' is checked. No result from it is read here, so the handler continues after it either
        ' way.
        If Chk_GrowthFactor.Checked = True Then
            If lstGrpSelFlds.CheckedItems.Count = 0 Then
            Else
                GroupByValidation()
            End If
        End If

        Try
            ' In VB a string compared with Nothing treats Nothing as an empty string, so this test
            ' means the compute condition box holds non-blank text. Such a condition with no entry
            ' in lstDifferenceFlds stops the run with a message.
            If Trim(Txt_SelectedComputeCond.Text) <> Nothing Then
                If lstDifferenceFlds.Items.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Please Add the Computed field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            Dim keyfldstr As String = Nothing
            ' At least one accumulation field must be checked. Otherwise the second tab is brought
            ' forward with an error marker on the list, the cursor is reset and the handler
            ' returns.
            If lstAccuSelFlds.CheckedItems.Count = 0 Then
                EndProgressBar()
                Me.TabControl1.SelectedIndex = 1
                Me.ErrorProvider1.SetError(lstAccuSelFlds, "Please select the field for accumulation")
                ' A DialogResult of None keeps a modally shown form open after the click, so the
                ' user can correct the selection.
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            Else
                ' For output to a new workbook, both the save location and the workbook name must
                ' be set before any query is built; either one missing stops the run.
                If Rb_ExcelSheet.Checked = True Then
                    If ExcelSheetLoc_NewWB = "New_WB" Then
                        If ExcelSheetLoc_WBLocation = Nothing Then
                            EndProgressBar()
                            MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        If ExcelSheetLoc_WBName = Nothing Then
                            EndProgressBar()
                            MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
                Try
                    Dim Author_flds As String
                    Author_flds = Nothing
                    Classify_CompareCond = Nothing
                    Try
                        ' The conditions are joined with " AND ", and then the trailing " AND " is
                        ' removed one character class at a time. Example: "X>1 AND Y<2 AND "
                        ' becomes "X>1 AND Y<2". The space before AND stops TrimEnd("A") from
                        ' eating into the last condition. With an empty list, Author_flds stays
                        ' Nothing and is read as empty, so Classify_CompareCond stays Nothing (no
                        ' extra condition) and the DisplayFlds trims still run.
                        For intitem As Integer = 0 To Me.lstAuthMatchingNumFlds.Items.Count - 1
                            Author_flds = Author_flds & lstAuthMatchingNumFlds.Items(intitem).ToString & " AND "
                        Next
                        Author_flds = If(Author_flds, "").TrimEnd(" ")
                        Author_flds = Author_flds.TrimEnd("D")
                        Author_flds = Author_flds.TrimEnd("N")
                        Author_flds = Author_flds.TrimEnd("A")
                        Author_flds = Author_flds.TrimEnd(" ")

                        ' Classify_CompareCond is later joined into gReActualcond with AND, both
                        ' in SetTotalsCondition and in the filter of the grouped query.
                        If Author_flds <> "" Then Classify_CompareCond = Author_flds
                        DisplayFlds = DisplayFlds.TrimEnd(",")
                        DisplayGrpFlds = DisplayGrpFlds.TrimEnd(",")
                    Catch ex As Exception
                    End Try

                    ' Display_Condition records which compute option was chosen. If neither radio
                    ' button is checked, it is not assigned here.
                    If Rb_Comp_FromResults.Checked = True Then
                        Display_Condition = "ResultForm"
                    ElseIf Rb_Comp_Default.Checked = True Then
                        Display_Condition = "Default"
                    End If
                Catch ex As Exception
                End Try

                ' The filter is built here as well, so the totals query below covers the same
                ' rows as the grouped query.
                SetTotalsCondition()

                Try
                    Dim compstr As String
                    compstr = Nothing
                    DiffQry = Nothing
                    ' Each computed-field entry becomes one SQL column, with every operand wrapped
                    ' so that a null counts as zero. Example: "(A + B) * C" gives
                    ' "(IIF(IsNull(A),0,A) + IIF(IsNull(B),0,B) ) * IIF(IsNull(C),0,C) ".
                    For i As Integer = 0 To Me.lstDifferenceFlds.Items.Count - 1
                        Dim diffarray As String
                        Dim diffarry() As String
                        diffarray = lstDifferenceFlds.Items(i).ToString   '3cr1-4dr1

                        ' Tokens are split on single spaces, so operators must stand apart from
                        ' operands. Only a bare +, -, * or / passes through unchanged; any other
                        ' token is treated as a field, with its leading "(" or trailing ")" kept
                        ' outside the IIF.
                        diffarry = diffarray.Split(" ")   '3cr1-4dr1
                        compstr = Nothing
                        For Each myword As String In diffarry
                            If myword = "+" Or myword = "-" Or myword = "*" Or myword = "/" Then
                                compstr = compstr & myword & " "
                            ElseIf myword.Contains("(") Then
                                compstr = compstr & "(" & "IIF(IsNull(" & myword.TrimStart("(") & "),0," & myword.TrimStart("(") & ") "
                            ElseIf myword.Contains(")") Then
                                compstr = compstr & "IIF(IsNull(" & myword.TrimEnd(")") & "),0," & myword.TrimEnd(")") & ")) "
                            Else
                                compstr = compstr & "IIF(IsNull(" & myword & "),0," & myword & ") "
                            End If
                        Next

                        ' The default option sums the expression within each group. The
                        ' from-result option rounds the row-level expression without Sum. If
                        ' neither is checked, compstr is used as built, unrounded.
                        If Rb_ComputeDefault.Checked = True Then
                            compstr = "Round(Sum(" & compstr & "),2)"

                        ElseIf Rb_ComputeFromResult.Checked = True Then
                            compstr = "Round((" & compstr & "),2)"

                        End If

                        Dim diffarraytemp As String
                        diffarraytemp = diffarray
                        Try
                            diffarraytemp = diffarraytemp.Replace(" ", "")
                        Catch ex As Exception
                        End Try

                        ' The column alias is the entry text with its spaces removed. For example,
                        ' "(A + B) * C" is aliased as [(A+B)*C], and the columns are joined with
                        ' commas.
                        DiffQry = DiffQry & compstr & " As ["
                        DiffQry = DiffQry & diffarraytemp & "],"
                    Next
                    ' With no computed fields, DiffQry stays Nothing, TrimEnd raises, and the
                    ' empty Catch leaves ClassifyDiff unassigned by this run.
                    ClassifyDiff = DiffQry.TrimEnd(",")
                Catch ex As Exception
                End Try

                Try
                    ' Only Total, Min, Max or Count satisfies this check. First, Last, Average or
                    ' MVF alone still stops the run.
                    If chkBoxTotal.Checked = False And chkBoxMin.Checked = False And chkBoxMax.Checked = False And chkBoxCount.Checked = False Then
                        EndProgressBar()
                        MessageBox.Show("Please select at least one Summarise Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

                ' Summarise columns are built only when Svr_sCAAT_Active is False.
                If Svr_sCAAT_Active = False Then
                    '-----------------------------------------------------------------------------------------------------
                    '                   Key field Summarise  start
                    '-----------------------------------------------------------------------------------------------------
                    For i As Integer = 0 To lstAccuSelFlds.CheckedItems.Count - 1
                        Dim keyfldstr1 As String
                        ' Holds the bare field name for the growth factor. Example: "[Net Amount]"
                        ' loses its brackets and its space and becomes "NetAmount".
                        keyfldstr1 = lstAccuSelFlds.CheckedItems(i).ToString
                        keyfldstr1 = keyfldstr1.TrimStart("[")
                        keyfldstr1 = keyfldstr1.TrimEnd("]")
                        keyfldstr1 = keyfldstr1.TrimStart("'")
                        keyfldstr1 = keyfldstr1.Replace(" ", "")

                        'If conditions added for growth factor
                        If Chk_GrowthFactor.Checked = True Then
                            ' With the growth factor on, keyfldstr starts empty for each field, so
                            ' every pass builds a query for that one field. Without it, columns
                            ' from all fields pile up in one string.
                            keyfldstr = ""
                            SelectedNumericFld = keyfldstr1
                        End If

                        Dim TsumFirst As String = Nothing
                        Dim TsumSec As String = Nothing

                        Try
                            'added on 1 dec 202-issue was due to unchecking the last checkbox the count was retaining 24 which lead to recordcount issue
                            Dim SumCntstr As String = "select sum([" & lstAccuSelFlds.CheckedItems(i).ToString & "]),count(([" + lstAccuSelFlds.CheckedItems(i).ToString & "])) from [" & tabname & "] " & gReActualcond & "" & ""
                            Dim accesscn As OleDb.OleDbConnection
                            ' Demo mode reads a fixed local Access database. Otherwise the source
                            ' is the workbook at the path in s, read through the ACE provider.
                            If gREeCAATDemo = True Then

                                '-----------------------------------------------Demo eCAAT-----------------------------------------
                                accesscn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                            Else
                                ' HDR=YES makes the first worksheet row supply the column names,
                                ' so the bracketed field names in the query must match those
                                ' header cells.
                                accesscn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                            End If

                            ' Using disposes the connection even when the query fails. Any error
                            ' falls to the empty Catch, and the totals then stay Nothing.
                            Using accesscn
                            accesscn.Open()
                            Dim accescmdAgeing As New OleDb.OleDbCommand(SumCntstr, accesscn)
                            accescmdAgeing.CommandType = CommandType.Text
                            Dim rdAgeing As OleDb.OleDbDataReader
                            rdAgeing = accescmdAgeing.ExecuteReader()
                            ' The aggregate query returns one row, so this loop reads it once. A
                            ' DBNull sum cannot be converted to String, so a field with no
                            ' non-null values leaves both totals as Nothing.
                            While rdAgeing.Read
                                TsumFirst = rdAgeing(0)
                                TsumSec = rdAgeing(1)
                            End While
                            rdAgeing.Close()
                            End Using
                        Catch ex As Exception
                        End Try

                        ' First_ is produced with Min and Last_ with Max, so these columns hold
                        ' the smallest and largest value in each group, whatever the row order.
                        If chkBoxFirst.Checked = True Then
                            keyfldstr = keyfldstr & "Min([" & lstAccuSelFlds.CheckedItems(i).ToString & "]) as [First_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","
                        End If
                        If chkBocLast.Checked = True Then
                            keyfldstr = keyfldstr & " Max([" & lstAccuSelFlds.CheckedItems(i).ToString & "]) as [Last_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","
                        End If


                        ' The count columns are added only when the Count option is checked.
                        If chkBoxCount.Checked = True Then

                            keyfldstr = keyfldstr & "Count([" & lstAccuSelFlds.CheckedItems(i).ToString & "]) as [Count_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","

                            ' The percentage of count is the group count divided by the grand
                            ' count, times 100. Example: 5 of 20 rows gives 25. TsumSec is
                            ' concatenated into the SQL as literal text; without a grand count, or
                            ' with 0, the percentage column is written as an empty string.
                            If TsumSec = Nothing Or TsumSec = "0" Then
                                keyfldstr = keyfldstr & "'' As [PercentageOfCount_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","
                            Else
                                keyfldstr = keyfldstr & "((Count(([" & lstAccuSelFlds.CheckedItems(i).ToString & "])))/" & TsumSec & ")" & "*100 As [PercentageOfCount_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","
                            End If

                        End If

                        If chkBoxMin.Checked = True Then
                            keyfldstr = keyfldstr & "Min([" & lstAccuSelFlds.CheckedItems(i).ToString & "]) as [Min_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","
                        End If
                        If chkBoxMax.Checked = True Then
                            keyfldstr = keyfldstr & "Max([" & lstAccuSelFlds.CheckedItems(i).ToString & "]) as [Max_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","
                        End If
                        If chkBoxAverage.Checked = True Then
                            keyfldstr = keyfldstr & "Avg([" & lstAccuSelFlds.CheckedItems(i).ToString & "]) as [Avg_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","
                        End If

                        ' The total is rounded to two places. When the grand sum is zero, its
                        ' percentage column is an empty string, which avoids a division by zero in
                        ' the query.
                        If chkBoxTotal.Checked = True Then

                            If TsumFirst = 0 Or TsumFirst = "0" Then
                                keyfldstr = keyfldstr & "Round(Sum([" & lstAccuSelFlds.CheckedItems(i).ToString & "]),2) as [Total_" & lstAccuSelFlds.CheckedItems(i).ToString & "], '' As [PercentageOf" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","

                            Else
                                ' The grand sum is written into the SQL using the invariant
                                ' culture, so its decimal separator is always a dot. Example: a
                                ' group sum of 500 over a grand sum of 2000 gives 500/2000*100 =
                                ' 25.
                                keyfldstr = keyfldstr & "Round(Sum([" & lstAccuSelFlds.CheckedItems(i).ToString & "]),2) as [Total_" & lstAccuSelFlds.CheckedItems(i).ToString & "], ((Sum([" & lstAccuSelFlds.CheckedItems(i).ToString & "]))/" & CDbl(TsumFirst).ToString(System.Globalization.CultureInfo.InvariantCulture) & ")" & "*100 As [PercentageOf" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","

                            End If

                        End If

                        If Chk_MVF.Checked = True Then
                            ' MVF is the group's range as a percentage of its maximum. Example:
                            ' Max 200 and Min 50 give (200-50)*100/200 = 75.
                            keyfldstr = keyfldstr & "((Max([" & lstAccuSelFlds.CheckedItems(i).ToString & "]) - Min([" & lstAccuSelFlds.CheckedItems(i).ToString & "])) * 100 / Max([" & lstAccuSelFlds.CheckedItems(i).ToString & "])) as [MVF_" & lstAccuSelFlds.CheckedItems(i).ToString & "]" & ","

                        End If
                        'MVF Addtn 09/09/23

                        'Growth Factor Calculation
                        If Chk_GrowthFactor.Checked = True Then
                            ' Drops the trailing comma left by the last column appended, so
                            ' gReSecFld is a clean select list for this one field.
                            keyfldstr = keyfldstr.Substring(0, keyfldstr.Length - 1)

                            ' The first key field carries a two-character sort suffix. Example:
                            ' "Amount/D" gives gReFirstFld "Amount", OrderFields "/D" and so
                            ' "desc". An empty key list makes SelectedIndex raise, which sends
                            ' control to the outer Catch.
                            lstKeySelFlds.SelectedIndex = 0
                            gReFirstFld = CStr(lstKeySelFlds.SelectedItem)
                            OrderFields = gReFirstFld

                            gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 2)

                            OrderFields = OrderFields.Substring(gReFirstFld.Length)

                            ' With any suffix other than /A or /D, gReintFld keeps whatever value
                            ' it already had.
                            If OrderFields = "/A" Then
                                gReintFld = "asc"
                            ElseIf OrderFields = "/D" Then
                                gReintFld = "desc"
                            End If

                            gReFirstFld = "[" & gReFirstFld & "]"

                            gReSecFld = keyfldstr

                            gReRngFrom = txtFrom.Text
                            gReRngTo = txtTo.Text


                            'Added for growth factor
                            'Restricts selecting the same field in group by and accumulation
                            FirFld = Nothing
                            FirFld = lstKeySelFlds.SelectedItem
                            ' The key field without its suffix may not also be a checked group-by
                            ' field. The comparison ignores case, so "amount" and "Amount" clash.
                            FirFld = FirFld.Substring(0, FirFld.Length - 2)

                            For iGrpBy As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                                If lstGrpSelFlds.GetItemChecked(iGrpBy) Then
                                    If FirFld = lstGrpSelFlds.Items(iGrpBy) Then
                                        TabControl1.SelectedIndex = 2
                                        ErrorProvider1.SetError(lstGrpSelFlds, "Cannot Group By Field " & FirFld & "")
                                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        Exit Sub
                                    End If
                                End If
                            Next

                            'condition disp. common for all functions starts
                            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                                gReCondtoDisp = Nothing
                                gReActualcond = Nothing

                            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                                gReCondtoDisp = Trim(txtCondition.Text)
                                gReActualcond = " WHERE " & Trim(txtCondition.Text)
                            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                                gReCondtoDisp = Trim(txtCondition.Text)
                                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
                            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                                gReCondtoDisp = Trim(txtCondition.Text)
                                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
                            End If

                            'condition disp. common for all functions ends

                            Try
                                ' Appends the matching-field conditions. Example: " WHERE Amt>0"
                                ' plus "X>1 AND Y<2" gives " WHERE Amt>0 AND X>1 AND Y<2"; with no
                                ' filter at all, it becomes " WHERE X>1 AND Y<2".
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

                            Call AddGroupByFieldsPost(Me.lstGrpSelFlds)

                            ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            ThisAddIn.Application.DisplayFormulaBar = True

                            ' Copies the query settings into the ALg globals under the function
                            ' name "KeySummarise", so the audit log and the results step see the
                            ' same values as the query.
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReActualFuncName = "KeySummarise"
                            ALgRechkFunc = "KeySummarise"
                            Try
                                ' Collects the checked input fields, in list order, into a new
                                ' gRESelFld_ToDis for display with the results.
                                gRESelFld_ToDis = New ArrayList
                                For intitem As Integer = 0 To Me.Lst_SelInputFld.Items.Count - 1
                                    If Me.Lst_SelInputFld.GetItemChecked(intitem) = True Then
                                        gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(intitem).ToString)
                                    End If
                                Next
                            Catch ex As Exception
                            End Try


                            Me.Close()

                            ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                            '-------------------------Audit Log-----------------08/09/2009
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgReintFld = gReintFld
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReActualFuncName = "KeySummarise"
                            GFName = "KeySummarise"
                            '-------------------------End Audit Log-----------------

                            Cp = ThisAddIn.Application.ActiveWorkbook.Name

                            Dim objMDL = New FrmNavigate

                            STartProgressBar()
                            'Code for Recordlimit start
                            With objMDL
                                If Svr_sCAAT_Active = False Then
                                    If FrmResultsEarlyBinding() = True Then
                                        ' If the results step reports a harmonised sheet, the
                                        ' handler closes the form, restores alerts and screen
                                        ' updating, and ends without exporting or logging.
                                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                            Me.Close()
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Exit Sub
                                        End If

                                        ' An empty first table in cDs ends the run with "No
                                        ' Records Found". Alerts and screen updating are restored
                                        ' first, because the Excel path turns them off.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If

                                        ' Excel output. The sheet lists are emptied before
                                        ' LoadClassify and ExportToExcel, and prompts and
                                        ' repainting are switched off while sheets are created.
                                        If Rb_ExcelSheet.Checked = True Then
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()

                                            ThisAddIn.Application.DisplayAlerts = False
                                            ThisAddIn.Application.ScreenUpdating = False
                                            'Creating New Sheet in New Workbook

                                            .LoadClassify()
                                            .ExportToExcel()

                                            'code added on 11102022 for growth factor to work in excel
                                            If Chk_GrowthFactor.Checked = True Then
                                                If lstGrpSelFlds.CheckedItems.Count = 0 Then

                                                Else
                                                    Dim activesheetname As String = ThisAddIn.Application.ActiveSheet.Name
                                                    ' UsedRange.Address looks like "$A$1:$F$40". Its
                                                    ' second part, with the dollar signs removed, gives
                                                    ' "F40", the bottom-right corner of the sort range.
                                                    ' A one-cell used range has no colon, and indexing
                                                    ' the second part then raises.
                                                    Dim AlphabetRange As String = ThisAddIn.Application.ActiveSheet.UsedRange.Address
                                                    Dim s1rangefigure() As String
                                                    s1rangefigure = AlphabetRange.Split(":")
                                                    s1rangefigure(1) = s1rangefigure(1).Replace("$", "")
                                                    'Code For sorting
                                                    Dim SortFields As String = Nothing

                                                    ' Each pass overwrites SortFields, so only the last
                                                    ' checked group-by field is used as the sort key.
                                                    For ll As Integer = 0 To Me.lstGrpSelFlds.CheckedItems.Count - 1
                                                        SortFields = lstGrpSelFlds.CheckedItems(ll).ToString
                                                    Next

                                                    ' Looks for that field's name as a whole-cell,
                                                    ' case-insensitive match in the header row and
                                                    ' selects the matching cell.
                                                    ThisAddIn.Application.Rows("1:1").Select

                                                    ThisAddIn.Application.Selection.Find(What:=SortFields, After:=ThisAddIn.Application.ActiveCell,
              LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole,
              SearchOrder:=Excel.XlSearchOrder.xlByRows,
              SearchDirection:=Excel.XlSearchDirection.xlNext,
              MatchCase:=False, SearchFormat:=False).Select()
                                                    Dim strcd1 As String

                                                    ' The found cell's address goes through REMOVEALPHA,
                                                    ' and row 2 is appended to form the key cell of the
                                                    ' sort.
                                                    strcd1 = ThisAddIn.Application.Selection.Address
                                                    strcd1 = REMOVEALPHA(strcd1)

                                                    ThisAddIn.Application.ActiveWorkbook.Worksheets(activesheetname).Sort.SortFields.Clear()

                                                    ThisAddIn.Application.ActiveWorkbook.Worksheets(activesheetname).Sort.SortFields.Add(Key:=ThisAddIn.Application.Range(strcd1 & "2"),
                                                    SortOn:=Excel.XlSortOn.xlSortOnValues,
                                                    Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                                                    With ThisAddIn.Application.ActiveWorkbook.Worksheets(activesheetname).Sort

                                                        ' The sort covers A2 to the used-range corner with
                                                        ' Header set to xlNo, so the header row stays in
                                                        ' place and only data rows are reordered.
                                                        .SetRange(ThisAddIn.Application.ActiveSheet.Range("A2:" & s1rangefigure(1)))
                                                        .Header = Excel.XlYesNoGuess.xlNo
                                                        .MatchCase = False
                                                        .Orientation = Excel.Constants.xlBoth
                                                        .SortMethod = Excel.XlSortMethod.xlPinYin
                                                        .Apply()
                                                    End With

                                                End If

                                                ' RunningTotal, Add_GrowthFactor and
                                                ' Add_ChangeFactor run after the sort, in this
                                                ' order. Add_GroupBy follows only when group-by
                                                ' fields are checked.
                                                RunningTotal()
                                                Add_GrowthFactor()
                                                Add_ChangeFactor()

                                                If lstGrpSelFlds.CheckedItems.Count = 0 Then

                                                Else
                                                    Add_GroupBy()
                                                End If

                                                'For group by and growth factor function, as it produced an error in the column of "/0 !"
                                                ExcelSheetManualAlignment()

                                                Try
                                                    ThisAddIn.Application.Cells.Select()
                                                    ' Every cell whose whole displayed value is #DIV/0!
                                                    ' is replaced with 0 across the active sheet. Any
                                                    ' error here is ignored, and A2 is selected
                                                    ' afterwards.
                                                    ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0",
                                                       LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                                       MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                                                    ThisAddIn.Application.Range("A2").Select()
                                                Catch ex As Exception

                                                End Try

                                            End If

                                            'code for new workbook
                                            Try
                                                ' Copies the new sheets into a fresh workbook. With
                                                ' one or two names in AryClassifyFld they are copied
                                                ' together, and the copy becomes the active
                                                ' workbook; any other count copies nothing, so
                                                ' SaveAs then acts on the current active workbook.
                                                If ExcelSheetLoc_NewWB = "New_WB" Then

                                                    Dim CurrentWBPath As String
                                                    CurrentWBPath = ExcelSheetLoc_WBLocation
                                                    NewFileName = ExcelSheetLoc_WBName

                                                    Dim iReClassifyCnt As Integer = 0

                                                    iReClassifyCnt = AryClassifyFld.Count
                                                    Select Case iReClassifyCnt
                                                        Case 1
                                                            ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select
                                                            ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                        Case 2
                                                            ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select
                                                            ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                    End Select

                                                    ' The path is built by plain concatenation, so the
                                                    ' location must end with a folder separator.
                                                    ' Example: "C:\Out\" and "Result" give
                                                    ' "C:\Out\Result", saved in the .xlsx workbook
                                                    ' format.
                                                    ChDir(CurrentWBPath)
                                                    ThisAddIn.Application.ActiveWorkbook.SaveAs(CurrentWBPath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)

                                                End If
                                            Catch ex As Exception
                                                ' A failed copy or save restores alerts and screen
                                                ' updating, reports the exception message and ends
                                                ' the handler.
                                                EndProgressBar()
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                                MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Exit Sub
                                            End Try

                                            Try
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    ' Goes back to the source workbook and deletes each
                                                    ' sheet listed in AryClassifyDel. Alerts stay off,
                                                    ' so Excel asks no confirmation, and the new
                                                    ' workbook is then activated again by name.
                                                    ThisAddIn.Application.Workbooks(Cp).Activate()
                                                    For iDel As Integer = 0 To AryClassifyDel.Count - 1
                                                        Dim dr As String = Nothing
                                                        dr = AryClassifyDel(iDel).ToString
                                                        ThisAddIn.Application.DisplayAlerts = False
                                                        ThisAddIn.Application.Sheets(dr).Delete()
                                                    Next
                                                    ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            EndProgressBar()
                                            ' In growth-factor mode with Excel output, this moves
                                            ' on to the next accumulation field, skipping the
                                            ' audit log and the grid dialog for this one.
                                            Continue For
                                        End If
                                    Else
                                        ' When FrmResultsEarlyBinding returns False,
                                        ' WINCER_Err_Msg is shown and the handler ends.
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    ' The audit log gets the row count of cDs only on the grid
                                    ' path, because the Excel path leaves this block earlier.
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                End If

                                EndProgressBar()
                                ' Shows the result grid modally with double buffering, and
                                ' disposes the navigation form once it is closed.
                                objMDL.DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()

                            End With

                        End If
                    Next

                    '-----------------------------------------------------------------------------------------------------
                    '                   Key field Summarise  end
                    '-----------------------------------------------------------------------------------------------------
                End If
            End If
            ' Without the growth factor, keyfldstr now holds the columns of every checked
            ' accumulation field, and a single grouped query is prepared from it.
            If Chk_GrowthFactor.Checked = False Then
                ' Drops the final trailing comma. The key-field, group-by and condition steps that
                ' follow match the growth-factor branch above.
                keyfldstr = keyfldstr.Substring(0, keyfldstr.Length - 1)
                lstKeySelFlds.SelectedIndex = 0
                gReFirstFld = CStr(lstKeySelFlds.SelectedItem)
                OrderFields = gReFirstFld

                gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 2)

                OrderFields = OrderFields.Substring(gReFirstFld.Length)

                If OrderFields = "/A" Then
                    gReintFld = "asc"
                ElseIf OrderFields = "/D" Then
                    gReintFld = "desc"
                End If

                gReFirstFld = "[" & gReFirstFld & "]"

                gReSecFld = keyfldstr

                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text


                'Added for growth factor
                'Restricts selecting the same field in group by and accumulation
                FirFld = Nothing
                FirFld = lstKeySelFlds.SelectedItem
                FirFld = FirFld.Substring(0, FirFld.Length - 2)

                For iGrpBy As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(iGrpBy) Then
                        If FirFld = lstGrpSelFlds.Items(iGrpBy) Then
                            TabControl1.SelectedIndex = 2
                            ErrorProvider1.SetError(lstGrpSelFlds, "Cannot Group By Field " & FirFld & "")
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next


                'condition disp. common for all functions starts
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
                End If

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

                Call AddGroupByFieldsPost(Me.lstGrpSelFlds)
                ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ThisAddIn.Application.DisplayFormulaBar = True

                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReintFld = gReintFld
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReActualFuncName = "KeySummarise"
                ALgRechkFunc = "KeySummarise"

                Try
                    gRESelFld_ToDis = New ArrayList
                    For intitem As Integer = 0 To Me.Lst_SelInputFld.Items.Count - 1
                        If Me.Lst_SelInputFld.GetItemChecked(intitem) = True Then
                            gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(intitem).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Me.Close()
                ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                '-------------------------Audit Log-----------------08/09/2009
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReActualFuncName = "KeySummarise"
                GFName = "KeySummarise"

                Cp = ThisAddIn.Application.ActiveWorkbook.Name

                Dim objMDL = New FrmNavigate
                'Code for Recordlimit start

                STartProgressBar()

                ' The same results flow as the growth-factor branch, run once for all fields.
                With objMDL
                    If Svr_sCAAT_Active = False Then
                        If FrmResultsEarlyBinding() = True Then
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If

                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            If Rb_ExcelSheet.Checked = True Then
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()

                                ThisAddIn.Application.DisplayAlerts = False
                                ThisAddIn.Application.ScreenUpdating = False
                                'Creating New Sheet in New Workbook
                                .LoadClassify()
                                .ExportToExcel()

                                'code for new workbook
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then

                                        Dim CurrentWBPath As String
                                        CurrentWBPath = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName

                                        Dim iReClassifyCnt As Integer = 0
                                        iReClassifyCnt = AryClassifyFld.Count
                                        Select Case iReClassifyCnt
                                            Case 1
                                                ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select
                                                ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2
                                                ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select
                                                ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        End Select

                                        ChDir(CurrentWBPath)
                                        ThisAddIn.Application.ActiveWorkbook.SaveAs(CurrentWBPath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)

                                    End If
                                Catch ex As Exception
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End Try

                                Try
                                    ' As above: the source workbook loses the sheets listed in
                                    ' AryClassifyDel, and the saved copy is activated again.
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For i = 0 To AryClassifyDel.Count - 1
                                            Dim dr As String = Nothing
                                            dr = AryClassifyDel(i).ToString
                                            ThisAddIn.Application.DisplayAlerts = False
                                            ThisAddIn.Application.Sheets(dr).Delete()
                                        Next
                                        ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                    End If
                                Catch ex As Exception
                                End Try

                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                ' After an Excel export, alerts and screen updating are restored
                                ' and the handler ends without showing the grid or writing the
                                ' audit log.
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                        ' Logs the result row count before the grid is shown.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                    End If

                    EndProgressBar()
                    objMDL.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With


            End If
        Catch ex As Exception
            ' Any error not handled inside the steps above closes the form, stops the progress bar
            ' and shows the generic WINCER_Err_Msg.
            Me.Close()
            ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End Try
        ' The cursor is reset here only when the growth factor is off. The form is then closed and
        ' Excel alerts and screen updating are turned back on.
        If Chk_GrowthFactor.Checked = False Then
            ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End If
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>Builds gReActualcond from the condition, the sc_no range and the matching-field
    ''' conditions, as the grouped query does, for the totals queries that run before it.</summary>
    Private Sub SetTotalsCondition()
        ' The branches match those in the handler. When neither option is checked, gReActualcond
        ' keeps its prior value, which the handler clears to Nothing before calling this.
        If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReActualcond = Nothing
        ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
        End If
        ' Appends the matching-field conditions. Example: " WHERE  sc_no BETWEEN 1 AND 9" with
        ' "X>1" gives " WHERE  sc_no BETWEEN 1 AND 9 AND X>1".
        If Classify_CompareCond <> Nothing Then
            If gReActualcond = Nothing Then
                gReActualcond = " WHERE " & Classify_CompareCond
            Else
                gReActualcond = gReActualcond & " AND " & Classify_CompareCond
            End If
        End If
    End Sub

End Class
