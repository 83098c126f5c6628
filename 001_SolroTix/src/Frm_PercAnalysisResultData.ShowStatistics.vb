' Summarises one column of the grid on the selected tab in a single line of lblStat. The column
' name comes from DataGridView1's column at ColumnIndex, and the type text in the form's Tag picks
' one of three passes. Text columns get empty and non-empty counts with alphabetical extremes.
' Numeric columns get count, sum, extremes and a two-decimal average, and date columns get count,
' earliest and latest day and a tally per month. Each pass clears the label, maps the tab name to
' one of eleven grids, seeds its extremes from row 0, then walks the rows and skips any cell it
' cannot read.
Option Compare Text
Imports System.Math
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.EventArgs
Imports SolroTix.v13
Imports System.Xml.Serialization
Imports PRISAREX_GRD

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes its inputs from form state, not parameters: ColumnIndex, Me.Tag and TabControl1's
    ''' selected tab. Callers must set those and fill the grids before calling. Tab names are
    ''' matched against TabPage_Rule1 to TabPage_Rule10 and "All", ignoring case under Option
    ''' Compare Text. For a tab with any other name no cell is read. The text and numeric passes
    ''' then fail while building their figures and leave the label blank. The date pass shows a zero
    ''' count with today as both bounds.
    ''' </summary>
    Sub ShowStatistics()
        ' Max and Min hold every numeric type as Double, so Int64, UInt64 and Decimal values are
        ' widened before comparison. Integers beyond 2^53 lose their low digits: 9007199254740993
        ' is compared and summed as 9007199254740992.
        Dim Max As Double
        Dim Min As Double
        ' TotalSum and AverageValue serve the numeric pass only. The sum adds each readable cell
        ' once, and the average divides it by CountOfRecordsRemained.
        Dim TotalSum As Double = 0
        Dim AverageValue As Double = 0
        Dim CountOfRecords As Double = 0
        ' Counts the cells that converted to the column's type in the numeric and date passes. It
        ' is a Double, so dividing by it when it is zero yields NaN instead of raising
        ' DivideByZeroException.
        Dim CountOfRecordsRemained As Double = 0
        ' CountOfNullValues and CountOfNonNullValues serve the text pass only. Their sum equals
        ' the grid's full row count, not the number of rows the loop visits.
        Dim CountOfNullValues As Double = 0
        Dim CountOfNonNullValues As Double = 0
        Dim ColumnName As String
        ' StringMax and StringMin are Object because they may hold a raw row-0 cell value, the
        ' Integer 0 from a failed seed, or the String of a later row. Each is turned into text
        ' with ToString when the label is built.
        Dim StringMax As Object
        Dim StringMin As Object
        ' The date bounds start from row 0 and fall back to Date.MaxValue for the minimum and
        ' Date.MinValue for the maximum. The first readable date therefore replaces either
        ' fallback.
        Dim DateTimeMax As Date
        Dim DateTimeMin As Date
        ' Held as Object, so each comparison with a type name below is resolved at run time.
        Dim SelectedColumnDataType As Object
        Dim CountOfJan As Integer = 0
        Dim CountOfFeb As Integer = 0
        Dim CountOfMarch As Integer = 0
        Dim CountOfApril As Integer = 0
        Dim CountOfMay As Integer = 0
        Dim CountOfJune As Integer = 0
        Dim CountOfJuly As Integer = 0
        Dim CountOfAugust As Integer = 0
        Dim CountOfSeptember As Integer = 0
        Dim CountOfOctober As Integer = 0
        Dim CountOfNovember As Integer = 0
        Dim CountOfDecember As Integer = 0
        Dim OneValue As Double

        ' The name is always taken from DataGridView1's columns, even when another tab is shown,
        ' and is then used to look cells up by name in the chosen grid. If a grid has no column of
        ' that name, Cells(ColumnName) throws ArgumentException inside the surrounding Try. Every
        ' cell of that grid then counts as unreadable.
        ColumnName = DataGridView1.Columns(ColumnIndex).Name
        ' The form's Tag carries the column's type text and selects which pass runs. It is either
        ' a short code such as "S", "N", "c" or "D", or a .NET type name such as "System.Int32".
        SelectedColumnDataType = Me.Tag
        ' Or evaluates every operand before testing. Under Option Compare Text, "s" or
        ' "system.string" match as well. If the Tag matches none of the three lists, no pass runs,
        ' so lblStat keeps whatever text and visibility it had.
        If SelectedColumnDataType = "S" _
            Or SelectedColumnDataType = "System.String" _
            Or SelectedColumnDataType = "System.Boolean" _
            Or SelectedColumnDataType = "System.Byte" _
            Or SelectedColumnDataType = "System.Char" Then
            ' Clearing first means an exception later in the pass leaves the label blank. Visible
            ' is set only after the full text is built, so a failed pass leaves the label's
            ' visibility as it was.
            lblStat.Text = Nothing
            ' This Try takes any exception the inner Try blocks do not handle, such as ToString on
            ' a StringMax that is still Nothing. The pass then ends in the empty Catch below.
            Try
                Try
                    ' Every read in this method repeats the same tab-to-grid chain: TabPage_RuleN
                    ' reads DataGridViewN, and "All" reads DataGridView11. A new tab must be added
                    ' to every chain, or no cell is read for it.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' The row-0 seed is shown only when no row is non-empty, because the first
                        ' non-empty row replaces it. If every cell is DBNull, the seed is that
                        ' DBNull, whose text is empty, so Maximum and Minimum print nothing.
                        StringMax = DataGridView1.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        StringMax = DataGridView2.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        StringMax = DataGridView3.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        StringMax = DataGridView4.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        StringMax = DataGridView5.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        StringMax = DataGridView6.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        StringMax = DataGridView7.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        StringMax = DataGridView8.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        StringMax = DataGridView9.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        StringMax = DataGridView10.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "All" Then
                        StringMax = DataGridView11.Rows(0).Cells(ColumnName).Value
                    End If
                Catch ex As Exception
                    ' Reached when row 0 is missing or the column is not found. The Integer 0 then
                    ' prints as "0" if no row turns out non-empty.
                    StringMax = 0
                End Try

                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' StringMin is seeded from the same cell, so both bounds start from one
                        ' value.
                        StringMin = DataGridView1.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        StringMin = DataGridView2.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        StringMin = DataGridView3.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        StringMin = DataGridView4.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        StringMin = DataGridView5.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        StringMin = DataGridView6.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        StringMin = DataGridView7.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        StringMin = DataGridView8.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        StringMin = DataGridView9.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        StringMin = DataGridView10.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "All" Then
                        StringMin = DataGridView11.Rows(0).Cells(ColumnName).Value
                    End If
                Catch ex As Exception
                    StringMin = 0
                End Try

                ' The bound comes from SelectedGridRowCount(Me.TabControl1), not from the grid's
                ' own RowCount as in the other passes. If it exceeds the grid's rows, Rows(I)
                ' throws ArgumentOutOfRangeException and the Catch marks that row empty. The loop
                ' then goes on.
                For I = 0 To SelectedGridRowCount(Me.TabControl1) - 1
                    ' Both variables are Object and are reset on every row, so a failed read
                    ' cannot carry the previous row's value into the count.
                    Dim StringValue = Nothing
                    Dim StringOneValue = Nothing
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            StringValue = DataGridView1.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            StringValue = DataGridView2.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            StringValue = DataGridView3.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            StringValue = DataGridView4.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            StringValue = DataGridView5.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            StringValue = DataGridView6.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            StringValue = DataGridView7.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            StringValue = DataGridView8.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            StringValue = DataGridView9.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            StringValue = DataGridView10.Rows(I).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "All" Then
                            StringValue = DataGridView11.Rows(I).Cells(ColumnName).Value
                        End If

                        ' Comparing a String with Nothing by = treats Nothing as the empty string,
                        ' so this is True when the cell's text is empty. DBNull's ToString is
                        ' empty, so DBNull cells and "" count as empty, while " " counts as
                        ' non-empty. A cell whose Value is Nothing throws NullReferenceException
                        ' on ToString and ends in the Catch as empty.
                        If StringValue.ToString = Nothing Then
                            StringOneValue = 0
                        Else
                            StringOneValue = 1
                        End If

                    Catch ex As Exception
                        ' Any read failure counts the row as empty rather than stopping the pass.
                        ' This covers a missing column, an index past the grid and a Nothing value
                        ' alike.
                        Dim eMessage = ex
                        StringValue = 0
                        StringOneValue = 0
                    End Try
                    ' StringOneValue is only 0 or 1, so the count rises by one per non-empty row.
                    ' Rows "a", DBNull and "b" give 2.
                    CountOfNonNullValues += StringOneValue
                    If StringOneValue = 1 Then
                        ' Under Option Compare Text this > and the < below are culture-aware and
                        ' ignore case. The comparison is on text, so for a Byte column "9" ranks
                        ' above "10". An equal value falls to Else and replaces the current one,
                        ' so of "apple" and "Apple" the later row's spelling is shown.
                        ' Empty cells are not compared, and the first non-empty one replaces both seeds.
                        If CountOfNonNullValues > 1 AndAlso StringMax.ToString > StringValue.ToString = True Then

                        Else
                            ' Stores the cell's text, so a Byte 200 is kept as "200". Trace for
                            ' rows "pear", "apple", "Zebra": "pear" sets both bounds. "apple"
                            ' keeps Max at "pear" and becomes Min. "Zebra" ranks above "pear" once
                            ' case is ignored, so it becomes Max, and "apple" stays Min.
                            StringMax = StringValue.ToString
                        End If

                        If CountOfNonNullValues > 1 AndAlso StringMin.ToString < StringValue.ToString = True Then

                        Else
                            StringMin = StringValue.ToString
                        End If
                    Else

                    End If
                Next

                ' The empty count is the grid's total row count minus the non-empty count, with
                ' CountOfNonNullValues.ToString converted back to a number for the subtraction.
                ' With 12 rows, of which 9 are non-empty, it is 3. Rows the loop did not visit
                ' fall on the empty side.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    CountOfNullValues = DataGridView1.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    CountOfNullValues = DataGridView2.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    CountOfNullValues = DataGridView3.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    CountOfNullValues = DataGridView4.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    CountOfNullValues = DataGridView5.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    CountOfNullValues = DataGridView6.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    CountOfNullValues = DataGridView7.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    CountOfNullValues = DataGridView8.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    CountOfNullValues = DataGridView9.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    CountOfNullValues = DataGridView10.Rows.Count - CountOfNonNullValues.ToString
                ElseIf TabControl1.SelectedTab.Name = "All" Then
                    CountOfNullValues = DataGridView11.Rows.Count - CountOfNonNullValues.ToString
                End If


                ' Both counts use "#,#", so a count of zero prints nothing after its caption. The
                ' bounds print their stored text as is.
                lblStat.Text = _
                        "Count Of Null Values:   " + CountOfNullValues.ToString("#,#") + "                             Count of Non-Null Values:   " + CountOfNonNullValues.ToString("#,#") + _
                        "                          Maximum Value:  " + StringMax.ToString + _
                        "            Minimum Value:     " + StringMin.ToString
                lblStat.Visible = True
            Catch ex As Exception


            End Try

        ElseIf SelectedColumnDataType = "N" _
            Or SelectedColumnDataType = "c" _
            Or SelectedColumnDataType = "System.Decimal" _
            Or SelectedColumnDataType = "System.Double" _
            Or SelectedColumnDataType = "System.Int16" _
            Or SelectedColumnDataType = "System.Int32" _
            Or SelectedColumnDataType = "System.Int64" _
            Or SelectedColumnDataType = "System.SByte" _
            Or SelectedColumnDataType = "System.Single" _
            Or SelectedColumnDataType = "System.UInt16" _
            Or SelectedColumnDataType = "System.UInt32" _
            Or SelectedColumnDataType = "System.UInt64" Then
            lblStat.Text = Nothing
            Try


                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' The cell is converted to Double by Visual Basic's implicit conversion.
                        ' Numbers convert directly, numeric text is parsed with the current
                        ' culture, and DBNull or non-numeric text throws into the Catch. The loop
                        ' reads row 0 again, so this seed only sets the starting bounds and never
                        ' adds to the sum or count.
                        Max = DataGridView1.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        Max = DataGridView2.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        Max = DataGridView3.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        Max = DataGridView4.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        Max = DataGridView5.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        Max = DataGridView6.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        Max = DataGridView7.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        Max = DataGridView8.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        Max = DataGridView9.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        Max = DataGridView10.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "All" Then
                        Max = DataGridView11.Rows(0).Cells(ColumnName).Value
                    End If
                Catch ex As Exception
                    ' An empty grid has no row 0, so this Catch also runs when the tab has no
                    ' rows. The first number read below replaces the seed.
                    Max = Double.MinValue
                End Try

                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' Seeded from the same row-0 cell as Max, so after a successful seed both
                        ' bounds start equal.
                        Min = DataGridView1.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        Min = DataGridView2.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        Min = DataGridView3.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        Min = DataGridView4.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        Min = DataGridView5.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        Min = DataGridView6.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        Min = DataGridView7.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        Min = DataGridView8.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        Min = DataGridView9.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        Min = DataGridView10.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "All" Then
                        Min = DataGridView11.Rows(0).Cells(ColumnName).Value
                    End If

                Catch ex As Exception
                    ' If no cell converts, Max and Min keep these extreme seeds. The average step
                    ' fails first, though, so the seeds are never printed.
                    Min = Double.MaxValue
                End Try

                ' This pass loops over the chosen grid's own RowCount, with one loop per tab and
                ' the same body in each.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    ' Trace for cells -3 and -7: the seed sets Max and Min to -3, and row 0 leaves
                    ' them there. Row 1 keeps Max at -3 and lowers Min to -7. The result is Count
                    ' 2, Sum -10 and Avg -5.
                    For I = 0 To DataGridView1.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            ' Each cell converts on its own, so one unreadable cell drops only its
                            ' row. DBNull, empty text and non-numeric text throw here. A Value of
                            ' Nothing converts to 0 without throwing and is counted as a zero.
                            Value = DataGridView1.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1

                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        ' A cell that failed to convert is skipped: it adds nothing to TotalSum,
                        ' CountOfRecordsRemained (the divisor for the average), Max or Min.
                        ' So an unreadable cell does not pull the average down: cells 4, empty and
                        ' 6 give Sum 10, Count 2 and Avg 5.
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        ' Uses <=, so an equal value also overwrites Max, which leaves the same
                        ' number in place. Against a Double.MinValue seed, the first readable
                        ' value is always greater or equal and takes over.
                        If Max <= Value Then
                            Max = Value
                        End If
                        ' The Min test uses >= in the same way, so a Double.MaxValue seed is
                        ' replaced by the first readable value.
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    ' Example for DataGridView2 with cells 2.5, a cell holding "x", and 4. The
                    ' seed is 2.5, "x" is skipped, and 4 raises Max. The result is Count 2, Sum
                    ' 6.5 shown as "7", Max "4", Min 2.5 shown as "3", and Avg "3.25".
                    For I = 0 To DataGridView2.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView2.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1

                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    ' Example for DataGridView3 with cells 10, 20, 30 and 41: Sum 101 over Count 4
                    ' gives an average of 25.25, shown as "25.25", with Max 41 and Min 10.
                    For I = 0 To DataGridView3.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView3.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1

                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    ' Example for DataGridView4 with one readable cell of 7.125: Count 1, and Sum,
                    ' Max and Min all print "7". Rounding the Decimal 7.125 half to even gives an
                    ' Avg of "7.12".
                    For I = 0 To DataGridView4.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView4.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1

                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    ' Example for DataGridView5 with cells 0 and 0: Count prints "2" and Sum, Max
                    ' and Min print nothing. The Avg format "#,0.##" keeps a leading zero, so Avg
                    ' prints "0".
                    For I = 0 To DataGridView5.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView5.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1

                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    ' Example for DataGridView6 with one cell of 1234567.8, in a culture whose
                    ' group separator is a comma: Sum, Max and Min print "1,234,568" and Avg
                    ' prints "1,234,567.8".
                    For I = 0 To DataGridView6.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView6.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1

                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    ' Example for DataGridView7 with cells 5 and 5: both rows pass the <= and >=
                    ' tests, giving Count 2, Sum 10, Max 5, Min 5 and Avg 5.
                    For I = 0 To DataGridView7.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView7.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    ' Example for DataGridView8 with a DBNull in row 0, then 3 and 9. Both seeds
                    ' fall back to the Double extremes and row 0 is skipped. The value 3 sets both
                    ' bounds and 9 raises Max, giving Count 2, Sum 12 and Avg 6.
                    For I = 0 To DataGridView8.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView8.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    ' Example for DataGridView9 with cells 1, 1 and 2: the average 4 / 3 = 1.333…
                    ' rounds to 1.33, with Max 2 and Min 1.
                    For I = 0 To DataGridView9.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView9.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    ' Example for DataGridView10 with cells -2 and 2: Sum 0 prints nothing, Max
                    ' prints "2", Min prints "-2" and Avg prints "0".
                    For I = 0 To DataGridView10.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView10.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "All" Then
                    ' The "All" tab reads DataGridView11, the one grid whose number does not
                    ' follow its tab's name. The name test ignores case under Option Compare Text.
                    For I = 0 To DataGridView11.RowCount - 1
                        Dim Value As Double
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView11.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = 0
                            IsOneValue = 0
                            Continue For
                        End Try
                        TotalSum += Value
                        CountOfRecordsRemained += IsOneValue

                        If Max <= Value Then
                            Max = Value
                        End If
                        If Min >= Value Then
                            Min = Value
                        End If
                    Next
                End If

                ' If no cell converted, both operands are 0 and the Double division gives NaN.
                ' CDec(NaN) then throws OverflowException, the outer Catch takes it, and the label
                ' stays blank. For cells 4 and 5 the division gives 4.5, which CDec passes through
                ' unchanged.
                AverageValue = CDec(TotalSum / CountOfRecordsRemained)

                ' Math.Round on a Decimal also rounds half to even, so 2.345 becomes 2.34 and
                ' 2.355 becomes 2.36. The "#,0.##" format in the label keeps them, so 2.34
                ' shows as 2.34.
                AverageValue = Math.Round(CDec(AverageValue), 2)
                ' String.Contains is an ordinal, case-sensitive test that Option Compare Text does
                ' not affect, so "percentageof" in a name does not match. Math.Round on a Double
                ' rounds half to even to a whole number. A Sum of 12.5 therefore becomes 12 and
                ' shows as "12", where the label's own rounding would have shown "13".
                If ColumnName.Contains("PercentageOf") Then
                    TotalSum = Math.Round(TotalSum)
                End If

                ' Every figure but Avg uses "#,#", which prints whole numbers with the current
                ' culture's group separator, for example 1234 as 1,234. It prints nothing for
                ' zero, so a Sum or Min of 0 appears blank. A fraction is rounded half away from
                ' zero for display, so Max 7.5 shows as 8.
                lblStat.Text = "                             Count: " + CountOfRecordsRemained.ToString("#,#") _
                    + "             Sum: " + TotalSum.ToString("#,#") + "             Max: " _
                    + Max.ToString("#,#") + "            Min: " + Min.ToString("#,#") _
                    + "            Avg: " + AverageValue.ToString("#,0.##")
                ' Visible is set only after the text is built, so in the NaN case above the label
                ' is never shown.
                lblStat.Visible = True
            Catch ex As Exception

            End Try


        ElseIf SelectedColumnDataType = "D" _
           Or SelectedColumnDataType = "System.DateTime" _
           Or SelectedColumnDataType = "System.TimeSpan" Then
            ' Twelve counters that live only for this call. They key on the month number alone, so
            ' values from the same month of different years land in one counter.
            Dim Jan As Integer = 0
            Dim Feb As Integer = 0
            Dim Mar As Integer = 0
            Dim Apr As Integer = 0
            Dim May As Integer = 0
            Dim Jun As Integer = 0
            Dim Jul As Integer = 0
            Dim Aug As Integer = 0
            Dim Sep As Integer = 0
            Dim Oct As Integer = 0
            Dim Nov As Integer = 0
            Dim Dec As Integer = 0

            lblStat.Text = Nothing
            Try


                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' The minimum seed goes through ToString and is parsed back to Date with
                        ' the current culture, while the maximum seed converts the cell directly.
                        ' DBNull's text is empty and cannot be parsed, and DBNull does not convert
                        ' to Date. A DBNull in row 0 therefore sends both seeds to their Catch
                        ' fallbacks.
                        DateTimeMin = DataGridView1.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        DateTimeMin = DataGridView2.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        DateTimeMin = DataGridView3.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        DateTimeMin = DataGridView4.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        DateTimeMin = DataGridView5.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        DateTimeMin = DataGridView6.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        DateTimeMin = DataGridView7.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        DateTimeMin = DataGridView8.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        DateTimeMin = DataGridView9.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        DateTimeMin = DataGridView10.Rows(0).Cells(ColumnName).Value.ToString
                    ElseIf TabControl1.SelectedTab.Name = "All" Then
                        DateTimeMin = DataGridView11.Rows(0).Cells(ColumnName).Value.ToString
                    End If
                Catch ex As Exception
                    ' Date.MaxValue is on or after every date, so the first readable value gives a
                    ' day difference of zero or less and replaces it.
                    DateTimeMin = Date.MaxValue
                End Try

                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        DateTimeMax = DataGridView1.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        DateTimeMax = DataGridView2.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        DateTimeMax = DataGridView3.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        DateTimeMax = DataGridView4.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        DateTimeMax = DataGridView5.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        DateTimeMax = DataGridView6.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        DateTimeMax = DataGridView7.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        DateTimeMax = DataGridView8.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        DateTimeMax = DataGridView9.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        DateTimeMax = DataGridView10.Rows(0).Cells(ColumnName).Value
                    ElseIf TabControl1.SelectedTab.Name = "All" Then
                        DateTimeMax = DataGridView11.Rows(0).Cells(ColumnName).Value
                    End If
                Catch ex As Exception
                    ' Date.MinValue is on or before every date, so the first readable value gives
                    ' a day difference of zero or more and replaces it.
                    DateTimeMax = Date.MinValue
                End Try

                ' Same tab-to-grid mapping as the other passes. Each loop walks the chosen grid's
                ' RowCount.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    ' Row 0 is visited again. Because both bound tests accept a difference of
                    ' zero, row 0 replaces its own seed with the same day.
                    For I = 0 To DataGridView1.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            ' DBNull or text that is not a date throws here, and the row is skipped:
                            ' it stays out of Count, the month tallies, Min and Max.
                            Value = DataGridView1.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try

                        ' The month is the date's month number, whatever the culture. With ElseIf
                        ' each value adds to one month.
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        ' Counted after the month tally, so the twelve counters always add up to
                        ' CountOfRecordsRemained. Every readable date has a month from 1 to 12 and
                        ' adds to exactly one counter.
                        CountOfRecordsRemained += IsOneValue

                        ' DateDiff with DateInterval.Day measures the gap in whole days. A value
                        ' on the same day as the current minimum gives 0 and replaces it with the
                        ' later row's value. The time of day it carries does not show, since the
                        ' label prints only the date.
                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        ' Mirror of the minimum test: zero or a positive day count moves the
                        ' maximum to this row.
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If

                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    ' Example for DataGridView2: three January values from different years and one
                    ' March value give Count 4, Jan 3 and March 1. The other ten months print
                    ' nothing.
                    For I = 0 To DataGridView2.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView2.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If

                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    ' Example for DataGridView3: if row 0 holds DBNull, both seeds fall back. The
                    ' first readable row then sets both bounds, and later rows move them outward.
                    For I = 0 To DataGridView3.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView3.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If
                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    ' Example for DataGridView4: text such as "n/a" fails the conversion and is
                    ' skipped. Text that the current culture can parse as a date is counted like a
                    ' real date.
                    For I = 0 To DataGridView4.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView4.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If

                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    ' Example for DataGridView5: a cell holding a TimeSpan cannot convert to Date.
                    ' A column of TimeSpan values therefore has every row skipped, and the count
                    ' ends at zero.
                    For I = 0 To DataGridView5.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView5.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    ' Example for DataGridView6: the order of rows does not change which days are
                    ' shown as bounds. Only among values on the same day is the last one read
                    ' kept.
                    For I = 0 To DataGridView6.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView6.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    ' Example for DataGridView7: two identical values both count. This gives Count
                    ' 2, their month's counter 2, and Min and Max on the same day.
                    For I = 0 To DataGridView7.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView7.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If
                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    ' Example for DataGridView8: a cell whose Value is Nothing converts to the
                    ' default Date without throwing. It is counted in January and becomes the
                    ' minimum.
                    For I = 0 To DataGridView8.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView8.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If
                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    ' Example for DataGridView9: the month tally ignores the year but the bounds
                    ' do not. Two values in one month of different years share a counter, while
                    ' Min and Max lie years apart.
                    For I = 0 To DataGridView9.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView9.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    ' Example for DataGridView10: a single readable row gives Count 1, both bounds
                    ' on its day, and one month counter of 1.
                    For I = 0 To DataGridView10.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double
                        Try
                            Value = DataGridView10.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                ElseIf TabControl1.SelectedTab.Name = "All" Then
                    ' The "All" tab reads DataGridView11. The name test ignores case under Option
                    ' Compare Text.
                    For I = 0 To DataGridView11.RowCount - 1
                        Dim Value As Date
                        Dim IsOneValue As Double

                        Try
                            Value = DataGridView11.Rows(I).Cells(ColumnName).Value
                            IsOneValue = 1
                        Catch ex As Exception
                            Dim eMessage = ex
                            Value = Date.Today
                            IsOneValue = 0
                            Continue For
                        End Try
                        If Value.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf Value.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf Value.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf Value.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf Value.Month = 5 Then
                            May = May + 1
                        ElseIf Value.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf Value.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf Value.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf Value.Month = 9 Then
                            Sep = Sep + 1
                        ElseIf Value.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf Value.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf Value.Month = 12 Then
                            Dec = Dec + 1
                        End If
                        CountOfRecordsRemained += IsOneValue

                        If DateDiff(DateInterval.Day, DateTimeMin, Value) <= 0 Then
                            DateTimeMin = Value
                        End If
                        If DateDiff(DateInterval.Day, DateTimeMax, Value) >= 0 Then
                            DateTimeMax = Value
                        End If
                    Next
                End If

                ' In a single-line If, both statements after Then belong to it, so both bounds
                ' move to today only when no row was readable. Without this the label would show
                ' the fallback seeds.
                If CountOfRecordsRemained = 0 Then DateTimeMin = Date.Today : DateTimeMax = Date.Today
                ' The bounds use "dd MMMM yyyy": a two-digit day, the month's full name in the
                ' current culture and a four-digit year. Count and the twelve counters use "#,#",
                ' so a month with no values prints nothing after its caption.
                lblStat.Text = "     Count: " + CountOfRecordsRemained.ToString("#,#") _
                    + "     Min: " + DateTimeMin.ToString("dd MMMM yyyy") + "        Max: " _
                    + DateTimeMax.ToString("dd MMMM yyyy") _
                    + "    Populations in Jan: " + Jan.ToString("#,#") + "    Feb: " + Feb.ToString("#,#") _
                    + "    March: " + Mar.ToString("#,#") + "    April: " + Apr.ToString("#,#") _
                    + "    May: " + May.ToString("#,#") + "    June: " + Jun.ToString("#,#") _
                    + "    July: " + Jul.ToString("#,#") + "    August: " + Aug.ToString("#,#") _
                    + "    September: " + Sep.ToString("#,#") + "    October: " + Oct.ToString("#,#") _
                    + "    November: " + Nov.ToString("#,#") + "    December: " + Dec.ToString("#,#")
                lblStat.Visible = True

            Catch ex As Exception
                ' The exception is kept in a local and discarded. A failed date pass leaves the
                ' label blank without reporting anything.
                Dim eMessage = ex
            End Try
        End If

    End Sub

End Class
