Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports WINCER_PF
Imports System.Data.SqlClient

Imports System.Management


Partial Public Class FrmResultNew1
    Inherits System.Windows.Forms.Form


    Private Sub forAllValues()


        y.Clear()
        x.Clear()
        RefListTrend.Clear()
        TrendList.Clear()
        GrpList.Clear()

        DataGridView1.Columns.Clear()
        DataGridView1.Rows.Clear()


        DataGridView1.ColumnCount = 5
        DataGridView1.Columns(0).Name = gReGroupBy
        DataGridView1.Columns(1).Name = "Period"
        DataGridView1.Columns(2).Name = "Actual Data Values"
        DataGridView1.Columns(3).Name = "Trend Fit Values"
        DataGridView1.Columns(4).Name = "De-Trend Values"


        If Svr_sCAAT_Active = True Then
            Try
                For cnt As Integer = 0 To Values.Count - 1
                    Yaxsis.Clear()
                    Xaxsis.Clear()
                    Dim val As String = Values(cnt).ToString
                    Dim Query As String = Nothing

                    Using scnReject As New SqlClient.SqlConnection(Svr_ConnectionString)

                    scnReject.Open()
                    val = val.Replace("'", "''")

                    Dim numVal As Object = Nothing
                    If val = Nothing Then
                        Query = "select [" + gReFirstFld + "] from [" + Svr_gReTblNo + "] where [" + gReGroupBy + "] is null"
                    ElseIf val = " " Then
                        '    -----------------------------------For Balnk Records-----------------------------------------
                        Query = "select [" + gReFirstFld + "]  from [" + Svr_gReTblNo + "] where [" + gReGroupBy + "] = ' '"


                    ElseIf isDateField(gReGroupBy) Then
                        Query = "select [" + gReFirstFld + "] from [" + Svr_gReTblNo + "] where format([" + gReGroupBy + "],'dd/MM/yyyy')='" & val & "'"

                    ElseIf isNumericField(gReGroupBy) Then
                        numVal = CDbl(val)
                        Query = "select [" + gReFirstFld + "] from [" + Svr_gReTblNo + "] where [" + gReGroupBy + "]=@val"
                    Else
                        Query = "select [" + gReFirstFld + "] from [" + Svr_gReTblNo + "] where [" + gReGroupBy + "]='" & val & "'"

                    End If
                    Dim CommandExample25_1 As New SqlClient.SqlCommand(Query, scnReject)
                    If numVal IsNot Nothing Then
                        CommandExample25_1.Parameters.AddWithValue("@val", numVal)
                    End If
                    Dim Reader As SqlDataReader = CommandExample25_1.ExecuteReader

                    While Reader.Read()
                        Yaxsis.Add(Reader(0).ToString)
                        y.Add(Reader(0).ToString)
                    End While
                    Reader.Close()


                    CountNo = Yaxsis.Count
                    For i = 1 To CountNo
                        Xaxsis.Add(i)
                        GrpList.Add(val)
                        x.Add(i)

                    Next
                    'Calculate (sum) 
                    xAxsisSum = 0
                    xxSum = 0
                    yAxsisSum = 0
                    xySum = 0
                    Try
                        For k = 0 To Xaxsis.Count - 1
                            Dim xValue = CDbl(Xaxsis(k))
                            xAxsisSum = Math.Round(CDbl(xAxsisSum + xValue), 2)
                            xValue = CDbl(Xaxsis(k) * Xaxsis(k)) 'multiply x value with itself
                            xxSum = Math.Round(CDbl(xxSum + xValue), 2)
                            If (Yaxsis(k).ToString = Nothing) Then
                                xValue = 0.0
                                yAxsisSum = Math.Round(CDbl(yAxsisSum + xValue), 2)
                                xValue = 0.0
                                xySum = Math.Round(CDbl(xySum + xValue), 2)
                            Else
                                xValue = CDbl(Yaxsis(k))
                                yAxsisSum = Math.Round(CDbl(yAxsisSum + xValue), 2)
                                xValue = CDbl(Xaxsis(k) * Yaxsis(k))
                                xySum = Math.Round(CDbl(xySum + xValue), 2)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    'Calclulating Slope Value 
                    Try
                        Dim TempVal As Double

                        TempVal = CountNo * xySum - (xAxsisSum * yAxsisSum)
                        TempVal = Math.Round(TempVal, 2)
                        Dim BottomValue As Double
                        BottomValue = CountNo * xxSum - (xAxsisSum * xAxsisSum)
                        BottomValue = Math.Round(BottomValue, 2)
                        SlopeVal = CDbl(TempVal / BottomValue)
                        SlopeVal = Math.Round(SlopeVal, 2)
                        Dim IntercepttempVal As Double = yAxsisSum - (SlopeVal * xAxsisSum)
                        Intercept = CDbl(IntercepttempVal / CountNo)
                        Intercept = Math.Round(Intercept, 2)

                    Catch ex As Exception

                    End Try


                    Try
                        Dim TempXVal As Double
                        TempXVal = Math.Round(SlopeVal + Intercept, 2)
                        TrendList.Add(TempXVal)

                        For i = 1 To CountNo - 1
                            Dim Pos As Integer = TrendList.Count - 1
                            Dim FrQty As Object = TrendList(Pos)
                            Dim sum As Double = CDbl(FrQty + SlopeVal)
                            sum = Math.Round(sum, 2)
                            TrendList.Add(sum)
                        Next
                    Catch ex As Exception

                    End Try

                    scnReject.Close()
                    End Using
                Next


            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Svr_sCAAT_Active = False Then
            'CONNECTION STRING FOR THE EXCEL WORKBOOK
            Try
                'read data column
                For cnt As Integer = 0 To Values.Count - 1
                    Yaxsis.Clear()
                    Xaxsis.Clear()
                    Dim val As String = Values(cnt).ToString
                    Dim Query As String = Nothing


                    Using scnReject As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    scnReject.Open()
                    val = val.Replace("'", "''")

                    Dim numVal As Object = Nothing
                    If val = Nothing Then
                        Query = "select [" + gReFirstFld + "] from [" + tabname + "] where [" + gReGroupBy + "] is null"
                    ElseIf val = " " Then
                        '    -----------------------------------For Balnk Records-----------------------------------------
                        Query = "select [" + gReFirstFld + "]  from [" + tabname + "] where [" + gReGroupBy + "] = ' '"
                    ElseIf isDateField(gReGroupBy) Then
                        Query = "select [" + gReFirstFld + "] from [" + tabname + "] where format([" + gReGroupBy + "],""dd/mm/yyyy"")='" & val & "'"

                    ElseIf isNumericField(gReGroupBy) Then
                        numVal = CDbl(val)
                        Query = "select [" + gReFirstFld + "] from [" + tabname + "] where [" + gReGroupBy + "]=?"
                    Else
                        Query = "select [" + gReFirstFld + "] from [" + tabname + "] where [" + gReGroupBy + "]='" & val & "'"

                    End If


                    Dim CommandExample25_1 As New OleDbCommand(Query, scnReject)
                    If numVal IsNot Nothing Then
                        CommandExample25_1.Parameters.AddWithValue("?", numVal)
                    End If
                    Dim Reader As OleDb.OleDbDataReader = CommandExample25_1.ExecuteReader

                    While Reader.Read()
                        Yaxsis.Add(Reader(0).ToString)
                        y.Add(Reader(0).ToString)
                    End While
                    Reader.Close()

                    CountNo = Yaxsis.Count
                    For i = 1 To CountNo
                        Xaxsis.Add(i)
                        GrpList.Add(val)
                        x.Add(i)
                    Next
                    'Calculate (sum) 
                    xAxsisSum = 0
                    xxSum = 0
                    yAxsisSum = 0
                    xySum = 0

                    Try
                        For k = 0 To Xaxsis.Count - 1
                            Dim xValue = CDbl(Xaxsis(k))
                            xAxsisSum = Math.Round(CDbl(xAxsisSum + xValue), 2)
                            xValue = CDbl(Xaxsis(k) * Xaxsis(k)) 'multiply x value with itself
                            xxSum = Math.Round(CDbl(xxSum + xValue), 2)
                            If (Yaxsis(k).ToString = Nothing) Then
                                xValue = 0.0
                                yAxsisSum = Math.Round(CDbl(yAxsisSum + xValue), 2)
                                xValue = 0.0
                                xySum = Math.Round(CDbl(xySum + xValue), 2)
                            Else
                                xValue = CDbl(Yaxsis(k))
                                yAxsisSum = Math.Round(CDbl(yAxsisSum + xValue), 2)

                                xValue = CDbl(Xaxsis(k) * Yaxsis(k))
                                xySum = Math.Round(CDbl(xySum + xValue), 2)
                            End If

                        Next
                    Catch ex As Exception

                    End Try

                    'Calclulating Slope Value 
                    Try
                        Dim TempVal As Double

                        TempVal = CountNo * xySum - (xAxsisSum * yAxsisSum)
                        TempVal = Math.Round(TempVal, 2)
                        Dim BottomValue As Double
                        BottomValue = CountNo * xxSum - (xAxsisSum * xAxsisSum)
                        BottomValue = Math.Round(BottomValue, 2)
                        SlopeVal = CDbl(TempVal / BottomValue)
                        SlopeVal = Math.Round(SlopeVal, 2)
                        Dim IntercepttempVal As Double = yAxsisSum - (SlopeVal * xAxsisSum)
                        Intercept = CDbl(IntercepttempVal / CountNo)
                        Intercept = Math.Round(Intercept, 2)

                    Catch ex As Exception

                    End Try


                    Try
                        Dim TempXVal As Double
                        TempXVal = Math.Round(SlopeVal + Intercept, 2)
                        TrendList.Add(TempXVal)

                        For i = 1 To CountNo - 1
                            Dim Pos As Integer = TrendList.Count - 1
                            Dim FrQty As Object = TrendList(Pos)
                            Dim sum As Double = CDbl(FrQty + SlopeVal)
                            sum = Math.Round(sum, 2)
                            TrendList.Add(sum)
                        Next
                    Catch ex As Exception

                    End Try

                    scnReject.Close()
                    End Using
                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If

        DataGridView1.RowCount = TrendList.Count

        For idx = 0 To TrendList.Count - 1

            Try
                DataGridView1.Rows(idx).Cells(0).Value = GrpList(idx).ToString
                DataGridView1.Rows(idx).Cells(1).Value = x(idx).ToString
                DataGridView1.Rows(idx).Cells(2).Value = y(idx).ToString
                DataGridView1.Rows(idx).Cells(3).Value = TrendList(idx).ToString
                Dim Variance As Double
                If (y(idx).ToString = Nothing) Then
                    Variance = 0.0 - CDbl(TrendList(idx).ToString)

                Else
                    Variance = CDbl(y(idx).ToString) - CDbl(TrendList(idx).ToString)

                End If
                Variance = Math.Round(Variance)
                DataGridView1.Rows(idx).Cells(4).Value = Variance

            Catch ex As Exception

            End Try

        Next

    End Sub

    Private Sub cbogrpBy_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbogrpBy.SelectedIndexChanged
        Try
            STartProgressBar()
            Yaxsis.Clear()
            Xaxsis.Clear()
            RefListTrend.Clear()
            Dim val As String = cbogrpBy.SelectedItem.ToString
            Dim Query As String = Nothing


            Using scnReject As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            scnReject.Open()
            val = val.Replace("'", "''")

            If val = Nothing Then
                Query = "select [" + gReFirstFld + "] from [" + tabname + "] where [" + gReGroupBy + "] is null"
            ElseIf val = " " Then
                '    -----------------------------------For Balnk Records-----------------------------------------
                Query = "select [" + gReFirstFld + "]  from [" + tabname + "] where [" + gReGroupBy + "] = ' '"

            Else
                Query = "select [" + gReFirstFld + "] from [" + tabname + "] where [" + gReGroupBy + "]='" & val & "'"

            End If
            Dim CommandExample25_1 As New OleDbCommand(Query, scnReject)
            Dim Reader As OleDb.OleDbDataReader = CommandExample25_1.ExecuteReader


            While Reader.Read()
                Yaxsis.Add(Reader(0).ToString)
            End While
            Reader.Close()
            CommandExample25_1.Cancel()

            CountNo = Yaxsis.Count
            Dim i As Long
            For i = 1 To CountNo
                Xaxsis.Add(i)

            Next
            If gReSecFld <> Nothing Then
                If val = Nothing Then
                    Query = "select [" + gReSecFld + "] from [" + tabname + "] where [" + gReGroupBy + "] is null"
                ElseIf val = " " Then
                    '    -----------------------------------For Balnk Records-----------------------------------------
                    Query = "select [" + gReSecFld + "]  from [" + tabname + "] where [" + gReGroupBy + "] = ' '"

                Else
                    Query = "select [" + gReSecFld + "] from [" + tabname + "] where [" + gReGroupBy + "]='" & val & "'"
                End If

                CommandExample25_1 = New OleDbCommand(Query, scnReject)
                Reader = CommandExample25_1.ExecuteReader

                While Reader.Read()
                    RefListTrend.Add(Reader(0).ToString)
                End While
                Reader.Close()
                CommandExample25_1.Cancel()
            End If
            End Using

            'trendanalysis
            Trend()

            If gReSecFld = Nothing Then
                ChartInitialize_Trend()
            Else

                ChartInitialize_Ref()
            End If

            EndProgressBar()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            EndProgressBar()
        End Try
        EndProgressBar()


    End Sub

    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)


        Try
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then

                If DataGridView1.Columns(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then
                    DataGridView1.Columns(e.ColumnIndex).HeaderText = DataGridView1.Columns(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                    Bar.PintaDegradado(RandomRGBColor, e, e.Value)
                    e.Handled = True
                    DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"
                End If
            End If
        Catch
        End Try
        UpDateMyStatus()

        If RNTag <> Nothing Then
            ShowStatistics()
        End If


    End Sub
    Private Sub UpDateMyStatus()
        Try

            lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"


        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        For Each col As DataGridViewColumn In DataGridView1.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        RNTag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs)

        lblRecords.Visible = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

    End Sub

    Public Function RandomRGBColor() As Color
        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function

    Private Sub DataGridView1_Scroll(sender As Object, e As ScrollEventArgs)
        'Auto size column width based on cell contents
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        For Each col As DataGridViewColumn In DataGridView1.Columns
            If col.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > col.Width Then
                col.Width = col.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next

    End Sub
   
End Class
