' Builds a summary of ten percentile groups and their combined population from one numeric column.
' For the column named by gReFirstFld it sums the values in DataGridView1 to DataGridView10, one
' grid per group, and in DataGridView11, whose row count and sum are the denominators for every
' share. StatisticsTab writes one row per group into DataGridView12 and then an eleventh
' "Percentile All" row. Each row holds a label, the row count, that count as a percentage of
' DataGridView11's rows, the rounded sum, and that sum as a percentage of the population's rounded
' sum. The grid is then copied as strings into a new DataTable added to PercS_cDs, and only after
' that are all-zero rows hidden. Option Compare Text makes the Perc_Quadrant test against
' "PercDefault" ignore case, so "percdefault" also selects the fixed labels.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports WINCER_PF
Imports System.Drawing.Printing

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes to DataGridView12 by fixed indices 0 to 10, so the grid must hold no earlier data
    ''' rows when this runs. A second call appends eleven more rows, while every write still targets
    ''' the first eleven. Each label, share and cell read has its own Try. The outer Try ends the
    ''' method silently at the first other error, which can leave DataGridView12 partly filled.
    ''' </summary>
    Private Sub StatisticsTab()
        ' Holds the bare column name used for every Cells lookup in the eleven source grids.
        Dim CurrentColumn As String = Nothing
        ' Ln1 to Ln10 are the running sums for the ten groups. They start at 0, so a group grid
        ' with no rows reports a sum of 0.
        Dim Ln1 As Double = 0 : Dim Ln2 As Double = 0 : Dim Ln3 As Double = 0 : Dim Ln4 As Double = 0 : Dim Ln5 As Double = 0
        Dim Ln6 As Double = 0 : Dim Ln7 As Double = 0 : Dim Ln8 As Double = 0 : Dim Ln9 As Double = 0 : Dim Ln10 As Double = 0
        ' LNA is the population sum from DataGridView11. It is the denominator of every sum share,
        ' including the total row's.
        Dim LNA As Double = 0
        ' These lines sit outside the Try, so a Nothing gReFirstFld raises NullReferenceException
        ' to the caller. The shared field itself is rewritten, so later readers also see the bare
        ' name. For example, "[Amount]" becomes "Amount", which is the form Cells needs to find a
        ' column by its Name.
        gReFirstFld = gReFirstFld.Replace("[", "")
        gReFirstFld = gReFirstFld.Replace("]", "")
        CurrentColumn = gReFirstFld
        ' The label is cleared and nothing in this method sets it again, so it stays empty after
        ' the statistics are built.
        lblStat.Text = Nothing
        Try
            'initial MAX and MIN values
            Dim L1MX As Double : Dim L2MX As Double : Dim L3MX As Double : Dim L4MX As Double : Dim L5MX As Double : Dim L6MX As Double : Dim L7MX As Double : Dim L8MX As Double : Dim L9MX As Double : Dim L10MX As Double : Dim LNAMX As Double
            Try
                L1MX = CDbl(DataGridView1.Rows(0).Cells(CurrentColumn).Value)
                L2MX = CDbl(DataGridView2.Rows(0).Cells(CurrentColumn).Value)
                L3MX = CDbl(DataGridView3.Rows(0).Cells(CurrentColumn).Value)
                L4MX = CDbl(DataGridView4.Rows(0).Cells(CurrentColumn).Value)
                L5MX = CDbl(DataGridView5.Rows(0).Cells(CurrentColumn).Value)
                L6MX = CDbl(DataGridView6.Rows(0).Cells(CurrentColumn).Value)
                L7MX = CDbl(DataGridView7.Rows(0).Cells(CurrentColumn).Value)
                L8MX = CDbl(DataGridView8.Rows(0).Cells(CurrentColumn).Value)
                L9MX = CDbl(DataGridView9.Rows(0).Cells(CurrentColumn).Value)
                L10MX = CDbl(DataGridView10.Rows(0).Cells(CurrentColumn).Value)
                LNAMX = CDbl(DataGridView11.Rows(0).Cells(CurrentColumn).Value)
            Catch ex As Exception
                L1MX = 0 : L2MX = 0 : L3MX = 0 : L4MX = 0 : L5MX = 0 : L6MX = 0 : L7MX = 0 : L8MX = 0 : L9MX = 0 : L10MX = 0 : LNAMX = 0
            End Try
            Dim L1MN As Double : Dim L2MN As Double : Dim L3MN As Double : Dim L4MN As Double : Dim L5MN As Double : Dim L6MN As Double : Dim L7MN As Double : Dim L8MN As Double : Dim L9MN As Double : Dim L10MN As Double : Dim LNAMN As Double
            Try
                L1MN = CDbl(DataGridView1.Rows(0).Cells(CurrentColumn).Value)
                L2MN = CDbl(DataGridView2.Rows(0).Cells(CurrentColumn).Value)
                L3MN = CDbl(DataGridView3.Rows(0).Cells(CurrentColumn).Value)
                L4MN = CDbl(DataGridView4.Rows(0).Cells(CurrentColumn).Value)
                L5MN = CDbl(DataGridView5.Rows(0).Cells(CurrentColumn).Value)
                L6MN = CDbl(DataGridView6.Rows(0).Cells(CurrentColumn).Value)
                L7MN = CDbl(DataGridView7.Rows(0).Cells(CurrentColumn).Value)
                L8MN = CDbl(DataGridView8.Rows(0).Cells(CurrentColumn).Value)
                L9MN = CDbl(DataGridView9.Rows(0).Cells(CurrentColumn).Value)
                L10MN = CDbl(DataGridView10.Rows(0).Cells(CurrentColumn).Value)
                LNAMN = CDbl(DataGridView11.Rows(0).Cells(CurrentColumn).Value)
            Catch ex As Exception
                L1MN = 0 : L2MN = 0 : L3MN = 0 : L4MN = 0 : L6MN = 0 : L6MN = 0 : L7MN = 0 : L8MN = 0 : L9MN = 0 : L10MN = 0 : LNAMN = 0
            End Try
            'Specifics for each line
            'line1
            For iRow As Integer = 0 To DataGridView1.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    ' CDbl throws on a value it cannot convert, such as DBNull or non-numeric
                    ' text. Cells throws when the grid has no column of that name. Either way the
                    ' catch counts the row as 0, so it still adds to the row count but not to the
                    ' sum. For example, cells 3, DBNull and 4.5 give Ln1 = 7.5 over three rows.
                    content = CDbl(DataGridView1.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                ' The sum is kept unrounded here and is rounded only when written out, so rounding
                ' errors do not build up across rows.
                Ln1 = Ln1 + content
                If L1MX <= content Then L1MX = content
                If L1MN >= content Then L1MN = content
            Next
            'line2
            For iRow As Integer = 0 To DataGridView2.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    ' Same accumulation as the first group, pairing DataGridView2 with Ln2. Each
                    ' group loop pairs DataGridViewN with LnN in the same way.
                    content = CDbl(DataGridView2.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln2 = Ln2 + content
                If L2MX <= content Then L2MX = content
                If L2MN >= content Then L2MN = content
            Next
            'line3
            For iRow As Integer = 0 To DataGridView3.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView3.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln3 = Ln3 + content
                If L3MX <= content Then L3MX = content
                If L3MN >= content Then L3MN = content
            Next
            'line4
            For iRow As Integer = 0 To DataGridView4.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView4.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln4 = Ln4 + content
                If L4MX <= content Then L4MX = content
                If L4MN >= content Then L4MN = content
            Next
            'line5
            For iRow As Integer = 0 To DataGridView5.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView5.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln5 = Ln5 + content
                If L5MX <= content Then L5MX = content
                If L5MN >= content Then L5MN = content
            Next
            'line6
            For iRow As Integer = 0 To DataGridView6.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView6.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln6 = Ln6 + content
                If L6MX <= content Then L6MX = content
                If L6MN >= content Then L6MN = content
            Next
            'line7
            For iRow As Integer = 0 To DataGridView7.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView7.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln7 = Ln7 + content
                If L7MX <= content Then L7MX = content
                If L7MN >= content Then L7MN = content
            Next
            'line8
            For iRow As Integer = 0 To DataGridView8.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView8.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln8 = Ln8 + content
                If L8MX <= content Then L8MX = content
                If L8MN >= content Then L8MN = content
            Next
            'line9
            For iRow As Integer = 0 To DataGridView9.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView9.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln9 = Ln9 + content
                If L9MX <= content Then L9MX = content
                If L9MN >= content Then L9MN = content
            Next
            'line10
            For iRow As Integer = 0 To DataGridView10.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    content = CDbl(DataGridView10.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                Ln10 = Ln10 + content
                If L10MX <= content Then L10MX = content
                If L10MN >= content Then L10MN = content
            Next
            'all
            For iRow As Integer = 0 To DataGridView11.RowCount - 1
                Dim content As Double
                Dim content3 As Double
                Try
                    ' The population sum is taken from DataGridView11's own rows rather than by
                    ' adding Ln1 through Ln10. The ten sum shares therefore total 100 only when
                    ' the group grids hold exactly the population's values.
                    content = CDbl(DataGridView11.Rows(iRow).Cells(CurrentColumn).Value)
                    content3 = 1

                Catch ex As Exception
                    content = 0
                    content3 = 0
                End Try

                LNA = LNA + content
                If LNAMX <= content Then LNAMX = content
                If LNAMN >= content Then LNAMN = content
            Next

            'statistics by population

            DataGridView12.Rows.Add()
            Try
                ' In default mode each group gets a fixed decile label. Otherwise the label is the
                ' text of the tab page at the same index, so TabControl1's first ten pages must be
                ' in group order. If that page is missing, the catch leaves the label cell empty
                ' while the numbers below are still filled in.
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(0).Cells(0).Value = "Percentile: 1-10"
                Else
                    DataGridView12.Rows(0).Cells(0).Value = TabControl1.TabPages(0).Text
                End If

            Catch ex As Exception

            End Try
            ' Column 1 gets the raw row count and column 3 the sum rounded to a whole number.
            ' Math.Round rounds halves to even by default, so a sum of 2.5 shows as 2 and 3.5 as
            ' 4.
            DataGridView12.Rows(0).Cells(1).Value = DataGridView1.RowCount
            DataGridView12.Rows(0).Cells(3).Value = Math.Round(Ln1)
            Try

                Dim TotalRows As Double = DataGridView1.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                ' Row share is the group's row count as a percentage of the population row count,
                ' e.g. 25 of 200 rows gives 25 * 100 / 200 = 12.5. An empty population gives a
                ' share of 0.
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                ' The share is kept to two decimals, also rounding halves to even. For example, 1
                ' of 3 rows gives 33.333… and is shown as 33.33.
                DataGridView12.Rows(0).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                ' The sum share divides the rounded group sum by the rounded population sum, not
                ' the raw totals. For example, sums of 10.4 and 100.6 become 10 and 101, giving 10
                ' * 100 / 101 = 9.90. A rounded population sum of 0 gives a share of 0.
                Dim TotalSum As Double = Math.Round(Ln1)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                ' Column 4 of the first row holds the group's share of the population sum. Because
                ' both sums are rounded first, a group whose sum rounds to 0 shows a share of 0
                ' even when its raw sum is not 0.
                DataGridView12.Rows(0).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            'line2
            DataGridView12.Rows.Add()
            ' Rows(1) holds the second group, built from DataGridView2, Ln2 and TabPages(1). Each
            ' later block moves every index along by one, ending with Rows(9) for DataGridView10.
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(1).Cells(0).Value = "Percentile: 11-20"
                Else
                    DataGridView12.Rows(1).Cells(0).Value = TabControl1.TabPages(1).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView12.Rows(1).Cells(3).Value = Math.Round(Ln2)
            Try

                Dim TotalRows As Double = DataGridView2.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                ' With 40 of 160 population rows this cell would show 40 * 100 / 160 = 25.
                DataGridView12.Rows(1).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln2)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(1).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try

            'line3
            DataGridView12.Rows.Add()
            ' Third group: a missing TabPages(2) only blanks the label. The count and shares below
            ' are still written because they sit outside this Try.
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(2).Cells(0).Value = "Percentile: 21-30"
                Else
                    DataGridView12.Rows(2).Cells(0).Value = TabControl1.TabPages(2).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView12.Rows(2).Cells(3).Value = Math.Round(Ln3)
            Try

                Dim TotalRows As Double = DataGridView3.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                DataGridView12.Rows(2).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln3)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(2).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try

            'line4
            DataGridView12.Rows.Add()
            ' Fourth group, from DataGridView4 and Ln4. The row count in column 1 is written
            ' outside any inner Try, so an error there would end the whole method through the
            ' outer catch.
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(3).Cells(0).Value = "Percentile: 31-40"
                Else
                    DataGridView12.Rows(3).Cells(0).Value = TabControl1.TabPages(3).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView12.Rows(3).Cells(3).Value = Math.Round(Ln4)
            Try

                Dim TotalRows As Double = DataGridView4.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                DataGridView12.Rows(3).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln4)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                ' Sum shares follow the sign of the sums. A group sum of -20 against a population
                ' sum of 200 shows -10.
                DataGridView12.Rows(3).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            'line5
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(4).Cells(0).Value = "Percentile: 41-50"
                Else
                    DataGridView12.Rows(4).Cells(0).Value = TabControl1.TabPages(4).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView12.Rows(4).Cells(3).Value = Math.Round(Ln5)
            Try

                Dim TotalRows As Double = DataGridView5.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                DataGridView12.Rows(4).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln5)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(4).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            'line6
            DataGridView12.Rows.Add()
            ' Sixth group, from DataGridView6 and Ln6, labelled with TabPages(5) outside default
            ' mode.
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(5).Cells(0).Value = "Percentile: 51-60"
                Else
                    DataGridView12.Rows(5).Cells(0).Value = TabControl1.TabPages(5).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView12.Rows(5).Cells(3).Value = Math.Round(Ln6)
            Try

                Dim TotalRows As Double = DataGridView6.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                DataGridView12.Rows(5).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln6)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                ' A share can exceed 100 when the group's sum is larger than the population's. For
                ' example, 150 against 120 gives 150 * 100 / 120 = 125.
                DataGridView12.Rows(5).Cells(4).Value = Math.Round(Perces, 2)

            Catch ex As Exception

            End Try

            'line7
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(6).Cells(0).Value = "Percentile: 61-70"
                Else
                    DataGridView12.Rows(6).Cells(0).Value = TabControl1.TabPages(6).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView12.Rows(6).Cells(3).Value = Math.Round(Ln7)

            Try

                Dim TotalRows As Double = DataGridView7.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                ' The row share uses the unrounded row counts, which are whole numbers already.
                ' Only the final percentage is rounded.
                DataGridView12.Rows(6).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln7)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(6).Cells(4).Value = Math.Round(Perces, 2)

            Catch ex As Exception

            End Try

            'line8
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    ' Eighth group, covering the 71-80 band in default mode. Its values come from
                    ' DataGridView8 and Ln8.
                    DataGridView12.Rows(7).Cells(0).Value = "Percentile: 71-80"
                Else
                    DataGridView12.Rows(7).Cells(0).Value = TabControl1.TabPages(7).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView12.Rows(7).Cells(3).Value = Math.Round(Ln8)
            Try

                Dim TotalRows As Double = DataGridView8.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                DataGridView12.Rows(7).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln8)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(7).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            'line9
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(8).Cells(0).Value = "Percentile: 81-90"
                Else
                    DataGridView12.Rows(8).Cells(0).Value = TabControl1.TabPages(8).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView12.Rows(8).Cells(3).Value = Math.Round(Ln9)
            Try

                Dim TotalRows As Double = DataGridView9.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                ' Ninth group row share. A DataGridView9 that is empty while DataGridView11 has
                ' rows gives 0 here, not a blank cell.
                DataGridView12.Rows(8).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln9)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(8).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            'line10
            DataGridView12.Rows.Add()
            ' Last of the ten groups, from DataGridView10 and Ln10. Its label falls back to
            ' TabPages(9) outside default mode.
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(9).Cells(0).Value = "Percentile: 91-100"
                Else
                    DataGridView12.Rows(9).Cells(0).Value = TabControl1.TabPages(9).Text
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView12.Rows(9).Cells(3).Value = Math.Round(Ln10)
            Try

                Dim TotalRows As Double = DataGridView10.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                DataGridView12.Rows(9).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(Ln10)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(9).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            'total
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    ' The total row is labelled "Percentile All" in both modes, and the assignment
                    ' after this Try sets it again outside any check. The label therefore never
                    ' depends on Perc_Quadrant or on TabControl1.
                    DataGridView12.Rows(10).Cells(0).Value = "Percentile All"
                Else
                    DataGridView12.Rows(10).Cells(0).Value = "Percentile All"
                End If

            Catch ex As Exception

            End Try
            DataGridView12.Rows(10).Cells(0).Value = "Percentile All"
            ' The total row reports DataGridView11's own count and rounded sum, so it shows the
            ' population figures rather than the total of the ten group rows.
            DataGridView12.Rows(10).Cells(1).Value = DataGridView11.RowCount
            DataGridView12.Rows(10).Cells(3).Value = Math.Round(LNA)
            Try

                Dim TotalRows As Double = DataGridView11.RowCount
                Dim TotRowAll As Double = DataGridView11.RowCount
                ' In the total row the group is also the population, so both shares come out as
                ' 100. The exception is a zero total, where the share is 0.
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalRows * 100) / TotRowAll)
                DataGridView12.Rows(10).Cells(2).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            Try

                Dim TotalSum As Double = Math.Round(LNA)
                Dim TotRowAll As Double = Math.Round(LNA)
                Dim Perces As Double = If(TotRowAll = 0, 0, (TotalSum * 100) / TotRowAll)
                DataGridView12.Rows(10).Cells(4).Value = Math.Round(Perces, 2)
            Catch ex As Exception

            End Try
            '-------------------------------------------------

            DataGridView12.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Right alignment applies to the four numeric columns, 1 to 4. The label column keeps
            ' its default alignment.
            DataGridView12.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView12.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView12.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            '----------------------------------------------------------------------------------------
            'collect
            Try
                ' Each DataTable column is named after the grid's header text and typed String, so
                ' the stored figures become text. Two identical headers make Columns.Add throw,
                ' and the catch then leaves PercS_cDs without a new table.
                Dim dt As New DataTable
                For i As Integer = 0 To DataGridView12.ColumnCount - 1 'Storing Header values into DataTable
                    dt.Columns.Add(DataGridView12.Columns(i).HeaderText, Type.GetType("System.String"))
                Next i

                ' The loop ends at RowCount - 2, so the grid's last row is never copied. With a
                ' RowCount of 12, rows 0 to 10 are stored.
                For i As Integer = 0 To DataGridView12.RowCount - 2
                    Dim dr As DataRow = dt.NewRow

                    For j As Integer = 0 To DataGridView12.ColumnCount - 1 'Storing rows values into DataTable
                        ' Cells are copied by position, so DataTable column j always matches grid
                        ' column j.
                        dr(j) = DataGridView12.Rows(i).Cells(j).Value
                    Next

                    dt.Rows.Add(dr)
                Next
                ' Each call adds a further table to PercS_cDs. Tables already there are not
                ' removed or replaced.
                PercS_cDs.Tables.Add(dt)


            Catch ex As Exception

            End Try
            '---------------------------------------------
            Try


                'Hide rows of DataGridView12 where the values of cells(1) to cells(4) are all zero
                For iRow As Integer = 0 To DataGridView12.Rows.Count - 1
                    ' A row is hidden only when count, row share, sum and sum share all compare
                    ' equal to 0. The cells hold Object values, so the comparison is late-bound,
                    ' and And evaluates all four tests. A share is 0 when its total is zero, so
                    ' empty groups are hidden then as well. Hiding happens after the table is
                    ' stored, so hidden rows are still included in PercS_cDs.
                    If DataGridView12.Rows(iRow).Cells(1).Value = 0 And DataGridView12.Rows(iRow).Cells(2).Value = 0.0 And DataGridView12.Rows(iRow).Cells(3).Value = 0.0 And DataGridView12.Rows(iRow).Cells(4).Value = 0.0 Then
                        ' Only the row's visibility changes. The row and its values stay in
                        ' DataGridView12, so index-based access to the rows is unaffected.
                        DataGridView12.Rows(iRow).Visible = False
                    End If
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

End Class
