' Computes statistics over the Sum_Pri_Fld column of ten result grids and writes a ten-row summary
' into DataGridView11, then builds a fresh 3D chart bound to the first table of Ds. StatisticsTab
' first seeds a running maximum and minimum from each grid's first row. It then walks every row of
' each grid to build a total, and finally writes, per grid, its row count and rounded total, each
' also expressed as a percentage of DataGridView10, whose row is labelled Pattern-All.
' ChartInitialize uses none of the values StatisticsTab computes: it replaces the chart in Panel2
' with a new Chart1 that has one area, a hidden legend, two series and title1. Exceptions raised
' inside either method's Try blocks are swallowed or shown in a message box and do not reach the
' caller.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub StatisticsTab()
        ' Each total is numbered one below its grid: DataGridView1 feeds sum, DataGridView2 feeds
        ' sum1, and so on up to DataGridView10 feeding sum9. sum9 is the grand total that every
        ' Cells(4) percentage divides by.
        Dim sum As Double = 0.0
        Dim sum1 As Double = 0.0
        Dim sum2 As Double = 0.0
        Dim sum3 As Double = 0.0
        Dim sum4 As Double = 0.0
        Dim sum5 As Double = 0.0
        Dim sum6 As Double = 0.0
        Dim sum7 As Double = 0.0
        Dim sum8 As Double = 0.0
        Dim sum9 As Double = 0.0

        ' Every cell read in this method goes through this column name. In a grid with no column
        ' of that name, Cells(Cell) throws, and the surrounding Try blocks turn that into 0.
        Dim Cell As String = "Sum_Pri_Fld"
        ' Nothing later in this method writes to the label, so it stays empty after the call.
        lblStat.Text = Nothing

        ' The number variables hold running maxima and the min variables hold running minima, one
        ' pair per grid, updated by the per-row loops below.
        Dim number As Double
        Dim number1 As Double
        Dim number2 As Double
        Dim number3 As Double
        Dim number4 As Double
        Dim number5 As Double
        Dim number6 As Double
        Dim number7 As Double
        Dim number8 As Double
        Dim number9 As Double
        Dim number10 As Double
        Dim min As Double
        Dim min1 As Double
        Dim min2 As Double
        Dim min3 As Double
        Dim min10 As Double

        ' Anything not caught by an inner block ends the method silently, leaving the summary
        ' partly filled. For example, with fewer than four columns, the first Cells(3) write stops
        ' it after the Pattern-1 label and count.
        Try
            Try
                ' The cell's Object value is converted to Double implicitly: Nothing becomes 0,
                ' while DBNull or text that is not numeric throws. Seeding from the first row
                ' rather than from 0 lets a grid whose values are all negative keep a negative
                ' maximum. Rows(0) throws on a grid with no rows.
                number = DataGridView1.Rows(0).Cells(Cell).Value
                number1 = DataGridView2.Rows(0).Cells(Cell).Value
                number2 = DataGridView3.Rows(0).Cells(Cell).Value
                number3 = DataGridView5.Rows(0).Cells(Cell).Value
                number4 = DataGridView5.Rows(0).Cells(Cell).Value
                number4 = DataGridView6.Rows(0).Cells(Cell).Value
                number5 = DataGridView7.Rows(0).Cells(Cell).Value
                number6 = DataGridView8.Rows(0).Cells(Cell).Value
                number7 = DataGridView9.Rows(0).Cells(Cell).Value
                number8 = DataGridView10.Rows(0).Cells(Cell).Value
                ' number9 is read from DataGridView11, the summary grid this method fills further
                ' down. Its value therefore depends on what that grid held before the rows below
                ' are added.
                number9 = DataGridView11.Rows(0).Cells(Cell).Value
            Catch
                ' One Catch covers all eleven reads, so a failure on any grid resets every maximum
                ' to 0, including the ones already read. For example, if DataGridView7 is empty,
                ' number through number4 are read and then zeroed along with the rest.
                number = 0
                number1 = 0
                number2 = 0
                number3 = 0
                number4 = 0
                number4 = 0
                number5 = 0
                number6 = 0
                number7 = 0
                number8 = 0
                number9 = 0
            End Try

            Dim min4 As Double
            Dim min5 As Double
            Dim min6 As Double
            Dim min7 As Double
            Dim min8 As Double
            Dim min9 As Double

            Try
                ' Minima are seeded the same way from each grid's first row. Any single failed
                ' read resets all of them to 0.
                min = DataGridView1.Rows(0).Cells(Cell).Value
                min1 = DataGridView2.Rows(0).Cells(Cell).Value
                min2 = DataGridView3.Rows(0).Cells(Cell).Value
                min3 = DataGridView5.Rows(0).Cells(Cell).Value
                min4 = DataGridView5.Rows(0).Cells(Cell).Value
                min4 = DataGridView6.Rows(0).Cells(Cell).Value
                min5 = DataGridView7.Rows(0).Cells(Cell).Value
                min6 = DataGridView8.Rows(0).Cells(Cell).Value
                min7 = DataGridView9.Rows(0).Cells(Cell).Value
                min8 = DataGridView10.Rows(0).Cells(Cell).Value
                min9 = DataGridView11.Rows(0).Cells(Cell).Value
            Catch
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
            '********************** Fetching DatagridValues In Cell****************************
            For i As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                ' Every per-row loop has this shape. A cell that cannot be converted counts as 0
                ' in the total and in both comparisons, rather than being skipped. Example: values
                ' 5, DBNull, 7 give sum 12, maximum 7 and minimum 0. When a grid shows its new-row
                ' line, RowCount includes it, and its empty cell also adds 0.
                Dim number11 As Double
                Dim fetch As Double
                Try
                    number11 = DataGridView1.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number11 = 0
                    fetch = 0
                End Try
                ' The total stays unrounded while it accumulates; rounding happens only when it is
                ' written to the summary.
                sum = sum + number11
                If number <= number11 Then
                    number = number11
                End If
                If min >= number11 Then
                    min = number11
                End If
            Next

            For i As Integer = 0 To DataGridView2.RowCount - 1 Step 1
                Dim number12 As Double
                Dim fetch As Double
                Try
                    number12 = DataGridView2.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number12 = 0
                    fetch = 0
                End Try
                sum1 = sum1 + number12
                If number1 <= number12 Then
                    number1 = number12
                End If
                If min1 >= number12 Then
                    min1 = number12
                End If
            Next

            For i As Integer = 0 To DataGridView3.RowCount - 1 Step 1
                Dim number13 As Double
                Dim fetch As Double
                Try
                    number13 = DataGridView3.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number13 = 0
                    fetch = 0
                End Try
                sum2 = sum2 + number13
                If number2 <= number13 Then
                    number2 = number13
                End If
                If min2 >= number13 Then
                    min2 = number13
                End If
            Next

            For i As Integer = 0 To DataGridView4.RowCount - 1 Step 1
                Dim number14 As Double
                Dim fetch As Double
                Try
                    number14 = DataGridView4.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number14 = 0
                    fetch = 0
                End Try
                sum3 = sum3 + number14
                If number3 <= number14 Then
                    number3 = number14
                End If
                If min3 >= number14 Then
                    min3 = number14
                End If
            Next

            ' DataGridView5's extremes go to number10 and min10. number4 and min4 are updated by
            ' the DataGridView6 loop below.
            For i As Integer = 0 To DataGridView5.RowCount - 1 Step 1
                Dim number15 As Double
                Dim fetch As Double
                Try
                    number15 = DataGridView5.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number15 = 0
                    fetch = 0
                End Try
                sum4 = sum4 + number15
                If number10 <= number15 Then
                    number10 = number15
                End If
                If min10 >= number15 Then
                    min10 = number15
                End If
            Next

            For i As Integer = 0 To DataGridView6.RowCount - 1 Step 1
                Dim number14 As Double
                Dim fetch As Double
                Try
                    number14 = DataGridView6.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number14 = 0
                    fetch = 0
                End Try
                sum5 = sum5 + number14
                If number4 <= number14 Then
                    number4 = number14
                End If
                If min4 >= number14 Then
                    min4 = number14
                End If
            Next

            For i As Integer = 0 To DataGridView7.RowCount - 1 Step 1
                Dim number15 As Double
                Dim fetch As Double
                Try
                    number15 = DataGridView7.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number15 = 0
                    fetch = 0
                End Try
                sum6 = sum6 + number15
                If number5 <= number15 Then
                    number5 = number15
                End If
                If min5 >= number15 Then
                    min5 = number15
                End If
            Next

            For i As Integer = 0 To DataGridView8.RowCount - 1 Step 1
                Dim number16 As Double
                Dim fetch As Double
                Try
                    number16 = DataGridView8.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number16 = 0
                    fetch = 0
                End Try
                sum7 = sum7 + number16
                If number6 <= number16 Then
                    number6 = number16
                End If
                If min6 >= number16 Then
                    min6 = number16
                End If
            Next

            For i As Integer = 0 To DataGridView9.RowCount - 1 Step 1
                Dim number17 As Double
                Dim fetch As Double
                Try
                    number17 = DataGridView9.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number17 = 0
                    fetch = 0
                End Try
                sum8 = sum8 + number17
                If number7 <= number17 Then
                    number7 = number17
                End If
                If min7 >= number17 Then
                    min7 = number17
                End If
            Next

            ' This loop fills sum9, the grand total that all share-of-total percentages divide by.
            For i As Integer = 0 To DataGridView10.RowCount - 1 Step 1
                Dim number18 As Double
                Dim fetch As Double
                Try
                    number18 = DataGridView10.Rows(i).Cells(Cell).Value
                    fetch = 1
                Catch ex As Exception
                    number18 = 0
                    fetch = 0
                End Try
                sum9 = sum9 + number18
                If number8 <= number18 Then
                    number8 = number18
                End If
                If min8 >= number18 Then
                    min8 = number18
                End If
            Next

            'creating row instances
            DataGridView11.Rows.Add()

            'Fetching value in cell
            DataGridView11.Rows(0).Cells(0).Value = "Pattern-1"
            ' Each summary row uses fixed column positions: 0 is the label, 1 the row count, 2 the
            ' row count as a percentage of DataGridView10's rows, 3 the rounded total, and 4 the
            ' rounded total as a percentage of the rounded grand total.
            DataGridView11.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' Math.Round with no digits argument rounds halves to even, so a total of 2.5 is shown
            ' as 2 and 3.5 as 4.
            DataGridView11.Rows(0).Cells(3).Value = Math.Round(sum)

            ' The empty Catch leaves cell 2 unset if the write throws, for instance when the
            ' summary grid has fewer than three columns, and the method moves on to cell 4.
            Try
                Dim sum11 As Double = DataGridView1.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                ' Example: 25 rows here and 200 in DataGridView10 give 25*100/200 = 12.5. Both
                ' counts are Doubles, so the division does not throw. An empty DataGridView10
                ' yields Infinity, or NaN if this grid is empty too, and that value is written to
                ' the cell.
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(0).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum)
                Dim sumF As Double = Math.Round(sum9)
                ' Both totals are rounded before dividing, so the share matches the displayed
                ' totals. Example: 1234.6 and 4938.2 become 1235 and 4938, giving about 25.0101,
                ' which is stored as 25.01. A grand total that rounds to 0 yields Infinity or NaN.
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(0).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try


            ' Rows are addressed by fixed index 0 to 9 right after each Add, so this assumes
            ' DataGridView11 starts without data rows. If it already has rows, the added rows go
            ' after them while these writes land on the first ten.
            DataGridView11.Rows.Add()
            DataGridView11.Rows(1).Cells(0).Value = "Pattern-2"
            DataGridView11.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView11.Rows(1).Cells(3).Value = Math.Round(sum1)

            Try
                Dim sum11 As Double = DataGridView2.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(1).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum1)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(1).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(2).Cells(0).Value = "Pattern-3"
            DataGridView11.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView11.Rows(2).Cells(3).Value = Math.Round(sum2)

            Try
                Dim sum11 As Double = DataGridView3.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(2).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum2)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(2).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(3).Cells(0).Value = "Pattern-4"
            ' From Pattern-4 on, the label number matches the grid number, but the total used is
            ' the one numbered one lower (sum3 here).
            DataGridView11.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView11.Rows(3).Cells(3).Value = Math.Round(sum3)

            Try
                Dim sum11 As Double = DataGridView4.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(3).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum3)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(3).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(4).Cells(0).Value = "Pattern-5"
            DataGridView11.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView11.Rows(4).Cells(3).Value = Math.Round(sum4)

            Try
                Dim sum11 As Double = DataGridView5.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(4).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum4)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(4).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(5).Cells(0).Value = "Pattern-6"
            DataGridView11.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView11.Rows(5).Cells(3).Value = Math.Round(sum5)

            Try
                Dim sum11 As Double = DataGridView6.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(5).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum5)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(5).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(6).Cells(0).Value = "Pattern-7"
            DataGridView11.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView11.Rows(6).Cells(3).Value = Math.Round(sum6)

            Try
                Dim sum11 As Double = DataGridView7.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(6).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum6)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(6).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(7).Cells(0).Value = "Pattern-8"
            DataGridView11.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView11.Rows(7).Cells(3).Value = Math.Round(sum7)

            Try
                Dim sum11 As Double = DataGridView8.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(7).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum7)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(7).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(8).Cells(0).Value = "Pattern-9"
            DataGridView11.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView11.Rows(8).Cells(3).Value = Math.Round(sum8)

            Try
                Dim sum11 As Double = DataGridView9.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(8).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum8)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(8).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            DataGridView11.Rows.Add()
            ' Pattern-All divides DataGridView10 by itself. Cell 2 reads 100 whenever that grid
            ' has rows, and cell 4 reads 100 whenever the rounded grand total is not 0.
            DataGridView11.Rows(9).Cells(0).Value = "Pattern-All"
            DataGridView11.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView11.Rows(9).Cells(3).Value = Math.Round(sum9)

            Try
                Dim sum11 As Double = DataGridView10.RowCount
                Dim sumF As Double = DataGridView10.RowCount
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(9).Cells(2).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            Try
                Dim sum11 As Double = Math.Round(sum9)
                Dim sumF As Double = Math.Round(sum9)
                Dim sum22 As Double = (sum11 * 100) / sumF
                DataGridView11.Rows(9).Cells(4).Value = Math.Round(sum22, 2)
            Catch ex As Exception
            End Try

            ' Right-aligns the four numeric columns and leaves column 0, the labels, as
            ' configured. DefaultCellStyle applies to every cell in a column, so setting it after
            ' the rows are filled still affects them.
            DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new Chart on every call and parents it to SplitContainer1.Panel2, in place of
    ''' the chart of the previous call.
    ''' </summary>
    Public Sub ChartInitialize()
        ' Every step below sits inside one Try, so a failure shows its message and leaves the
        ' chart in whatever state it had reached. If the chart was already parented to Panel2, it
        ' stays there.
        Try
            ' Reassigning Chart1 drops the form's reference to the previous chart; taking that
            ' chart out of the panel is left to the removal call below.
            Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
            Chart1.Legends.Clear()
            Chart1.Series.Clear()

            ' Ds must already hold at least one table. Otherwise Tables(0) throws here, the Catch
            ' reports it, and the new chart is never parented.
            Chart1.DataSource = Ds.Tables(0).DefaultView
            ' The removal runs before the new chart gets its Parent, so the new chart is not yet
            ' among Panel2's controls when it runs.
            RemovePanel2Charts(SplitContainer1.Panel2)
            Chart1.Parent = SplitContainer1.Panel2
            ' Dock Fill makes the chart cover all of Panel2 and resize along with the splitter.
            Chart1.Dock = DockStyle.Fill

            Dim ChartArea1 As New ChartArea
            Dim Legend1 As New Legend
            Dim Series1 As New Series
            Dim Series2 As New Series

            ' Setting IsRightAngleAxes to False lets the Perspective, Inclination and Rotation
            ' values produce a true perspective view; with right-angle axes, the Perspective
            ' setting is not applied.
            ChartArea1.Area3DStyle.Enable3D = True
            ChartArea1.Area3DStyle.Inclination = 15
            ChartArea1.Area3DStyle.IsClustered = True
            ChartArea1.Area3DStyle.IsRightAngleAxes = False
            ChartArea1.Area3DStyle.Perspective = 10
            ChartArea1.Area3DStyle.Rotation = 10
            ChartArea1.Area3DStyle.WallWidth = 0
            ' The series below refer to this area by the name Default. Renaming one side without
            ' the other leaves the series pointing at an area that does not exist.
            ChartArea1.Name = "Default"

            Chart1.ChartAreas.Add(ChartArea1)

            Legend1.BackColor = Color.Transparent
            ' The legend is added but disabled, so series names are not drawn, though both series
            ' still reference it by the name Default.
            Legend1.Enabled = False
            Legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
            Legend1.IsTextAutoFit = True
            Legend1.Name = "Default"
            Chart1.Legends.Add(Legend1)

            ' FromArgb with four arguments takes alpha first, so the series fill is partly
            ' transparent at 220 of 255 and the border at 180. The CType(CType(n, Byte), Integer)
            ' wrapping passes each value through Byte, which limits it to 0 to 255.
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

            ' title1 is a field that is not created here, so each call reapplies these settings to
            ' the same Title object and adds it to the newly created chart.
            title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
            title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
            title1.Name = "Title1"
            title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            title1.ShadowOffset = 3
            Chart1.Titles.Add(title1)

        Catch ex As Exception
            ' The error is shown to the user instead of being rethrown, so the caller cannot tell
            ' that initialization stopped partway.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
