' Builds a per-pattern statistics table and the chart shown with the pattern results.
' StatisticsTab reads one numeric column from DataGridView1 to DataGridView10 and totals each
' grid. It then writes one row per grid into DataGridView11. Each row holds the grid's row count,
' that count as a percentage of DataGridView10's rows, the rounded total, and that total as a
' percentage of DataGridView10's rounded total. ChartInitialize swaps in a new 3D chart in
' SplitContainer1.Panel2, binds it to the first table of Ds, and adds two styled series and the
' shared title1.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills DataGridView11 with ten summary rows, labelled Pattern-1 to Pattern-9 and Pattern-All,
    ''' one for each of DataGridView1 to DataGridView10, in that order. DataGridView10's row count
    ''' and total are the denominators for every percentage column, so the Pattern-All row always
    ''' measures the other nine against it.
    ''' </summary>
    Private Sub StatisticsTab()
        ' a holds the running total for DataGridView1, a1 for DataGridView2, and so on up to a9
        ' for DataGridView10; each total feeds columns 3 and 4 of its summary row.
        Dim a As Double = 0
        Dim a1 As Double = 0
        Dim a2 As Double = 0
        Dim a3 As Double = 0
        Dim a4 As Double = 0
        Dim a5 As Double = 0
        Dim a6 As Double = 0
        Dim a7 As Double = 0
        Dim a8 As Double = 0
        Dim a9 As Double = 0
        Dim a10 As Double = 0

        ' c4 is the column key for every cell read below. A grid with no column matching
        ' gReFirstFld makes each of its reads throw, and those values then count as zero.
        Dim c4 As String = gReFirstFld
        ' The label is blanked at the start, so text left over from an earlier call is not shown
        ' alongside the new table.
        lblStat.Text = Nothing

        ' The max and min values are seeded from row 0 of the grids so that the loop comparisons
        ' start from a real value instead of the Double default of zero.
        Dim max, max1, max2, max3, max4, max5, max6, max7, max8, max9, max10 As Double
        Dim min, min1, min2, min3, min4, min5, min6, min7, min8, min9, min10 As Double
        ' An exception not caught by an inner block ends the whole fill and shows its message, and
        ' the summary keeps whatever rows were already written.
        Try
            ' One failing read, such as row 0 missing from an empty grid or a cell that will not
            ' convert to Double, jumps to the catch, which resets every seed in this group to
            ' zero, including seeds already read successfully.
            Try
                max = DataGridView1.Rows.Item(0).Cells(c4).Value
                max1 = DataGridView2.Rows.Item(0).Cells(c4).Value
                max2 = DataGridView3.Rows.Item(0).Cells(c4).Value
                max3 = DataGridView5.Rows.Item(0).Cells(c4).Value
                max4 = DataGridView5.Rows.Item(0).Cells(c4).Value
                max4 = DataGridView6.Rows.Item(0).Cells(c4).Value
                max5 = DataGridView7.Rows.Item(0).Cells(c4).Value
                max6 = DataGridView8.Rows.Item(0).Cells(c4).Value
                max7 = DataGridView9.Rows.Item(0).Cells(c4).Value
                max8 = DataGridView10.Rows.Item(0).Cells(c4).Value
                max9 = DataGridView11.Rows.Item(0).Cells(c4).Value
            Catch ex As Exception
                max = 0
                max1 = 0
                max2 = 0
                max3 = 0
                max4 = 0
                max4 = 0
                max5 = 0
                max6 = 0
                max7 = 0
                max8 = 0
                max9 = 0
            End Try
            ' The min seeds follow the same all-or-nothing rule: any failed read leaves every min
            ' seed at zero.
            Try
                min = DataGridView1.Rows.Item(0).Cells(c4).Value
                min1 = DataGridView2.Rows.Item(0).Cells(c4).Value
                min2 = DataGridView3.Rows.Item(0).Cells(c4).Value
                min3 = DataGridView5.Rows.Item(0).Cells(c4).Value
                min4 = DataGridView5.Rows.Item(0).Cells(c4).Value
                min4 = DataGridView6.Rows.Item(0).Cells(c4).Value
                min5 = DataGridView7.Rows.Item(0).Cells(c4).Value
                min6 = DataGridView8.Rows.Item(0).Cells(c4).Value
                min7 = DataGridView9.Rows.Item(0).Cells(c4).Value
                min8 = DataGridView10.Rows.Item(0).Cells(c4).Value
                min9 = DataGridView11.Rows.Item(0).Cells(c4).Value
            Catch ex As Exception
                min = 0
                min1 = 0
                min2 = 0
                min3 = 0
                min4 = 0
                min4 = 0
                min5 = 0
                min6 = 0
                min7 = 0
                min8 = 0
                min9 = 0
            End Try

            ' Each cell value is converted to Double late-bound. Nothing converts to 0, while
            ' DBNull or non-numeric text throws and is treated as 0. Such rows still count toward
            ' RowCount in column 1 but add nothing to the total.
            For j As Integer = 0 To DataGridView1.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView1.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                ' Example: cell values 10, Nothing and 2.5 give a = 12.5, and with a zero seed the
                ' min stays 0 while the max ends at 10.
                a = a + x
                ' Because the tests use <= and >=, a value equal to the current extreme replaces
                ' it, which leaves the result unchanged.
                If max <= x Then
                    max = x
                End If
                If min >= x Then
                    min = x
                End If
            Next

            ' Same accumulation as above, totalling DataGridView2 into a1 for the Pattern-2 row.
            For j As Integer = 0 To DataGridView2.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView2.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a1 = a1 + x
                If max1 <= x Then
                    max1 = x
                End If
                If min1 >= x Then
                    min1 = x
                End If
            Next

            For j As Integer = 0 To DataGridView3.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView3.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a2 = a2 + x
                If max2 <= x Then
                    max2 = x
                End If
                If min2 >= x Then
                    min2 = x
                End If
            Next

            ' DataGridView4's total goes into a3 and is written to the Pattern-4 row.
            For j As Integer = 0 To DataGridView4.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView4.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a3 = a3 + x
                If max3 <= x Then
                    max3 = x
                End If
                If min3 >= x Then
                    min3 = x
                End If
            Next

            ' DataGridView5's total goes into a4 for the Pattern-5 row.
            For j As Integer = 0 To DataGridView5.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView5.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a4 = a4 + x
                If max10 <= x Then
                    max10 = x
                End If
                If min10 >= x Then
                    min10 = x
                End If
            Next

            For j As Integer = 0 To DataGridView6.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView6.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a5 = a5 + x
                If max4 <= x Then
                    max4 = x
                End If
                If min4 >= x Then
                    min4 = x
                End If
            Next

            For j As Integer = 0 To DataGridView7.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView7.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a6 = a6 + x
                If max5 <= x Then
                    max5 = x
                End If
                If min5 >= x Then
                    min5 = x
                End If
            Next

            For j As Integer = 0 To DataGridView8.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView8.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a7 = a7 + x
                If max6 <= x Then
                    max6 = x
                End If
                If min6 >= x Then
                    min6 = x
                End If
            Next

            For j As Integer = 0 To DataGridView9.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView9.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a8 = a8 + x
                If max7 <= x Then
                    max7 = x
                End If
                If min7 >= x Then
                    min7 = x
                End If
            Next

            ' a9, the total of DataGridView10, is the denominator of every column-4 percentage
            ' below, so this loop must finish before any summary row is written.
            For j As Integer = 0 To DataGridView10.RowCount - 1

                Dim x, f As Double
                Try
                    x = DataGridView10.Rows.Item(j).Cells(c4).Value
                    f = 1
                Catch ex As Exception
                    x = 0
                    f = 0
                End Try
                a9 = a9 + x
                If max8 <= x Then
                    max8 = x
                End If
                If min8 >= x Then
                    min8 = x
                End If
            Next

            ' Rows are written at fixed indices 0 to 9 right after each Add, so the layout matches
            ' only when DataGridView11 starts empty. If rows are already present, the existing
            ' first ten rows are overwritten and the newly added rows stay blank.
            DataGridView11.Rows.Add()
            DataGridView11.Rows(0).Cells(0).Value = "Pattern-1"
            DataGridView11.Rows(0).Cells(1).Value = DataGridView1.RowCount
            DataGridView11.Rows(0).Cells(3).Value = Math.Round(a)
            ' Column 2 is this grid's row count as a percentage of DataGridView10's rows, rounded
            ' to two places. For example, 25 rows against 200 gives 25*100/200 = 12.5. Double
            ' division by zero does not throw: an empty DataGridView10 gives Infinity, or NaN when
            ' this grid is also empty. The empty catch only leaves the cell blank when something
            ' else fails, such as a missing column index.
            Try
                Dim num As Double = DataGridView1.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(0).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            ' Column 4 compares rounded totals. Math.Round uses banker's rounding, so 2.5 becomes
            ' 2. For example, a = 1234.6 rounds to 1235 and a9 = 4940.2 rounds to 4940, giving
            ' 1235*100/4940 = 25.
            Try
                Dim num As Double = Math.Round(a)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(0).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            ' Each later block repeats the Pattern-1 layout one row lower, pairing DataGridViewN
            ' with its total (a1 for DataGridView2, and so on).
            DataGridView11.Rows.Add()
            DataGridView11.Rows(1).Cells(0).Value = "Pattern-2"
            DataGridView11.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView11.Rows(1).Cells(3).Value = Math.Round(a1)
            Try
                Dim num As Double = DataGridView2.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(1).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a1)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(1).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(2).Cells(0).Value = "Pattern-3"
            DataGridView11.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView11.Rows(2).Cells(3).Value = Math.Round(a2)
            Try
                Dim num As Double = DataGridView3.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(2).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a2)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(2).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(3).Cells(0).Value = "Pattern-4"
            DataGridView11.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView11.Rows(3).Cells(3).Value = Math.Round(a3)
            Try
                Dim num As Double = DataGridView4.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(3).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a3)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(3).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            ' Pattern-5 uses DataGridView5's row count and the total a4.
            DataGridView11.Rows.Add()
            DataGridView11.Rows(4).Cells(0).Value = "Pattern-5"
            DataGridView11.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView11.Rows(4).Cells(3).Value = Math.Round(a4)
            Try
                Dim num As Double = DataGridView5.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(4).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a4)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(4).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            ' Pattern-6 uses DataGridView6's row count and the total a5.
            DataGridView11.Rows.Add()
            DataGridView11.Rows(5).Cells(0).Value = "Pattern-6"
            DataGridView11.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView11.Rows(5).Cells(3).Value = Math.Round(a5)
            Try
                Dim num As Double = DataGridView6.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(5).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a5)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(5).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(6).Cells(0).Value = "Pattern-7"
            DataGridView11.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView11.Rows(6).Cells(3).Value = Math.Round(a6)
            Try
                Dim num As Double = DataGridView7.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(6).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a6)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(6).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(7).Cells(0).Value = "Pattern-8"
            DataGridView11.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView11.Rows(7).Cells(3).Value = Math.Round(a7)
            Try
                Dim num As Double = DataGridView8.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(7).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a7)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(7).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            ' Pattern-9 is the last per-grid row; the row after it summarises DataGridView10
            ' itself.
            DataGridView11.Rows.Add()
            DataGridView11.Rows(8).Cells(0).Value = "Pattern-9"
            DataGridView11.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView11.Rows(8).Cells(3).Value = Math.Round(a8)
            Try
                Dim num As Double = DataGridView9.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(8).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a8)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(8).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            ' Pattern-All divides DataGridView10's figures by themselves. Column 2 is 100 whenever
            ' the grid has rows, and NaN when it has none. Column 4 is 100 unless a9 rounds to
            ' zero, in which case it is NaN.
            DataGridView11.Rows.Add()
            DataGridView11.Rows(9).Cells(0).Value = "Pattern-All"
            DataGridView11.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView11.Rows(9).Cells(3).Value = Math.Round(a9)
            Try
                Dim num As Double = DataGridView10.RowCount
                Dim den As Double = DataGridView10.RowCount
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(9).Cells(2).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try
            Try
                Dim num As Double = Math.Round(a9)
                Dim den As Double = Math.Round(a9)
                Dim div As Double = (num * 100) / den
                DataGridView11.Rows(9).Cells(4).Value = Math.Round(div, 2)
            Catch ex As Exception
            End Try

            ' The alignment goes on each column's default cell style, so it applies to every row
            ' already written and to any added later.
            DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Catch ex As Exception
            ' Exceptions reach this point only from calls outside the inner Try blocks, such as
            ' adding rows or setting alignment on a column index that does not exist.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "Chart Initialize"
    ''' <summary>
    ''' Builds a new Chart and assigns it to Chart1 on every call, so series, areas and titles from
    ''' an earlier chart are not carried over. Ds must already hold at least one table when this
    ''' runs.
    ''' </summary>
    Public Sub ChartInitialize()
        Try
            Chart1 = New Chart

            ' The collections are emptied before the legend and series named Default are added, so
            ' the name lookups below cannot match an entry that was already there.
            Chart1.Legends.Clear()
            Chart1.Series.Clear()
            ' The chart takes its data from the default view of the first table in Ds. If Ds holds
            ' no table, this throws before the chart is placed on the form, and the catch shows
            ' the error with no chart shown.
            Chart1.DataSource = Ds.Tables(0).DefaultView

            ' Panel2 is passed to RemovePanel2Charts before the new chart is parented, and docking
            ' with Fill makes the chart take up the whole panel.
            RemovePanel2Charts(SplitContainer1.Panel2)
            Chart1.Parent = SplitContainer1.Panel2
            Chart1.Dock = DockStyle.Fill

            ' The area, legend and series are linked by name rather than by reference. Both series
            ' and the legend point to the area named Default, so renaming Area1 means changing
            ' every Default string below.
            Dim Area1 As New ChartArea
            Dim Legend1 As New Legend
            Dim Series1 As New Series
            Dim Series2 As New Series

            ' Inclination 15 and Rotation 10 are tilt and turn in degrees, and Perspective 10 is a
            ' percentage. IsClustered places the two series side by side rather than one behind
            ' the other. WallWidth 0 draws the back and floor walls with no thickness.
            Area1.Area3DStyle.Enable3D = True
            Area1.Area3DStyle.Inclination = 15
            Area1.Area3DStyle.IsClustered = True
            Area1.Area3DStyle.IsRightAngleAxes = False
            Area1.Area3DStyle.Perspective = 10
            Area1.Area3DStyle.Rotation = 10
            Area1.Area3DStyle.WallWidth = 0
            Area1.Name = "Default"
            Chart1.ChartAreas.Add(Area1)
            Legend1.BackColor = Color.Transparent
            ' With the legend disabled, its font, colour and auto-fit settings take effect only if
            ' Enabled is set to True later.
            Legend1.Enabled = False
            Legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
            Legend1.IsTextAutoFit = True
            Legend1.Name = "Default"
            Chart1.Legends.Add(Legend1)
            ' Four-argument FromArgb takes alpha first, so borders use alpha 180 and fills alpha
            ' 220 out of 255, which makes the series partly see-through. The nested CType casts
            ' pass the numbers through unchanged because each one lies in the Byte range 0 to 255.
            Series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
            Series1.ChartArea = "Default"
            Series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
            Series1.Legend = "Default"
            Series1.Name = "Series1"
            Series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
            Series2.ChartArea = "Default"
            Series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
            Series2.Legend = "Default"
            Series2.Name = "Series2"
            Chart1.Series.Add(Series1)
            Chart1.Series.Add(Series2)

            ' title1 is a field rather than a local, so each call adds the same Title object to
            ' the newly built chart. No text is set on it here.
            title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
            ' Three-argument FromArgb gives an opaque colour, while the shadow uses black at alpha
            ' 32, offset 3 pixels, for a faint drop shadow.
            title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
            title1.Name = "Title1"
            title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            title1.ShadowOffset = 3
            Chart1.Titles.Add(title1)
        Catch ex1 As Exception
            MessageBox.Show(ex1.Message)
        End Try
    End Sub
#End Region

End Class
