Option Compare Text

Partial Public Class Frm_ExportResult
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblStat As System.Windows.Forms.ToolStripStatusLabel

#Region "External Definition"
#End Region

#Region "Click Event of the Data Grid View Column Header"

    ''' <summary>
    ''' Callers set ColumnIndex and Me.Tag first, as the header click does. Me.Tag holds the
    ''' column's type tag and picks the statistics branch.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim Total As Double = 0, Count As Double = 0, NonNullCount As Double = 0, avg As Double = 0
        Dim col As String = DataGridView2.Columns(ColumnIndex).Name
        Select Case Me.Tag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                lblStat.Text = Nothing
                Try
                    Dim maxval As Object
                    Dim MinVal As Object
                    Try
                        ' Min and max are seeded from the first row. With no rows the seed falls
                        ' back to 0.
                        maxval = DataGridView2.Rows(0).Cells(col).Value
                    Catch
                        maxval = 0
                    End Try
                    Try
                        MinVal = DataGridView2.Rows(0).Cells(col).Value
                    Catch
                        MinVal = 0
                    End Try
                    Dim i As Integer
                    For i = 0 To DataGridView2.RowCount - 1
                        Dim currVal As Object
                        Dim isNotNULLValue As Object
                        Try
                            currVal = DataGridView2.Rows(i).Cells(col).Value
                            ' Comparing a string to Nothing also matches an empty string, and
                            ' DBNull renders as empty, so both count as null. A cell holding
                            ' Nothing throws here and is also counted as null.
                            If currVal.ToString = Nothing Then
                                isNotNULLValue = 0
                            Else
                                isNotNULLValue = 1
                            End If
                        Catch ex As Exception
                            currVal = 0
                            isNotNULLValue = 0
                        End Try

                        NonNullCount += isNotNULLValue ' Total values

                        If isNotNULLValue = 0 Then
                        Else
                            ' Option Compare Text makes these comparisons case-insensitive and
                            ' textual, so numbers stored as text order by characters: "9" ranks
                            ' above "10". Null cells are skipped, and the first non-null value
                            ' replaces both seeds.
                            If NonNullCount > 1 AndAlso maxval.ToString > currVal.ToString Then
                            Else
                                maxval = currVal.ToString
                            End If
                            If NonNullCount > 1 AndAlso MinVal.ToString < currVal.ToString Then
                            Else
                                MinVal = currVal.ToString
                            End If
                        End If

                    Next
                    ' Null count is all rows minus the non-null ones, e.g. 10 rows with 7 filled
                    ' gives 3.
                    Count = DataGridView2.Rows.Count - NonNullCount.ToString
                    ' The "#,#" format renders zero as an empty string, so a zero count shows
                    ' blank.
                    lblStat.Text = "Count Of Null Values:   " + Count.ToString("#,#") + "                             Count of Non-Null Values:   " + NonNullCount.ToString("#,#") + "                          Maximum Value:  " & maxval.ToString + "            Minimum Value:     " & MinVal.ToString & ""
                    lblStat.Visible = True
                Catch
                End Try

            Case "D", "System.DateTime", "System.TimeSpan"
                Dim JanCount As Integer = 0
                Dim FebCount As Integer = 0
                Dim MarCount As Integer = 0
                Dim AprCount As Integer = 0
                Dim MayCount As Integer = 0
                Dim JunCount As Integer = 0
                Dim JulCount As Integer = 0
                Dim AugCount As Integer = 0
                Dim SepCount As Integer = 0
                Dim OctCount As Integer = 0
                Dim AovCount As Integer = 0
                Dim DecCount As Integer = 0

                lblStat.Text = Nothing
                Try
                    Dim minVal As Date
                    Dim maxVal As Date
                    Try
                        minVal = DataGridView2.Rows(0).Cells(col).Value.ToString
                    Catch
                        minVal = Date.MaxValue
                    End Try
                    Try
                        maxVal = DataGridView2.Rows(0).Cells(col).Value
                    Catch
                        maxVal = Date.MinValue
                    End Try
                    Dim i As Integer
                    For i = 0 To DataGridView2.RowCount - 1
                        Dim currentVal As Date
                        Dim isNotNULLValue As Double
                        Try
                            ' A value that will not convert to Date is skipped: it is left out of
                            ' Count, the month buckets and Min and Max.
                            currentVal = DataGridView2.Rows(i).Cells(col).Value
                            isNotNULLValue = 1
                        Catch ex As Exception
                            currentVal = Today
                            isNotNULLValue = 0
                            Continue For
                        End Try

                        ' Months are matched by the month number of the date.
                        ' ElseIf keeps the first match only.
                        If currentVal.Month = 1 Then
                            JanCount = JanCount + 1
                        ElseIf currentVal.Month = 2 Then
                            FebCount = FebCount + 1
                        ElseIf currentVal.Month = 3 Then
                            MarCount = MarCount + 1
                        ElseIf currentVal.Month = 4 Then
                            AprCount = AprCount + 1
                        ElseIf currentVal.Month = 5 Then
                            MayCount = MayCount + 1
                        ElseIf currentVal.Month = 6 Then
                            JunCount = JunCount + 1
                        ElseIf currentVal.Month = 7 Then
                            JulCount = JulCount + 1
                        ElseIf currentVal.Month = 8 Then
                            AugCount = AugCount + 1
                        ElseIf currentVal.Month = 9 Then
                            SepCount = SepCount + 1
                        ElseIf currentVal.Month = 10 Then
                            OctCount = OctCount + 1
                        ElseIf currentVal.Month = 11 Then
                            AovCount = AovCount + 1
                        ElseIf currentVal.Month = 12 Then
                            DecCount = DecCount + 1
                        End If
                        Count = Count + isNotNULLValue

                        ' DateDiff by day ignores the time of day. On a tie the current value
                        ' replaces the kept one.
                        If DateDiff(DateInterval.Day, minVal, currentVal) > 0 Then
                        Else
                            minVal = currentVal
                        End If
                        If DateDiff(DateInterval.Day, maxVal, currentVal) < 0 Then
                        Else
                            maxVal = currentVal
                        End If
                    Next

                    If Count = 0 Then minVal = Today : maxVal = Today
                    lblStat.Text = "     Count: " + Count.ToString("#,#") + "     Min: " & minVal.ToString("dd MMMM yyyy") & "        Max: " & maxVal.ToString("dd MMMM yyyy") & "    Populations in Jan: " + JanCount.ToString("#,#") + "    Feb: " + FebCount.ToString("#,#") + "    March: " + MarCount.ToString("#,#") + "    April: " + AprCount.ToString("#,#") + "    May: " + MayCount.ToString("#,#") + "    June: " + JunCount.ToString("#,#") + "    July: " + JulCount.ToString("#,#") + "    August: " + AugCount.ToString("#,#") + "    September: " + SepCount.ToString("#,#") + "    October: " + OctCount.ToString("#,#") + "    November: " + AovCount.ToString("#,#") + "    December: " + DecCount.ToString("#,#")
                    lblStat.Visible = True
                Catch ex As Exception
                End Try

            Case Else
                lblStat.Text = Nothing
                Try
                    Dim maxVal As Double
                    Dim minVal As Double
                    Try
                        maxVal = DataGridView2.Rows(0).Cells(col).Value
                    Catch
                        maxVal = Double.MinValue
                    End Try
                    Try
                        minVal = DataGridView2.Rows(0).Cells(col).Value
                    Catch
                        minVal = Double.MaxValue
                    End Try
                    Dim i As Integer
                    For i = 0 To DataGridView2.RowCount - 1
                        Dim currentVal As Double
                        Dim isNotNULLValue As Double
                        Try
                            ' A value that will not convert to Double is skipped: it is left out
                            ' of Count, Sum, Min and Max.
                            currentVal = DataGridView2.Rows(i).Cells(col).Value
                            isNotNULLValue = 1
                        Catch ex As Exception
                            currentVal = 0
                            isNotNULLValue = 0
                            Continue For
                        End Try

                        Total = Total + currentVal
                        Count = Count + isNotNULLValue

                        If maxVal <= currentVal Then
                            maxVal = currentVal
                        End If
                        If minVal >= currentVal Then
                            minVal = currentVal
                        End If
                    Next
                    ' With no convertible values Count is 0, the division gives NaN, and CDec
                    ' throws. The outer Catch then leaves lblStat empty.
                    avg = CDec(Total / Count)
                    avg = Math.Round(CDec(avg), 2)
                    If col.Contains("PercentageOf") = True Then
                        Total = Math.Round(Total)
                    End If
                    lblStat.Text = "                             Count: " + Count.ToString("#,#") + "             Sum: " + Total.ToString("#,#") + "             Max: " & maxVal.ToString("#,#") & "            Min: " & minVal.ToString("#,#") & "            Avg: " + avg.ToString("#,0.##")

                    lblStat.Visible = True
                Catch
                End Try
        End Select
    End Sub

    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick

        ' Turning off AllowUserToAddRows before ShowStatistics keeps the blank new-row placeholder
        ' out of RowCount.
        For Each column As DataGridViewColumn In DataGridView2.Columns ' for sorting
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns.Item(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

#End Region

#Region "DrillDown"

    Private Sub AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(ByVal Grp_DataGridView1 As DataGridView, ByVal selRowNum As Integer)
        Dim tmpReGroupByDrillDownClause As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Try
            ' gReGroupBy can be Nothing, in which case TrimEnd throws and is ignored. An empty or
            ' Nothing list builds no filter, and gDGVcurrentValueGroupBy stays Nothing.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch
        End Try
        If gReGroupBy = Nothing Then

        Else
            gDGVcurrentValueGroupBy = "WHERE "
            ' gReGroupBy lists group fields separated by commas, possibly bracketed. The
            ' unbracketed names locate grid columns, while the bracketed originals go into the
            ' clause.
            Dim Removectrlb As String = gReGroupBy.ToString.Replace("[", "")
            Removectrlb = Removectrlb.Replace("]", "")
            Dim tmpWhereClause() As String = Removectrlb.Split(New Char() {","c})
            Dim GrpByMainFields() As String = gReGroupBy.Split(New Char() {","c})
            Dim i As Integer
            For i = 0 To 0 + (GrpByMainFields.Count() - 1)
                tmpReGroupByDrillDownClause = Nothing
                Dim CntValue As Object = ""
                Try
                    ' If the lookup fails, CntValue stays empty. A null cell keeps DBNull, so the
                    ' IS NULL tests below see it.
                    Dim CellValue As Object = Grp_DataGridView1.Rows(selRowNum).Cells(tmpWhereClause.GetValue(i).ToString).Value
                    If IsDBNull(CellValue) Then CntValue = CellValue Else CntValue = If(CStr(CellValue), "")
                Catch ex As Exception
                End Try
                ' Character values are lowercased on both sides so the match ignores case. Single
                ' quotes are doubled to stay inside the literal.
                If IsCharacterField(GrpByMainFields.GetValue(i).ToString) Then
                    ' The server dialect uses Lower and a plain date literal. The local dialect
                    ' uses LCase and CDATE.
                    If Svr_sCAAT_Active = True Then
                        If IsDBNull(CntValue) Then
                            tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "Lower(" & GrpByMainFields.GetValue(i).ToString & ")" + " " + "IS NULL"
                        Else
                            tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "Lower(" + GrpByMainFields.GetValue(i).ToString & ")" & " ='" & Replace(LCase(CntValue), "'", "''") & "',"
                        End If
                    ElseIf Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) Then
                            tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "LCase(" & GrpByMainFields.GetValue(i).ToString & ")" + " " + "IS NULL"
                        Else
                            tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "LCase(" & GrpByMainFields.GetValue(i).ToString & ")" & " ='" & Replace(LCase(CntValue), "'", "''") & "',"
                        End If
                    End If
                ElseIf isDateField(GrpByMainFields.GetValue(i).ToString) Then
                    If IsDBNull(CntValue) Then
                        tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + LCase(GrpByMainFields.GetValue(i).ToString) + " " + "IS NULL"
                    Else
                        If Svr_sCAAT_Active = True Then
                            Dim tmpStr As Date = CDate(CntValue)
                            ' Dates are written as "dd MMM yyyy", for example '05 Mar 2020', with
                            ' the month abbreviation of the invariant culture.
                            tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "" & GrpByMainFields.GetValue(i).ToString & " = " + "'" + tmpStr.ToString("dd MMM yyyy", System.Globalization.CultureInfo.InvariantCulture) + "',"
                        ElseIf Svr_sCAAT_Active = False Then
                            tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "" & GrpByMainFields.GetValue(i).ToString & " = " + "CDATE(" + "'" + Format(CntValue, "dd MMM yyyy") + "')" + ","

                        End If
                    End If
                ElseIf isNumericField(GrpByMainFields.GetValue(i).ToString) Then
                    If IsDBNull(CntValue) Then
                        tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "" & GrpByMainFields.GetValue(i).ToString & " IS NULL"
                    Else
                        ' Numeric values are appended unquoted, in the invariant culture.
                        tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + "" & GrpByMainFields.GetValue(i).ToString & "=" + "" + "" + "" + "" + ToSqlLiteral(CntValue) + "" & ","
                    End If
                End If
                ' A field matching none of the three types leaves the piece as Nothing. TrimEnd
                ' then throws and the field is skipped without adding " and ".
                Try
                    ' Each piece ends with "," or "IS NULL". The comma is dropped and " and "
                    ' joins the next piece.
                    tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause.TrimEnd(",")
                    tmpReGroupByDrillDownClause = tmpReGroupByDrillDownClause + " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy + tmpReGroupByDrillDownClause
                Catch ex As Exception
                End Try
            Next
            ' These trims strip the last " and ", e.g. "WHERE x=1 and " becomes "WHERE x=1 ". The
            ' trailing character before it is always a quote, bracket, digit or "L", so nothing
            ' more is trimmed.
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d") ' Below code is to remove " and " in "gDGVcurrentValueGroupBy" variable
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
    End Sub

#End Region

    Public Sub TreadLine_Load()
#Region "Display of Export Data"
        Dim Width As Integer
        Try
            ' Clearing the data source first makes the grid rebuild its columns from the new view.
            DataGridView2.DataSource = Nothing
            DataGridView2.DataSource = Ds_Export.DefaultView
            DataGridFilterExtender1.DataGridView = DataGridView2
            If GFName = "MIS" And gReIncrVal = "WeekOfYear" Then
                DataGridView2.Columns(1).Visible = False
                DataGridView2.Columns(2).Visible = False
            End If
            Call ResultDataGridViewSettings()
            Dim NewColSum2 As New DataGridViewCheckBoxColumn
            NewColSum2.FlatStyle = FlatStyle.Standard
            NewColSum2.ReadOnly = False
            ' The checkbox column is appended last. TreadLine and TrendLine_SelectAll find the
            ' tick by taking the last column.
            DataGridView2.Columns.Insert(DataGridView2.Columns.Count, NewColSum2)
            DataGridView2.Columns.Item(DataGridView2.Columns.Count - 1).ReadOnly = False

            Dim o As Integer
            For o = 0 To DataGridView2.Columns.Count - 1
                Try
                    ' Names shorter than 12 characters make Substring throw. The per-column Catch
                    ' skips that column and the loop continues.
                    If DataGridView2.Columns(o).Name.Substring(0, 12) = "PercentageOf" Then
                        DataGridView2.Columns(o).HeaderText = DataGridView2.Columns(o).Name.Replace("PercentageOf", "%_")
                        DataGridView2.Columns(o).DefaultCellStyle.Format = "f2"
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
#End Region
        Dim p As Integer
        Width = 0
        ' The panel is widened to the total column width plus 100.
        For p = 0 To DataGridView2.Columns.Count - 1
            Width = Width + DataGridView2.Columns(p).Width
        Next
        TableLayoutPanel3.Width = Width + 100
        DataGridFilterExtender1.FilterTextVisible = False
        '......For Reseting the Total Records and selected records........
        TotalRec = DataGridView2.Rows.Count
        DateSettings("dd' 'MMM' 'yyyy")
        Me.BringToFront()
#Region "Changes What has set @ Load of CAAT main form"
    End Sub
    Public Sub TreadLine()
        SelArrRowVal = New ArrayList
        Dim ti As Integer
        For ti = 0 To DataGridView2.Rows.Count - 1
            ' Unticked cells hold Nothing or False, and neither equals True, so only ticked rows
            ' are collected.
            If DataGridView2.Rows(ti).Cells(DataGridView2.Columns.Count - 1).Value = True Then
                SelArrRowVal.Add(ti)
            End If
        Next
        STartProgressBar()
        If Svr_sCAAT_Active = True Then
            DrilDown_for_sCAAT()
        ElseIf Svr_sCAAT_Active = False Then
            DrilDown()
        End If
        EndProgressBar()
        Try
            ' The form closes once the drill-down has run.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub TrendLine_SelectAll()
        If Chk_SelectAll.Checked = True Then
            Dim i As Integer
            For i = 0 To DataGridView2.Rows.Count - 1
                DataGridView2.Rows(i).Cells(DataGridView2.ColumnCount - 1).Value = True
            Next
        Else
            Dim i As Integer
            For i = 0 To DataGridView2.Rows.Count - 1
                DataGridView2.Rows(i).Cells(DataGridView2.ColumnCount - 1).Value = False
            Next
        End If
        ' CellClick is reset after a bulk tick or untick.
        CellClick = False
#End Region
    End Sub
End Class
