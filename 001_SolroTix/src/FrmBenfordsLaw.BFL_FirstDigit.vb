' Runs a Benford's Law first-digit test on one numeric field of the table named by tabname and
' shows the result grid. BFL_FirstDigit gets a row total, builds a nine-row SQL query that
' compares each leading digit's actual share with a fixed expected share, and stores it in
' BenfordFirstQuery. It then calls FrmResultsEarlyBinding and checks cDs for rows. On success it
' resets the shared globals, logs the row count and shows FrmNavigate modally. This form closes
' once the run ends, whether it succeeds, fails or finds nothing.
Option Compare Text
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods
Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs)


    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        ' Opens the Benfords.html topic inside the help file whose path is held in gReHelpFile.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Benfords.html")
    End Sub

    ''' <summary>
    ''' Builds the query and drives the results form; every path returns 0, so callers get no status
    ''' from the return value.
    ''' </summary>
    Private Function BFL_FirstDigit(fieldToBLaw As Object, RTot As Object) As String
        Try
            ' The total from Total_Acc_Count is the denominator for every percentage below; a
            ' total of zero skips the query and only closes the form.
            RTot = Total_Acc_Count(fieldToBLaw)
            If RTot > 0 Then
                Dim rSql As String
                ' Each union branch counts the rows whose leading digit matches one value.
                ' Formatting Abs of the value in scientific notation puts the first non-zero digit
                ' first, so 0.0456 becomes "4.56…E-02" and counts under 4, while a zero value
                ' starts with '0' and matches no branch. Example with RTot 1000 and 280 rows
                ' starting with 1: ActualPer 28.0, Diff 2.1, Variance round(2.1*100/30.1,1)=7.0,
                ' BLawOccur 301, Diff_Occurance 21.
                rSql = "   SELECT 1 AS Digit, 30.1 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='1' Union All "
                rSql = rSql & "  SELECT 2 AS Digit, 17.6 AS BlawPer,  round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='2' Union All "
                rSql = rSql & "  SELECT 3 AS Digit, 12.5 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='3' Union All "
                rSql = rSql & "  SELECT 4 AS Digit, 9.7 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='4' Union All "
                rSql = rSql & "  SELECT 5 AS Digit, 7.9 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='5' Union All "
                rSql = rSql & "  SELECT 6 AS Digit, 6.7 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='6' Union All "
                rSql = rSql & "  SELECT 7 AS Digit, 5.8 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='7' Union All "
                rSql = rSql & "  SELECT 8 AS Digit, 5.1 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='8' UNION ALL "
                ' The last branch has no trailing Union All, so the statement ends with digit 9
                ' and returns exactly nine rows.
                rSql = rSql & "  SELECT 9 AS Digit, 4.6 AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='9'"
                ' Both globals are set before FrmResultsEarlyBinding is called below, so the query
                ' and its name are in place when that call runs.
                gFName = "Benfords_FirstDigit"
                BenfordFirstQuery = rSql

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Dim FrmResults As New FrmNavigate

                STartProgressBar()

                With FrmResults
                    ' A failed binding shows WINCER_Err_Msg. A binding that returns no rows ends
                    ' the progress bar and shows a notice. Both paths return before the form is
                    ' displayed.
                    If FrmResultsEarlyBinding() = True Then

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
                    ' EmptyGlobalVariables runs first, so the field name, digit label and display
                    ' name set next are the ones left for the results form.
                    EmptyGlobalVariables()
                    gReFirstFld = fieldToBLaw
                    gReSecFld = "First Digit"
                    gFName = "Benfords Law"

                    'Audit Log
                    AddToAuditLog(cDs.Tables(0).Rows.Count)

                    .DataGridView1.DoubleBuffered(True)
                    ' The results form is modal, so Dispose runs only after the user closes it.
                    .ShowDialog()
                    .Dispose()
                End With
            End If

            Me.Close()

        Catch
            ' Any exception closes this form first, then reports WINCER_Err_Msg and restores the
            ' Excel cursor.
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        End Try
        Return 0

    End Function

End Class
