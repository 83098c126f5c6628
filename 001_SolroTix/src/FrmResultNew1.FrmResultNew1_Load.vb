' Fills the result form when it loads, choosing a layout from the global GFName: a correlation
' matrix or grouped correlation column, a trend or time-series chart and grid, or a plain grid
' bound to the first table of FrmResultDataSet. Correlation results come from Correlation() or
' CorrelationGroup(). They are copied cell by cell into the grid and then into a new Double-typed
' DataTable that replaces FrmResultDataSet, and that path exits early, skipping the shared grid
' settings at the end. Trend and Time results come from Trend(), the chart setup methods and
' FillDgView(), or from forAllValues() when a group-by field is set. Option Compare Text makes the
' = string tests here case-insensitive, including the GFName checks and the Xaxsis key matching.
Option Compare Text

Imports SolroTix.ExtensionMethods

Partial Public Class FrmResultNew1
    Inherits System.Windows.Forms.Form

    Private Sub FrmResultNew1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        STartProgressBar()

        QryString = Nothing

        ' Sampling tools stay disabled unless the result came from one of the three sampling
        ' functions named below.
        Me.RibbonPanelSampling.Enabled = False

        Me.DoubleBuffered = True
        If GFName = "StraRandomNumeric" Or GFName = "SRSDate" Or GFName = "SRSCharacter" Then
            Me.RibbonPanelSampling.Enabled = True
        End If

        Try

            If GFName = "Correlation" Then

                ' Correlation output does not use the second tab page; RemoveAt(1) needs at least
                ' two pages to exist.
                Me.TabControl1.TabPages.RemoveAt(1)

                Me.Text = "Correlation Result"
                Me.DataGridView1.DoubleBuffered(True)
                ' With no gSelDBFormat the full matrix is built; otherwise the grouped,
                ' single-column form is built below.
                If gSelDBFormat = Nothing Then
                    Correlation()
                    ' The matrix is square: Yaxsis supplies both the column names and the row
                    ' count, and Rowlist is read with the same row counter, so it must hold at
                    ' least as many entries as Yaxsis.
                    Dim gTotCol As Integer = Yaxsis.Count

                    Me.DataGridView1.Columns.Clear()
                    Me.DataGridView1.Rows.Clear()

                    Me.DataGridView1.ColumnCount = gTotCol
                    For j As Integer = 0 To (gTotCol - 1)

                        DataGridView1.Columns(j).Name = Yaxsis.Item(j).ToString

                    Next

                    DataGridView1.RowCount = gTotCol

                    Dim ColName As String = Nothing
                    Dim RowName As String = Nothing
                    For i As Integer = 0 To (gTotCol - 1)

                        ColName = Rowlist.Item(i).ToString

                        For j As Integer = 0 To (Yaxsis.Count - 1)

                            RowName = Yaxsis.Item(j).ToString
                            ' Each cell is found by a linear search of Xaxsis for the key "column
                            ' name , row header", and its value sits at the same index in
                            ' ResultList. For example, with Yaxsis and Rowlist both A,B, row 0
                            ' column 1 takes ResultList(K) where Xaxsis(K) is "B , A". A key with
                            ' no match leaves the cell empty.
                            For K As Integer = 0 To (Xaxsis.Count - 1)
                                If (Xaxsis.Item(K).ToString = (RowName + " , " + ColName)) Then

                                    DataGridView1.Rows(i).Cells(j).Value = ResultList(K).ToString
                                    DataGridView1.Rows(i).HeaderCell.Value = Nothing
                                    DataGridView1.Rows(i).HeaderCell.Value = (ColName)
                                End If
                            Next
                        Next
                    Next

                    ' The grid is copied into a DataTable with one Double column per Yaxsis entry.
                    ' Empty cells become 0, and cell text is converted by the table when assigned.
                    Dim Dt = New DataTable

                    For k = 0 To Yaxsis.Count - 1
                        Dt.Columns.Add(Yaxsis.Item(k).ToString, GetType(Double))
                    Next

                    ' The empty Catch keeps whatever rows were added before an error, and the
                    ' table is still placed in FrmResultDataSet.
                    Try
                        Dim rCtr As Integer 'row counter

                        Dim ColCount As Integer = DataGridView1.Columns.Count
                        For Each row As DataGridViewRow In DataGridView1.Rows
                            Dim dr = Dt.NewRow()
                            For i As Integer = 0 To (ColCount - 1)
                                If row.Cells(i).Value Is Nothing OrElse row.Cells(i).Value.ToString = Nothing Then
                                    rCtr = 0
                                    dr(i) = rCtr

                                Else
                                    dr(i) = row.Cells(i).Value.ToString
                                End If
                            Next
                            Dt.Rows.Add(dr)
                        Next
                    Catch ex As Exception

                    End Try


                    FrmResultDataSet = New DataSet()
                    FrmResultDataSet.Tables.Add(Dt)

                    TotalRec = DataGridView1.RowCount
                Else

                    CorrelationGroup()

                    ' Grouped correlation yields one column, named after the first selected field,
                    ' with one row per entry in Values. Row i shows ResultList(i) under the header
                    ' Xaxsis(i), so both lists must be at least as long as Values.
                    Dim gTotCol As Integer = 1

                    Me.DataGridView1.Columns.Clear()
                    Me.DataGridView1.Rows.Clear()
                    Me.DataGridView1.ColumnCount = gTotCol

                    For j As Integer = 0 To (gTotCol - 1)

                        DataGridView1.Columns(j).Name = SelFlds_Corelation.Item(0).ToString
                    Next

                    Dim TotCount As Integer = Values.Count

                    DataGridView1.RowCount = TotCount
                    Try

                        Dim ColName As String = Nothing
                        Dim RowName As String = Nothing

                        For i As Integer = 0 To TotCount - 1
                            ColName = Xaxsis.Item(i).ToString
                            For j As Integer = 0 To (gTotCol - 1)
                                RowName = SelFlds_Corelation.Item(0).ToString
                                DataGridView1.Rows(i).Cells(j).Value = ResultList.Item(i).ToString
                                DataGridView1.Rows(i).HeaderCell.Value = (Xaxsis.Item(i).ToString)

                            Next
                        Next

                        Dim Dt = New DataTable

                        For k = 0 To (gTotCol - 1)
                            Dt.Columns.Add(SelFlds_Corelation.Item(0).ToString, GetType(Double))
                        Next

                        Dim rCtr As Integer 'row counter

                        Dim ColCount As Integer = DataGridView1.Columns.Count
                        For Each row As DataGridViewRow In DataGridView1.Rows
                            Dim dr = Dt.NewRow()
                            For i As Integer = 0 To (ColCount - 1)
                                If row.Cells(i).Value = Nothing Then
                                    rCtr = 0
                                    dr(i) = rCtr

                                Else
                                    dr(i) = row.Cells(i).Value
                                End If
                            Next
                            Dt.Rows.Add(dr)
                        Next

                        FrmResultDataSet = New DataSet()
                        FrmResultDataSet.Tables.Add(Dt)

                        Me.TotalRec = DataGridView1.RowCount

                    Catch ex As Exception
                        EndProgressBar()

                        Console.WriteLine(ex.Message)

                    End Try

                End If
                EndProgressBar()

                Try

                Catch ex As Exception

                End Try
                ' Returning here skips ResultDataGridViewSettings, the record label and the
                ' PercentageOf formatting below, so the correlation grid keeps the layout set
                ' above.
                Exit Sub

            ElseIf GFName = "Trend" Then
                Me.Text = "Trend Analysis Result"
                ' Without a group-by field a single trend is drawn, and a secondary field in
                ' gReSecFld switches the chart setup to ChartInitialize_Ref. With a group-by field
                ' the combo box is filled with the group values and forAllValues() builds the
                ' result instead.
                If gReGroupBy = Nothing Then
                    If gReSecFld = Nothing Then
                        Trend()
                        ChartInitialize_Trend()
                        FillDgView()
                    Else
                        Trend()
                        ChartInitialize_Ref()
                        FillDgView()
                    End If
                    Me.GroupBox2.Enabled = True
                    Me.cbogrpBy.Enabled = False
                Else

                    Me.cbogrpBy.Enabled = True
                    Me.cbogrpBy.Items.Clear()

                    Me.GroupBox2.Enabled = True

                    For i As Integer = 0 To (Values.Count - 1)

                        cbogrpBy.Items.Add(Values.Item(i).ToString)

                    Next

                    forAllValues()

                End If
                EndProgressBar()
                Me.TotalRec = DataGridView1.RowCount
            ElseIf GFName = "Time" Then
                Me.Text = "Time Series Result"
                If gReGroupBy = Nothing Then

                    Trend()
                    ChartInitialize_Trend()
                    FillDgView()

                    Me.GroupBox2.Enabled = True
                    Me.cbogrpBy.Enabled = False
                    ' The time series never uses a secondary field, so gReSecFld is cleared in
                    ' both layouts.
                    gReSecFld = Nothing
                Else

                    Me.cbogrpBy.Enabled = True
                    Me.cbogrpBy.Items.Clear()
                    gReSecFld = Nothing
                    Me.GroupBox2.Enabled = True

                    For i As Integer = 0 To (Values.Count - 1)

                        cbogrpBy.Items.Add(Values.Item(i).ToString)

                    Next

                    ' Selecting the first group throws when Values is empty; the empty Catch lets
                    ' loading carry on.
                    Try
                        Me.cbogrpBy.SelectedIndex = 0
                    Catch ex As Exception

                    End Try
                    forAllValues()

                End If
                EndProgressBar()
                Me.TotalRec = DataGridView1.RowCount
            Else
                Me.DataGridView1.DoubleBuffered(True)

                Try
                    ' The generic path shows the table already held in FrmResultDataSet. If
                    ' binding throws, every column's FillWeight is set to 1 and binding is
                    ' retried, which keeps the total fill weight of a wide grid small. A second
                    ' failure closes the form.
                    Me.DataGridView1.DataSource = FrmResultDataSet.Tables(0).DefaultView

                Catch ex As Exception
                    Try

                        For Each c In Me.DataGridView1.Columns
                            c.fillweight = 1
                        Next
                        Me.DataGridView1.DataSource = FrmResultDataSet.Tables(0).DefaultView


                    Catch ex1 As Exception
                        EndProgressBar()

                        Console.WriteLine(ex.Message)
                        Try
                            Me.Close()
                        Catch
                        End Try

                        GC.Collect()
                        Exit Sub
                    End Try

                End Try

            End If

        Catch ex As Exception

            ' Any other error ends the progress bar, closes the form and returns before the shared
            ' settings run.
            EndProgressBar()

            Console.WriteLine(ex.Message)
            Try
                Me.Close()
            Catch
            End Try

            GC.Collect()
            Exit Sub

        End Try

        ResultDataGridViewSettings()

        ' TotalRec is reset to the grid's row count here, so the label shows both numbers equal
        ' right after loading.
        TotalRec = DataGridView1.RowCount()

        lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"

        Me.Cursor = Cursors.Default
        UpDateMyStatus()

        Try
            For I = 0 To DataGridView1.Columns.Count - 1

                ' String.Contains stays case-sensitive even under Option Compare Text. Only
                ' columns whose Name holds "PercentageOf" exactly get the "%_" header text and the
                ' two-decimal fixed format, and the column Name itself is unchanged.
                If DataGridView1.Columns(I).Name.Contains("PercentageOf") Then

                    Dim CName As String

                    CName = DataGridView1.Columns(I).Name
                    DataGridView1.Columns(I).HeaderText = (CName.Replace("PercentageOf", "%_"))

                    Me.DataGridView1.Columns(I).DefaultCellStyle.Format = "f2"
                End If

            Next

        Catch ex As Exception

        End Try
        Me.DataGridView1.AllowUserToResizeColumns = True
        ' The wide row header leaves room for the group or field labels written into HeaderCell
        ' above.
        Me.DataGridView1.RowHeadersWidth = 200

        EndProgressBar()
        BringToFront()

    End Sub

End Class
