' Summarizes one column of the results grid DataGridView1 and styles that grid from option values
' held in GlobalVariable1. ShowStatistics reads the column at ColumnIndex and uses RNTag to choose
' a text, number or date summary. It writes counts and extremes to a label, plus either a sum and
' average or per-month counts depending on the kind of data. ResultDataGridViewSettings sets
' colours and alignment and stamps each column's Tag with "S", "c" or "D", the same values the
' summary's cases test. Option Compare Text makes every string =, <, > and Select Case here ignore
' case.
Option Compare Text

Imports System.Text

Partial Public Class FrmResultNew1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch clears its output first and wraps its work in a Try with an empty Catch, so an
    ''' error leaves the label blank rather than showing part of a result. Only one branch runs per
    ''' call, so counters such as pnumber start from zero each time.
    ''' </summary>
    Public Sub ShowStatistics()

        Dim sum = 0.0
        Dim Nvalue = 0.0
        Dim pnumber = 0.0
        Dim min = 0.0
        Dim max = 0.0
        Dim Herfindahl = 0.0
        Dim Gini = 0.0
        Dim MAD = 0.0
        Dim MSE = 0.0
        Dim StandarDeviation = 0.0
        Dim varience = 0.0
        Dim stdErr = 0.0
        Dim StandarDeviationSampling = 0.0
        Dim varienceSampling = 0.0
        Dim stdErrSampling = 0.0
        Dim ColName As String

        ' This line sits outside every Try, so a ColumnIndex that names no column throws here and
        ' reaches the caller.
        ColName = DataGridView1.Columns(ColumnIndex).Name

        ' Because of Option Compare Text, a tag of "C" matches "c" and "s" matches "S". Any tag
        ' not listed falls to Case Else, which jumps into the numeric branch.
        Select Case RNTag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"

                lblStat.Text = Nothing
                Try
                    Dim max1
                    Dim min1
                    Try
                        ' With no rows, Rows(0) throws and the seed becomes 0; if no row then
                        ' holds text, that 0 is what prints as both the max and the min.
                        max1 = DataGridView1.Rows(0).Cells(ColName).Value()
                    Catch
                        max1 = 0
                    End Try
                    Try
                        min1 = DataGridView1.Rows(0).Cells(ColName).Value()
                    Catch
                        min1 = 0
                    End Try

                    ' RowCount covers every row. If ResultDataGridViewSettings ran first,
                    ' AllowUserToAddRows is off, so no blank new-row line is counted.
                    For intRow = 0 To DataGridView1.RowCount - 1
                        Dim value1
                        Dim NPnumber
                        Try
                            value1 = DataGridView1.Rows(intRow).Cells(ColName).Value
                            ' In a VB string comparison, Nothing equals the empty string, so a
                            ' DBNull or empty-text cell counts as null. For example, cells "a",
                            ' "", "b" give 2 non-null values.
                            If value1.ToString = Nothing Then
                                NPnumber = 0
                            Else
                                NPnumber = 1
                            End If


                        Catch ex As Exception
                            ' A Nothing cell throws on ToString and lands here. It is then left
                            ' out of the max and min below.
                            value1 = 0
                            NPnumber = 0
                        End Try
                        pnumber = pnumber + NPnumber
                        If NPnumber = 1 Then
                            ' With Option Compare Text, ordering ignores case, so "apple" and
                            ' "Apple" rank equal. On a tie the later value wins. The first non-empty
                            ' value replaces both seeds.
                            If pnumber > 1 AndAlso (max1.ToString > value1.ToString) Then
                            Else
                                max1 = value1.ToString
                            End If

                            If pnumber > 1 AndAlso (min1.ToString < value1.ToString) Then
                            Else
                                min1 = value1.ToString
                            End If
                        End If
                    Next
                    ' pnumber.ToString is converted back to a number implicitly before the
                    ' subtraction. For example, 10 rows with 7 non-empty cells give 3 nulls.
                    Nvalue = DataGridView1.Rows.Count - pnumber.ToString

                    ' The max and min are strings compared as text, not as numbers, so "10" ranks
                    ' below "9".
                    lblStat.Text = "Count Of Null Values:   " & Nvalue.ToString("#,#") & _
                        "                             Count of Non-Null Values:   " & pnumber.ToString("#,#") & _
                        "                          Maximum Value:  " & max1.ToString & _
                        "            Minimum Value:     " & min1.ToString & ""
                    lblStat.Visible = True
                Catch
                End Try


            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

RePort:

                lblStat.Text = Nothing
                Try
                    Dim max2 As Double
                    Dim min2 As Double
                    Try
                        ' Max and min are seeded from the first row. An empty grid throws on
                        ' Rows(0), so both fall back to the far ends of the Double range, which the
                        ' first number read below replaces.
                        max2 = DataGridView1.Rows(0).Cells(ColName).Value()
                    Catch
                        max2 = Double.MinValue
                    End Try
                    Try
                        min2 = DataGridView1.Rows(0).Cells(ColName).Value()
                    Catch
                        min2 = Double.MaxValue
                    End Try

                    For intRow = 0 To DataGridView1.RowCount - 1
                        Dim value2 As Double
                        Dim Npnumber2 As Double
                        Try
                            ' A null or non-numeric cell throws on conversion to Double. It is
                            ' skipped, so it stays out of the count, the sum, max and min.
                            value2 = DataGridView1.Rows(intRow).Cells(ColName).Value
                            Npnumber2 = 1
                        Catch ex As Exception
                            value2 = 0
                            Npnumber2 = 0
                            Continue For

                        End Try
                        ' Example: cells 4, null, 6 give a sum of 10, a count of 2, a max of 6 and
                        ' a min of 4.
                        sum = sum + value2
                        pnumber = pnumber + Npnumber2
                        If (max2 <= value2) Then
                            max2 = value2
                        End If
                        If (min2 >= value2) Then
                            min2 = value2
                        End If
                    Next

                    ' If no cell converted, pnumber is 0 and sum / pnumber is NaN, which CDec
                    ' cannot hold. It throws, and the outer Catch leaves the label blank.
                    ' Otherwise the average passes through Decimal so rounding works on decimal
                    ' digits: a sum of 37 over 3 rows gives 12.333..., which is kept as 12.33.
                    Nvalue = Convert.ToDouble(CDec(sum / pnumber))
                    Nvalue = Convert.ToDouble(Math.Round(CDec(Nvalue), 2))

                    ' Math.Round uses banker's rounding, so a sum of 2.5 shows as 2 here, where
                    ' unrounded it would show as 2.5.
                    If ColName.Contains("PercentageOf") Then
                        ' String.Contains is an ordinal, case-sensitive .NET call that Option
                        ' Compare Text does not affect. A name containing "percentageof" in lower
                        ' case therefore keeps its decimals.
                        sum = Math.Round(sum)
                    End If

                    ' "#,0.##" keeps two decimals, so an average of 12.35 shows as 12.35; "#,#"
                    ' renders a count of 0 as empty text.
                    lblStat.Text = "                             Count: " + pnumber.ToString("#,#") + _
                                   "             Sum: " + sum.ToString("#,0.##") + _
                                   "             Max: " + max2.ToString("#,0.##") + _
                                   "            Min: " + min2.ToString("#,0.##") + _
                                   "            Avg: " + Nvalue.ToString("#,0.##")

                    lblStat.Visible = True
                Catch
                End Try
                Exit Select

            Case "D", "System.DateTime", "System.TimeSpan"
ReportD:
                ' Twelve counters record how many converted dates fall in each calendar month,
                ' summed across all years.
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
                    Dim max6 As DateTime
                    Dim min6 As DateTime

                    Try
                        ' The first value is turned into text and parsed back into a date under
                        ' the current culture, while min6 converts the cell value directly. An
                        ' empty grid or an unconvertible first cell falls back to the far ends of
                        ' the Date range.
                        max6 = DataGridView1.Rows(0).Cells(ColName).Value.ToString
                    Catch
                        max6 = Date.MinValue
                    End Try
                    Try
                        min6 = DataGridView1.Rows(0).Cells(ColName).Value()
                    Catch
                        min6 = Date.MaxValue
                    End Try


                    For intRow = 0 To DataGridView1.RowCount - 1
                        Dim value6 As DateTime
                        Dim pnumber6 As Double
                        Try
                            ' A cell that fails conversion is skipped: it is not counted in a month,
                            ' in Count or in the max and min.
                            value6 = DataGridView1.Rows(intRow).Cells(ColName).Value()
                            pnumber6 = 1
                        Catch ex As Exception
                            value6 = Today
                            pnumber6 = 0
                            Continue For
                        End Try

                        ' The month number is tested, so the counts fill under any culture.
                        If value6.Month = 1 Then
                            Jan = Jan + 1
                        ElseIf value6.Month = 2 Then
                            Feb = Feb + 1
                        ElseIf value6.Month = 3 Then
                            Mar = Mar + 1
                        ElseIf value6.Month = 4 Then
                            Apr = Apr + 1
                        ElseIf value6.Month = 5 Then
                            May = May + 1
                        ElseIf value6.Month = 6 Then
                            Jun = Jun + 1
                        ElseIf value6.Month = 7 Then
                            Jul = Jul + 1
                        ElseIf value6.Month = 8 Then
                            Aug = Aug + 1
                        ElseIf value6.Month = 9 Then
                            [Sep] = [Sep] + 1
                        ElseIf value6.Month = 10 Then
                            Oct = Oct + 1
                        ElseIf value6.Month = 11 Then
                            Nov = Nov + 1
                        ElseIf value6.Month = 12 Then
                            Dec = Dec + 1
                        End If

                        pnumber = pnumber + pnumber6
                        ' Extremes are compared with DateDiff in whole days, not exact times. A
                        ' difference of zero days counts as reaching the bound, so the later row
                        ' replaces the kept value.
                        If DateDiff(DateInterval.Day, max6, value6) < 0 Then
                        Else
                            max6 = value6
                        End If
                        If (DateDiff(DateInterval.Day, min6, value6) > 0) Then
                        Else
                            min6 = value6
                        End If
                    Next
                    ' Both assignments belong to the single-line If, so with no dates the range
                    ' prints as today rather than as the ends of the Date range.
                    If pnumber = 0 Then max6 = Today : min6 = Today
                    ' The date summary goes to lblRecords, not lblStat; lblStat was cleared at the
                    ' start and is only made visible below. Month names in the max and min follow
                    ' the current culture.
                    lblRecords.Text = "     Count: " + pnumber.ToString("#,#") + _
                                  "     Max: " + max6.ToString("dd MMMM yyyy") + _
                                  "        Min: " + min6.ToString("dd MMMM yyyy") + _
                                  "    Populations in Jan: " + Jan.ToString("#,#") + _
                                  "    Feb: " + Feb.ToString("#,#") + _
                                  "    March: " + Mar.ToString("#,#") + _
                                  "    April: " + Apr.ToString("#,#") + _
                                  "    May: " + May.ToString("#,#") + _
                                  "    June: " + Jun.ToString("#,#") + _
                                  "    July: " + Jul.ToString("#,#") + _
                                  "    August: " + Aug.ToString("#,#") + _
                                  "    September: " + [Sep].ToString("#,#") + _
                                  "    October: " + Oct.ToString("#,#") + _
                                  "    November: " + Nov.ToString("#,#") + _
                                  "    December: " + Dec.ToString("#,#")

                    lblStat.Visible = True
                Catch ex As Exception
                End Try
            Case Else
                GoTo RePort
        End Select
    End Sub


    ''' <summary>
    ''' Tags and styles are applied only to the columns present at the call, so this must run after
    ''' the grid has its columns.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()

        ' Widths are measured once, here, from the current cell contents and font; the font
        ' assigned further down does not resize them again.
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        DataGridView1.AllowUserToOrderColumns = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToResizeRows = True
        DataGridView1.AllowUserToResizeColumns = True

        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Black

        ' A few statements below, this same property is set again to the results-grid back colour,
        ' so LightSteelBlue never shows.
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue

        DataGridView1.DefaultCellStyle.SelectionBackColor = GlobalVariable1.gOptionsMainGrid_SelectionBackColor
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = GlobalVariable1.gOptionsResultsGrid_BackColor
        DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = GlobalVariable1.gOptionsResultsGrid_ForeColor

        DataGridView1.ForeColor = GlobalVariable1.gOptionsMainGrid_ForeColor


        DataGridView1.Font = GlobalVariable1.gOptionsResultsGrid_Font
        ' Options "0" and "2" give Raised, "1" Single. Any value outside "0" to "10" gives Single.
        Select Case GlobalVariable1.gOptionsMainGrid_GridLines
            Case "0"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "1"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
            Case "2"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "3"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            Case "4"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
            Case "5"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            Case "6"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            Case "7"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            Case "8"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            Case "9"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            Case "10"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Case Else
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        End Select
Err_Proc:
        Try
            ' One Try covers the whole loop. A column whose ValueType is Nothing throws on
            ' FullName and leaves itself and every later column untagged. Types not listed keep
            ' whatever Tag they already had.
            For Each column In DataGridView1.Columns
                ' Any column type is read, so a Boolean (check box) column does not end the loop.
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                         "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        ' Numeric columns are tagged "c", one of the two tags the styling loop
                        ' below treats as numeric.
                        column.tag = "c"
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                End Select
            Next column
        Catch ex As Exception
        End Try

        For Each column As DataGridViewColumn In DataGridView1.Columns
            ' Every column is made unsortable, so the grid's own sorting never reorders rows on a
            ' header click.
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            ' Tag is an Object, so = is compared late-bound under Option Compare Text. A column
            ' with no Tag matches no branch and keeps its default style.
            If column.Tag = "N" Or column.Tag = "c" Then
                ' The setting may hold the alignment as a number or as a word, and both forms give
                ' the same result. Any other value gives NotSet, which the last step of this
                ' branch turns into right alignment.
                If GlobalVariable1.gOptionsMainGrid_Alignment = "16" Or GlobalVariable1.gOptionsMainGrid_Alignment = "Left" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf GlobalVariable1.gOptionsMainGrid_Alignment = "64" Or GlobalVariable1.gOptionsMainGrid_Alignment = "Right" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                DataGridView1.Columns(column.Index).DefaultCellStyle.Format = GlobalVariable1.gOptionsMainGrid_Numeric
                If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ElseIf column.Tag = "S" Then
                ' Text columns fall back to left alignment, and their long text wraps within the
                ' cell.
                If GlobalVariable1.gOptionsMainGrid_StringAlignment = "16" Or GlobalVariable1.gOptionsMainGrid_StringAlignment = "Left" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf GlobalVariable1.gOptionsMainGrid_StringAlignment = "64" Or GlobalVariable1.gOptionsMainGrid_StringAlignment = "Right" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                column.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                Dim cellIndex As Integer = column.Index
                If GlobalVariable1.gOptionsMainGrid_Case = "Upper Case" Then
                ElseIf GlobalVariable1.gOptionsMainGrid_Case = "Lower Case" Then

                End If
                If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf column.Tag = "D" Then
                ' Dates also accept "32" or "Center"; any other value gives right alignment
                ' directly.
                If GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString = "16" Or GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString = "64" Or GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString = "32" Or GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                ' With no date format set, dates show as day-month-year. The hyphens are quoted so
                ' they print as literal characters.
                If GlobalVariable1.gOptionsMainGrid_Date = Nothing Then
                    DataGridView1.Columns(column.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                Else
                    DataGridView1.Columns(column.Index).DefaultCellStyle.Format = GlobalVariable1.gOptionsMainGrid_Date
                End If
                If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If

        Next

    End Sub

    ''' <summary>
    ''' Errors from wiring are only written to the console. DataGridView1_RowPostPaint also has a
    ''' Handles clause, so once this runs, that handler fires twice for each painted row.
    ''' </summary>
    Private Sub AddMyHandlers()
        Try
            AddHandler DataGridView1.CellPainting, AddressOf DataGridView1_CellPainting
            AddHandler DataGridView1.ColumnHeaderMouseClick, AddressOf DataGridView1_ColumnHeaderMouseClick
            AddHandler DataGridView1.RowPostPaint, AddressOf DataGridView1_RowPostPaint

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs after each row paints and draws the row's 1-based number in its header.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint

        ' The pad width is the length of the grid's own ToString text, not a size in pixels.
        Dim Width = sender.ToString.Length
        Dim sb As New StringBuilder(Width)
        sb.Append(e.RowIndex + 1)

        'Pad the string with spaces to center it.
        While sb.Length < Width
            sb.Insert(0, " ")
        End While

        ' Trim removes the padding before drawing, so the padded text is only measured; spaces do
        ' not change its height.
        Dim textSize As SizeF = e.Graphics.MeasureString(sb.ToString(), Me.Font)
        ' For a "Correlation" result the header is widened to 200 and no number is drawn. The
        ' header width is set again on every row paint, and UpDateMyStatus runs once per painted
        ' row.
        If GlobalVariable1.GFName = "Correlation" Then
            DataGridView1.RowHeadersWidth = 200
            UpDateMyStatus()
        Else
            DataGridView1.RowHeadersWidth = 50
            ' The number starts 15 pixels right of the row's left edge and is centred vertically.
            ' For example, a 22-pixel row with 13-pixel text draws it 4.5 pixels below the row's
            ' top.
            e.Graphics.DrawString(Trim(sb.ToString()), Me.Font, SystemBrushes.ControlText, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - textSize.Height) / 2))
            UpDateMyStatus()
        End If
    End Sub
End Class
