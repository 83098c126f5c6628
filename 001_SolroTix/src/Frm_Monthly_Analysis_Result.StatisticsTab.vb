' Builds a per-month statistics summary from thirteen result grids, DataGridView1 to
' DataGridView12 labeled January to December and DataGridView13 labeled "All", reading one numeric
' column from each. The column name comes from the shared fields gReSecFld and gReGroupBy, so
' these and the thirteen grids must be set before StatisticsTab runs. Each grid's column is
' totalled, then DataGridView14 gets one row per grid holding its row count, that count as a
' percentage of DataGridView13's, the rounded sum, and that sum as a percentage of the rounded
' "All" sum. The filled DataGridView14 is then copied into a new string-typed table in MonthS_cDs,
' and rows whose four figures are all zero are hidden after the copy. Option Compare Text makes
' string comparisons in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.Logging

Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the shared fields and the thirteen
    ''' grids, and its outputs are DataGridView14, a new table in MonthS_cDs and the visibility of
    ''' zero rows. Everything after the column-name setup runs inside one Try whose empty Catch ends
    ''' the work silently, so a failure partway leaves DataGridView14 partly filled and no table
    ''' added.
    ''' </summary>
    Private Sub StatisticsTab()

        ' Name of the grid column that every read below uses, built from gReSecFld and gReGroupBy.
        Dim mTitle As String = Nothing
        ' Running totals, one per grid. They start at 0, so a grid with no rows reports 0 in
        ' column 3 of its DataGridView14 row.
        Dim mSumJan As Double = 0
        Dim mSumFeb As Double = 0
        Dim mSumMar As Double = 0
        Dim mSumApr As Double = 0
        Dim mSumMay As Double = 0
        Dim mSumJun As Double = 0
        Dim mSumJul As Double = 0
        Dim mSumAug As Double = 0
        Dim mSumSep As Double = 0
        Dim mSumOct As Double = 0
        Dim mSumNov As Double = 0
        Dim mSumDec As Double = 0
        Dim mSumAll As Double = 0

        ' Brackets are stripped so the name can match a grid column, e.g. "[Amount]" becomes
        ' "Amount". These two lines sit outside the Try, so a Nothing gReSecFld raises a
        ' NullReferenceException to the caller instead of being swallowed.
        gReSecFld = gReSecFld.Replace("[", "")
        gReSecFld = gReSecFld.Replace("]", "")

        ' When gReGroupBy equals Nothing the grids are read at the plain field name, otherwise at
        ' the "Sum_" prefixed name, e.g. "Sum_Amount". If mTitle does not name a column of a grid,
        ' every read of that grid throws and counts as 0.
        If gReGroupBy = Nothing Then
            mTitle = gReSecFld
        Else
            mTitle = "Sum_" & gReSecFld
        End If

        ' The label is cleared here and is not set again anywhere in this method.
        lblStat.Text = Nothing

        Try

            ' Highest value per grid, seeded from each grid's first row and raised in the loops
            ' below.
            Dim mMaxJan As Double
            Dim mMaxFeb As Double
            Dim mMaxMar As Double
            Dim mMaxApr As Double
            Dim mMaxMay As Double
            Dim mMaxJun As Double
            Dim mMaxJul As Double
            Dim mMaxAug As Double
            Dim mMaxSep As Double
            Dim mMaxOct As Double
            Dim mMaxNov As Double
            Dim mMaxDec As Double
            Dim mMaxAll As Double

            ' Cell values are Objects converted implicitly to Double, and a DBNull or non-numeric
            ' value throws. All thirteen reads share one Try, so if any grid has no row 0, lacks
            ' the column or holds an unconvertible first value, every seed is reset to 0,
            ' including those already read.
            Try
                mMaxJan = DataGridView1.Rows(0).Cells(mTitle).Value
                mMaxFeb = DataGridView2.Rows(0).Cells(mTitle).Value
                mMaxMar = DataGridView3.Rows(0).Cells(mTitle).Value
                mMaxApr = DataGridView4.Rows(0).Cells(mTitle).Value
                mMaxMay = DataGridView5.Rows(0).Cells(mTitle).Value
                mMaxJun = DataGridView6.Rows(0).Cells(mTitle).Value
                mMaxJul = DataGridView7.Rows(0).Cells(mTitle).Value
                mMaxAug = DataGridView8.Rows(0).Cells(mTitle).Value
                mMaxSep = DataGridView9.Rows(0).Cells(mTitle).Value
                mMaxOct = DataGridView10.Rows(0).Cells(mTitle).Value
                mMaxNov = DataGridView11.Rows(0).Cells(mTitle).Value
                mMaxDec = DataGridView12.Rows(0).Cells(mTitle).Value
                mMaxAll = DataGridView13.Rows(0).Cells(mTitle).Value
            Catch ex As Exception
                mMaxJan = 0
                mMaxFeb = 0
                mMaxMar = 0
                mMaxApr = 0
                mMaxMay = 0
                mMaxJun = 0
                mMaxJul = 0
                mMaxAug = 0
                mMaxSep = 0
                mMaxOct = 0
                mMaxNov = 0
                mMaxDec = 0
                mMaxAll = 0
            End Try

            ' Lowest value per grid, seeded from the same first-row cells as the maxima, so both
            ' extremes start at the same value.
            Dim mMinJan As Double
            Dim mMinFeb As Double
            Dim mMinMar As Double
            Dim mMinApr As Double
            Dim mMinMay As Double
            Dim mMinJun As Double
            Dim mMinJul As Double
            Dim mMinAug As Double
            Dim mMinSep As Double
            Dim mMinOct As Double
            Dim mMinNov As Double
            Dim mMinDec As Double
            Dim mMinAll As Double
            ' As with the maxima, one failure resets all thirteen minimum seeds to 0. A 0 seed
            ' keeps the minimum at 0 when all values are positive: values 5 and 8 leave mMinJan at
            ' 0. Likewise a 0 maximum seed stays 0 when all values are negative.
            Try
                mMinJan = DataGridView1.Rows(0).Cells(mTitle).Value
                mMinFeb = DataGridView2.Rows(0).Cells(mTitle).Value
                mMinMar = DataGridView3.Rows(0).Cells(mTitle).Value
                mMinApr = DataGridView4.Rows(0).Cells(mTitle).Value
                mMinMay = DataGridView5.Rows(0).Cells(mTitle).Value
                mMinJun = DataGridView6.Rows(0).Cells(mTitle).Value
                mMinJul = DataGridView7.Rows(0).Cells(mTitle).Value
                mMinAug = DataGridView8.Rows(0).Cells(mTitle).Value
                mMinSep = DataGridView9.Rows(0).Cells(mTitle).Value
                mMinOct = DataGridView10.Rows(0).Cells(mTitle).Value
                mMinNov = DataGridView11.Rows(0).Cells(mTitle).Value
                mMinDec = DataGridView12.Rows(0).Cells(mTitle).Value
                mMinAll = DataGridView13.Rows(0).Cells(mTitle).Value
            Catch ex As Exception
                mMinJan = 0
                mMinFeb = 0
                mMinMar = 0
                mMinApr = 0
                mMinMay = 0
                mMinJun = 0
                mMinJul = 0
                mMinAug = 0
                mMinSep = 0
                mMinOct = 0
                mMinNov = 0
                mMinDec = 0
                mMinAll = 0
            End Try

            'JAN
            Dim mCountJan As Double
            ' The flag is 1 after a read that converted and 0 after one that threw.
            Dim mCount As Double
            ' Walks every row that RowCount reports. A row whose cell throws on read or conversion
            ' is taken as 0, so it adds nothing to the sum but can pull the minimum down. Example:
            ' values 10, DBNull, 4 give mSumJan 14, maximum 10 and minimum 0, because the failed
            ' row counts as 0.
            For i1 As Integer = 0 To DataGridView1.RowCount - 1
                Try
                    ' A Nothing cell value converts to 0 without throwing, so empty cells also
                    ' read as 0.
                    mCountJan = DataGridView1.Rows(i1).Cells(mTitle).Value
                    mCount = 1
                Catch ex As Exception
                    mCountJan = 0
                    mCount = 0
                End Try
                ' The sum therefore includes only values that converted; failed rows add 0.
                mSumJan = mSumJan + mCountJan
                ' Because of <= and >=, an equal value overwrites the running extreme, which
                ' leaves it unchanged.
                If mMaxJan <= mCountJan Then mMaxJan = mCountJan
                If mMinJan >= mCountJan Then mMinJan = mCountJan
            Next

            ' Feb
            Dim mCountFeb As Double
            Dim mCount2 As Double
            ' Same read-as-0-on-failure rule as January. Each month keeps its own index, flag and
            ' value variables, so the loops share nothing but mTitle.
            For i2 As Integer = 0 To DataGridView2.RowCount - 1
                Try
                    mCountFeb = DataGridView2.Rows(i2).Cells(mTitle).Value
                    mCount2 = 1
                Catch ex As Exception
                    mCountFeb = 0
                    mCount2 = 0
                End Try
                mSumFeb = mSumFeb + mCountFeb
                If mMaxFeb <= mCountFeb Then mMaxFeb = mCountFeb
                If mMinFeb >= mCountFeb Then mMinFeb = mCountFeb
            Next

            'Mar
            Dim mCountMar As Double
            Dim mCount3 As Double
            ' From here on the month loops differ only in grid and variable names, so any change
            ' to the read or fallback rule has to be repeated in all thirteen loops.
            For i3 As Integer = 0 To DataGridView3.RowCount - 1
                Try
                    mCountMar = DataGridView3.Rows(i3).Cells(mTitle).Value
                    mCount3 = 1
                Catch ex As Exception
                    mCountMar = 0
                    mCount3 = 0
                End Try
                mSumMar = mSumMar + mCountMar
                If mMaxMar <= mCountMar Then mMaxMar = mCountMar
                If mMinMar >= mCountMar Then mMinMar = mCountMar
            Next

            'Apr
            Dim mCountApr As Double
            Dim mCount4 As Double
            ' April's totals come only from DataGridView4, and its extremes come only from
            ' DataGridView4's first-row seeds and rows.
            For i4 As Integer = 0 To DataGridView4.RowCount - 1
                Try
                    mCountApr = DataGridView4.Rows(i4).Cells(mTitle).Value
                    mCount4 = 1
                Catch ex As Exception
                    mCountApr = 0
                    mCount4 = 0
                End Try
                mSumApr = mSumApr + mCountApr
                If mMaxApr <= mCountApr Then mMaxApr = mCountApr
                If mMinApr >= mCountApr Then mMinApr = mCountApr
            Next

            'May
            Dim mCountMay As Double
            Dim mCount5 As Double
            For i5 As Integer = 0 To DataGridView5.RowCount - 1
                Try
                    mCountMay = DataGridView5.Rows(i5).Cells(mTitle).Value
                    mCount5 = 1
                Catch ex As Exception
                    mCountMay = 0
                    mCount5 = 0
                End Try
                mSumMay = mSumMay + mCountMay
                If mMaxMay <= mCountMay Then mMaxMay = mCountMay
                If mMinMay >= mCountMay Then mMinMay = mCountMay
            Next

            'Jun
            Dim mCountJun As Double
            Dim mCount6 As Double
            For i6 As Integer = 0 To DataGridView6.RowCount - 1
                Try
                    mCountJun = DataGridView6.Rows(i6).Cells(mTitle).Value
                    mCount6 = 1
                Catch ex As Exception
                    mCountJun = 0
                    mCount6 = 0
                End Try
                mSumJun = mSumJun + mCountJun
                If mMaxJun <= mCountJun Then mMaxJun = mCountJun
                If mMinJun >= mCountJun Then mMinJun = mCountJun
            Next

            ' Jul
            Dim mCountJul As Double
            Dim mCount7 As Double
            For i7 As Integer = 0 To DataGridView7.RowCount - 1
                Try
                    mCountJul = DataGridView7.Rows(i7).Cells(mTitle).Value
                    mCount7 = 1
                Catch ex As Exception
                    mCountJul = 0
                    mCount7 = 0
                End Try
                mSumJul = mSumJul + mCountJul
                If mMaxJul <= mCountJul Then mMaxJul = mCountJul
                If mMinJul >= mCountJul Then mMinJul = mCountJul
            Next

            'Aug
            Dim mCountAug As Double
            Dim mCount8 As Double
            For i8 As Integer = 0 To DataGridView8.RowCount - 1
                Try
                    mCountAug = DataGridView8.Rows(i8).Cells(mTitle).Value
                    mCount8 = 1
                Catch ex As Exception
                    mCountAug = 0
                    mCount8 = 0
                End Try
                mSumAug = mSumAug + mCountAug
                If mMaxAug <= mCountAug Then mMaxAug = mCountAug
                If mMinAug >= mCountAug Then mMinAug = mCountAug
            Next

            'Sep
            Dim mCountSep As Double
            Dim mCount9 As Double
            For i9 As Integer = 0 To DataGridView9.RowCount - 1
                Try
                    mCountSep = DataGridView9.Rows(i9).Cells(mTitle).Value
                    mCount9 = 1
                Catch ex As Exception
                    mCountSep = 0
                    mCount9 = 0
                End Try
                mSumSep = mSumSep + mCountSep
                If mMaxSep <= mCountSep Then mMaxSep = mCountSep
                If mMinSep >= mCountSep Then mMinSep = mCountSep
            Next

            'Oct
            Dim mCount10 As Double
            Dim mCountOct As Double

            ' The October, November, December and All blocks declare their flag before their
            ' value, which does not change the result.
            For i10 As Integer = 0 To DataGridView10.RowCount - 1
                Try
                    mCountOct = DataGridView10.Rows(i10).Cells(mTitle).Value
                    mCount10 = 1
                Catch ex As Exception
                    mCountOct = 0
                    mCount10 = 0
                End Try
                mSumOct = mSumOct + mCountOct
                If mMaxOct <= mCountOct Then mMaxOct = mCountOct
                If mMinOct >= mCountOct Then mMinOct = mCountOct
            Next

            'Nov
            Dim mCount11 As Double
            Dim mCountNov As Double

            For i11 As Integer = 0 To DataGridView11.RowCount - 1
                Try
                    mCountNov = DataGridView11.Rows(i11).Cells(mTitle).Value
                    mCount11 = 1
                Catch ex As Exception
                    mCountNov = 0
                    mCount11 = 0
                End Try
                mSumNov = mSumNov + mCountNov
                If mMaxNov <= mCountNov Then mMaxNov = mCountNov
                If mMinNov >= mCountNov Then mMinNov = mCountNov
            Next

            'Dec
            Dim mCount12 As Double
            Dim mCountDec As Double

            ' December reads DataGridView12, the last of the month grids.
            For i12 As Integer = 0 To DataGridView12.RowCount - 1
                Try
                    mCountDec = DataGridView12.Rows(i12).Cells(mTitle).Value
                    mCount12 = 1
                Catch ex As Exception
                    mCountDec = 0
                    mCount12 = 0
                End Try
                mSumDec = mSumDec + mCountDec
                If mMaxDec <= mCountDec Then mMaxDec = mCountDec
                If mMinDec >= mCountDec Then mMinDec = mCountDec
            Next

            'All
            Dim mCount13 As Double
            Dim mCountAll As Double

            ' mSumAll is built from DataGridView13's own rows, not by adding the twelve monthly
            ' sums. The sum percentages below therefore total 100 only when the month grids
            ' together hold the same values as DataGridView13.
            For i13 As Integer = 0 To DataGridView13.RowCount - 1
                Try
                    mCountAll = DataGridView13.Rows(i13).Cells(mTitle).Value
                    mCount13 = 1
                Catch ex As Exception
                    mCountAll = 0
                    mCount13 = 0
                End Try
                mSumAll = mSumAll + mCountAll
                If mMaxAll <= mCountAll Then mMaxAll = mCountAll
                If mMinAll >= mCountAll Then mMinAll = mCountAll
            Next

            ' Rows 0 to 12 are addressed by number, so DataGridView14 must hold no data rows
            ' beforehand; each Rows.Add supplies the row that the following index names. Columns
            ' are 0 label, 1 row count, 2 count share in percent, 3 rounded sum, 4 sum share in
            ' percent.
            DataGridView14.Rows.Add()
            DataGridView14.Rows(0).Cells(0).Value = "January"
            ' RowCount counts every row of the source grid, including a new-row placeholder if the
            ' grid shows one.
            DataGridView14.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' Math.Round without digits rounds to a whole number and sends halves to the even
            ' neighbour: 12.5 gives 12 and 13.5 gives 14.
            DataGridView14.Rows(0).Cells(3).Value = Math.Round(mSumJan)

            Dim mNumJan, mNumAll As Double
            Dim mPerJan As Double

            ' If this step throws, column 2 of the row stays empty and the method carries on with
            ' the sum share.
            Try
                mNumJan = DataGridView1.RowCount
                mNumAll = DataGridView13.RowCount
                ' Count share is the month's row count over the year grid's row count. For example
                ' 30 of 120 rows gives 25. With Double operands a zero year count would not throw,
                ' so it is checked first and gives 0.
                mPerJan = If(mNumAll = 0, 0, mNumJan * 100 / mNumAll)
                ' Rounding to two places turns 1 of 3 rows into 33.33.
                DataGridView14.Rows(0).Cells(2).Value = Math.Round(mPerJan, 2)
            Catch ex As Exception

            End Try

            ' The sum share divides rounded sums, so it can differ from a share computed on the
            ' raw totals.
            Dim mNumSumJan, mNumSumAll As Double
            Dim mPerSumJan As Double

            Try
                ' Example: mSumJan 1234.6 and mSumAll 4939.8 round to 1235 and 4940 and give
                ' exactly 25, where the raw values would give about 24.99.
                mNumSumJan = Math.Round(mSumJan)
                mNumSumAll = Math.Round(mSumAll)
                ' A rounded year sum of 0 gives 0 here.
                mPerSumJan = If(mNumSumAll = 0, 0, mNumSumJan * 100 / mNumSumAll)
                DataGridView14.Rows(0).Cells(4).Value = Math.Round(mPerSumJan, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            ' February fills row 1 from DataGridView2. Both denominators, DataGridView13's row
            ' count and rounded mSumAll, are read again for each month and are the same every
            ' time.
            DataGridView14.Rows(1).Cells(0).Value = "February"
            DataGridView14.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView14.Rows(1).Cells(3).Value = Math.Round(mSumFeb)

            Dim mNumFeb, mNumAll2 As Double
            Dim mPerFeb As Double

            ' Example: 12 rows in DataGridView2 against 48 in DataGridView13 gives 25 in column 2.
            Try
                mNumFeb = DataGridView2.RowCount
                mNumAll2 = DataGridView13.RowCount
                mPerFeb = If(mNumAll2 = 0, 0, mNumFeb * 100 / mNumAll2)
                DataGridView14.Rows(1).Cells(2).Value = Math.Round(mPerFeb, 2)
            Catch ex As Exception

            End Try

            ' A failure here leaves only column 4 of February's row empty; the other three columns
            ' are already written.
            Dim mNumSumFeb, mNumSumAll2 As Double
            Dim mPerSumFeb As Double

            Try
                mNumSumFeb = Math.Round(mSumFeb)
                mNumSumAll2 = Math.Round(mSumAll)
                mPerSumFeb = If(mNumSumAll2 = 0, 0, mNumSumFeb * 100 / mNumSumAll2)
                DataGridView14.Rows(1).Cells(4).Value = Math.Round(mPerSumFeb, 2)
            Catch ex As Exception

            End Try
            '############################################
            DataGridView14.Rows.Add()
            ' Month rows follow one mapping: DataGridView14 row n reads DataGridView n+1, so March
            ' at row 2 reads DataGridView3, and the "All" row 12 reads DataGridView13.
            DataGridView14.Rows(2).Cells(0).Value = "March"
            DataGridView14.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView14.Rows(2).Cells(3).Value = Math.Round(mSumMar)

            Dim mNumMar, mNumAll3 As Double
            Dim mPerMar As Double

            Try
                mNumMar = DataGridView3.RowCount
                mNumAll3 = DataGridView13.RowCount
                mPerMar = If(mNumAll3 = 0, 0, mNumMar * 100 / mNumAll3)
                DataGridView14.Rows(2).Cells(2).Value = Math.Round(mPerMar, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumMar, mNumSumAll3 As Double
            Dim mPerSumMar As Double

            Try
                mNumSumMar = Math.Round(mSumMar)
                mNumSumAll3 = Math.Round(mSumAll)
                mPerSumMar = If(mNumSumAll3 = 0, 0, mNumSumMar * 100 / mNumSumAll3)
                DataGridView14.Rows(2).Cells(4).Value = Math.Round(mPerSumMar, 2)
            Catch ex As Exception

            End Try
            '############################################
            DataGridView14.Rows.Add()
            ' Example for April: a rounded sum of 300 against a rounded year sum of 1200 writes
            ' 300 in column 3 and 25 in column 4.
            DataGridView14.Rows(3).Cells(0).Value = "April"
            DataGridView14.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView14.Rows(3).Cells(3).Value = Math.Round(mSumApr)

            Dim mNumApr, mNumAll4 As Double
            Dim mPerApr As Double

            Try
                mNumApr = DataGridView4.RowCount
                mNumAll4 = DataGridView13.RowCount
                mPerApr = If(mNumAll4 = 0, 0, mNumApr * 100 / mNumAll4)
                DataGridView14.Rows(3).Cells(2).Value = Math.Round(mPerApr, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumApr, mNumSumAll4 As Double
            Dim mPerSumApr As Double

            Try
                mNumSumApr = Math.Round(mSumApr)
                mNumSumAll4 = Math.Round(mSumAll)
                mPerSumApr = If(mNumSumAll4 = 0, 0, mNumSumApr * 100 / mNumSumAll4)
                DataGridView14.Rows(3).Cells(4).Value = Math.Round(mPerSumApr, 2)
            Catch ex As Exception

            End Try
            '############################################
            DataGridView14.Rows.Add()
            ' The count share and sum share sit in separate Try blocks, so a failure in one still
            ' lets the other be written.
            DataGridView14.Rows(4).Cells(0).Value = "May"
            DataGridView14.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView14.Rows(4).Cells(3).Value = Math.Round(mSumMay)

            Dim mNumMay, mNumAll5 As Double
            Dim mPerMay As Double

            Try
                mNumMay = DataGridView5.RowCount
                mNumAll5 = DataGridView13.RowCount
                mPerMay = If(mNumAll5 = 0, 0, mNumMay * 100 / mNumAll5)
                DataGridView14.Rows(4).Cells(2).Value = Math.Round(mPerMay, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumMay, mNumSumAll5 As Double
            Dim mPerSumMay As Double

            Try
                mNumSumMay = Math.Round(mSumMay)
                mNumSumAll5 = Math.Round(mSumAll)
                mPerSumMay = If(mNumSumAll5 = 0, 0, mNumSumMay * 100 / mNumSumAll5)
                DataGridView14.Rows(4).Cells(4).Value = Math.Round(mPerSumMay, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            ' Column 3 shows the rounded sum and column 4 divides that same rounded value, so the
            ' two columns agree with each other.
            DataGridView14.Rows(5).Cells(0).Value = "June"
            DataGridView14.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView14.Rows(5).Cells(3).Value = Math.Round(mSumJun)

            Dim mNumJun, mNumAll6 As Double
            Dim mPerJun As Double

            Try
                mNumJun = DataGridView6.RowCount
                mNumAll6 = DataGridView13.RowCount
                mPerJun = If(mNumAll6 = 0, 0, mNumJun * 100 / mNumAll6)
                DataGridView14.Rows(5).Cells(2).Value = Math.Round(mPerJun, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumJun, mNumSumAll6 As Double
            Dim mPerSumJun As Double

            Try
                mNumSumJun = Math.Round(mSumJun)
                mNumSumAll6 = Math.Round(mSumAll)
                mPerSumJun = If(mNumSumAll6 = 0, 0, mNumSumJun * 100 / mNumSumAll6)
                DataGridView14.Rows(5).Cells(4).Value = Math.Round(mPerSumJun, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            ' July follows the same pattern against DataGridView7 at row 6.
            DataGridView14.Rows(6).Cells(0).Value = "July"
            DataGridView14.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView14.Rows(6).Cells(3).Value = Math.Round(mSumJul)

            Dim mNumJul, mNumAll7 As Double
            Dim mPerJul As Double

            Try
                mNumJul = DataGridView7.RowCount
                mNumAll7 = DataGridView13.RowCount
                mPerJul = If(mNumAll7 = 0, 0, mNumJul * 100 / mNumAll7)
                DataGridView14.Rows(6).Cells(2).Value = Math.Round(mPerJul, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumJul, mNumSumAll7 As Double
            Dim mPerSumJul As Double

            Try
                mNumSumJul = Math.Round(mSumJul)
                mNumSumAll7 = Math.Round(mSumAll)
                mPerSumJul = If(mNumSumAll7 = 0, 0, mNumSumJul * 100 / mNumSumAll7)
                DataGridView14.Rows(6).Cells(4).Value = Math.Round(mPerSumJul, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            DataGridView14.Rows(7).Cells(0).Value = "August"
            DataGridView14.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView14.Rows(7).Cells(3).Value = Math.Round(mSumAug)

            Dim mNumAug, mNumAll8 As Double
            Dim mPerAug As Double

            Try
                mNumAug = DataGridView8.RowCount
                mNumAll8 = DataGridView13.RowCount
                mPerAug = If(mNumAll8 = 0, 0, mNumAug * 100 / mNumAll8)
                DataGridView14.Rows(7).Cells(2).Value = Math.Round(mPerAug, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumAug, mNumSumAll8 As Double
            Dim mPerSumJAug As Double

            Try
                mNumSumAug = Math.Round(mSumAug)
                mNumSumAll8 = Math.Round(mSumAll)
                mPerSumJAug = If(mNumSumAll8 = 0, 0, mNumSumAug * 100 / mNumSumAll8)
                DataGridView14.Rows(7).Cells(4).Value = Math.Round(mPerSumJAug, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            DataGridView14.Rows(8).Cells(0).Value = "September"
            DataGridView14.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView14.Rows(8).Cells(3).Value = Math.Round(mSumSep)

            Dim mNumSep, mNumAll9 As Double
            Dim mPerSep As Double

            Try
                mNumSep = DataGridView9.RowCount
                mNumAll9 = DataGridView13.RowCount
                mPerSep = If(mNumAll9 = 0, 0, mNumSep * 100 / mNumAll9)
                DataGridView14.Rows(8).Cells(2).Value = Math.Round(mPerSep, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumSep, mNumSumAll9 As Double
            Dim mPerSumJSep As Double

            Try
                mNumSumSep = Math.Round(mSumSep)
                mNumSumAll9 = Math.Round(mSumAll)
                mPerSumJSep = If(mNumSumAll9 = 0, 0, mNumSumSep * 100 / mNumSumAll9)
                DataGridView14.Rows(8).Cells(4).Value = Math.Round(mPerSumJSep, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            DataGridView14.Rows(9).Cells(0).Value = "October"
            DataGridView14.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView14.Rows(9).Cells(3).Value = Math.Round(mSumOct)

            Dim mNumOct, mNumAll10 As Double
            Dim mPerOct As Double

            Try
                mNumOct = DataGridView10.RowCount
                mNumAll10 = DataGridView13.RowCount
                mPerOct = If(mNumAll10 = 0, 0, mNumOct * 100 / mNumAll10)
                DataGridView14.Rows(9).Cells(2).Value = Math.Round(mPerOct, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumOct, mNumSumAll10 As Double
            Dim mPerSumJOct As Double

            Try
                mNumSumOct = Math.Round(mSumOct)
                mNumSumAll10 = Math.Round(mSumAll)
                mPerSumJOct = If(mNumSumAll10 = 0, 0, mNumSumOct * 100 / mNumSumAll10)
                DataGridView14.Rows(9).Cells(4).Value = Math.Round(mPerSumJOct, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            ' The label gets a trailing tab character, which becomes part of the cell text and of
            ' the value copied into the table, so matching on the month name must allow for it.
            DataGridView14.Rows(10).Cells(0).Value = "November" & vbTab
            DataGridView14.Rows(10).Cells(1).Value = DataGridView11.RowCount
            DataGridView14.Rows(10).Cells(3).Value = Math.Round(mSumNov)

            Dim mNumNov, mNumAll11 As Double
            Dim mPerNov As Double

            Try
                mNumNov = DataGridView11.RowCount
                mNumAll11 = DataGridView13.RowCount
                mPerNov = If(mNumAll11 = 0, 0, mNumNov * 100 / mNumAll11)
                DataGridView14.Rows(10).Cells(2).Value = Math.Round(mPerNov, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumNov, mNumSumAll11 As Double
            Dim mPerSumJNov As Double

            Try
                mNumSumNov = Math.Round(mSumNov)
                mNumSumAll11 = Math.Round(mSumAll)
                mPerSumJNov = If(mNumSumAll11 = 0, 0, mNumSumNov * 100 / mNumSumAll11)
                DataGridView14.Rows(10).Cells(4).Value = Math.Round(mPerSumJNov, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Rows.Add()
            ' December's label carries the same trailing tab as November's, and no other label has
            ' one.
            DataGridView14.Rows(11).Cells(0).Value = "December" & vbTab
            DataGridView14.Rows(11).Cells(1).Value = DataGridView12.RowCount
            DataGridView14.Rows(11).Cells(3).Value = Math.Round(mSumDec)

            Dim mNumDec, mNumAll12 As Double
            Dim mPerDec As Double

            Try
                mNumDec = DataGridView12.RowCount
                mNumAll12 = DataGridView13.RowCount
                mPerDec = If(mNumAll12 = 0, 0, mNumDec * 100 / mNumAll12)
                DataGridView14.Rows(11).Cells(2).Value = Math.Round(mPerDec, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumDec, mNumSumAll12 As Double
            Dim mPerSumDec As Double

            Try
                mNumSumDec = Math.Round(mSumDec)
                mNumSumAll12 = Math.Round(mSumAll)
                mPerSumDec = If(mNumSumAll12 = 0, 0, mNumSumDec * 100 / mNumSumAll12)
                DataGridView14.Rows(11).Cells(4).Value = Math.Round(mPerSumDec, 2)
            Catch ex As Exception

            End Try


            'all
            '############################################
            DataGridView14.Rows.Add()
            ' The "All" row compares DataGridView13 with itself, so its shares can only be 100 or
            ' 0.
            DataGridView14.Rows(12).Cells(0).Value = "All"
            DataGridView14.Rows(12).Cells(1).Value = DataGridView13.RowCount
            DataGridView14.Rows(12).Cells(3).Value = Math.Round(mSumAll)

            ' The count share is 100 whenever DataGridView13 has rows.
            Dim mNumA, mNumAallA As Double
            Dim mPerA As Double

            Try
                mNumA = DataGridView13.RowCount
                mNumAallA = DataGridView13.RowCount
                ' When DataGridView13 has no rows this is 0.
                mPerA = If(mNumAallA = 0, 0, mNumA * 100 / mNumAallA)
                DataGridView14.Rows(12).Cells(2).Value = Math.Round(mPerA, 2)
            Catch ex As Exception

            End Try

            Dim mNumSumA, mNumSumAllA As Double
            Dim mPerSumA As Double

            Try
                ' The rounded year sum divided by itself gives 100, or 0 when it rounds to 0, as a
                ' total of 0.4 does.
                mNumSumA = Math.Round(mSumAll)
                mNumSumAllA = Math.Round(mSumAll)
                mPerSumA = If(mNumSumAllA = 0, 0, mNumSumA * 100 / mNumSumAllA)
                DataGridView14.Rows(12).Cells(4).Value = Math.Round(mPerSumA, 2)
            Catch ex As Exception

            End Try

            '############################################
            DataGridView14.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Numeric columns 1 to 4 are right-aligned, and column 0, the label, keeps the grid's
            ' default alignment.
            DataGridView14.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView14.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView14.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            '############################################Copy Datagridview 14 To Datatable MonthS_cDs
            Dim dtReport As New DataTable
            ' Each table column takes its name from DataGridView14's header text and is typed
            ' String, so the figures are stored as text. Two identical header texts would make
            ' Columns.Add throw, and the outer Catch would end the method before the table is
            ' added.
            For i = 0 To DataGridView14.ColumnCount - 1
                dtReport.Columns.Add(DataGridView14.Columns(i).HeaderText, System.Type.GetType("System.String"))
            Next
            ' The loop stops at RowCount - 2 and leaves out the grid's last row. When
            ' DataGridView14 shows a new-row placeholder, that last row is the placeholder and all
            ' 13 filled rows are copied.
            For r As Integer = 0 To DataGridView14.RowCount - 2
                Dim dRow As DataRow = dtReport.NewRow
                For c As Integer = 0 To DataGridView14.ColumnCount - 1
                    dRow.Item(c) = DataGridView14.Rows(r).Cells(c).Value
                Next
                dtReport.Rows.Add(dRow)

            Next
            ' No TableName is set, so the DataSet assigns a default name, and each call adds
            ' another table rather than replacing an earlier one.
            MonthS_cDs.Tables.Add(dtReport)
            '############################################
            Try
                ' This pass runs after the copy and covers every grid row, including the last one
                ' the copy skipped, so hidden rows are still present in MonthS_cDs.
                For i As Integer = 0 To DataGridView14.Rows.Count - 1
                    ' A row is hidden only when all four values equal zero. "And" evaluates every
                    ' comparison. Any exception here stops hiding the remaining rows but keeps the
                    ' table.
                    If DataGridView14.Rows(i).Cells(1).Value = 0 And DataGridView14.Rows(i).Cells(2).Value = 0.0 And DataGridView14.Rows(i).Cells(3).Value = 0.0 And DataGridView14.Rows(i).Cells(4).Value = 0.0 Then
                        DataGridView14.Rows(i).Visible = False
                    End If
                Next

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class
