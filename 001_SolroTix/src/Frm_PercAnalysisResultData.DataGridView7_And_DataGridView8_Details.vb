' Replaces the contents of DataGridView7 and DataGridView8 with the rows of tabname that match the
' values each grid held. Each Details method reads the grid's rows and turns each row into a test
' on gReFirstFld, and also on gReMinVal1 when that is set. It joins the tests with OR and caches
' the result in Org_Cond7 or Org_Cond8. It then selects the gRESelFld_ToDis columns under that
' condition plus gReActualcond and binds the result to the same grid. SqlNumber_35 formats every
' value that is not compared as a date. Option Compare Text makes the string = and <> checks below
' case-insensitive.
Option Compare Text

Imports System.Globalization
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Quotes a text value (a text analysis field's key). Otherwise lets through only a value that
    ''' parses as a finite invariant-culture number, or as True/False, and returns it unchanged.
    ''' Anything else throws, so a bare value is never spliced into the query. Nothing becomes ""
    ''' and also throws.
    ''' </summary>
    Private Shared Function SqlNumber_35(value As Object) As String
        ' A String such as O'Neil comes back as 'O''Neil', so text keys also pass through here;
        ' only non-strings are checked as numbers.
        If TypeOf value Is String Then Return "'" & Replace(CStr(value), "'", "''") & "'"
        ' Invariant culture writes a Double 2.5 as "2.5" rather than with a comma, so the text
        ' both parses below and reads as a SQL literal.
        Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
        Dim number As Double
        Dim flag As Boolean
        ' NumberStyles.Float accepts a sign, a decimal point and an exponent such as 1E+10 but no
        ' thousands separator, so "1,000" falls through to the Boolean test and throws.
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) AndAlso
           Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number) Then
            Return text
        End If
        ' Boolean values arrive as "True" or "False" from Convert.ToString and go into the query
        ' as bare words.
        If Boolean.TryParse(text, flag) Then Return text
        Throw New FormatException()
    End Function

    Private Sub DataGridView7_Details()
        Dim Smp_Cond1 As String = Nothing
        Try
            ' In a one-line If, both the copy and the jump depend on the test. The cache is reused
            ' because the data source set below replaces the grid's rows, so its cells no longer
            ' hold the original values.
            If Org_Cond7 <> Nothing Then Smp_Cond1 = Org_Cond7 : GoTo SkipLoop
        Catch ex As Exception
        End Try
        ' With no cached condition and no rows there is nothing to filter on, so no query runs.
        If DataGridView7.Rows.Count = 0 Then Exit Sub
        Try
            ' With only gReFirstFld in use, cell 0 of each row holds one value of that field and
            ' each row gives one term.
            If gReMinVal1 = Nothing Then
                For cn = 0 To DataGridView7.Rows.Count - 1
                    CelValue = DataGridView7.Rows(cn).Cells(0).Value
                    ' A DBNull cell converts to an empty string, which equals Nothing in a string
                    ' comparison, so it becomes an is Null test.
                    If CelValue.ToString = Nothing Then
                        Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        ' Both sides are formatted as day/month/year text, so a stored 05/03/2021
                        ' 14:00 matches a cell showing 05/03/2021 10:30. The cell text is only
                        ' quote-escaped, not checked as a number.
                        Smp_Cond1 = Smp_Cond1 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        ' A cell of 12 gives [F] = 12 and a cell of A'B gives [F] = 'A''B'; any
                        ' other value makes SqlNumber_35 throw, which ends in the Catch below.
                        Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "] = " & SqlNumber_35(CelValue) & " OR "
                    End If
                Next
                ' These four trims strip the final " OR ", for example "[A] = 1 OR " becomes "[A]
                ' = 1". Each term ends in a digit, quote, bracket or letter e, so the R and O
                ' trims stop there.
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
                Smp_Cond1 = Smp_Cond1.TrimEnd("R")
                Smp_Cond1 = Smp_Cond1.TrimEnd("O")
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
            Else
                ' With gReMinVal1 set, cell 0 holds the gReMinVal1 value and cell 1 the
                ' gReFirstFld value, and each row gives a pair of tests joined by and.
                For cn = 0 To DataGridView7.RowCount - 1
                    CelValue = DataGridView7.Rows(cn).Cells(0).Value
                    CelValue1 = DataGridView7.Rows(cn).Cells(1).Value
                    If CelValue.ToString = Nothing Then
                        ' An empty cell 0 still keeps the gReFirstFld test, so a row of 2020 with
                        ' an empty second value gives an is Null test on gReMinVal1 and
                        ' [gReFirstFld]=2020.
                        Smp_Cond1 = Smp_Cond1 & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        Smp_Cond1 = Smp_Cond1 & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =Format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                        Else
                            ' Pairings not matched above fall here: gReFirstFld is quoted as text,
                            ' and cell 0 goes through SqlNumber_35, which also quotes it if it is
                            ' a String.
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                        End If
                    End If
                Next
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
                Smp_Cond1 = Smp_Cond1.TrimEnd("R")
                Smp_Cond1 = Smp_Cond1.TrimEnd("O")
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
            End If

            ' The cache is set only after the whole build succeeds; a failure leaves Org_Cond7
            ' empty, so the next call reads the grid again.
            Org_Cond7 = Smp_Cond1
        Catch ex As Exception
        End Try

SkipLoop:

        'For the Condition of the Report.
        Try
            Dim sByJoinRe1 As String = Nothing

            ' Builds the select list, for example fields A and B give [A],[B], before the trailing
            ' comma is trimmed.
            For k = 0 To gRESelFld_ToDis.Count - 1
                sByJoinRe1 = sByJoinRe1 & "[" & gRESelFld_ToDis(k).ToString & "],"
            Next

            ' If gRESelFld_ToDis is empty, this is Nothing.TrimEnd and throws, so the Catch
            ' reports it and the grid keeps its current data.
            sByJoinRe1 = sByJoinRe1.TrimEnd(",")

            If gReMinVal1 = Nothing Then
                ' Only the first WHERE in gReActualcond becomes and, so " WHERE [Y]=1" is added as
                ' an extra filter after the OR group. The parentheses keep the OR terms from
                ' binding with it.
                QryStr = "Select " & sByJoinRe1 & " from [" & tabname & "] WHERE (" &
                         Smp_Cond1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & sByJoinRe1 & " from [" & tabname & "] WHERE (" &
                         Smp_Cond1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If

            ' The first table of the filled set becomes the grid's data source, which is why the
            ' condition is cached above.
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            ResumeLayout()

            DataGridView7.DoubleBuffered(True)

            DataGridView7.DataSource = cDs.Tables(0)

        Catch ex As Exception
            ' Query and binding errors are only shown, and the grid keeps whatever it displayed
            ' before.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    '**************30/11/2020

    Private Sub DataGridView8_Details()
        Dim Smp_Cond1 As String = Nothing
        Try
            ' Follows the same flow as DataGridView7_Details, but reads DataGridView8's rows and
            ' caches in Org_Cond8, so each grid reuses its own condition.
            If Org_Cond8 <> Nothing Then Smp_Cond1 = Org_Cond8 : GoTo SkipLoop
        Catch ex As Exception
        End Try
        If DataGridView8.Rows.Count = 0 Then Exit Sub
        Try
            If gReMinVal1 = Nothing Then
                For cn = 0 To DataGridView8.Rows.Count - 1
                    CelValue = DataGridView8.Rows(cn).Cells(0).Value
                    If CelValue.ToString = Nothing Then
                        Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        Smp_Cond1 = Smp_Cond1 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "] = " & SqlNumber_35(CelValue) & " OR "
                    End If
                Next
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
                Smp_Cond1 = Smp_Cond1.TrimEnd("R")
                Smp_Cond1 = Smp_Cond1.TrimEnd("O")
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
            Else
                For cn = 0 To DataGridView8.RowCount - 1
                    CelValue = DataGridView8.Rows(cn).Cells(0).Value
                    CelValue1 = DataGridView8.Rows(cn).Cells(1).Value
                    ' A DBNull cell 0 gives an empty string and so an is Null test on gReMinVal1,
                    ' while cell 1 still supplies the gReFirstFld test.
                    If CelValue.ToString = Nothing Then
                        Smp_Cond1 = Smp_Cond1 & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        Smp_Cond1 = Smp_Cond1 & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =Format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]=" & SqlNumber_35(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                        Else
                            Smp_Cond1 = Smp_Cond1 & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_35(CelValue) & " OR "
                        End If
                    End If
                Next
                ' Removes the trailing " OR ".
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
                Smp_Cond1 = Smp_Cond1.TrimEnd("R")
                Smp_Cond1 = Smp_Cond1.TrimEnd("O")
                Smp_Cond1 = Smp_Cond1.TrimEnd(" ")
            End If

            ' Org_Cond8 is written only when every row was converted; otherwise it stays empty and
            ' the grid is read again on the next call.
            Org_Cond8 = Smp_Cond1
        Catch ex As Exception
        End Try

SkipLoop:

        'For the Condition of the Report.
        Try
            Dim sByJoinRe1 As String = Nothing

            For k = 0 To gRESelFld_ToDis.Count - 1
                sByJoinRe1 = sByJoinRe1 & "[" & gRESelFld_ToDis(k).ToString & "],"
            Next

            ' An empty gRESelFld_ToDis leaves this Nothing, so the call throws and the message box
            ' below reports it.
            sByJoinRe1 = sByJoinRe1.TrimEnd(",")

            If gReMinVal1 = Nothing Then
                QryStr = "Select " & sByJoinRe1 & " from [" & tabname & "] WHERE (" &
                         Smp_Cond1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & sByJoinRe1 & " from [" & tabname & "] WHERE (" &
                         Smp_Cond1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If

            ' Runs the query built from the cached or new condition; on success the grid shows
            ' only the matching rows of tabname.
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)

            ResumeLayout()

            DataGridView8.DoubleBuffered(True)

            DataGridView8.DataSource = cDs.Tables(0)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
