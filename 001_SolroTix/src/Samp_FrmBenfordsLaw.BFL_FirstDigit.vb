' Runs a Benford's Law first-digit test on one column of the table named by tabname.
' BFL_FirstDigit counts the records, then builds a nine-branch UNION ALL query with one branch per
' leading digit, comparing each digit's actual share with its expected percentage. The query text
' is put in the shared BenfordFirstQuery and GFName globals before FrmResultsEarlyBinding is
' called, and cDs is read only after that call. The results appear in a modal FrmNavigate, and the
' form closes itself afterwards or on any error.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Partial Public Class Samp_FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every path ends in Return 0, which is converted to the String "0", so the result carries no
    ''' outcome. RTot is passed ByVal, so the count written into it stays local.
    ''' </summary>
    Private Function BFL_FirstDigit(fieldToBLaw As Object, RTot As Object) As String
        Try
            ' This count is the denominator for every percentage and expected count below. When it
            ' is zero or less, nothing is queried and the form closes without a message.
            RTot = Total_Acc_Count(fieldToBLaw)
            If RTot > 0 Then
                Dim BFL1stDigit As String
                ' Later columns reuse the aliases BlawPer, ActualPer and BLawOccur from the same
                ' SELECT, so column order matters. Example: RTot 1000 with 280 values starting
                ' with 1 gives ActualPer 28, Diff 2.1, Variance 2.1*100/30.1 rounded to 7.0,
                ' BLawOccur 301 and Diff_Occurance 21.
                BFL1stDigit = "   SELECT 1 AS Digit, 30.1 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                ' The digit is the first significant digit of the absolute value. So 1.6 counts
                ' as 1, 9.6 counts as 9 and 0.3 counts as 3. Zero and empty values match no
                ' digit row.
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='1' Union All "
                ' Branches 2 to 9 repeat the same columns. Only the digit, its expected percentage
                ' and the matched character change. The nine expected percentages sum to 100.0, so
                ' BLawOccur over all rows adds up to about RTot.
                BFL1stDigit = BFL1stDigit & "  SELECT 2 AS Digit, 17.6 AS BlawPer, " & _
                    " round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='2' Union All "
                BFL1stDigit = BFL1stDigit & "  SELECT 3 AS Digit, 12.5 AS BlawPer, " & _
                    "round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='3' Union All "
                BFL1stDigit = BFL1stDigit & "  SELECT 4 AS Digit, 9.7 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='4' Union All "
                BFL1stDigit = BFL1stDigit & "  SELECT 5 AS Digit, 7.9 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='5' Union All "
                BFL1stDigit = BFL1stDigit & "  SELECT 6 AS Digit, 6.7 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='6' Union All "
                BFL1stDigit = BFL1stDigit & "  SELECT 7 AS Digit, 5.8 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='7' Union All "
                BFL1stDigit = BFL1stDigit & "  SELECT 8 AS Digit, 5.1 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='8' UNION ALL "
                ' This last branch has no trailing UNION ALL. A new branch added after it needs
                ' the joiner moved.
                BFL1stDigit = BFL1stDigit & "  SELECT 9 AS Digit, 4.6 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & _
                    "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw
                BFL1stDigit = BFL1stDigit & ") AS Actual_Occurrance, round((BlawPer*" & RTot & _
                    "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & _
                    "),'0.00000000000000E+00'),1,1)='9'"
                ' The query reaches the results code only through these globals, so they must be
                ' set before FrmResultsEarlyBinding runs.
                GFName = "Benfords_FirstDigit"
                BenfordFirstQuery = BFL1stDigit
                ' The cursor is reset before any message box or modal dialog appears.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Using Rfrm As New FrmNavigate
                    STartProgressBar()
                    With Rfrm
                        ' A False result shows WINCER_Err_Msg and stops. On success, the rows are
                        ' read from cDs.Tables(0).
                        If FrmResultsEarlyBinding() Then
                            ' Each branch is an aggregate without GROUP BY, so a successful run
                            ' normally yields nine rows. This check only catches an empty result
                            ' set.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return 0
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Return 0
                        End If
                        EndProgressBar()
                        ' The summary globals below are set after EmptyGlobalVariables, so that
                        ' reset cannot undo them before the dialog shows. GFName is set again here
                        ' with a different value from the one used for the query.
                        EmptyGlobalVariables()
                        'populate resultsfrm summary variables
                        gReFirstFld = fieldToBLaw
                        gReSecFld = "First Digit"
                        GFName = "Benfords Law"
                        ' The logged count is the number of result rows, one per digit branch, not
                        ' the number of records tested.
                        AddToAuditLog(cDs.Tables(0).Rows.Count())
                        ' Double buffering is turned on before the dialog opens, so the grid is
                        ' already drawn that way when it first shows.
                        ExtensionMethods.ExtensionMethods.DoubleBuffered(Rfrm.DataGridView1, True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End Using
            End If
            ' Reached after the dialog closes, or directly when RTot was not positive. Either way
            ' the form closes.
            Me.Close()
        Catch
            ' Any exception in counting, building, querying or showing results lands here. The
            ' form is closed first, then the generic message is shown and the cursor is restored.
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
        Return 0
    End Function


End Class
