' Builds a one-line summary of a single column in the grid that belongs to the selected tab, and
' writes it into lblStat. The form's Tag picks one of three paths. Text-like types get counts of
' empty and non-empty cells plus a text maximum and minimum. Date types get a count, the earliest
' and latest date and twelve monthly tallies. Every other Tag gets count, sum, maximum, minimum
' and average. Each path seeds its extremes from row 0, then walks the rows of the DataGridViewN
' whose number matches the selected "TabPage_RuleN" tab, and exits once the label is written. Each
' path clears the label first and swallows any exception raised inside it, so a failure leaves the
' label empty with its visibility unchanged. Option Compare Text makes every =, < and > between
' strings here case-insensitive, including the Tag and tab name tests.
Option Compare Text

Imports System.Data.Common
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports WINCER_PF

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments. The column comes from ColumnIndex, the kind of statistics from Me.Tag
    ''' and the grid from TabControl1.SelectedTab, so all three are read at call time. Its only
    ''' effects are on lblStat's Text and Visible. A failure before any Try, such as a ColumnIndex
    ''' outside DataGridView1's columns, propagates to the caller, while failures inside each path
    ''' are caught there.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim str_column_name As String = ""
        ' decimal_tot and decimal_avg are used only by the numeric path. As locals they start at 0
        ' on every call, so a sum never carries over from an earlier call.
        Dim decimal_tot As Double = 0
        Dim decimal_avg As Double = 0

        ' The name is read from DataGridView1's columns even when another tab is selected, and
        ' every later cell read looks the column up by this name. The grid of the selected tab
        ' therefore needs a column with the same name; a missing name makes each of those reads
        ' throw.
        str_column_name = DataGridView1.Columns.Item(ColumnIndex).Name

        ' Tag is an Object compared with strings, so these tests are late-bound, and under Option
        ' Compare Text "s" matches "S" as well. System.Byte is in this list, so a byte column gets
        ' text statistics and its maximum and minimum follow text order rather than numeric order.
        ' A Tag of Nothing compares as an empty string and fails every test here.
        If Me.Tag = "S" Or Me.Tag = "System.String" Or Me.Tag = "System.Boolean" Or Me.Tag = "System.Byte" Or Me.Tag = "System.Char" Then

            ' Clearing first means an exception caught below leaves the label blank rather than
            ' showing figures from an earlier column.
            Me.lblStat.Text = Nothing
            ' Everything up to the label update sits in this Try. Its empty Catch drops the
            ' exception silently and does not touch Visible, so a label that was hidden beforehand
            ' stays hidden.
            Try

                ' Declared without a type, so this is Object. It first holds the raw cell value
                ' and later holds strings, and every comparison goes through ToString. If no tab
                ' name matches, it stays Nothing, and its ToString in the label text below then
                ' throws to the outer Catch.
                Dim decimal_max_value = Nothing

                ' If the selected grid has no rows, Rows.Item(0) throws and the Catch below seeds
                ' 0. The raw Value is kept unconverted, so the seed may be a number, text, DBNull
                ' or Nothing.
                Try
                    ' The tab is matched to its grid by name: TabPage_Rule1 reads DataGridView1,
                    ' and so on up to 10. Equality under Option Compare Text ignores case but is
                    ' still exact, so TabPage_Rule1 never matches TabPage_Rule10.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        decimal_max_value = DataGridView1.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        decimal_max_value = DataGridView2.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        decimal_max_value = DataGridView3.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        decimal_max_value = DataGridView4.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        decimal_max_value = DataGridView5.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        decimal_max_value = DataGridView6.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        decimal_max_value = DataGridView7.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        decimal_max_value = DataGridView8.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        decimal_max_value = DataGridView9.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        decimal_max_value = DataGridView10.Rows.Item(0).Cells(str_column_name).Value
                    End If
                Catch
                    ' A failed read seeds 0, which the first non-empty value read in the loop
                    ' replaces.
                    decimal_max_value = 0
                End Try

                ' Seeded the same way as the maximum, with its own read of row 0 and its own
                ' fallback of 0.
                Dim decimal_min_value = Nothing

                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        decimal_min_value = DataGridView1.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        decimal_min_value = DataGridView2.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        decimal_min_value = DataGridView3.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        decimal_min_value = DataGridView4.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        decimal_min_value = DataGridView5.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        decimal_min_value = DataGridView6.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        decimal_min_value = DataGridView7.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        decimal_min_value = DataGridView8.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        decimal_min_value = DataGridView9.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        decimal_min_value = DataGridView10.Rows.Item(0).Cells(str_column_name).Value
                    End If
                Catch
                    decimal_min_value = 0
                End Try

                ' After the loop, int_count_null holds the number of rows whose text is non-empty
                ' and int_count holds the remaining rows. The label prints int_count as the null
                ' count and int_count_null as the non-null count.
                Dim int_count As Double = 0
                Dim int_count_null As Double = 0

                ' The loop bound comes from SelectedGridRowCount called with the tab control,
                ' while the null count below subtracts from the selected grid's Rows.Count read
                ' directly. A bound of 0 skips the loop and leaves both extremes at their seeds.
                For i As Integer = 0 To SelectedGridRowCount(Me.TabControl1) - 1
                    ' Both are declared inside the loop and set on every pass. val01 holds the raw
                    ' cell value, and val02 is 1 for a non-empty value and 0 otherwise; val02 is
                    ' added straight into the count.
                    Dim val01 As Object = Nothing
                    Dim val02 As Object = Nothing

                    ' A failure on one row is caught here and only marks that row empty; the loop
                    ' goes on with the next row.
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            val01 = DataGridView1.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            val01 = DataGridView2.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            val01 = DataGridView3.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            val01 = DataGridView4.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            val01 = DataGridView5.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            val01 = DataGridView6.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            val01 = DataGridView7.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            val01 = DataGridView8.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            val01 = DataGridView9.Rows.Item(i).Cells(str_column_name).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            val01 = DataGridView10.Rows.Item(i).Cells(str_column_name).Value
                        End If
                        ' Comparing a String with Nothing compares it with the empty string, so
                        ' the test holds when the text is "". DBNull.ToString returns "", so
                        ' DBNull counts as empty. A Nothing Value throws on ToString instead and
                        ' reaches the Catch, which also marks the row empty.
                        If val01.ToString = Nothing Then
                            val02 = 0

                        Else
                            ' Any other text counts as a value, including text made only of spaces
                            ' or the text "0".
                            val02 = 1
                        End If
                    Catch ex As Exception
                        ' Any failure in the read lands here, including a grid with no column of
                        ' this name. The value 0 is left out of the max and min tests below.
                        val01 = 0
                        val02 = 0
                    End Try

                    ' Example: over five rows holding "a", "", DBNull, "B" and Nothing, val02 adds
                    ' 1, 0, 0, 1 and 0, so int_count_null ends at 2.
                    int_count_null = int_count_null + val02

                    ' Only non-empty rows reach the max and min tests. int_count_null has already
                    ' been raised for this row, so it is exactly 1 on the first such row.
                    If val02 = 1 Then
                        ' Under Option Compare Text these string comparisons are case-insensitive
                        ' and go character by character, not numerically. "apple" and "APPLE"
                        ' compare equal, and "9" ranks above "10" because "9" sorts after "1". On
                        ' a tie, the Else branch assigns the same text again.
                        ' The first non-empty value replaces both seeds.
                        If int_count_null > 1 AndAlso decimal_max_value.ToString > val01.ToString Then
                        Else
                            ' For a Boolean column the text is "True" or "False". "True" sorts
                            ' after "False", so when both occur the maximum shows True and the
                            ' minimum shows False.
                            decimal_max_value = val01.ToString
                        End If

                        ' Same rules for the minimum. Empty values do not reach this test.
                        If int_count_null > 1 AndAlso decimal_min_value.ToString < val01.ToString Then

                        Else
                            ' Both extremes are stored as the value's text, so the label later
                            ' prints exactly what ToString produced for the winning cells.
                            decimal_min_value = val01.ToString
                        End If
                    Else

                    End If

                Next
                ' Example: with 10 rows in the selected grid and 7 non-empty values, int_count is
                ' 10 - 7 = 3. If no tab name matches, int_count stays 0.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    ' int_count_null.ToString yields text that VB converts back to a number for
                    ' the subtraction, so the result equals subtracting the Double itself.
                    int_count = DataGridView1.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    int_count = DataGridView2.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    int_count = DataGridView3.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    int_count = DataGridView4.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    int_count = DataGridView5.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    int_count = DataGridView6.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    int_count = DataGridView7.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    int_count = DataGridView8.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    int_count = DataGridView9.Rows.Count - int_count_null.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    int_count = DataGridView10.Rows.Count - int_count_null.ToString
                End If

                ' The extremes go in as their stored text with no number format. When the loop
                ' found no non-empty value, they still hold the seeds taken from row 0, or 0 after
                ' a failed seed read.
                Me.lblStat.Text = "Count Of Null Values:   " & int_count.ToString("#,#") & "                             Count of Non-Null Values:   " & int_count_null.ToString("#,#") & "                          Maximum Value:  " & decimal_max_value.ToString & "            Minimum Value:     " & decimal_min_value.ToString & ""

                ' This line is reached only after the label text has been built, so the label
                ' becomes visible only with a complete summary.
                Me.lblStat.Visible = True

            Catch ex As Exception

            End Try
            ' This return is needed because a text-like Tag also passes the next test, whose last
            ' term holds for every Tag except the three date tags. Without it, the numeric path
            ' would run next and overwrite the label.
            Exit Sub
        End If

        ' The final Not(...) term is true for every Tag except D, System.DateTime and
        ' System.TimeSpan. This test therefore holds for all other tags whatever the earlier terms
        ' give, including a Tag of Nothing or an unlisted type name. The date block below runs
        ' only for those three tags.
        If Me.Tag = "N" Or Me.Tag = "c" Or Me.Tag = "System.Decimal" Or Me.Tag = "System.Double" Or Me.Tag = "System.Int16" Or Me.Tag = "System.Int32" Or Me.Tag = "System.Int64" Or Me.Tag = "System.SByte" Or Me.Tag = "System.Single" Or Me.Tag = "System.UInt16" Or Me.Tag = "System.UInt32" Or Me.Tag = "System.UInt64" Or Not (Me.Tag = "D" Or Me.Tag = "System.DateTime" Or Me.Tag = "System.TimeSpan") Then

            Me.lblStat.Text = Nothing
            ' As in the text path, a caught exception leaves the label cleared.
            Try
                ' The seed is a Double, so assigning a cell Value converts it by VB's rules:
                ' Nothing gives 0, a numeric string is parsed, and DBNull or other text throws
                ' into the seed Catch.
                Dim decimal_max_value As Double = 0
                ' Counts only the rows whose value converted. It is the divisor of the average.
                Dim int_count As Double = 0


                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' Seeding max and min from row 0 keeps both extremes inside the data. With
                        ' a seed of 0, an all-negative column would report a max of 0 and an
                        ' all-positive column a min of 0. When row 0 cannot be read or converted,
                        ' the Catch seeds the far ends of the Double range, which the first number
                        ' read below replaces.
                        decimal_max_value = DataGridView1.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        decimal_max_value = DataGridView2.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        decimal_max_value = DataGridView3.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        decimal_max_value = DataGridView4.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        decimal_max_value = DataGridView5.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        decimal_max_value = DataGridView6.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        decimal_max_value = DataGridView7.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        decimal_max_value = DataGridView8.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        decimal_max_value = DataGridView9.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        decimal_max_value = DataGridView10.Rows.Item(0).Cells(str_column_name).Value
                    End If
                Catch
                    decimal_max_value = Double.MinValue
                End Try

                ' The minimum is seeded from its own read of row 0, falling back to the largest
                ' Double.
                Dim decimal_min_value As Double = 0

                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        decimal_min_value = DataGridView1.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        decimal_min_value = DataGridView2.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        decimal_min_value = DataGridView3.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        decimal_min_value = DataGridView4.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        decimal_min_value = DataGridView5.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        decimal_min_value = DataGridView6.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        decimal_min_value = DataGridView7.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        decimal_min_value = DataGridView8.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        decimal_min_value = DataGridView9.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        decimal_min_value = DataGridView10.Rows.Item(0).Cells(str_column_name).Value
                    End If
                Catch
                    decimal_min_value = Double.MaxValue
                End Try

                ' Each of the ten branches below runs the same per-row loop over the grid that
                ' matches the tab, bounded by that grid's own RowCount. Example: values 3, DBNull,
                ' -2 and "7" give a sum of 8, a count of 3, a maximum of 7, a minimum of -2, and
                ' an average of 8 / 3 rounded to 2.67.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' Converting the cell Value to Double turns Nothing into 0 without an
                            ' exception, so that row is counted. DBNull, or text that does not
                            ' parse under the current culture, throws. The row is then skipped: it
                            ' adds nothing to the sum, the count, max or min. If the grid allows adding rows,
                            ' RowCount includes the new-row placeholder, which is read like any
                            ' other row.
                            val01 = DataGridView1.Rows.Item(i).Cells(str_column_name).Value
                            ' val02 becomes 1 only once the conversion above has succeeded. It is
                            ' the amount the row adds to int_count.
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        ' Because a failed row skipped the rest of the loop, the count and the
                        ' average cover only converted cells.
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            ' The <= test also replaces on ties, which stores the same number
                            ' again. The result is the larger of the seed and the largest
                            ' converted value.
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            ' Mirror of the maximum test: >= keeps the smaller of the seed and the
                            ' smallest converted value.
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView2.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' A Decimal cell with more significant digits than a Double holds is
                            ' rounded on its way into val01, so the sum and extremes are Double
                            ' approximations of such values.
                            val01 = DataGridView2.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        ' The sum just above is kept in a Double, so fractions add with binary
                        ' rounding. Ten values of 0.1 sum to 0.9999999999999999, which the "#,#"
                        ' display shows as 1.
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView3.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' The cell's Value is read, not its formatted text, so how the grid
                            ' displays the number has no effect on what is summed or compared.
                            val01 = DataGridView3.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView4.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' If a cell holds a Boolean, VB's conversion gives -1 for True and 0
                            ' for False, and that number is summed and compared like any other.
                            val01 = DataGridView4.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView5.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' Rows are taken by index from the Rows collection with no check of
                            ' visibility, so a hidden row is read and counted like a shown one.
                            val01 = DataGridView5.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView6.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' Only the cell in the column named by str_column_name is read; other
                            ' cells of the row play no part in the statistics.
                            val01 = DataGridView6.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView7.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' Sum, count, maximum and minimum do not depend on the order of the
                            ' rows, so sorting the grid leaves these results unchanged, apart from
                            ' Double rounding in the sum.
                            val01 = DataGridView7.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView8.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' On the first pass, row 0 is compared with the seed read from the
                            ' same cell, which ties and stores the same value, so a converted seed
                            ' always stays within the data.
                            val01 = DataGridView8.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView9.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' With a single row, the seed and the loop read the same cell. A value
                            ' of 5 then gives Count 1, Sum 5, Max 5, Min 5 and Avg 5.
                            val01 = DataGridView9.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView10.RowCount - 1
                        Dim val01 As Double
                        Dim val02 As Double


                        Try
                            ' Example with negatives: values -4 and -9 seed both extremes at -4,
                            ' then give Max -4, Min -9, Sum -13 and Avg -6.5, which "#,0.##"
                            ' prints as -6.5.
                            val01 = DataGridView10.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = 0
                            val02 = 0
                            Continue For
                        End Try

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        decimal_tot = decimal_tot + val01
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If decimal_max_value <= val01 Then
                            decimal_max_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If decimal_min_value >= val01 Then
                            decimal_min_value = val01
                        End If

                    Next

                End If

                '----------------------------------------------------
                '-----Calculate Average
                '---------------------------------------------------
                decimal_avg = CDec(decimal_tot / int_count)

                ' When at least one row converted, the average is the Double quotient turned into
                ' Decimal and rounded to two places, with halves going to the even digit: values 1
                ' and 4.25 give 5.25 / 2 = 2.625, which rounds to 2.62. When no row converted,
                ' int_count is 0 and the quotient 0 / 0 is NaN. CDec then throws
                ' OverflowException, and the outer Catch leaves the label cleared.
                decimal_avg = Math.Round(CDec(decimal_avg), 2)

                ' String.Contains is an ordinal, case-sensitive search that Option Compare Text
                ' does not affect, so only the exact spelling "PercentageOf" in the column name
                ' triggers the rounding.
                If str_column_name.Contains("PercentageOf") Then
                    ' Math.Round on a Double rounds halves to even, so a sum of 12.5 becomes 12
                    ' and 13.5 becomes 14. Sums that skip this step are rounded only by the
                    ' display format.
                    decimal_tot = Math.Round(decimal_tot)
                End If

                '-------------------------------------------------------------------------
                '----------------------------------------------------
                '-----Display Statistics Values and Labels
                '---------------------------------------------------
                Me.lblStat.Text = "                             Count: " & int_count.ToString("#,#") & "             Sum: " & decimal_tot.ToString("#,#") & "             Max: " & decimal_max_value.ToString("#,#") & "            Min: " & decimal_min_value.ToString("#,#") & "            Avg: " & decimal_avg.ToString("#,0.##") & ""

                ' The "#,#" format in the label text above prints whole numbers with group
                ' separators, so 1234.56 shows as 1,235 (the Avg, "#,0.##", as 1,234.56). A value
                ' of exactly 0 prints as an empty string, not as "0".
                Me.lblStat.Visible = True


            Catch ex As Exception

            End Try

            Exit Sub
        End If

        ' Reached only for the date tags, because every other Tag was handled above and ended the
        ' method. The comparison again ignores case, so "d" also qualifies.
        If Me.Tag = "D" Or Me.Tag = "System.DateTime" Or Me.Tag = "System.TimeSpan" Then

            ' The twelve tallies sit outside the Try. Each converted row raises exactly one of
            ' them, chosen by its month number.
            Dim int_jan As Integer = 0
            Dim int_feb As Integer = 0
            Dim int_mar As Integer = 0
            Dim int_apr As Integer = 0
            Dim int_may As Integer = 0
            Dim int_jun As Integer = 0
            Dim int_jul As Integer = 0
            Dim int_aug As Integer = 0
            Dim int_sep As Integer = 0
            Dim int_oct As Integer = 0
            Dim int_nov As Integer = 0
            Dim int_dec As Integer = 0

            ' As in the other paths, a caught exception below leaves this cleared label blank.
            Me.lblStat.Text = Nothing
            Try
                ' Both extremes start at Date's default of year 1 until a seed read below replaces
                ' them.
                Dim date_min_value As Date
                Dim date_max_value As Date
                ' Counts rows that converted to Date. When it stays 0, both extremes are replaced
                ' by today's date after the loop.
                Dim int_count As Double = 0


                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' This seed goes through ToString and CDate, so a string value is parsed
                        ' with the current culture. A Nothing value makes ToString throw, and the
                        ' Catch leaves the seed to the first date read below.
                        date_min_value = CDate(DataGridView1.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        date_min_value = CDate(DataGridView2.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        date_min_value = CDate(DataGridView3.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        date_min_value = CDate(DataGridView4.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        date_min_value = CDate(DataGridView5.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        date_min_value = CDate(DataGridView6.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        date_min_value = CDate(DataGridView7.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        date_min_value = CDate(DataGridView8.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        date_min_value = CDate(DataGridView9.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        date_min_value = CDate(DataGridView10.Rows.Item(0).Cells(str_column_name).Value.ToString)
                    End If
                Catch
                    ' The latest possible date, which the first date read below replaces.
                    date_min_value = Date.MaxValue
                End Try


                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' Unlike the minimum seed, the Value is converted directly. A Nothing
                        ' value becomes the earliest Date without an exception, so it does not
                        ' take the fallback.
                        date_max_value = DataGridView1.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        date_max_value = DataGridView2.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        date_max_value = DataGridView3.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        date_max_value = DataGridView4.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        date_max_value = DataGridView5.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        date_max_value = DataGridView6.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        date_max_value = DataGridView7.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        date_max_value = DataGridView8.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        date_max_value = DataGridView9.Rows.Item(0).Cells(str_column_name).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        date_max_value = DataGridView10.Rows.Item(0).Cells(str_column_name).Value
                    End If
                Catch
                    ' Likewise, the earliest possible date, which the first date read below
                    ' replaces.
                    date_max_value = Date.MinValue
                End Try


                ' The branch is chosen by the tab name again, and only the matching grid is read.
                ' The seeds came from row 0 of that same grid, so the first pass compares row 0
                ' with its own seed and leaves each extreme on the same day.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' A Nothing value converts to the earliest Date, year 1, without
                            ' throwing. It is therefore counted, tallied under January and becomes
                            ' the minimum. DBNull or unparseable text throws, and the row is then
                            ' skipped: it adds nothing to a month tally, the min and max tests or
                            ' int_count.
                            val01 = DataGridView1.Rows.Item(i).Cells(str_column_name).Value
                            ' val02 is 1 for each row that converted, so int_count is the number
                            ' of converted rows. The twelve tallies always add up to it, because
                            ' every Date has a Month from 1 to 12.
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            ' The month is found by the date's month number, so each row joins
                            ' one monthly tally under any culture.
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            ' DateDiff with DateInterval.Day gives a whole number of days from the
                            ' current minimum to val01. Only a value at least one whole day later
                            ' keeps the current minimum; a value on the same day, or earlier,
                            ' replaces it. Among several times on the earliest day, the one read
                            ' last is kept, a difference the day-only display does not show.
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            ' Mirror rule: only a value at least one whole day earlier keeps the
                            ' current maximum; a value on the same day, or later, replaces it.
                            date_max_value = val01
                        End If
                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView2.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' A cell holding text is parsed as a date under the current culture,
                            ' so the same text can fall into a different month on a culture that
                            ' orders day and month the other way.
                            val01 = DataGridView2.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            ' Month ignores the year, so January dates from every year share this
                            ' one tally.
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If
                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView3.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' Only the month decides the tally; the time of day carried by the
                            ' value plays no part in it.
                            val01 = DataGridView3.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If
                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView4.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' Rows are taken by index with no visibility check, so a hidden row is
                            ' read, counted and tallied like a shown one.
                            val01 = DataGridView4.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If
                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView5.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' With a single converted row, Count is 1, Min and Max both show that
                            ' date, and only its month's tally is 1.
                            val01 = DataGridView5.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If
                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView6.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' Because same-day values replace both extremes, the order of rows
                            ' decides which time on the earliest or latest day is kept, though the
                            ' printed day is the same either way.
                            val01 = DataGridView6.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If
                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView7.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' Example: dates in March, March and July, of any years, give Count 3,
                            ' March 2 and July 1, with every other month left blank.
                            val01 = DataGridView7.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView8.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' The cell's Value is converted, not its displayed text, so the grid's
                            ' date format has no effect on the month or the extremes.
                            val01 = DataGridView8.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView9.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' Only the cell in the column named by str_column_name is read; other
                            ' cells of the row play no part.
                            val01 = DataGridView9.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    '-------------------------------------------------------------------------
                    '----------------------------------------------------
                    '-----Check for null values and Type Convert
                    '---------------------------------------------------
                    For i As Integer = 0 To DataGridView10.RowCount - 1
                        Dim val01 As Date
                        Dim val02 As Double


                        Try
                            ' Rows are read from index 0 up to RowCount - 1 in the grid's current
                            ' order, which affects only which same-day value ends up as an
                            ' extreme.
                            val01 = DataGridView10.Rows.Item(i).Cells(str_column_name).Value
                            val02 = 1
                        Catch ex As Exception
                            val01 = Today
                            val02 = 0
                            Continue For
                        End Try


                        '----------------------------------------------------
                        '-----Populations in Data
                        '---------------------------------------------------
                        If val01.Month = 1 Then
                            int_jan = int_jan + 1
                        ElseIf val01.Month = 2 Then
                            int_feb = int_feb + 1
                        ElseIf val01.Month = 3 Then
                            int_mar = int_mar + 1
                        ElseIf val01.Month = 4 Then
                            int_apr = int_apr + 1
                        ElseIf val01.Month = 5 Then
                            int_may = int_may + 1
                        ElseIf val01.Month = 6 Then
                            int_jun = int_jun + 1
                        ElseIf val01.Month = 7 Then
                            int_jul = int_jul + 1
                        ElseIf val01.Month = 8 Then
                            int_aug = int_aug + 1
                        ElseIf val01.Month = 9 Then
                            int_sep = int_sep + 1
                        ElseIf val01.Month = 10 Then
                            int_oct = int_oct + 1
                        ElseIf val01.Month = 11 Then
                            int_nov = int_nov + 1
                        ElseIf val01.Month = 12 Then
                            int_dec = int_dec + 1
                        End If

                        '----------------------------------------------------
                        '-----Accumulators
                        '---------------------------------------------------
                        int_count = int_count + val02

                        '----------------------------------------------------
                        '-----Minimum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_min_value, val01) > 0 Then
                        Else
                            date_min_value = val01
                        End If

                        '----------------------------------------------------
                        '-----Maximum Value
                        '---------------------------------------------------
                        If DateDiff(DateInterval.Day, date_max_value, val01) < 0 Then
                        Else
                            date_max_value = val01
                        End If
                    Next

                End If
                ' Both assignments after Then belong to this single-line If. So when no row
                ' converted, both extremes show today's date instead of the Date.MaxValue and
                ' Date.MinValue fallbacks or a row-0 seed.
                If int_count = 0 Then date_min_value = Today : date_max_value = Today

                '-------------------------------------------------------------------------
                '----------------------------------------------------
                '-----Display Statistics Values and Labels
                '---------------------------------------------------
                Me.lblStat.Text = "     Count: " & int_count.ToString("#,#") & "     Min: " & date_min_value.ToString("dd MMMM yyyy") & "        Max: " & date_max_value.ToString("dd MMMM yyyy") & "    Populations in Jan: " & int_jan.ToString("#,#") & "    Feb: " & int_feb.ToString("#,#") & "    March: " & int_mar.ToString("#,#") & "    April: " & int_apr.ToString("#,#") & "    May: " & int_may.ToString("#,#") & "    June: " & int_jun.ToString("#,#") & "    July: " & int_jul.ToString("#,#") & "    August: " & int_aug.ToString("#,#") & "    September: " & int_sep.ToString("#,#") & "    October: " & int_oct.ToString("#,#") & "    November: " & int_nov.ToString("#,#") & "    December: " & int_dec.ToString("#,#") & ""

                ' The label text above prints each extreme as a two-digit day, the month's full
                ' name in the current culture and a four-digit year, with no time of day. The
                ' counts use "#,#", so a month without dates shows nothing after its name.
                Me.lblStat.Visible = True

            Catch ex As Exception

            End Try
            Exit Sub
        End If

    End Sub

End Class
