' Builds summary statistics for one grid column into lblStat, choosing the kind of summary by
' ESSTag: text columns get blank and non-blank counts and text extremes, date columns get a count,
' a date range and a per-month tally, and anything else is treated as numbers for count, sum,
' extremes and average. The rest of the class keeps grid and check-box state in step, draws a
' random subset of rows from a DataTable, and turns one selected grouped row into a WHERE clause.
' The clause builder reads the comma-separated column list in gReGroupBy, writes its result to
' gDGVcurrentValueGroupBy, and uses NumericLiteral to render numeric values. Most routines catch
' and discard their own exceptions, so a failure leaves prior or empty state rather than raising
' an error.
Option Compare Text

Partial Public Class FrmExtractSamplingSize
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the column at ColumnIndex. Every branch clears lblStat before its outer Try and sets
    ''' the text only after the whole pass, so an error caught by that Try leaves the label empty.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim TotalOfValues As Double = 0
        Dim AverageOfValues As Double = 0
        ' Counts only cells that pass the branch's blank or conversion test; the text branch
        ' subtracts it from the row count to get the blank count.
        Dim CountOfValues As Double = 0
        Dim TotalOfJanValues As Double = 0
        Dim TotalOfFebValues As Double = 0
        Dim TotalOfMarchValues As Double = 0
        Dim TotalOfAprilValues As Double = 0
        Dim TotalOfMayValues As Double = 0
        Dim TotalOfJunValues As Double = 0
        Dim TotalOfJulyValues As Double = 0
        Dim TotalOfAugustValues As Double = 0
        Dim TotalOfSepValues As Double = 0
        Dim TotalOfOctValues As Double = 0
        Dim TotalOfNovValues As Double = 0
        Dim TotalOfDecValues As Double = 0

        Dim ColumnName As String = DataGridView1.Columns(ColumnIndex).Name
        Select Case ESSTag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                lblStat.Text = Nothing
                Try
                    Dim MaxValue As Object
                    Try
                        ' Both seeds come from row 0; if that lookup throws, for example on a grid
                        ' with no rows, they fall back to 0 so the label still prints "0" for
                        ' both.
                        MaxValue = DataGridView1.Rows(0).Cells(ColumnName).Value
                    Catch : MaxValue = 0 : End Try
                    Dim MinValue As Object
                    Try
                        MinValue = DataGridView1.Rows(0).Cells(ColumnName).Value
                    Catch : MinValue = 0 : End Try

                    For a As Integer = 0 To DataGridView1.RowCount - 1
                        Dim BlankValue As Object
                        Dim BlankCount As Object
                        Try
                            BlankValue = DataGridView1.Rows(a).Cells(ColumnName).Value
                            ' Comparing a String with Nothing in VB treats Nothing as "", so empty
                            ' text and DBNull cells count as blank; a cell holding Nothing makes
                            ' ToString throw, and the Catch counts it as blank too.
                            If BlankValue.ToString = Nothing Then
                                BlankCount = 0
                            Else
                                BlankCount = 1
                            End If
                        Catch ex As Exception
                            BlankValue = 0
                            BlankCount = 0
                        End Try
                        CountOfValues += BlankCount
                        If BlankCount = 1 Then
                            ' Option Compare Text makes these string comparisons case-insensitive,
                            ' so "abc" and "ABC" tie and the later cell wins as max and min.
                            ' Values are compared as text, so "10" sorts before "9". Blank cells are
                            ' skipped, and the first non-blank cell replaces both seeds.
                            If CountOfValues = 1 OrElse MaxValue.ToString <= BlankValue.ToString Then MaxValue = BlankValue.ToString
                            If CountOfValues = 1 OrElse MinValue.ToString >= BlankValue.ToString Then MinValue = BlankValue.ToString
                        End If
                    Next
                    ' AverageOfValues is reused to hold the blank count: 10 rows with 7 non-blank
                    ' cells gives 3.
                    AverageOfValues = DataGridView1.Rows.Count - CDbl(CountOfValues.ToString)
                    ' The "#,#" format prints nothing for zero, so a column with no blanks shows
                    ' an empty null count.
                    lblStat.Text = "Count Of Null Values:   " & AverageOfValues.ToString("#,#") & "                             Count of Non-Null Values:   " & CountOfValues.ToString("#,#") _
                    & "                          Maximum Value:  " & MaxValue.ToString & "            Minimum Value:     " & MinValue.ToString & ""
                    lblStat.Visible = True
                Catch
                End Try
            Case "D", "System.DateTime", "System.TimeSpan"
                Dim JanCount As Integer = 0
                Dim FebCount As Integer = 0
                Dim MarchCount As Integer = 0
                Dim AprilCount As Integer = 0
                Dim MayCount As Integer = 0
                Dim JunCount As Integer = 0
                Dim JulyCount As Integer = 0
                Dim AugCount As Integer = 0
                Dim SeptCount As Integer = 0
                Dim OctCount As Integer = 0
                Dim NovCount As Integer = 0
                Dim DecCount As Integer = 0
                lblStat.Text = Nothing
                Try
                    ' The seeds start from row 0 or, if it does not convert, from the opposite
                    ' extreme, so the first convertible cell always replaces a failed seed.
                    Dim MinValue As DateTime
                    Try
                        MinValue = CDate(DataGridView1.Rows(0).Cells(ColumnName).Value.ToString)
                    Catch : MinValue = Date.MaxValue : End Try
                    Dim MaxValue As DateTime
                    Try
                        MaxValue = CDate(DataGridView1.Rows(0).Cells(ColumnName).Value)
                    Catch : MaxValue = Date.MinValue : End Try
                    For a As Integer = 0 To DataGridView1.RowCount - 1
                        Dim BlankValue As DateTime
                        Dim BlankCount As Double
                        Try
                            ' A cell that cannot convert to a date is skipped: it is not counted,
                            ' tallied or compared below.
                            BlankValue = CDate(DataGridView1.Rows(a).Cells(ColumnName).Value)
                            BlankCount = 1d
                        Catch ex As Exception
                            BlankValue = Today : BlankCount = 0d : Continue For
                        End Try
                        ' The month is found by the date's month number, so the tally does not
                        ' depend on the current culture.
                        If BlankValue.Month = 1 Then
                            JanCount += 1
                        ElseIf BlankValue.Month = 2 Then
                            FebCount += 1
                        ElseIf BlankValue.Month = 3 Then
                            MarchCount += 1
                        ElseIf BlankValue.Month = 4 Then
                            AprilCount += 1
                        ElseIf BlankValue.Month = 5 Then
                            MayCount += 1
                        ElseIf BlankValue.Month = 6 Then
                            JunCount += 1
                        ElseIf BlankValue.Month = 7 Then
                            JulyCount += 1
                        ElseIf BlankValue.Month = 8 Then
                            AugCount += 1
                        ElseIf BlankValue.Month = 9 Then
                            SeptCount += 1
                        ElseIf BlankValue.Month = 10 Then
                            OctCount += 1
                        ElseIf BlankValue.Month = 11 Then
                            NovCount += 1
                        ElseIf BlankValue.Month = 12 Then
                            DecCount += 1
                        End If
                        ' BlankCount is always 1 here because failed conversions have already
                        ' jumped to the next row.
                        CountOfValues += BlankCount
                        ' DateDiff by Day compares calendar days only, so values on the same day
                        ' tie, and the <= and >= let the later row replace the earlier one.
                        If DateDiff(DateInterval.Day, MinValue, BlankValue) <= 0 Then MinValue = BlankValue
                        If DateDiff(DateInterval.Day, MaxValue, BlankValue) >= 0 Then MaxValue = BlankValue
                    Next

                    ' In a single-line If, every statement after Then is conditional, so with no
                    ' convertible dates both ends show today instead of the seeds.
                    If CountOfValues = 0 Then MinValue = Today : MaxValue = Today
                    ' Dates use the current culture's month names; months with no dates print
                    ' blank because of "#,#".
                    lblStat.Text = "     Count: " & CountOfValues.ToString("#,#") & "     Min: " & MinValue.ToString("dd MMMM yyyy") & "        Max: " & MaxValue.ToString("dd MMMM yyyy") _
                    & "    Populations in Jan: " & JanCount.ToString("#,#") & "    Feb: " & FebCount.ToString("#,#") & "    March: " & MarchCount.ToString("#,#") _
                    & "    April: " & AprilCount.ToString("#,#") & "    May: " & MayCount.ToString("#,#") & "    June: " & JunCount.ToString("#,#") _
                    & "    July: " & JulyCount.ToString("#,#") & "    August: " & AugCount.ToString("#,#") _
                    & "    September: " & SeptCount.ToString("#,#") & "    October: " & OctCount.ToString("#,#") & "    November: " & NovCount.ToString("#,#") & "    December: " & DecCount.ToString("#,#")
                    lblStat.Visible = True
                Catch ex As Exception
                End Try
            Case Else
                lblStat.Text = Nothing
                Try

                    Dim MaxValue As Double
                    Try
                        ' Failed seeds fall back to Double.MinValue and Double.MaxValue so the
                        ' first number replaces them.
                        MaxValue = CDbl(DataGridView1.Rows(0).Cells(ColumnName).Value)
                    Catch : MaxValue = Double.MinValue : End Try
                    Dim MinValue As Double
                    Try
                        MinValue = CDbl(DataGridView1.Rows(0).Cells(ColumnName).Value)
                    Catch : MinValue = Double.MaxValue : End Try

                    For a As Integer = 0 To DataGridView1.RowCount - 1
                        Dim BlankValue As Double
                        Dim BlankCount As Double
                        Try
                            ' DBNull, empty text and non-numeric text make CDbl throw, so such
                            ' cells are left out of the count, sum and extremes.
                            BlankValue = CDbl(DataGridView1.Rows(a).Cells(ColumnName).Value)
                            BlankCount = 1d
                        Catch ex As Exception
                            BlankValue = 0d : BlankCount = 0d : Continue For
                        End Try

                        TotalOfValues += BlankValue
                        CountOfValues += BlankCount
                        If MaxValue <= BlankValue Then MaxValue = BlankValue
                        If MinValue >= BlankValue Then MinValue = BlankValue
                    Next
                    ' For cells 10, 20 and 25 the sum is 55 and the count 3, giving 18.333…; with
                    ' a count of 0 the division yields NaN, CDec throws, and the outer Catch
                    ' leaves the label empty.
                    AverageOfValues = Convert.ToDouble(CDec(TotalOfValues / CountOfValues))
                    ' Math.Round on a Decimal rounds midpoints to even, so 2.345 becomes 2.34 and
                    ' 2.355 becomes 2.36.
                    AverageOfValues = Convert.ToDouble(Math.Round(CDec(AverageOfValues), 2))
                    ' String.Contains is ordinal and case-sensitive whatever Option Compare says,
                    ' so only that exact spelling rounds the sum.
                    If ColumnName.Contains("PercentageOf") Then TotalOfValues = Math.Round(TotalOfValues)
                    ' Sum, Max and Min use "#,#", which drops fractions in display (1234.6 shows
                    ' as 1,235); only Avg keeps up to two decimals.
                    lblStat.Text = "                             Count: " & CountOfValues.ToString("#,#") & "             Sum: " & TotalOfValues.ToString("#,#") & "             Max: " & MaxValue.ToString("#,#") & "            Min: " & MinValue.ToString("#,#") & "            Avg: " & AverageOfValues.ToString("#,0.##")
                    lblStat.Visible = True
                Catch
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Treats the last grid column as the per-row selection flag and writes the check box state
    ''' into it for every row.
    ''' </summary>
    Private Sub Chk_Sampling_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Sampling_SelectAll.CheckedChanged
        Try
            If Chk_Sampling_SelectAll.Checked Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells(DataGridView1.ColumnCount - 1).Value = True
                Next
            Else
                For i = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells(DataGridView1.ColumnCount - 1).Value = False
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns up to RndVal rows copied from SourceTable, with the same schema. An empty source
    ''' makes the row lookup throw; the Catch then returns the empty clone.
    ''' </summary>
    Private Function GetRanDomValues(ByVal SourceTable As DataTable, ByVal RndVal As Integer) As DataTable

        Dim RetTable As New DataTable
        Try
            ' Clone copies the schema without rows; if SourceTable is Nothing this throws and the
            ' empty table created above is returned instead.
            RetTable = SourceTable.Clone
            Dim local As Integer = 0
            Dim rd As New Random
            Dim arrLst As New ArrayList
            Dim dbLst As New ArrayList
            ' A repeated index goes to dbLst rather than arrLst, so arrLst holds distinct indexes
            ' in draw order.
            For i As Integer = 0 To RndVal - 1
                ' Random.Next excludes its upper bound, so this draws from 0 to Count - 1.
                local = rd.Next(0, SourceTable.Rows.Count)
                If arrLst.Contains(local) Then
                    dbLst.Add(local)
                Else
                    arrLst.Add(local)
                End If
            Next
            Try

                ' Each duplicate is replaced by the next index (wrapping to 0), then 0, then the last row. If all
                ' three are taken the duplicate is dropped, so fewer than RndVal rows can come
                ' back.
                If arrLst.Count <> RndVal Then
                    ' With 5 rows and RndVal 3, draws 2, 2, 4 give arrLst {2, 4} and dbLst {2};
                    ' index 3 is free, so arrLst becomes {2, 4, 3} and rows import in that order.
                    For i As Integer = 0 To dbLst.Count - 1
                        ' The inner Try keeps a failure here from stopping the import of indexes
                        ' already chosen.
                        local = (CInt(dbLst.Item(i)) + 1) Mod SourceTable.Rows.Count
                        If arrLst.Contains(local) Then
                            local = 0
                            If arrLst.Contains(local) Then
                                local = SourceTable.Rows.Count - 1
                                If arrLst.Contains(local) Then
                                Else
                                    arrLst.Add(local)
                                End If
                            Else
                                arrLst.Add(local)
                            End If
                        Else
                            arrLst.Add(local)
                        End If
                    Next

                End If
            Catch ex As Exception

            End Try
            ' A failure partway through returns the rows imported up to that point.
            For Each r As Integer In arrLst
                RetTable.ImportRow(SourceTable.Rows(r))
            Next
        Catch ex As Exception

        End Try
        Return RetTable

    End Function

    ''' <summary>
    ''' Handles both check boxes so toggling either one re-evaluates; the column list shows only
    ''' while Chk_Top is checked.
    ''' </summary>
    Private Sub Chk_Top_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Top.CheckedChanged, Chk_Random.CheckedChanged
        Try
            If Chk_Top.Checked = True Then
                cbo_ColumnList.Visible = True
            Else
                cbo_ColumnList.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds gDGVcurrentValueGroupBy as a WHERE clause matching row selRowNum on every group-by
    ''' column; it stays Nothing when gReGroupBy is Nothing or empty.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(ByVal Grp_DataGridView1 As System.Windows.Forms.DataGridView, ByVal selRowNum As Integer)
        Dim gvalue As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Dim evalue As Object = Nothing
        Try
            ' Strips trailing commas; the Try covers gReGroupBy being Nothing, where TrimEnd would
            ' throw.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch
        End Try
        ' VB compares Nothing and "" as equal, so an empty list also skips the clause.
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim fieldName As String()
            Dim staticGroupBy As String
            staticGroupBy = gReGroupBy.ToString()
            ' Brackets are removed only to look up grid cells; the SQL uses the original bracketed
            ' names, and both arrays line up index by index because only brackets differ.
            staticGroupBy = staticGroupBy.Replace("[", "")
            staticGroupBy = staticGroupBy.Replace("]", "")
            fieldName = staticGroupBy.Split(New Char() {","c})
            Dim orgGroupByGroupBy As String() = gReGroupBy.Split(New Char() {","c})
            Dim y As Integer
            For y = 0 To orgGroupByGroupBy.Count - 1
                gvalue = Nothing
                Try
                    evalue = (Grp_DataGridView1.Rows(selRowNum).Cells(fieldName.GetValue(y).ToString).Value)

                Catch ex As Exception
                End Try
                ' Both sides are lower-cased, with Svr_sCAAT_Active picking Lower or LCase, and
                ' quotes in the value doubled, so O'Neil in [Name] becomes Lower([Name])
                ' ='o''neil'.
                If IsCharacterField(orgGroupByGroupBy.GetValue(y).ToString) = True Then
                    If Svr_sCAAT_Active = True Then
                        If IsDBNull(evalue) = True Then
                            gvalue = gvalue & "Lower(" & orgGroupByGroupBy.GetValue(y).ToString & ") IS NULL"
                        Else
                            gvalue = gvalue & "Lower(" & orgGroupByGroupBy.GetValue(y).ToString & ") ='" & Replace(LCase(evalue), "'", "''") & "',"
                        End If
                    ElseIf Svr_sCAAT_Active = False Then
                        If IsDBNull(evalue) = True Then
                            gvalue = gvalue & "LCase(" & orgGroupByGroupBy.GetValue(y).ToString & ") IS NULL"
                        Else
                            gvalue = gvalue & "LCase(" & orgGroupByGroupBy.GetValue(y).ToString & ") ='" & Replace(LCase(evalue), "'", "''") & "',"
                        End If
                    End If
                Else
                    If isDateField(orgGroupByGroupBy.GetValue(y).ToString) = True Then
                        If IsDBNull(evalue) = True Then
                            gvalue = gvalue & LCase(orgGroupByGroupBy.GetValue(y).ToString) & " IS NULL"
                        Else
                            ' With the flag set, the date is written as a quoted invariant "dd
                            ' MMMM yyyy" string; otherwise it is wrapped in CDATE using Format
                            ' with "dd MMM yyyy" in the current culture.
                            If Svr_sCAAT_Active = True Then
                                Dim dateval As Date = evalue
                                gvalue = gvalue & orgGroupByGroupBy.GetValue(y).ToString & " = '" & dateval.ToString("dd MMMM yyyy", Globalization.CultureInfo.InvariantCulture) & "',"
                            ElseIf Svr_sCAAT_Active = False Then
                                gvalue = gvalue & orgGroupByGroupBy.GetValue(y).ToString & " = CDATE('" & Format(evalue, "dd MMM yyyy") & "'),"
                            End If
                        End If
                    ElseIf isNumericField(orgGroupByGroupBy.GetValue(y).ToString) = True Then
                        If IsDBNull(evalue) = True Then
                            gvalue = gvalue & orgGroupByGroupBy.GetValue(y).ToString & " IS NULL"
                        Else
                            gvalue = gvalue & orgGroupByGroupBy.GetValue(y).ToString & "=" & NumericLiteral(evalue) & ","
                        End If
                    End If
                End If
                ' A column matching none of the three tests leaves gvalue Nothing, so TrimEnd
                ' throws and the Catch leaves that column out of the clause.
                Try
                    gvalue = gvalue.TrimEnd(",")
                    gvalue = gvalue & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & gvalue
                Catch
                End Try
            Next
            ' Each single-character TrimEnd removes every trailing copy: "WHERE a=1 and " becomes
            ' "WHERE a=1 and", then "WHERE a=1 an", "WHERE a=1 a" and finally "WHERE a=1 ".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If

    End Sub

    ''' <summary>
    ''' Numeric CLR types are written in the invariant culture, so 1234.5 always uses a point;
    ''' Nothing gives an empty string. Other values are parsed in the current culture with thousands
    ''' separators, so "1,234.5" under en-US becomes 1234.5 and is written in round-trip form.
    ''' Anything unparsable, such as True or abc, is quoted with doubled quotes, giving 'True' or
    ''' 'abc'.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal value As Object) As String
        Select Case Convert.GetTypeCode(value)
            Case TypeCode.Empty
                Return String.Empty
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Select
        Dim text As String = Convert.ToString(value)
        Dim parsed As Double
        If Double.TryParse(text, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, parsed) Then
            Return parsed.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function
End Class
