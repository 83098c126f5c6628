' Holds the menu handlers, grid styling and per-column statistics of the stratification result
' form. ResultDataGridViewSettings styles DataGridView1 from the GlobalVariable1 options and tags
' each column "S", "c" or "D" from its value type. ShowStatistics reads Me.Tag, matched against
' those codes and the type names, to pick text, numeric or date statistics for the column at
' Me.ColumnIndex, and writes them into lblStat. Option Compare Text makes every string comparison
' here ignore case, so tag codes, option words such as "Left", and the text max and min all match
' without regard to case. Most errors are caught and dropped, so a failing step shows nothing
' rather than an error.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the FAQ web page with the shell's default handler; the three web handlers below differ
    ''' only in the page they open.
    ''' </summary>
    Private Sub MenuFAQ_Click(sender As Object, e As EventArgs) Handles MenuFAQ.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/faq.html")
    End Sub

    Private Sub MenuSupport_Click(sender As Object, e As EventArgs) Handles MenuSupport.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/online.html")
    End Sub

    Private Sub MenuFeedBack_Click(sender As Object, e As EventArgs) Handles Menufeedback.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/feedback.html")
    End Sub

    Private Sub MenuContactUs_Click(sender As Object, e As EventArgs) Handles MenuContactUs.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/contact.html")
    End Sub

    ''' <summary>
    ''' Shows FrmUs modally and then disposes it, because a form shown with ShowDialog is not
    ''' disposed when it closes.
    ''' </summary>
    Private Sub MenuAboutUs_Click(sender As Object, e As EventArgs) Handles MenuABoutUs.Click
        Dim Bar As New FrmUs
        Bar.ShowDialog()
        Bar.Dispose()
    End Sub
    ''' <summary>
    ''' Writes the visible row count over TotalRec, so 40 rows of 120 gives "40/120 Records"; any
    ''' error is ignored and the label keeps its old text.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Full alpha keeps the colour opaque, and red, green and blue are each drawn separately from
    ''' m_Rnd within the bounds shown.
    ''' </summary>
    Function RandomRGBColor() As Color
        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function
    ''' <summary>
    ''' Styles the grid from the saved options, tags the columns by type, then formats each column
    ''' by its tag; the tagging loop must run before the formatting loop, which reads those tags.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()
        ' Widths are fitted to the cells present when this runs; rows added later are not refitted
        ' by this call.
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        DataGridView1.AllowUserToOrderColumns = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToResizeRows = True
        DataGridView1.AllowUserToResizeColumns = True

        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
        'Options Grid
        DataGridView1.DefaultCellStyle.SelectionBackColor = GlobalVariable1.gOptionsMainGrid_SelectionBackColor
        ' Replaces the LightSteelBlue set above, so row header selection takes the results grid
        ' back colour from the options.
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = GlobalVariable1.gOptionsResultsGrid_BackColor
        DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = GlobalVariable1.gOptionsResultsGrid_ForeColor
        DataGridView1.ForeColor = GlobalVariable1.gOptionsMainGrid_ForeColor
        DataGridView1.Font = GlobalVariable1.gOptionsResultsGrid_Font

        ' The option is compared as text. Codes "0" and "2" give Raised, "1" Single, and any unlisted value
        ' gives Single.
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

        ' Every column is tagged from its value type, whatever its column class. A column whose
        ' ValueType is Nothing throws on FullName.
        For Each Column As DataGridViewColumn In DataGridView1.Columns
            ' Types outside these lists leave Tag unchanged, so the loop below only makes such
            ' columns unsortable. Numeric types are tagged "c", not "N".
            Select Case Column.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    Column.Tag = "S"
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", _
                     "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    Column.Tag = "c"
                Case "D", "System.DateTime", "System.TimeSpan"
                    Column.Tag = "D"
            End Select
        Next

        'format the whole datagrid
        For Each col As DataGridViewColumn In DataGridView1.Columns
            ' Every column, tagged or not, loses click-to-sort, so a header click does not reorder
            ' the rows.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            If col.Tag = "N" Or col.Tag = "c" Then
                ' The codes are the integer values of DataGridViewContentAlignment, 16 for
                ' MiddleLeft and 64 for MiddleRight, and the word forms are accepted as well,
                ' matched without case.
                If GlobalVariable1.gOptionsMainGrid_Alignment = "16" Or GlobalVariable1.gOptionsMainGrid_Alignment = "Left" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf GlobalVariable1.gOptionsMainGrid_Alignment = "64" Or GlobalVariable1.gOptionsMainGrid_Alignment = "Right" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                'Format Numeric Data
                DataGridView1.Columns(col.Index).DefaultCellStyle.Format = GlobalVariable1.gOptionsMainGrid_Numeric
                ' Any option other than left or right leaves NotSet above, and numbers then fall
                ' back to right alignment.
                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ElseIf col.Tag = "S" Then
                If GlobalVariable1.gOptionsMainGrid_StringAlignment = "16" Or GlobalVariable1.gOptionsMainGrid_StringAlignment = "Left" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf GlobalVariable1.gOptionsMainGrid_StringAlignment = "64" Or GlobalVariable1.gOptionsMainGrid_StringAlignment = "Right" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If

                ' Text cells wrap rather than being cut off, and with user-resizable rows a long
                ' string can then be shown in full.
                col.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                Dim _Column As Integer = col.Index
                If GlobalVariable1.gOptionsMainGrid_Case = "Upper Case" Then

                ElseIf GlobalVariable1.gOptionsMainGrid_Case = "Lower Case" Then

                End If
                ' Text falls back to left alignment when the option matched neither side.
                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf col.Tag = "D" Then
                ' Dates also accept "32" or "Center" for MiddleCenter, and any other value gets
                ' MiddleRight in the Else.
                If GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString() = "16" Or GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString() = "Left" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString() = "64" Or GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString() = "Right" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString() = "32" Or GlobalVariable1.gOptionsMainGrid_DateAlignment.ToString() = "Center" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                ' An empty option string also equals Nothing in a Visual Basic string comparison,
                ' so both take the default. The quoted hyphens stay literal whatever the culture's
                ' date separator is.
                If GlobalVariable1.gOptionsMainGrid_Date = Nothing Then
                    DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                Else
                    DataGridView1.Columns(col.Index).DefaultCellStyle.Format = GlobalVariable1.gOptionsMainGrid_Date
                End If

                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
    End Sub

    ''' <summary>
    ''' Computes statistics for the column at Me.ColumnIndex and shows them in lblStat. Me.Tag
    ''' chooses the branch, and any tag that is not listed jumps into the numeric branch.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim xCount As Double = 0
        Dim xNulls As Double = 0
        Dim xNonNulls As Double = 0
        Dim xSum As Double = 0
        Dim xMax As Double = 0
        Dim xMin As Double = 0
        Dim xAvg As Double = 0
        Dim mSum As Double = 0
        Dim xPercent As Double = 0
        '
        Dim _Column As String = Me.DataGridView1.Columns(Me.ColumnIndex).Name

        Select Case Me.Tag
            Case "S", "System.String", "System.Boolean", _
                 "System.Byte", "System.Char"
                Me.lblStat.Text = Nothing
                Try
                    Dim objNumericMax As Object
                    Try
                        ' Seeds max and min from row 0, or 0 when there are no rows. The loop
                        ' overwrites both at the first non-empty cell, so a seed shows only when
                        ' every cell is empty.
                        objNumericMax = Me.DataGridView1.Rows(0).Cells(_Column).Value
                    Catch ex As Exception
                        objNumericMax = 0
                    End Try
                    Dim objNumericMin As Object
                    Try
                        objNumericMin = Me.DataGridView1.Rows(0).Cells(_Column).Value
                    Catch ex As Exception
                        objNumericMin = 0
                    End Try
                    '
                    For I = 0 To Me.DataGridView1.RowCount - 1
                        Dim aValue As Object
                        Dim bValue As Object
                        Try
                            aValue = Me.DataGridView1.Rows(I).Cells(_Column).Value
                            ' DBNull and empty text both give an empty string, which equals
                            ' Nothing in a Visual Basic comparison, so both count as null. A cell
                            ' whose Value is Nothing throws on ToString and lands in the Catch.
                            If aValue.ToString = Nothing Then
                                bValue = 0
                            Else
                                bValue = 1
                            End If
                        Catch ex As Exception
                            aValue = 0
                            bValue = 0
                        End Try
                        ' xCount counts the non-empty cells and also acts as the first-value flag
                        ' in the comparisons below.
                        xCount += bValue
                        If bValue = 1 Then
                            ' The comparison is textual and ignores case under Option Compare
                            ' Text, so "9" ranks above "10". Empty cells and the 0 from the Catch
                            ' are skipped, and the first non-empty value replaces both seeds.
                            If xCount > 1 AndAlso objNumericMax.ToString > aValue.ToString Then
                            Else
                                objNumericMax = aValue.ToString
                            End If
                            If xCount > 1 AndAlso objNumericMin.ToString < aValue.ToString Then
                            Else
                                objNumericMin = aValue.ToString
                            End If
                        End If
                    Next
                    ' Nulls are total rows less non-empty cells, so 5 rows with 2 blank give 3
                    ' non-null and 2 null. A zero prints as an empty string under "#,#".
                    xNulls = Me.DataGridView1.Rows.Count - xCount.ToString
                    Me.lblStat.Text = "Count Of Null Values:   " & xNulls.ToString("#,#") & "                             " _
                                        & "Count of Non-Null Values:   " & xCount.ToString("#,#") & "                          " _
                                        & "Maximum Value:  " & objNumericMax.ToString & "            " _
                                        & "Minimum Value:     " & objNumericMin.ToString & ""
                    Me.lblStat.Visible = True
                Catch
                End Try

            ' Numeric statistics; Case Else also arrives here through the GetStatistics label.
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", _
                 "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                'tag the numeric columns
GetStatistics:
                Me.lblStat.Text = Nothing
                Try
                    Dim xNumericMax As Double
                    Try
                        ' Assigning the Object to a Double converts it at run time: numeric text
                        ' such as "12" converts, while DBNull or other text throws and the seed
                        ' becomes 0.
                        xNumericMax = Me.DataGridView1.Rows(0).Cells(_Column).Value
                    Catch ex As Exception
                        xNumericMax = 0
                    End Try
                    Dim xNumericMin As Double
                    Try
                        xNumericMin = Me.DataGridView1.Rows(0).Cells(_Column).Value
                    Catch ex As Exception
                        xNumericMin = 0
                    End Try
                    '
                    For I = 0 To Me.DataGridView1.RowCount - 1
                        Dim aValue As Double
                        Dim bValue As Double
                        Try
                            ' A failed conversion adds 0 to xSum and nothing to mSum, so that cell
                            ' is left out of both the count and the average.
                            aValue = Me.DataGridView1.Rows(I).Cells(_Column).Value
                            bValue = 1
                        Catch ex As Exception
                            aValue = 0
                            bValue = 0
                        End Try
                        xSum += aValue
                        mSum += bValue
                        ' Max and min start from the first value that converts, and cells that do
                        ' not convert are not compared.
                        If bValue = 1 AndAlso (mSum = 1 OrElse xNumericMax <= aValue) Then xNumericMax = aValue
                        If bValue = 1 AndAlso (mSum = 1 OrElse xNumericMin >= aValue) Then xNumericMin = aValue
                    Next
                    '
                    xAvg = CDec(xSum / mSum)
                    ' Decimal rounding to two places uses banker's rounding, so an exact midpoint
                    ' goes to the even digit before the value returns to a Double.
                    xAvg = Math.Round(CDec(xAvg), 2)
                    ' Sums of columns whose name contains "PercentageOf" are rounded to a whole
                    ' number before they are printed.
                    If _Column.Contains("PercentageOf") Then xSum = Math.Round(xSum)
                    ' Sum, max and min print with no decimals under "#,#" and show blank for zero,
                    ' while the average keeps up to two decimals and prints 0 as "0".
                    Me.lblStat.Text = "                             Count: " & mSum.ToString("#,#") _
                                        & "             Sum: " & xSum.ToString("#,#") _
                                        & "             Max: " & xNumericMax.ToString("#,#") _
                                        & "            Min: " & xNumericMin.ToString("#,#") _
                                        & "            Avg: " & xAvg.ToString("#,0.##") & ""
                    Me.lblStat.Visible = True
                Catch
                End Try
            ' Date statistics give a count, the latest and earliest date, and how many valid dates
            ' fall in each month.
            Case "D", "System.DateTime", "System.TimeSpan" 'tag the Date columns
                Dim xJan As Integer = 0
                Dim xFeb As Integer = 0
                Dim xMar As Integer = 0
                Dim xApri As Integer = 0
                Dim xMay As Integer = 0
                Dim xJune As Integer = 0
                Dim xJuly As Integer = 0
                Dim xAug As Integer = 0
                Dim xSeps As Integer = 0
                Dim xOct As Integer = 0
                Dim xNov As Integer = 0
                Dim xDecs As Integer = 0
                '
                Me.lblStat.Text = Nothing
                Try
                    Dim xNumericDateMax As Date
                    Try
                        ' The max seed parses the cell's text by the current culture, while the
                        ' min seed converts the value directly; with no rows both become Today,
                        ' and the loop overwrites both at the first valid date.
                        xNumericDateMax = Me.DataGridView1.Rows(0).Cells(_Column).Value.ToString
                    Catch ex As Exception
                        xNumericDateMax = Today
                    End Try
                    Dim xNumericDateMin As Date
                    Try
                        xNumericDateMin = Me.DataGridView1.Rows(0).Cells(_Column).Value
                    Catch ex As Exception
                        xNumericDateMin = Today
                    End Try
                    '

                    For I = 0 To Me.DataGridView1.RowCount - 1
                        Dim aValue As Date
                        Dim bValue As Double
                        Try
                            ' A cell that fails conversion becomes Today and is then skipped, so it
                            ' is left out of the count, the months and the max and min.
                            aValue = Me.DataGridView1.Rows(I).Cells(_Column).Value
                            bValue = 1
                        Catch ex As Exception
                            aValue = Today
                            bValue = 0
                        End Try
                        If bValue = 0 Then Continue For

                        ' The month is read from the date's month number, so any culture counts it.
                        If aValue.Month = 1 Then
                            xJan += 1
                        ElseIf aValue.Month = 2 Then
                            xFeb += 1
                        ElseIf aValue.Month = 3 Then
                            xMar += 1
                        ElseIf aValue.Month = 4 Then
                            xApri += 1
                        ElseIf aValue.Month = 5 Then
                            xMay += 1
                        ElseIf aValue.Month = 6 Then
                            xJune += 1
                        ElseIf aValue.Month = 7 Then
                            xJuly += 1
                        ElseIf aValue.Month = 8 Then
                            xAug += 1
                        ElseIf aValue.Month = 9 Then
                            xSeps += 1
                        ElseIf aValue.Month = 10 Then
                            xOct += 1
                        ElseIf aValue.Month = 11 Then
                            xNov += 1
                        ElseIf aValue.Month = 12 Then
                            xDecs += 1
                        End If
                        '
                        mSum += bValue
                        ' DateDiff by Day compares calendar days only, so a later time on the same
                        ' day as the current max or min does not replace it.
                        If mSum = 1 OrElse DateDiff(DateInterval.Day, xNumericDateMax, aValue) > 0 Then
                            xNumericDateMax = aValue
                        End If
                        If mSum = 1 OrElse DateDiff(DateInterval.Day, xNumericDateMin, aValue) < 0 Then
                            xNumericDateMin = aValue
                        End If
                    Next
                    '
                    Me.lblStat.Text = "     Count: " & mSum.ToString("#,#") & "" _
                                            & "     Max: " & xNumericDateMax.ToString("dd MMMM yyyy") & "        " _
                                            & "Min: " & xNumericDateMin.ToString("dd MMMM yyyy") & "" _
                                            & "    Populations in Jan: " & xJan.ToString("#,#") & "" _
                                            & "    Feb: " & xFeb.ToString("#,#") & "" _
                                            & "    March: " & xMar.ToString("#,#") & "" _
                                            & "    April: " & xApri.ToString("#,#") & "" _
                                            & "    May: " & xMay.ToString("#,#") & "" _
                                            & "    June: " & xJune.ToString("#,#") & "" _
                                            & "    July: " & xJuly.ToString("#,#") & "" _
                                            & "    August: " & xAug.ToString("#,#") & "" _
                                            & "    September: " & xSeps.ToString("#,#") & "" _
                                            & "    October: " & xOct.ToString("#,#") & "" _
                                            & "    November: " & xNov.ToString("#,#") & "" _
                                            & "    December: " & xDecs.ToString("#,#") & ""
                    Me.lblStat.Visible = True
                Catch ex As Exception

                End Try
            ' GoTo re-enters the numeric branch at GetStatistics, so any tag not listed above is
            ' treated as numeric.
            Case Else
                GoTo GetStatistics
        End Select
    End Sub
End Class
