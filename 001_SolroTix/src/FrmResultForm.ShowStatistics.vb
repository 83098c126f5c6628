' Summarises one result-grid column at a time and handles the grid's paint, click, scroll and
' double-click events. A header click stores that column's Tag in RFTag and its index in
' ColumnIndex, and ShowStatistics then picks a text, numeric or date summary from RFTag and scans
' every grid row of that column. The paint handler restyles "PercentageOf" columns with a random
' colour and, for every painted cell, refreshes the record label and reruns ShowStatistics once
' RFTag holds a value. CompPriFlds separately maps a column name to a type label read from the OLE
' DB schema of the data source. Option Compare Text makes every string comparison and Select Case
' here case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "text", "Number", "Date" or "Currency" for the column named SelCol, taken from the
    ''' OLE DB column schema filtered by tabname, or Nothing when no classified column has that
    ''' name; the name test ignores case under Option Compare Text.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String

        ' Both lists are appended in step, so index x in ColName and in ColType always describes
        ' the same column.
        Dim ColType As New ArrayList, ColName As New ArrayList
        Dim Col As String = Nothing, columnName As String = Nothing

        Dim DBConn As OleDbConnection, ColDT As DataTable, TblDT As DataTable, j As Int32, ColDataType As Object, ColIsTxt As Boolean

        ' When gREeCAATDemo is set the ACE provider opens a fixed database file; otherwise the
        ' source is read as an Excel 12.0 workbook with HDR=YES, so each sheet's first row
        ' supplies the column names.
        If gREeCAATDemo Then
            DBConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            DBConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=" & """Excel 12.0;HDR=YES;""")
        End If

        DBConn.Open()
        Try
            ' Both schema tables are fetched before the Finally disposes the connection, so
            ' everything below works only on these in-memory DataTables. All-Nothing restrictions
            ' list every table, view and system table; the column query restricts only the third
            ' entry, TABLE_NAME, to tabname.
            TblDT = DBConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            ColDT = DBConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        Finally
            DBConn.Dispose()
        End Try

        For j = 0 To ColDT.Rows.Count - 1

            ' Only columns whose table is listed with TABLE_TYPE 'TABLE' are kept, which drops
            ' views and system tables. Apostrophes in the name are doubled so a name such as
            ' Owner's List stays one quoted literal in the Select filter.
            If TblDT.Select("TABLE_NAME = '" & ColDT.Rows(j)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then

                ' DATA_TYPE holds the provider's numeric type code. It is tested against four
                ' groups in turn and the first match wins, so 131, present in both the number and
                ' the date group, is always labelled "Number". A code in no group leaves the
                ' column out of both lists.
                ColDataType = ColDT.Rows(j)("DATA_TYPE")

                'Check is TEXT 
                ColIsTxt = ColDataType = 130 Or ColDataType = 201 Or
                    ColDataType = 129 Or ColDataType = 202

                ' ColIsTxt is reused as the match flag for every group, not only for text.
                If ColIsTxt Then
                    ColName.Add(ColDT.Rows(j)("COLUMN_NAME").ToString)
                    ColType.Add("text")
                Else
                    'Check is Number
                    ColIsTxt = ColDataType = 3 Or ColDataType = 4 Or
                     ColDataType = 2 Or ColDataType = 14 Or
                     ColDataType = 5 Or ColDataType = 131 Or ColDataType = 16 Or
                     ColDataType = 21 Or ColDataType = 19 Or ColDataType = 18 Or
                     ColDataType = 17 Or ColDataType = 20
                    If ColIsTxt Then
                        ColName.Add(ColDT.Rows(j)("COLUMN_NAME").ToString)
                        ColType.Add("Number")
                    Else
                        'Checks Date
                        ColIsTxt = ColDataType = 7 Or ColDataType = 133 Or
                            ColDataType = 135 Or ColDataType = 131
                        If ColIsTxt Then
                            ColName.Add(ColDT.Rows(j)("COLUMN_NAME").ToString)
                            ColType.Add("Date")
                        Else
                            ColIsTxt = ColDataType = 6
                            'Check is Currency
                            If ColIsTxt Then
                                ColName.Add(ColDT.Rows(j)("COLUMN_NAME").ToString)
                                ColType.Add("Currency")
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' The search stops at the first match, so if the schema lists the same name twice, the
        ' earlier entry decides the type.
        For x = 0 To ColName.Count - 1
            If ColName.Item(x) = SelCol Then
                Col = ColName.Item(x)
                columnName = ColType.Item(x)
                Exit For
            End If
        Next

        Return columnName
    End Function

    ''' <summary>
    ''' In data rows of a column whose name starts with "PercentageOf", the header gets "%_" in
    ''' place of that prefix, painting is handed to Bar.PintaDegradado with a random colour and the
    ''' cell value as Integer, and the column gets a two-decimal format; e.Handled = True stops the
    ''' grid painting the cell itself.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        Try
            If e.ColumnIndex >= 0 Then
                'correct header text
                If Not e.RowIndex < 0 Then
                    ' Column names shorter than 12 characters make Substring throw, and a value
                    ' CInt cannot convert throws too; the empty Catch absorbs both, so such cells
                    ' keep default painting.
                    If DataGridView1.Columns.Item(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then
                        DataGridView1.Columns.Item(e.ColumnIndex).HeaderText = _
                            DataGridView1.Columns.Item(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                        Bar.PintaDegradado(RandomRGBColor, e, CInt(e.Value))
                        e.Handled = True
                        DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        ' These run after the Try for every painted cell, headers included, so the record label
        ' and the statistics are recomputed on each repaint.
        Call UpDateMyStatus()
        If RFTag <> Nothing Then
            Call ShowStatistics()
        End If


    End Sub

    Private Sub DataGridView1_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting


    End Sub

    ''' <summary>
    ''' Writes shown rows over TotalRec, e.g. 40 rows shown of 250 gives "40/250 Records"; any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            DataGridFilterExtender1.FilterTextVisible = False

            lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Order matters: RFTag and ColumnIndex must be set before ShowStatistics runs, since it reads
    ''' both to choose the column and the branch. Turning off AllowUserToAddRows removes the new-row
    ''' placeholder from RowCount, which both ShowStatistics and UpDateMyStatus count.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False

        End With

        DataGridView1.Columns(e.ColumnIndex).Selected = True
        RFTag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        Call ShowStatistics()

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
        lblRecords.Visible = True
        DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
    End Sub
    ''' <summary>
    ''' Random.Next excludes its upper bound, so each channel falls in 0 to 254; alpha 255 keeps the
    ''' colour opaque.
    ''' </summary>
    Public Function RandomRGBColor() As Color

        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function

    ''' <summary>
    ''' Drill-down runs only for the listed GFName values; under Option Compare Text the match
    ''' ignores case, so "total" also qualifies. Any other value does nothing.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
        If GFName = "SummarizeDuplicatesSingle" Or
            GFName = "SummariseDuplicates" Or
            GFName = "Total" Or
            GFName = "Count" Or
            GFName = "KeySummarise" Or
            GFName = "QuickSummarise" Or
            GFName = "MIS" Or
                GFName = "Ageing" Or
            GFName = "SDate" Or
            GFName = "SCharacter" Or
            GFName = "SNumeric" Or
            GFName = "Classify" Then
            Call DrilDown()
        Else

        End If

    End Sub
    ''' <summary>
    ''' Columns are only ever widened: each grows to the preferred width of its currently displayed
    ''' cells when scrolling reveals wider content. Autosizing is switched off first so these manual
    ''' widths are kept.
    ''' </summary>
    Private Sub DataGridView1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        For Each col As DataGridViewColumn In DataGridView1.Columns
            ' Is the column preferred width more than its width?
            If col.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > col.Width Then
                ' Change its width to its preferred width.
                col.Width = col.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Branches on RFTag: "S" and string-like types give null and non-null counts with textual max
    ''' and min in lblStat; "N", "c", numeric types and any unlisted tag give count, sum, max, min
    ''' and average in lblStat; "D", DateTime and TimeSpan give count, date range and per-month
    ''' counts in lblRecords. Each branch clears lblStat first and swallows its own exceptions.
    ''' </summary>
    Public Sub ShowStatistics()

        Dim CV As Double = 0 'Sum of All Numbers
        Dim CN As Double = 0 'Count
        Dim CM As Double = 0 'MiN
        Dim CX As Double = 0 'MaX
        Dim CA As Double = 0 'Avg
        Dim Cvp1 As Double = 0 'Count
        Dim Cvp2 As Double = 0 'Count
        Dim Date1 As Date
        Dim Date2 As Date
        Dim Min2 As Date

        Dim cellName As String
        ' This lookup sits outside any Try, so a ColumnIndex with no matching column raises to the
        ' caller.
        cellName = DataGridView1.Columns(ColumnIndex).Name

        ' Select Case string matching follows Option Compare Text, so "c" also matches "C" and "s"
        ' matches "S".
        Select Case RFTag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                lblStat.Text = Nothing
                Try
                    Dim cvm As Object

                    Try
                        cvm = DataGridView1.Rows(0).Cells(cellName).Value
                    Catch

                        cvm = 0
                    End Try


                    Dim cvx As Object

                    Try
                        cvx = DataGridView1.Rows(0).Cells(cellName).Value
                    Catch

                        cvx = 0
                    End Try

                    For counter As Integer = 0 To DataGridView1.RowCount - 1
                        Dim CTmp As Object
                        Dim CpTmp As Object
                        Try
                            CTmp = DataGridView1.Rows(counter).Cells(cellName).Value

                            ' VB treats Nothing and empty text as equal here, so a cell whose text
                            ' is empty counts as null just like a missing value.
                            If CTmp.ToString = Nothing Then
                                CpTmp = 0
                            Else
                                CpTmp = 1
                            End If

                        Catch ex As Exception

                            ' A cell holding Nothing makes ToString throw. It is counted as null,
                            ' and it is left out of the max/min comparison.
                            CTmp = 0
                            CpTmp = 0
                        End Try

                        CN = CN + CpTmp

                        If CpTmp = 1 Then
                            ' The comparison is textual and case-insensitive under Option Compare
                            ' Text, so "9" ranks above "10". cvm keeps the maximum and cvx the
                            ' minimum. Empty cells are skipped, and the first non-empty one replaces
                            ' both seeds.
                            If CN = 1 OrElse cvm.ToString <= CTmp.ToString Then
                                cvm = CTmp.ToString
                            End If

                            If CN = 1 OrElse cvx.ToString >= CTmp.ToString Then
                                cvx = CTmp.ToString
                            End If
                        Else

                        End If

                    Next
                    ' Nulls are derived rather than counted: rows minus non-null values, e.g. 120
                    ' rows with 95 filled give 25.
                    Cvp1 = DataGridView1.Rows.Count - CN.ToString
                    lblStat.Text = If("Count Of Null Values:   " & Cvp1.ToString("#,#") & "                             Count of Non-Null Values:   " &
                        CN.ToString("#,#") & "                          Maximum Value:  " &
                        cvm.ToString & "            Minimum Value:     " &
                        cvx.ToString, "")

                    lblStat.Visible = True

                Catch
                End Try
                'Numeric
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

Mtd:
                lblStat.Text = Nothing
                Try
                    Dim cvm As Double
                    Dim cvx As Double

                    Try
                        ' The seeds come from row 0; if that cell won't convert, cvm starts at
                        ' Double.MinValue and cvx at Double.MaxValue, so the first convertible
                        ' cell replaces both. Row 0 "n/a" followed by 5 and 3 gives Max 5 and Min
                        ' 3.
                        cvm = DataGridView1.Rows(0).Cells(cellName).Value
                    Catch

                        cvm = Double.MinValue
                    End Try

                    Try
                        cvx = DataGridView1.Rows(0).Cells(cellName).Value
                    Catch

                        cvx = Double.MaxValue
                    End Try


                    For counter As Integer = 0 To DataGridView1.RowCount - 1
                        Dim CTmp As Double
                        Dim CpTmp As Double
                        Try
                            ' Cells that fail to convert to Double are skipped: they add nothing to
                            ' the sum or the count and take no part in min/max.
                            CTmp = DataGridView1.Rows(counter).Cells(cellName).Value
                            CpTmp = 1

                        Catch ex As Exception

                            CTmp = 0
                            CpTmp = 0
                            Continue For
                        End Try

                        CV = CV + CTmp
                        CN = CN + CpTmp


                        If cvm <= CTmp Then
                            cvm = CTmp
                        End If


                        If cvx >= CTmp Then
                            cvx = CTmp
                        End If

                    Next
                    ' With no convertible cells CN is 0, CV / CN is NaN and CDec throws, so the
                    ' outer Catch leaves lblStat empty. Rounding is done in Decimal, where
                    ' Math.Round uses round-half-to-even by default.
                    CA = Convert.ToDouble(CDec(CV / CN))
                    CA = Convert.ToDouble(Math.Round(CDec(CA), 2))
                    ' Sums of percentage columns are rounded to whole numbers, e.g. 33.34 + 33.33
                    ' + 33.33 shows as 100; Math.Round on a Double rounds halves to even, so 2.5
                    ' becomes 2.
                    If cellName.Contains("PercentageOf") Then
                        CV = Math.Round(CV)
                    End If
                    ' "#,0.##" keeps two decimals: values 10, 20 and 35 give Avg 21.67.
                    lblStat.Text = "                             Count: " & CN.ToString("#,#") & "             " &
                        "Sum: " & CV.ToString("#,0.##") & "             " &
                        "Max: " & cvm.ToString("#,0.##") & "            " &
                        "Min: " & cvx.ToString("#,0.##") & "            " &
                        "Avg: " & CA.ToString("#,0.##")
                    lblStat.Visible = True
                Catch
                End Try

                '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                'Date
            Case "D", "System.DateTime", "System.TimeSpan"

                Dim Jancnt As Integer = 0
                Dim Febcnt As Integer = 0
                Dim Marcnt As Integer = 0
                Dim Aprcnt As Integer = 0
                Dim Maycnt As Integer = 0
                Dim Juncnt As Integer = 0
                Dim Julcnt As Integer = 0
                Dim Augcnt As Integer = 0
                Dim Sepcnt As Integer = 0
                Dim Octcnt As Integer = 0
                Dim Novcnt As Integer = 0
                Dim Deccnt As Integer = 0

                ' lblStat is cleared, but the date results go into lblRecords, replacing the
                ' record-count text until UpDateMyStatus next runs.
                lblStat.Text = Nothing
                Try
                    Dim cvm As Date
                    Dim cvx As Date

                    Try
                        cvm = CDate(DataGridView1.Rows(0).Cells(cellName).Value.ToString)
                    Catch

                        ' With an empty grid or an unreadable first cell, the bounds start at the
                        ' far ends of the date range, which the first date read below replaces.
                        cvm = Date.MinValue
                    End Try

                    Try
                        cvx = CDate(DataGridView1.Rows(0).Cells(cellName).Value)
                    Catch

                        cvx = Date.MaxValue
                    End Try


                    For counter As Integer = 0 To DataGridView1.RowCount - 1
                        Dim CTmp As Date
                        Dim CpTmp As Double

                        Try
                            CTmp = DataGridView1.Rows(counter).Cells(cellName).Value
                            CpTmp = 1

                        Catch ex As Exception

                            ' Unreadable cells are skipped: they are not tallied, compared for
                            ' max/min or counted.
                            CTmp = CDate(Today)
                            CpTmp = 0
                            Continue For
                        End Try

                        ' The month number is tested, so this works under any culture.
                        If CTmp.Month = 1 Then
                            Jancnt = Jancnt + 1
                        ElseIf CTmp.Month = 2 Then
                            Febcnt = Febcnt + 1
                        ElseIf CTmp.Month = 3 Then
                            Marcnt = Marcnt + 1
                        ElseIf CTmp.Month = 4 Then
                            Aprcnt = Aprcnt + 1
                        ElseIf CTmp.Month = 5 Then
                            Maycnt = Maycnt + 1
                        ElseIf CTmp.Month = 6 Then
                            Juncnt = Juncnt + 1
                        ElseIf CTmp.Month = 7 Then
                            Julcnt = Julcnt + 1
                        ElseIf CTmp.Month = 8 Then
                            Augcnt = Augcnt + 1
                        ElseIf CTmp.Month = 9 Then
                            Sepcnt = Sepcnt + 1
                        ElseIf CTmp.Month = 10 Then
                            Octcnt = Octcnt + 1
                        ElseIf CTmp.Month = 11 Then
                            Novcnt = Novcnt + 1
                        ElseIf CTmp.Month = 12 Then
                            Deccnt = Deccnt + 1
                        End If

                        CN = CN + CpTmp


                        ' Only a positive day count from DateDiff moves cvm later and only a
                        ' negative one moves cvx earlier; a count of zero keeps the bound already
                        ' held.
                        If DateDiff(DateInterval.Day, cvm, CTmp) > 0 Then
                            cvm = CTmp
                        End If


                        If DateDiff(DateInterval.Day, cvx, CTmp) < 0 Then
                            cvx = CTmp
                        End If

                    Next

                    ' With no readable dates both bounds show today's date instead of the seed
                    ' values.
                    If CN = 0 Then cvm = CDate(Today) : cvx = CDate(Today)
                    ' The month names in the dates follow the current culture.
                    lblRecords.Text = "     Count: " & CN.ToString("#,#") & "     Max: " &
                        cvm.ToString("dd MMMM yyyy") & "        Min: " & cvx.ToString("dd MMMM yyyy") &
                        "    Populations in Jan: " & Jancnt.ToString("#,#") &
                        "    Feb: " & Febcnt.ToString("#,#") &
                        "    March: " & Marcnt.ToString("#,#") &
                       "    April: " & Aprcnt.ToString("#,#") &
                        "    May: " & Maycnt.ToString("#,#") &
                        "    June: " & Juncnt.ToString("#,#") &
                        "    July: " & Julcnt.ToString("#,#") &
                        "    August: " & Augcnt.ToString("#,#") &
                        "    September: " & Sepcnt.ToString("#,#") &
                        "    October: " & Octcnt.ToString("#,#") &
                        "    November: " & Novcnt.ToString("#,#") &
                        "    December: " & Deccnt.ToString("#,#")

                    lblStat.Visible = True
                Catch ex As Exception
                End Try
            ' Any tag not listed jumps to Mtd and is summarised as numbers, with cells that fail
            ' to convert skipped.
            Case Else

                GoTo Mtd
        End Select

    End Sub

End Class
